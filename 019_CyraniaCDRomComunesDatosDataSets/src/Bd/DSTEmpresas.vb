' Holds a typed in-memory dataset with one table, CDR_T_EMPRESAS, whose ten columns, seven-column
' primary key and typed row accessors are built in code. It also carries the XML and binary
' serialization hooks that rebuild the typed table after loading. Construction runs BeginInit,
' then InitClass to create the table and columns, then EndInit, whose Initialized event triggers
' the custom column setup near the end of the class. The cached table field, and the table's
' cached column fields, must be rebound through InitVars whenever Merge, Clone, XML reading or
' deserialization replaces the schema, or when a table is removed. Shared helpers create instances
' from strings or byte arrays, serialization goes through Utils, and ObtenerCambios copies pending
' changes into a new instance.
Namespace Bd

    '''<summary>
    '''Represents a strongly typed in-memory cache of data.
    '''</summary>
    <Global.System.Serializable(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"), _
     Global.System.ComponentModel.ToolboxItem(True), _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"), _
     Global.System.Xml.Serialization.XmlRootAttribute("DSTEmpresas"), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")> _
    Public Class DSTEmpresas
        Inherits Global.System.Data.DataSet

        ''' <summary>
        ''' Cached typed reference to the table held in Tables. InitVars refreshes it, and it
        ''' becomes Nothing if that table is removed or is absent after loading.
        ''' </summary>
        Private tableCDR_T_EMPRESAS As CDR_T_EMPRESASDataTable

        ''' <summary>
        ''' Backs the overridden SchemaSerializationMode. InitClass sets it to IncludeSchema, and
        ''' Clone copies it explicitly because it lives outside the base class state.
        ''' </summary>
        Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Sub New()
            MyBase.New()

            ' InitClass runs between BeginInit and EndInit. The EndInit at the end raises
            ' Initialized, which runs InicializarDS(sender, e), so the custom column settings
            ' apply only after the table and its columns exist.
            BeginInit()
            InitClass()
            ' The handler is attached after InitClass. SchemaChanged acts only on removals, which
            ' keeps the cached table field in step with the Tables collection.
            Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf SchemaChanged
            AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
            AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
            EndInit()
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            ' The False argument stops the base from building the schema itself, so the branches
            ' below decide how the schema is restored.
            MyBase.New(info, context, False)
            ' For binary payloads the base constructor has already rebuilt the tables, so only the
            ' table field is rebound. InitVars(False) skips the columns, because the table's own
            ' serialization constructor binds them.
            If (IsBinarySerialized(info, context) = True) Then
                InitVars(False)
                Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf SchemaChanged
                AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
                AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
                Return
            End If
            ' On the XML path, the schema arrives as a string stored under the key XmlSchema in
            ' the serialization info.
            Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
            ' With IncludeSchema, the schema is first read into a plain DataSet so the table can
            ' be rewrapped as the typed CDR_T_EMPRESASDataTable. That copy constructor adds no
            ' columns, so Merge supplies the columns and constraints, and InitVars then binds the
            ' cached fields to them.
            If (DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
                Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
                ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
                ' A missing table is tolerated: nothing is added, and InitVars later leaves the
                ' table field Nothing.
                If (Not (ds.Tables("CDR_T_EMPRESAS")) Is Nothing) Then
                    MyBase.Tables.Add(New CDR_T_EMPRESASDataTable(ds.Tables("CDR_T_EMPRESAS")))
                End If
                ' This instance takes its name, namespace, locale and constraint settings from the
                ' loaded schema rather than from any defaults.
                Me.DataSetName = ds.DataSetName
                Me.Prefix = ds.Prefix
                Me.Namespace = ds.Namespace
                Me.Locale = ds.Locale
                Me.CaseSensitive = ds.CaseSensitive
                Me.EnforceConstraints = ds.EnforceConstraints
                ' MissingSchemaAction.Add lets Merge create the columns and key on the still-empty
                ' typed table.
                Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
                Me.InitVars()
            Else
                ' The only other mode is ExcludeSchema, in which the schema is read straight into
                ' this instance.
                Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            End If
            ' Row data is loaded only after the schema is in place, because it is read into the
            ' tables that already exist.
            Me.GetSerializationData(info, context)
            Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf SchemaChanged
            AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
         Global.System.ComponentModel.Browsable(False), _
         Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
        Public ReadOnly Property CDR_T_EMPRESAS() As CDR_T_EMPRESASDataTable
            Get
                ' Returns the cached field rather than looking the table up, so it is only current
                ' after InitVars has run. After the table is removed it returns Nothing.
                Return Me.tableCDR_T_EMPRESAS
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
         Global.System.ComponentModel.BrowsableAttribute(True), _
         Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)> _
        Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
            Get
                Return Me._schemaSerializationMode
            End Get
            Set(value As Global.System.Data.SchemaSerializationMode)
                Me._schemaSerializationMode = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
         Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
            Get
                ' Shadows the base property only to hide it from designer serialization. It
                ' returns the same collection object.
                Return MyBase.Tables
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
         Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
            Get
                Return MyBase.Relations
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Protected Overrides Sub InitializeDerivedDataSet()
            ' Runs when the base asks the derived dataset to rebuild its schema. It repeats the
            ' constructor's init sequence, so EndInit raises Initialized and the custom column
            ' setup runs again.
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Overrides Function Clone() As Global.System.Data.DataSet
            ' The base Clone returns a new DSTEmpresas with the schema but no rows. InitVars
            ' rebinds the copy's table and column fields. The mode is copied because the base does
            ' not know about the private field.
            Dim cln As DSTEmpresas = CType(MyBase.Clone, DSTEmpresas)
            cln.InitVars()
            cln.SchemaSerializationMode = Me.SchemaSerializationMode
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Protected Overrides Function ShouldSerializeTables() As Boolean
            ' Returning False here, and in ShouldSerializeRelations below, keeps designers from
            ' persisting those collections. The schema comes from InitClass instead.
            Return False
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Protected Overrides Function ShouldSerializeRelations() As Boolean
            Return False
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
            ' With IncludeSchema, Reset first clears every table and relation. The typed table is
            ' then rebuilt from the incoming content in the same way as in the deserialization
            ' constructor.
            If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
                Me.Reset()
                Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
                ' ReadXml into a plain DataSet picks up both the schema and the data, and Merge
                ' below copies both into the typed table.
                ds.ReadXml(reader)
                If (Not (ds.Tables("CDR_T_EMPRESAS")) Is Nothing) Then
                    MyBase.Tables.Add(New CDR_T_EMPRESASDataTable(ds.Tables("CDR_T_EMPRESAS")))
                End If
                Me.DataSetName = ds.DataSetName
                Me.Prefix = ds.Prefix
                Me.Namespace = ds.Namespace
                Me.Locale = ds.Locale
                Me.CaseSensitive = ds.CaseSensitive
                Me.EnforceConstraints = ds.EnforceConstraints
                Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
                Me.InitVars()
            Else
                ' With ExcludeSchema, data is read into the existing typed schema. InitVars
                ' afterwards rebinds the fields in case reading changed the tables.
                Me.ReadXml(reader)
                Me.InitVars()
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
            ' The schema is written as XML to a MemoryStream and parsed back. The stream must be
            ' rewound to position 0 so that XmlSchema.Read starts at the beginning rather than at
            ' the end of what was just written.
            Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
            stream.Position = 0
            Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Friend Overloads Sub InitVars()
            ' The default form rebinds both the dataset's table field and the table's column
            ' fields.
            Me.InitVars(True)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Friend Overloads Sub InitVars(ByVal initTable As Boolean)
            ' CType requires the table named CDR_T_EMPRESAS to be of the typed class. A plain
            ' DataTable with that name throws InvalidCastException, and a missing table gives
            ' Nothing.
            Me.tableCDR_T_EMPRESAS = CType(MyBase.Tables("CDR_T_EMPRESAS"), CDR_T_EMPRESASDataTable)
            ' initTable is False only on the binary deserialization path, where the table's
            ' serialization constructor has already bound its columns.
            If (initTable = True) Then
                If (Not (Me.tableCDR_T_EMPRESAS) Is Nothing) Then
                    Me.tableCDR_T_EMPRESAS.InitVars()
                End If
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Private Sub InitClass()
            ' The dataset name and namespace set here go into the XML schema that
            ' GetSchemaSerializable produces. Both schema providers read Namespace from a fresh
            ' instance.
            Me.DataSetName = "DSTEmpresas"
            Me.Prefix = ""
            Me.Namespace = "http://tempuri.org/DSTEmpresas.xsd"
            ' With constraints enforced, adding a row with a duplicate key or a null in a required
            ' column throws instead of being accepted.
            Me.EnforceConstraints = True
            Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
            ' The parameterless table constructor builds all columns and the primary key before
            ' the table is added here.
            Me.tableCDR_T_EMPRESAS = New CDR_T_EMPRESASDataTable()
            MyBase.Tables.Add(Me.tableCDR_T_EMPRESAS)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Private Function ShouldSerializeCDR_T_EMPRESAS() As Boolean
            ' Designers find this method through the ShouldSerialize naming pattern. Returning
            ' False keeps the table property from being persisted.
            Return False
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
            ' Only removals matter. After a remove, InitVars sets the field to whatever Tables now
            ' holds under the name, for example Nothing once the table is gone, so the typed
            ' property does not keep returning a detached table.
            If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
                Me.InitVars()
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            ' A fresh instance supplies the namespace and the full schema. Its constructor runs
            ' InitClass and the Initialized handler.
            Dim ds As DSTEmpresas = New DSTEmpresas()
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            ' The returned type only allows any element in the dataset's namespace. The actual
            ' element definitions live in the dataset schema that is added to xs below.
            Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any.Namespace = ds.Namespace
            sequence.Items.Add(any)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' Before adding, each schema already in xs under the same target namespace is written
            ' out and compared byte by byte with this one. If the comparison runs through to the
            ' end, the method returns without adding the schema a second time.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                        ' SetLength(0) empties s2, so each candidate schema is written into a
                        ' clean stream.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' The byte loop runs only when the two lengths are equal. For example,
                        ' 2048 bytes against 2050 bytes skips straight to the next candidate.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0

                            ' The loop stops at the end of s1 or at the first pair of bytes that
                            ' differ. Each ReadByte call advances the position of its own stream.
                            Do While ((s1.Position <> s1.Length) _
                                        AndAlso (s1.ReadByte = s2.ReadByte))


                            Loop
                            ' Reaching the end of s1 counts as a match, and the type is returned
                            ' without adding the schema.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If

                    Loop
                Finally
                    ' Because the streams are closed in Finally, they are also closed on the early
                    ' Return inside the loop.
                    If (Not (s1) Is Nothing) Then
                        s1.Close()
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close()
                    End If
                End Try
            End If
            ' This point is reached when xs has no schema for this namespace, or when no existing
            ' schema compared equal.
            xs.Add(dsSchema)
            Return type
        End Function

        '''<summary>
        ''' Representa el conjunto de datos del objeto Empresas contenido dentro del componente empresas
        '''</summary>
        '''<summary>
        '''Represents the strongly named DataTable class.
        '''</summary>
        <Global.System.Serializable(), _
         Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")> _
        Public Class CDR_T_EMPRESASDataTable
            Inherits Global.System.Data.TypedTableBase(Of CDR_T_EMPRESASRow)

            ''' <summary>
            ''' These cached column references are used by the typed row accessors. InitClass
            ''' creates them, and InitVars rebinds them by name after Merge, Clone or
            ''' deserialization.
            ''' </summary>
            Private columnCOD_PLAN_CONTABLE As Global.System.Data.DataColumn

            Private columnCOD_TIPO_CUESTIONARIO As Global.System.Data.DataColumn

            Private columnCOD_SUBTIPO_CUESTIONARIO As Global.System.Data.DataColumn

            Private columnCOD_EJERCICIO As Global.System.Data.DataColumn

            Private columnCOD_TRIMESTRE As Global.System.Data.DataColumn

            Private columnCIF As Global.System.Data.DataColumn

            Private columnTIPO_INFORMACION As Global.System.Data.DataColumn

            Private columnCIFRADO As Global.System.Data.DataColumn

            Private columnVALOR As Global.System.Data.DataColumn

            Private columnFECHA_MODIFICACION As Global.System.Data.DataColumn

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Sub New()
                MyBase.New()
                ' This name must equal the one that InitVars in DSTEmpresas looks up, or the
                ' dataset's typed property would end up Nothing.
                Me.TableName = "CDR_T_EMPRESAS"
                Me.BeginInit()
                Me.InitClass()
                Me.EndInit()
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Friend Sub New(ByVal table As Global.System.Data.DataTable)
                ' This copy constructor is used when the schema arrives as a plain DataTable. It
                ' copies only table-level settings, not columns; the caller merges the columns in
                ' and then runs InitVars. The source table must belong to a DataSet, because
                ' table.DataSet is read without a check.
                MyBase.New()
                Me.TableName = table.TableName
                ' CaseSensitive, Locale and Namespace are copied only when the source table
                ' overrides its dataset's value, so otherwise the typed table keeps inheriting
                ' them. Locale is compared by its string form, so two cultures named es-ES count
                ' as the same.
                If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                    Me.CaseSensitive = table.CaseSensitive
                End If
                If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                    Me.Locale = table.Locale
                End If
                If (table.Namespace <> table.DataSet.Namespace) Then
                    Me.Namespace = table.Namespace
                End If
                Me.Prefix = table.Prefix
                Me.MinimumCapacity = table.MinimumCapacity
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
                ' The base restores the columns and rows from the serialization info, and InitVars
                ' then binds the cached column fields by name.
                MyBase.New(info, context)
                Me.InitVars()
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property COD_PLAN_CONTABLEColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnCOD_PLAN_CONTABLE
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property COD_TIPO_CUESTIONARIOColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnCOD_TIPO_CUESTIONARIO
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property COD_SUBTIPO_CUESTIONARIOColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnCOD_SUBTIPO_CUESTIONARIO
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property COD_EJERCICIOColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnCOD_EJERCICIO
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property COD_TRIMESTREColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnCOD_TRIMESTRE
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property CIFColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnCIF
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property TIPO_INFORMACIONColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnTIPO_INFORMACION
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property CIFRADOColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnCIFRADO
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property VALORColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnVALOR
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property FECHA_MODIFICACIONColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnFECHA_MODIFICACION
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
             Global.System.ComponentModel.Browsable(False)> _
            Public ReadOnly Property Count() As Integer
                Get
                    ' Same as Rows.Count, so rows marked Deleted still count until AcceptChanges
                    ' removes them.
                    Return Me.Rows.Count
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Default ReadOnly Property Item(ByVal index As Integer) As CDR_T_EMPRESASRow
                Get
                    ' The index is a position in Rows, not a key value. An index out of range
                    ' throws from Rows.
                    Return CType(Me.Rows(index), CDR_T_EMPRESASRow)
                End Get
            End Property

            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Event CDR_T_EMPRESASRowChanging As CDR_T_EMPRESASRowChangeEventHandler

            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Event CDR_T_EMPRESASRowChanged As CDR_T_EMPRESASRowChangeEventHandler

            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Event CDR_T_EMPRESASRowDeleting As CDR_T_EMPRESASRowChangeEventHandler

            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Event CDR_T_EMPRESASRowDeleted As CDR_T_EMPRESASRowChangeEventHandler

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Overloads Sub AddCDR_T_EMPRESASRow(ByVal row As CDR_T_EMPRESASRow)
                ' The row must come from NewCDR_T_EMPRESASRow of this table. Rows.Add checks the
                ' primary key and the non-null columns as it adds the row.
                Me.Rows.Add(row)
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Overloads Function AddCDR_T_EMPRESASRow(ByVal COD_PLAN_CONTABLE As Decimal, ByVal COD_TIPO_CUESTIONARIO As String, ByVal COD_SUBTIPO_CUESTIONARIO As String, ByVal COD_EJERCICIO As Decimal, ByVal COD_TRIMESTRE As Decimal, ByVal CIF As String, ByVal TIPO_INFORMACION As String, ByVal CIFRADO As Decimal, ByVal VALOR As String, ByVal FECHA_MODIFICACION As Date) As CDR_T_EMPRESASRow
                ' ItemArray assigns values by position, so this array must follow the column order
                ' created in InitClass. Adding or reordering a column means changing this array
                ' and the parameter list together.
                Dim rowCDR_T_EMPRESASRow As CDR_T_EMPRESASRow = CType(Me.NewRow, CDR_T_EMPRESASRow)
                Dim columnValuesArray() As Object = New Object() {COD_PLAN_CONTABLE, COD_TIPO_CUESTIONARIO, COD_SUBTIPO_CUESTIONARIO, COD_EJERCICIO, COD_TRIMESTRE, CIF, TIPO_INFORMACION, CIFRADO, VALOR, FECHA_MODIFICACION}
                ' Assignment checks types and MaxLength. For example, a CIF of ten characters
                ' exceeds MaxLength 9 and is rejected here, before the row is added.
                rowCDR_T_EMPRESASRow.ItemArray = columnValuesArray
                ' Adding enforces Constraint1. A second row with the same seven key values throws
                ' ConstraintException, and the row is not added.
                Me.Rows.Add(rowCDR_T_EMPRESASRow)
                Return rowCDR_T_EMPRESASRow
            End Function

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Function FindByCOD_PLAN_CONTABLECOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIOCOD_EJERCICIOCOD_TRIMESTRECIFTIPO_INFORMACION(ByVal COD_PLAN_CONTABLE As Decimal, ByVal COD_TIPO_CUESTIONARIO As String, ByVal COD_SUBTIPO_CUESTIONARIO As String, ByVal COD_EJERCICIO As Decimal, ByVal COD_TRIMESTRE As Decimal, ByVal CIF As String, ByVal TIPO_INFORMACION As String) As CDR_T_EMPRESASRow
                ' Rows.Find uses the primary key from Constraint1, so the seven values must be
                ' passed in key order. It returns Nothing when no row matches.
                Return CType(Me.Rows.Find(New Object() {COD_PLAN_CONTABLE, COD_TIPO_CUESTIONARIO, COD_SUBTIPO_CUESTIONARIO, COD_EJERCICIO, COD_TRIMESTRE, CIF, TIPO_INFORMACION}), CDR_T_EMPRESASRow)
            End Function

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Overrides Function Clone() As Global.System.Data.DataTable
                ' InitVars rebinds the copy's cached column fields to the columns the base Clone
                ' produced. Without it, the copy's typed accessors would point at nothing.
                Dim cln As CDR_T_EMPRESASDataTable = CType(MyBase.Clone, CDR_T_EMPRESASDataTable)
                cln.InitVars()
                Return cln
            End Function

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
                ' The base calls this when it needs a new table of the same type, for example
                ' during Clone.
                Return New CDR_T_EMPRESASDataTable()
            End Function

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Friend Sub InitVars()
                ' Columns are rebound by name. A column missing after a merge leaves its field
                ' Nothing, and the matching row property then has no column to index.
                Me.columnCOD_PLAN_CONTABLE = MyBase.Columns("COD_PLAN_CONTABLE")
                Me.columnCOD_TIPO_CUESTIONARIO = MyBase.Columns("COD_TIPO_CUESTIONARIO")
                Me.columnCOD_SUBTIPO_CUESTIONARIO = MyBase.Columns("COD_SUBTIPO_CUESTIONARIO")
                Me.columnCOD_EJERCICIO = MyBase.Columns("COD_EJERCICIO")
                Me.columnCOD_TRIMESTRE = MyBase.Columns("COD_TRIMESTRE")
                Me.columnCIF = MyBase.Columns("CIF")
                Me.columnTIPO_INFORMACION = MyBase.Columns("TIPO_INFORMACION")
                Me.columnCIFRADO = MyBase.Columns("CIFRADO")
                Me.columnVALOR = MyBase.Columns("VALOR")
                Me.columnFECHA_MODIFICACION = MyBase.Columns("FECHA_MODIFICACION")
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Private Sub InitClass()
                ' MappingType.Element makes each column serialize as a child element in XML.
                Me.columnCOD_PLAN_CONTABLE = New Global.System.Data.DataColumn("COD_PLAN_CONTABLE", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
                MyBase.Columns.Add(Me.columnCOD_PLAN_CONTABLE)
                Me.columnCOD_TIPO_CUESTIONARIO = New Global.System.Data.DataColumn("COD_TIPO_CUESTIONARIO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
                MyBase.Columns.Add(Me.columnCOD_TIPO_CUESTIONARIO)
                Me.columnCOD_SUBTIPO_CUESTIONARIO = New Global.System.Data.DataColumn("COD_SUBTIPO_CUESTIONARIO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
                MyBase.Columns.Add(Me.columnCOD_SUBTIPO_CUESTIONARIO)
                Me.columnCOD_EJERCICIO = New Global.System.Data.DataColumn("COD_EJERCICIO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
                MyBase.Columns.Add(Me.columnCOD_EJERCICIO)
                Me.columnCOD_TRIMESTRE = New Global.System.Data.DataColumn("COD_TRIMESTRE", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
                MyBase.Columns.Add(Me.columnCOD_TRIMESTRE)
                Me.columnCIF = New Global.System.Data.DataColumn("CIF", GetType(String), Nothing, Global.System.Data.MappingType.Element)
                MyBase.Columns.Add(Me.columnCIF)
                Me.columnTIPO_INFORMACION = New Global.System.Data.DataColumn("TIPO_INFORMACION", GetType(String), Nothing, Global.System.Data.MappingType.Element)
                MyBase.Columns.Add(Me.columnTIPO_INFORMACION)
                Me.columnCIFRADO = New Global.System.Data.DataColumn("CIFRADO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
                MyBase.Columns.Add(Me.columnCIFRADO)
                Me.columnVALOR = New Global.System.Data.DataColumn("VALOR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
                MyBase.Columns.Add(Me.columnVALOR)
                Me.columnFECHA_MODIFICACION = New Global.System.Data.DataColumn("FECHA_MODIFICACION", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
                MyBase.Columns.Add(Me.columnFECHA_MODIFICACION)
                ' The final True makes Constraint1 the primary key over the seven leading columns.
                ' CIFRADO, VALOR and FECHA_MODIFICACION are not part of the key.
                Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnCOD_PLAN_CONTABLE, Me.columnCOD_TIPO_CUESTIONARIO, Me.columnCOD_SUBTIPO_CUESTIONARIO, Me.columnCOD_EJERCICIO, Me.columnCOD_TRIMESTRE, Me.columnCIF, Me.columnTIPO_INFORMACION}, True))
                ' Every column except CIFRADO is set to reject DBNull. This matches the row class,
                ' where only CIFRADO has null helpers.
                Me.columnCOD_PLAN_CONTABLE.AllowDBNull = False
                Me.columnCOD_TIPO_CUESTIONARIO.AllowDBNull = False
                ' MaxLength on string columns is checked whenever a value is assigned. For
                ' example, a COD_TIPO_CUESTIONARIO of 11 characters is rejected.
                Me.columnCOD_TIPO_CUESTIONARIO.MaxLength = 10
                Me.columnCOD_SUBTIPO_CUESTIONARIO.AllowDBNull = False
                Me.columnCOD_SUBTIPO_CUESTIONARIO.MaxLength = 10
                Me.columnCOD_EJERCICIO.AllowDBNull = False
                Me.columnCOD_TRIMESTRE.AllowDBNull = False
                Me.columnCIF.AllowDBNull = False
                Me.columnCIF.MaxLength = 9
                Me.columnTIPO_INFORMACION.AllowDBNull = False
                Me.columnTIPO_INFORMACION.MaxLength = 10
                Me.columnVALOR.AllowDBNull = False
                ' Int32.MaxValue leaves VALOR with no practical length limit.
                Me.columnVALOR.MaxLength = Int32.MaxValue
                Me.columnFECHA_MODIFICACION.AllowDBNull = False
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Function NewCDR_T_EMPRESASRow() As CDR_T_EMPRESASRow
                ' NewRow goes through NewRowFromBuilder, so this cast succeeds. The row stays
                ' detached until it is added.
                Return CType(Me.NewRow, CDR_T_EMPRESASRow)
            End Function

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
                ' Every row of this table is created here, which is what makes the row
                ' constructor's cast of Table hold.
                Return New CDR_T_EMPRESASRow(builder)
            End Function

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Protected Overrides Function GetRowType() As Global.System.Type
                Return GetType(CDR_T_EMPRESASRow)
            End Function

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
                MyBase.OnRowChanged(e)
                ' The base has already raised the untyped RowChanged event. The typed event
                ' follows, and this check skips building the typed argument when no handler is
                ' attached.
                If (Not (Me.CDR_T_EMPRESASRowChangedEvent) Is Nothing) Then
                    RaiseEvent CDR_T_EMPRESASRowChanged(Me, New CDR_T_EMPRESASRowChangeEvent(CType(e.Row, CDR_T_EMPRESASRow), e.Action))
                End If
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
                MyBase.OnRowChanging(e)
                ' Same pattern for the changing phase, which the base raises before the change is
                ' applied.
                If (Not (Me.CDR_T_EMPRESASRowChangingEvent) Is Nothing) Then
                    RaiseEvent CDR_T_EMPRESASRowChanging(Me, New CDR_T_EMPRESASRowChangeEvent(CType(e.Row, CDR_T_EMPRESASRow), e.Action))
                End If
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
                MyBase.OnRowDeleted(e)
                If (Not (Me.CDR_T_EMPRESASRowDeletedEvent) Is Nothing) Then
                    ' Here e.Row is the deleted row, and reading its current values throws
                    ' DeletedRowInaccessibleException.
                    RaiseEvent CDR_T_EMPRESASRowDeleted(Me, New CDR_T_EMPRESASRowChangeEvent(CType(e.Row, CDR_T_EMPRESASRow), e.Action))
                End If
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
                MyBase.OnRowDeleting(e)
                If (Not (Me.CDR_T_EMPRESASRowDeletingEvent) Is Nothing) Then
                    ' Same pattern for the deleting phase, raised while the row's values can still
                    ' be read.
                    RaiseEvent CDR_T_EMPRESASRowDeleting(Me, New CDR_T_EMPRESASRowChangeEvent(CType(e.Row, CDR_T_EMPRESASRow), e.Action))
                End If
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Sub RemoveCDR_T_EMPRESASRow(ByVal row As CDR_T_EMPRESASRow)
                ' Rows.Remove takes the row out entirely, so GetChanges records no deletion for
                ' it. Calling Delete on the row would instead mark it as deleted.
                Me.Rows.Remove(row)
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
                Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
                Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
                Dim ds As DSTEmpresas = New DSTEmpresas()
                ' The table is described as any number of XML Schema elements followed by one
                ' diffgram element, both processed laxly, plus two fixed attributes naming the
                ' dataset namespace and the typed table class.
                Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
                any1.Namespace = "http://www.w3.org/2001/XMLSchema"
                ' MinOccurs 0 and MaxOccurs Decimal.MaxValue make the schema part optional and
                ' unbounded.
                any1.MinOccurs = New Decimal(0)
                any1.MaxOccurs = Decimal.MaxValue
                any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
                sequence.Items.Add(any1)
                Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
                any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
                ' The diffgram element is required once; MaxOccurs stays at its default of 1.
                any2.MinOccurs = New Decimal(1)
                any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
                sequence.Items.Add(any2)
                Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
                attribute1.Name = "namespace"
                attribute1.FixedValue = ds.Namespace
                type.Attributes.Add(attribute1)
                Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
                attribute2.Name = "tableTypeName"
                attribute2.FixedValue = "CDR_T_EMPRESASDataTable"
                type.Attributes.Add(attribute2)
                type.Particle = sequence
                Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
                ' Same byte-by-byte duplicate check as in GetTypedDataSetSchema. The dataset
                ' schema is added to xs only when no existing schema compares equal.
                If xs.Contains(dsSchema.TargetNamespace) Then
                    Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                    Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                    Try
                        Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                        dsSchema.Write(s1)
                        Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                        Do While schemas.MoveNext
                            schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                            s2.SetLength(0)
                            schema.Write(s2)
                            If (s1.Length = s2.Length) Then
                                s1.Position = 0
                                s2.Position = 0

                                Do While ((s1.Position <> s1.Length) _
                                            AndAlso (s1.ReadByte = s2.ReadByte))


                                Loop
                                If (s1.Position = s1.Length) Then
                                    Return type
                                End If
                            End If

                        Loop
                    Finally
                        If (Not (s1) Is Nothing) Then
                            s1.Close()
                        End If
                        If (Not (s2) Is Nothing) Then
                            s2.Close()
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
        Public Class CDR_T_EMPRESASRow
            Inherits Global.System.Data.DataRow

            ''' <summary>
            ''' Typed table taken once in the constructor and used to reach the cached column
            ''' objects.
            ''' </summary>
            Private tableCDR_T_EMPRESAS As CDR_T_EMPRESASDataTable

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
                MyBase.New(rb)
                ' Rows are built only by the typed table's NewRowFromBuilder, so Table is a
                ' CDR_T_EMPRESASDataTable here.
                Me.tableCDR_T_EMPRESAS = CType(Me.Table, CDR_T_EMPRESASDataTable)
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property COD_PLAN_CONTABLE() As Decimal
                Get
                    ' Getters read the current version of the row. On a new row whose values have
                    ' not been set yet, CType of DBNull throws InvalidCastException.
                    Return CType(Me(Me.tableCDR_T_EMPRESAS.COD_PLAN_CONTABLEColumn), Decimal)
                End Get
                Set(value As Decimal)
                    Me(Me.tableCDR_T_EMPRESAS.COD_PLAN_CONTABLEColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property COD_TIPO_CUESTIONARIO() As String
                Get
                    Return CType(Me(Me.tableCDR_T_EMPRESAS.COD_TIPO_CUESTIONARIOColumn), String)
                End Get
                Set(value As String)
                    Me(Me.tableCDR_T_EMPRESAS.COD_TIPO_CUESTIONARIOColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property COD_SUBTIPO_CUESTIONARIO() As String
                Get
                    Return CType(Me(Me.tableCDR_T_EMPRESAS.COD_SUBTIPO_CUESTIONARIOColumn), String)
                End Get
                Set(value As String)
                    Me(Me.tableCDR_T_EMPRESAS.COD_SUBTIPO_CUESTIONARIOColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property COD_EJERCICIO() As Decimal
                Get
                    Return CType(Me(Me.tableCDR_T_EMPRESAS.COD_EJERCICIOColumn), Decimal)
                End Get
                Set(value As Decimal)
                    Me(Me.tableCDR_T_EMPRESAS.COD_EJERCICIOColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property COD_TRIMESTRE() As Decimal
                Get
                    Return CType(Me(Me.tableCDR_T_EMPRESAS.COD_TRIMESTREColumn), Decimal)
                End Get
                Set(value As Decimal)
                    Me(Me.tableCDR_T_EMPRESAS.COD_TRIMESTREColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property CIF() As String
                Get
                    Return CType(Me(Me.tableCDR_T_EMPRESAS.CIFColumn), String)
                End Get
                Set(value As String)
                    Me(Me.tableCDR_T_EMPRESAS.CIFColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property TIPO_INFORMACION() As String
                Get
                    Return CType(Me(Me.tableCDR_T_EMPRESAS.TIPO_INFORMACIONColumn), String)
                End Get
                Set(value As String)
                    Me(Me.tableCDR_T_EMPRESAS.TIPO_INFORMACIONColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property CIFRADO() As Decimal
                Get
                    ' CIFRADO is the one nullable column, so DBNull is expected here. The
                    ' InvalidCastException from CType is rewrapped as StrongTypingException;
                    ' callers should check IsCIFRADONull first.
                    Try
                        Return CType(Me(Me.tableCDR_T_EMPRESAS.CIFRADOColumn), Decimal)
                    Catch e As Global.System.InvalidCastException
                        Throw New Global.System.Data.StrongTypingException("The value for column 'CIFRADO' in table 'CDR_T_EMPRESAS' is DBNull.", e)
                    End Try
                End Get
                Set(value As Decimal)
                    Me(Me.tableCDR_T_EMPRESAS.CIFRADOColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property VALOR() As String
                Get
                    Return CType(Me(Me.tableCDR_T_EMPRESAS.VALORColumn), String)
                End Get
                Set(value As String)
                    Me(Me.tableCDR_T_EMPRESAS.VALORColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property FECHA_MODIFICACION() As Date
                Get
                    ' A row whose date was never set takes the column DefaultValue that
                    ' EstablecerPropiedadesColumnas assigns.
                    Return CType(Me(Me.tableCDR_T_EMPRESAS.FECHA_MODIFICACIONColumn), Date)
                End Get
                Set(value As Date)
                    Me(Me.tableCDR_T_EMPRESAS.FECHA_MODIFICACIONColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Function IsCIFRADONull() As Boolean
                ' IsNull reads the current version of the row, using the same cached column as the
                ' getter.
                Return Me.IsNull(Me.tableCDR_T_EMPRESAS.CIFRADOColumn)
            End Function

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Sub SetCIFRADONull()
                ' Assigning DBNull is accepted only because CIFRADO leaves AllowDBNull at its
                ' default of True.
                Me(Me.tableCDR_T_EMPRESAS.CIFRADOColumn) = Global.System.Convert.DBNull
            End Sub
        End Class

        '''<summary>
        '''Row event argument class
        '''</summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Class CDR_T_EMPRESASRowChangeEvent
            Inherits Global.System.EventArgs

            ''' <summary>
            ''' Both fields are set once in the constructor and exposed read-only.
            ''' </summary>
            Private eventRow As CDR_T_EMPRESASRow

            Private eventAction As Global.System.Data.DataRowAction

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Sub New(ByVal row As CDR_T_EMPRESASRow, ByVal action As Global.System.Data.DataRowAction)
                MyBase.New()
                Me.eventRow = row
                Me.eventAction = action
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property Row() As CDR_T_EMPRESASRow
                Get
                    Return Me.eventRow
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property Action() As Global.System.Data.DataRowAction
                Get
                    Return Me.eventAction
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Signature shared by the four typed row events of the table.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Delegate Sub CDR_T_EMPRESASRowChangeEventHandler(ByVal sender As Object, ByVal e As CDR_T_EMPRESASRowChangeEvent)


#Region "Miembros de acceso a ficheros"

        ''' <summary>
        ''' False makes this a compile warning, not an error. The flag is ignored and the call goes
        ''' to the parameterless constructor.
        ''' </summary>
        <Obsolete("Llamar a la función New sin parámetros. Ahora siempre se cargan los dominios.", False)> _
        Public Sub New(dominios As Boolean)
            Me.New()
        End Sub

        Public Shared Function CrearDS(info As String) As DSTEmpresas
            ' The first character picks the format: text starting with "<" is deserialized as XML
            ' into a fresh typed instance. info must be non-empty, because info(0) is read.
            If (info(0) = "<") Then
                Dim _DS = New DSTEmpresas
                Utils.Deserializa(info, _DS)
                Return _DS
            Else ' Como al serializar DataSet se le añade una BOM (255-254-60 al principio) hay que quitarla
                ' Other text goes to Utils.CrearDS. CType throws InvalidCastException if the
                ' result is a DataSet of another type.
                Return CType(Utils.CrearDS(info), DSTEmpresas)
            End If
        End Function

        Public Shared Function CrearDS(info As Byte()) As DSTEmpresas
            ' CType throws InvalidCastException if Utils.CrearDS returns a DataSet of another
            ' type.
            Return CType(Utils.CrearDS(info), DSTEmpresas)
        End Function

        Public Function Serializa() As String
            ' This and the three helpers below pass this instance to the matching Utils function
            ' and return its result unchanged.
            Return Utils.Serializa(Me)
        End Function

        Public Function SerializaBinByteArray() As Byte()
            Return Utils.SerializaBinByteArray(Me)
        End Function

        Public Function SerializaBinSTR() As String
            Return Utils.SerializaBinSTR(Me)
        End Function

        Public Function SerializaXML() As String
            Return Utils.SerializaXML(Me)
        End Function
#End Region

#Region "DataSet atributos y funciones adicionales"
        '--------- A PARTIR DE AQUI SE AÑADE PERSONALIZACIÓN --------

        Private Sub InicializarDS(sender As Object, e As System.EventArgs) Handles Me.Initialized
            ' Runs on Initialized after EndInit, when CDR_T_EMPRESAS and its column fields are
            ' already bound. Column settings are applied before LlenarTablasDominios runs.
            InicializarDS()
            EstablecerPropiedadesColumnas()
            LlenarTablasDominios()
        End Sub

        Public Function ObtenerCambios() As DSTEmpresas
            ' Returns Nothing rather than an empty dataset when nothing has changed, so callers
            ' must check for Nothing.
            If Not HasChanges() Then
                Return Nothing
            End If
            ' The new typed instance gets its schema from its own constructor. Merge with
            ' preserveChanges True keeps the row states from GetChanges, so an added row stays
            ' Added. MissingSchemaAction.Ignore drops any table or column not in that schema.
            Dim cambios As New DSTEmpresas
            cambios.Merge(GetChanges(), True, Data.MissingSchemaAction.Ignore)
            Return cambios
        End Function

        Private Sub EstablecerPropiedadesColumnas()
            ' Enteros and Decimales are stored as integers in the ExtendedProperties of each
            ' numeric column, for example 4 and 0 for COD_PLAN_CONTABLE. The MaxLength values
            ' below repeat those set in InitClass.
            CDR_T_EMPRESAS.COD_PLAN_CONTABLEColumn.ExtendedProperties("Enteros") = 4
            CDR_T_EMPRESAS.COD_PLAN_CONTABLEColumn.ExtendedProperties("Decimales") = 0
            CDR_T_EMPRESAS.COD_TIPO_CUESTIONARIOColumn.MaxLength = 10
            CDR_T_EMPRESAS.COD_SUBTIPO_CUESTIONARIOColumn.MaxLength = 10
            CDR_T_EMPRESAS.COD_EJERCICIOColumn.ExtendedProperties("Enteros") = 4
            CDR_T_EMPRESAS.COD_EJERCICIOColumn.ExtendedProperties("Decimales") = 0
            CDR_T_EMPRESAS.COD_TRIMESTREColumn.ExtendedProperties("Enteros") = 1
            CDR_T_EMPRESAS.COD_TRIMESTREColumn.ExtendedProperties("Decimales") = 0
            CDR_T_EMPRESAS.CIFColumn.MaxLength = 9
            CDR_T_EMPRESAS.TIPO_INFORMACIONColumn.MaxLength = 10
            CDR_T_EMPRESAS.CIFRADOColumn.ExtendedProperties("Enteros") = 1
            CDR_T_EMPRESAS.CIFRADOColumn.ExtendedProperties("Decimales") = 0
            ' DateTime.Now is evaluated once, here. Every new row therefore defaults to the time
            ' this dataset was initialized, so a row added an hour later still carries that
            ' earlier time.
            CDR_T_EMPRESAS.FECHA_MODIFICACIONColumn.DefaultValue = DateTime.Now
        End Sub

        Private strMensaje As String = ""
        Public ReadOnly Property MensajeValidacion() As String
            Get
                Return strMensaje
            End Get
        End Property

        Private Sub InicializarDS()
        End Sub

        Private Sub LlenarTablasDominios()
        End Sub

        Public Function Valida() As Boolean
            Return True
        End Function
#End Region

    End Class

End Namespace
