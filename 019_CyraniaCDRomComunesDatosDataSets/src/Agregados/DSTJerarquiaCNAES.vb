' Holds one table of coded entries, each keyed by the pair GrupoAplicacion and Codigo, where a row
' can point at another row of the same table through GrupoAplicacionPadre and CodigoPadre, so the
' rows form a hierarchy. The outer DataSet class builds that table and a self-referencing foreign
' key, and caches a typed reference to the table. It restores that reference after cloning, after
' binary or XML deserialization, and after a table is removed. The nested table class defines six
' string columns and a two-column primary key, offers typed add, find and remove helpers, and
' re-raises row events with typed arguments. The row class reads and writes values through column
' fields cached by the table, so those fields must be bound by InitClass or InitVars before any
' row property is used.
Option Strict Off
Option Explicit On

Namespace Agregados
'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("DSTJerarquiaCNAES"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Public Class DSTJerarquiaCNAES
    Inherits Global.System.Data.DataSet
    
    ''' <summary>
    ''' Typed reference to the single table in MyBase.Tables. InitVars refreshes it by name and sets
    ''' it to Nothing when no table named JERARQUIA_CNAES is present, so the JERARQUIA_CNAES
    ''' property can return Nothing.
    ''' </summary>
    Private tableJERARQUIA_CNAES As JERARQUIA_CNAESDataTable
    
    ''' <summary>
    ''' Backs the overridden SchemaSerializationMode. With IncludeSchema, the serialization
    ''' constructor and ReadXmlSerializable rebuild the typed table from the schema that travels
    ''' with the data.
    ''' </summary>
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Sub New()
        MyBase.New
        ' BeginInit and EndInit bracket InitClass so the table, its columns and both constraints
        ' are set up as one initialisation step.
        Me.BeginInit
        Me.InitClass
        ' Both collections share one handler. It rebinds the cached table field whenever a table
        ' or relation is removed, so the typed property does not keep returning a table that has
        ' left the set.
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        ' The false argument stops the base from building the schema itself. This constructor then
        ' handles the binary and XML formats separately below.
        MyBase.New(info, context, false)
        ' In binary format the base has already restored the tables, and each table's own
        ' serialization constructor binds its columns. So only the dataset's table field is
        ' rebound here, with initTable False, and the XML steps are skipped.
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' XML path: the schema arrives as a string stored under the key XmlSchema.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        ' With IncludeSchema, the schema is read into a plain DataSet first and a typed table is
        ' created from its JERARQUIA_CNAES table. Rows later loaded by GetSerializationData
        ' therefore become JERARQUIA_CNAESRow objects rather than plain DataRows.
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("JERARQUIA_CNAES")) Is Nothing) Then
                ' The typed table created here has no columns yet. The Merge below adds them from
                ' ds, and InitVars then binds the column fields. If the schema holds no
                ' JERARQUIA_CNAES table, none is added and the cached field ends up Nothing.
                MyBase.Tables.Add(New JERARQUIA_CNAESDataTable(ds.Tables("JERARQUIA_CNAES")))
            End If
            ' InitClass does not run on this path, so the dataset-level name, prefix, namespace,
            ' locale, case rule and constraint setting are taken only from the serialized schema.
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' MissingSchemaAction.Add copies the columns and constraints that this instance lacks,
            ' including those of the empty typed table added above. The false argument means
            ' existing changes are not preserved over incoming ones.
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        ' Row data is loaded only after the schema is in place, so the values land in columns that
        ' already exist.
        Me.GetSerializationData(info, context)
        ' The handlers are attached last. Building the schema above therefore never triggers
        ' SchemaChanged partway through.
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property JERARQUIA_CNAES() As JERARQUIA_CNAESDataTable
        Get
            ' Returns the cached field without looking the table up, so the value is only current
            ' if InitVars has run since the last schema change.
            Return Me.tableJERARQUIA_CNAES
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    ''' <summary>
    ''' Shadows the base property only to hide it from designer serialization. It returns the same
    ''' collection object as MyBase.Tables.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    ''' <summary>
    ''' Repeats the default constructor's InitClass setup on an existing instance, but does not
    ''' attach the SchemaChanged handlers.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        ' The base Clone copies the schema into new table objects, so the cached table and column
        ' fields must be rebound to the clone's own tables. SchemaSerializationMode is copied by
        ' hand because it lives in a private field the base does not know about.
        Dim cln As DSTJerarquiaCNAES = CType(MyBase.Clone,DSTJerarquiaCNAES)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    ''' <summary>
    ''' Returning False keeps designers from persisting the Tables and Relations collections. The
    ''' schema is rebuilt by InitClass instead.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        ' Called when the dataset is read through XML serialization. The branch depends on whether
        ' the incoming XML carries its own schema.
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            ' Reset empties this instance first. Otherwise adding a second table named
            ' JERARQUIA_CNAES below would clash with the one built by the constructor.
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ' The plain DataSet reads the schema and the rows together from the reader, and the
            ' Merge below moves both into the typed table.
            ds.ReadXml(reader)
            If (Not (ds.Tables("JERARQUIA_CNAES")) Is Nothing) Then
                MyBase.Tables.Add(New JERARQUIA_CNAESDataTable(ds.Tables("JERARQUIA_CNAES")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            ' Without an inline schema, the XML is read into the existing typed table, and
            ' InitVars afterwards rebinds the fields in case ReadXml changed the tables.
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        ' Serialises this instance's schema into memory and parses it back as an XmlSchema object.
        ' The type-schema providers below use that object.
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        ' Rewinds to the start. The reader would otherwise begin where the writer stopped and find
        ' no content.
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Friend Overloads Sub InitVars()
        ' Rebinds both the dataset's table field and, through the table's own InitVars, its six
        ' column fields.
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' Looks the table up by name. The field becomes Nothing when the lookup does, and the cast
        ' fails if a table of that name is a plain DataTable instead of the typed class.
        Me.tableJERARQUIA_CNAES = CType(MyBase.Tables("JERARQUIA_CNAES"),JERARQUIA_CNAESDataTable)
        ' initTable False is passed when the table has already bound its own columns, as after
        ' binary deserialization.
        If (initTable = true) Then
            If (Not (Me.tableJERARQUIA_CNAES) Is Nothing) Then
                Me.tableJERARQUIA_CNAES.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "DSTJerarquiaCNAES"
        Me.Prefix = ""
        ' The XML this dataset writes is qualified by this namespace, and both schema providers
        ' below publish it.
        Me.Namespace = "http://tempuri.org/DSTJerarquiaCNAES.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        ' The table must be in the dataset before the foreign key is built, because the
        ' constraint's columns all belong to it.
        Me.tableJERARQUIA_CNAES = New JERARQUIA_CNAESDataTable()
        MyBase.Tables.Add(Me.tableJERARQUIA_CNAES)
        Dim fkc As Global.System.Data.ForeignKeyConstraint
        ' Parent columns are GrupoAplicacion and Codigo; child columns are GrupoAplicacionPadre
        ' and CodigoPadre. A row's parent pair must match the key of an existing row, unless its
        ' parent columns are DBNull. For example, with row (G, 01) present, a row (G, 011) with
        ' parent (G, 01) is accepted, while parent (G, 99) is rejected if no such row exists.
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_JERARQUIA_CNAES_JERARQUIA_CNAES", New Global.System.Data.DataColumn() {Me.tableJERARQUIA_CNAES.GrupoAplicacionColumn, Me.tableJERARQUIA_CNAES.CodigoColumn}, New Global.System.Data.DataColumn() {Me.tableJERARQUIA_CNAES.GrupoAplicacionPadreColumn, Me.tableJERARQUIA_CNAES.CodigoPadreColumn})
        Me.tableJERARQUIA_CNAES.Constraints.Add(fkc)
        ' With AcceptRejectRule None, AcceptChanges or RejectChanges on a parent row does not
        ' propagate to its child rows.
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        ' Cascade delete: deleting row (G, 01) also deletes every row whose parent pair is (G,
        ' 01), and their own children in turn, so a whole subtree goes at once.
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        ' Cascade update: changing the Codigo of row (G, 01) to 02 rewrites CodigoPadre from 01 to
        ' 02 in each of its direct children, so the links survive the key change.
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeJERARQUIA_CNAES() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals trigger a rebind. Adding a table does not refresh the cached field.
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    ''' <summary>
    ''' Describes the dataset to XML serialization as a sequence holding one wildcard element in the
    ''' dataset's namespace. It also makes sure the full dataset schema is present in xs.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As DSTJerarquiaCNAES = New DSTJerarquiaCNAES()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        ' The schema comes from a freshly built instance, so it reflects InitClass and not any
        ' runtime changes to another instance.
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' If xs already holds schemas for this target namespace, each one is compared with the
        ' dataset schema before anything is added.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    ' s2 is reused for each candidate schema, so it is truncated before the next
                    ' one is written into it.
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Schemas whose serialised lengths differ are skipped without comparing any
                    ' bytes. For example, 812 bytes against 790 bytes moves straight to the next
                    ' candidate.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        ' Reads both streams one byte at a time in step and stops at the first
                        ' unequal pair or when s1 runs out.
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        ' Reaching the end of s1 counts as a match. The complex type is then
                        ' returned and xs is left unchanged.
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        ' Reached when the namespace is absent from xs or no candidate counted as a match, so the
        ' dataset schema is added.
        xs.Add(dsSchema)
        Return type
    End Function
    
    ''' <summary>
    ''' Signature of the four typed row events. The table raises them with itself as sender and a
    ''' JERARQUIA_CNAESRowChangeEvent that wraps the row and its action.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Delegate Sub JERARQUIA_CNAESRowChangeEventHandler(ByVal sender As Object, ByVal e As JERARQUIA_CNAESRowChangeEvent)
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class JERARQUIA_CNAESDataTable
        Inherits Global.System.Data.TypedTableBase(Of JERARQUIA_CNAESRow)
        
        ''' <summary>
        ''' Column fields, filled by InitClass on construction and by InitVars after cloning or
        ''' deserialization. Every row property reads and writes through them.
        ''' </summary>
        Private columnGrupoAplicacion As Global.System.Data.DataColumn
        
        Private columnCodigo As Global.System.Data.DataColumn
        
        Private columnDescripcion As Global.System.Data.DataColumn
        
        Private columnDescripcion_I As Global.System.Data.DataColumn
        
        Private columnGrupoAplicacionPadre As Global.System.Data.DataColumn
        
        Private columnCodigoPadre As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            ' TableName is set before InitClass so the columns and Constraint1 are created on a
            ' table that already has its final name.
            Me.TableName = "JERARQUIA_CNAES"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' CaseSensitive, Locale and Namespace are copied only where the source table differs
            ' from its own dataset, so values inherited from the dataset stay inherited. This
            ' needs table.DataSet to be set.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Columns, constraints and rows are not copied here. The callers add them afterwards
            ' by merging the source dataset.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            ' The base restores the columns, and InitVars then binds the fields to them by name.
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property GrupoAplicacionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGrupoAplicacion
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property CodigoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCodigo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property DescripcionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescripcion
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Descripcion_IColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescripcion_I
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property GrupoAplicacionPadreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGrupoAplicacionPadre
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property CodigoPadreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCodigoPadre
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As JERARQUIA_CNAESRow
            Get
                Return CType(Me.Rows(index),JERARQUIA_CNAESRow)
            End Get
        End Property
        
        ''' <summary>
        ''' The four typed events are raised only when they have subscribers, each after the
        ''' matching base handler has run.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event JERARQUIA_CNAESRowChanging As JERARQUIA_CNAESRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event JERARQUIA_CNAESRowChanged As JERARQUIA_CNAESRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event JERARQUIA_CNAESRowDeleting As JERARQUIA_CNAESRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event JERARQUIA_CNAESRowDeleted As JERARQUIA_CNAESRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddJERARQUIA_CNAESRow(ByVal row As JERARQUIA_CNAESRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddJERARQUIA_CNAESRow(ByVal GrupoAplicacion As String, ByVal Codigo As String, ByVal Descripcion As String, ByVal Descripcion_I As String, ByVal GrupoAplicacionPadre As String, ByVal CodigoPadre As String) As JERARQUIA_CNAESRow
            Dim rowJERARQUIA_CNAESRow As JERARQUIA_CNAESRow = CType(Me.NewRow,JERARQUIA_CNAESRow)
            ' The array order must match the column order created in InitClass. Swapping
            ' GrupoAplicacion and Codigo here would store each value in the other column.
            Dim columnValuesArray() As Object = New Object() {GrupoAplicacion, Codigo, Descripcion, Descripcion_I, GrupoAplicacionPadre, CodigoPadre}
            rowJERARQUIA_CNAESRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowJERARQUIA_CNAESRow)
            Return rowJERARQUIA_CNAESRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindByGrupoAplicacionCodigo(ByVal GrupoAplicacion As String, ByVal Codigo As String) As JERARQUIA_CNAESRow
            ' Rows.Find uses the primary key set by Constraint1, so the values go in key order,
            ' GrupoAplicacion then Codigo. The result is Nothing when no row has that pair.
            Return CType(Me.Rows.Find(New Object() {GrupoAplicacion, Codigo}),JERARQUIA_CNAESRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' Rebinds the column fields to the clone's own columns, so clone rows do not read
            ' through this table's column objects.
            Dim cln As JERARQUIA_CNAESDataTable = CType(MyBase.Clone,JERARQUIA_CNAESDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            ' Lets base methods that create a new table of this type, such as Clone, get the typed
            ' class with its columns.
            Return New JERARQUIA_CNAESDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            ' Binds each field by column name. A missing column leaves its field Nothing, and the
            ' row properties that use it would then fail.
            Me.columnGrupoAplicacion = MyBase.Columns("GrupoAplicacion")
            Me.columnCodigo = MyBase.Columns("Codigo")
            Me.columnDescripcion = MyBase.Columns("Descripcion")
            Me.columnDescripcion_I = MyBase.Columns("Descripcion_I")
            Me.columnGrupoAplicacionPadre = MyBase.Columns("GrupoAplicacionPadre")
            Me.columnCodigoPadre = MyBase.Columns("CodigoPadre")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            ' The order in which columns are added is the order used by ItemArray and by
            ' AddJERARQUIA_CNAESRow.
            Me.columnGrupoAplicacion = New Global.System.Data.DataColumn("GrupoAplicacion", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGrupoAplicacion)
            Me.columnCodigo = New Global.System.Data.DataColumn("Codigo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCodigo)
            Me.columnDescripcion = New Global.System.Data.DataColumn("Descripcion", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescripcion)
            Me.columnDescripcion_I = New Global.System.Data.DataColumn("Descripcion_I", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescripcion_I)
            Me.columnGrupoAplicacionPadre = New Global.System.Data.DataColumn("GrupoAplicacionPadre", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGrupoAplicacionPadre)
            Me.columnCodigoPadre = New Global.System.Data.DataColumn("CodigoPadre", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCodigoPadre)
            ' The True argument makes this unique constraint the primary key.
            ' FindByGrupoAplicacionCodigo relies on it, and so does the foreign key's parent side.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnGrupoAplicacion, Me.columnCodigo}, true))
            ' GrupoAplicacion, Codigo and Descripcion must hold values, while Descripcion_I and
            ' both parent columns may be DBNull. That is why only the latter three have Is...Null
            ' and Set...Null helpers on the row.
            Me.columnGrupoAplicacion.AllowDBNull = false
            Me.columnCodigo.AllowDBNull = false
            ' Captions affect only display, not the column names used for lookups, XML or the
            ' ItemArray order.
            Me.columnCodigo.Caption = "CodigoListado"
            Me.columnDescripcion.AllowDBNull = false
            Me.columnGrupoAplicacionPadre.Caption = "GrupoAplicacion"
            Me.columnCodigoPadre.Caption = "IdJerarquiaPadre"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewJERARQUIA_CNAESRow() As JERARQUIA_CNAESRow
            ' The row is detached until passed to AddJERARQUIA_CNAESRow. Its columns start at
            ' their default DBNull, so reading GrupoAplicacion, Codigo or Descripcion before
            ' setting them throws InvalidCastException.
            Return CType(Me.NewRow,JERARQUIA_CNAESRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            ' The base calls this for every new row, so rows of this table are always
            ' JERARQUIA_CNAESRow instances and the casts elsewhere succeed.
            Return New JERARQUIA_CNAESRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(JERARQUIA_CNAESRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' The base handlers run first, then the typed event is raised with the row cast to
            ' JERARQUIA_CNAESRow. The same pattern repeats for Changing, Deleted and Deleting
            ' below.
            MyBase.OnRowChanged(e)
            If (Not (Me.JERARQUIA_CNAESRowChangedEvent) Is Nothing) Then
                RaiseEvent JERARQUIA_CNAESRowChanged(Me, New JERARQUIA_CNAESRowChangeEvent(CType(e.Row,JERARQUIA_CNAESRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.JERARQUIA_CNAESRowChangingEvent) Is Nothing) Then
                RaiseEvent JERARQUIA_CNAESRowChanging(Me, New JERARQUIA_CNAESRowChangeEvent(CType(e.Row,JERARQUIA_CNAESRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.JERARQUIA_CNAESRowDeletedEvent) Is Nothing) Then
                RaiseEvent JERARQUIA_CNAESRowDeleted(Me, New JERARQUIA_CNAESRowChangeEvent(CType(e.Row,JERARQUIA_CNAESRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.JERARQUIA_CNAESRowDeletingEvent) Is Nothing) Then
                RaiseEvent JERARQUIA_CNAESRowDeleting(Me, New JERARQUIA_CNAESRowChangeEvent(CType(e.Row,JERARQUIA_CNAESRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveJERARQUIA_CNAESRow(ByVal row As JERARQUIA_CNAESRow)
            ' Removes the row from the collection instead of only marking it Deleted, so no
            ' deleted version is kept for a later AcceptChanges or update. The cascade delete rule
            ' still applies to rows that name it as their parent.
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DSTJerarquiaCNAES = New DSTJerarquiaCNAES()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            ' Zero to unbounded occurrences allow the inline schema to be absent or repeated.
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            ' MinOccurs 1 with the default MaxOccurs of 1 requires exactly one diffgram element,
            ' which carries the rows.
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            ' Fixed attributes record the dataset namespace and the typed table's class name in
            ' the published type.
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "JERARQUIA_CNAESDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' Same check as in GetTypedDataSetSchema: each schema already in xs for this namespace
            ' is compared byte by byte, and the dataset schema is added only when none counts as a
            ' match.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class JERARQUIA_CNAESRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Typed owner table, cached once at construction so each property can reach the column
        ''' fields without casting Me.Table again.
        ''' </summary>
        Private tableJERARQUIA_CNAES As JERARQUIA_CNAESDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Rows are built only through NewRowFromBuilder, so Me.Table is always a
            ' JERARQUIA_CNAESDataTable here.
            Me.tableJERARQUIA_CNAES = CType(Me.Table,JERARQUIA_CNAESDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property GrupoAplicacion() As String
            Get
                ' The column forbids DBNull only for rows in the table. A detached new row still
                ' holds DBNull, and the cast then throws InvalidCastException without the
                ' StrongTypingException wrapping used for the nullable columns.
                Return CType(Me(Me.tableJERARQUIA_CNAES.GrupoAplicacionColumn),String)
            End Get
            Set
                Me(Me.tableJERARQUIA_CNAES.GrupoAplicacionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Codigo() As String
            Get
                Return CType(Me(Me.tableJERARQUIA_CNAES.CodigoColumn),String)
            End Get
            Set
                Me(Me.tableJERARQUIA_CNAES.CodigoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Descripcion() As String
            Get
                Return CType(Me(Me.tableJERARQUIA_CNAES.DescripcionColumn),String)
            End Get
            Set
                Me(Me.tableJERARQUIA_CNAES.DescripcionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Descripcion_I() As String
            Get
                Try 
                    ' DBNull cannot be cast to String, so the InvalidCastException is rethrown as
                    ' a StrongTypingException naming the column. Callers should test
                    ' IsDescripcion_INull first, and the two parent properties below work the same
                    ' way.
                    Return CType(Me(Me.tableJERARQUIA_CNAES.Descripcion_IColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Descripcion_I' in table 'JERARQUIA_CNAES' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableJERARQUIA_CNAES.Descripcion_IColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property GrupoAplicacionPadre() As String
            Get
                Try 
                    Return CType(Me(Me.tableJERARQUIA_CNAES.GrupoAplicacionPadreColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GrupoAplicacionPadre' in table 'JERARQUIA_CNAES' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableJERARQUIA_CNAES.GrupoAplicacionPadreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CodigoPadre() As String
            Get
                Try 
                    Return CType(Me(Me.tableJERARQUIA_CNAES.CodigoPadreColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CodigoPadre' in table 'JERARQUIA_CNAES' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableJERARQUIA_CNAES.CodigoPadreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsDescripcion_INull() As Boolean
            ' True when the column holds DBNull. Reading the Descripcion_I property is only safe
            ' when this returns False.
            Return Me.IsNull(Me.tableJERARQUIA_CNAES.Descripcion_IColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetDescripcion_INull()
            ' Stores DBNull, since a String property cannot express it. The Set...Null helpers
            ' below do the same for the parent columns, and a row whose parent columns are DBNull
            ' is not checked against the foreign key.
            Me(Me.tableJERARQUIA_CNAES.Descripcion_IColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsGrupoAplicacionPadreNull() As Boolean
            Return Me.IsNull(Me.tableJERARQUIA_CNAES.GrupoAplicacionPadreColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetGrupoAplicacionPadreNull()
            Me(Me.tableJERARQUIA_CNAES.GrupoAplicacionPadreColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsCodigoPadreNull() As Boolean
            Return Me.IsNull(Me.tableJERARQUIA_CNAES.CodigoPadreColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetCodigoPadreNull()
            Me(Me.tableJERARQUIA_CNAES.CodigoPadreColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Class JERARQUIA_CNAESRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Row and action captured when the event is raised. The row is the same object the table
        ''' holds, not a copy of its values.
        ''' </summary>
        Private eventRow As JERARQUIA_CNAESRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As JERARQUIA_CNAESRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As JERARQUIA_CNAESRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
End Namespace
