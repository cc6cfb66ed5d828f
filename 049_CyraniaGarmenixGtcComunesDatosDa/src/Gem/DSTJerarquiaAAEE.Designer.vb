Option Strict Off
Option Explicit On

Namespace Gem
'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("DSTJerarquiaAAEE"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class DSTJerarquiaAAEE
    Inherits Global.System.Data.DataSet
    
    Private tableGEM_JERARQUIA_AAEE As GEM_JERARQUIA_AAEEDataTable
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("GEM_JERARQUIA_AAEE")) Is Nothing) Then
                MyBase.Tables.Add(New GEM_JERARQUIA_AAEEDataTable(ds.Tables("GEM_JERARQUIA_AAEE")))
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
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property GEM_JERARQUIA_AAEE() As GEM_JERARQUIA_AAEEDataTable
        Get
            Return Me.tableGEM_JERARQUIA_AAEE
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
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
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As DSTJerarquiaAAEE = CType(MyBase.Clone,DSTJerarquiaAAEE)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("GEM_JERARQUIA_AAEE")) Is Nothing) Then
                MyBase.Tables.Add(New GEM_JERARQUIA_AAEEDataTable(ds.Tables("GEM_JERARQUIA_AAEE")))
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
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableGEM_JERARQUIA_AAEE = CType(MyBase.Tables("GEM_JERARQUIA_AAEE"),GEM_JERARQUIA_AAEEDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGEM_JERARQUIA_AAEE) Is Nothing) Then
                Me.tableGEM_JERARQUIA_AAEE.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "DSTJerarquiaAAEE"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/DSTJerarquiaAAEE.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableGEM_JERARQUIA_AAEE = New GEM_JERARQUIA_AAEEDataTable()
        MyBase.Tables.Add(Me.tableGEM_JERARQUIA_AAEE)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGEM_JERARQUIA_AAEE() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As DSTJerarquiaAAEE = New DSTJerarquiaAAEE()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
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
    
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class GEM_JERARQUIA_AAEEDataTable
        Inherits Global.System.Data.TypedTableBase(Of GEM_JERARQUIA_AAEERow)
        
        Private columnCNAE As Global.System.Data.DataColumn
        
        Private columnNOMBRE_CORTO_CNAE As Global.System.Data.DataColumn
        
        Private columnNOMBRE_LARGO_CNAE As Global.System.Data.DataColumn
        
        Private columnNOMBRE_CORTO_ING_CNAE As Global.System.Data.DataColumn
        
        Private columnNOMBRE_LARGO_ING_CNAE As Global.System.Data.DataColumn
        
        Private columnSECTOR As Global.System.Data.DataColumn
        
        Private columnNOMBRE_CORTO_SECTOR As Global.System.Data.DataColumn
        
        Private columnNOMBRE_LARGO_SECTOR As Global.System.Data.DataColumn
        
        Private columnNOMBRE_CORTO_ING_SECTOR As Global.System.Data.DataColumn
        
        Private columnNOMBRE_LARGO_ING_SECTOR As Global.System.Data.DataColumn
        
        Private columnGSECTOR As Global.System.Data.DataColumn
        
        Private columnNOMBRE_CORTO_GSECTOR As Global.System.Data.DataColumn
        
        Private columnNOMBRE_LARGO_GSECTOR As Global.System.Data.DataColumn
        
        Private columnNOMBRE_CORTO_ING_GSECTOR As Global.System.Data.DataColumn
        
        Private columnNOMBRE_LARGO_ING_GSECTOR As Global.System.Data.DataColumn
        
        Private columnGSECTOR14 As Global.System.Data.DataColumn
        
        Private columnNOMBRE_CORTO_GSECTOR14 As Global.System.Data.DataColumn
        
        Private columnNOMBRE_LARGO_GSECTOR14 As Global.System.Data.DataColumn
        
        Private columnNOMBRE_CORTO_ING_GSECTOR14 As Global.System.Data.DataColumn
        
        Private columnNOMBRE_LARGO_ING_GSECTOR14 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "GEM_JERARQUIA_AAEE"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CNAEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCNAE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NOMBRE_CORTO_CNAEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOMBRE_CORTO_CNAE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NOMBRE_LARGO_CNAEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOMBRE_LARGO_CNAE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NOMBRE_CORTO_ING_CNAEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOMBRE_CORTO_ING_CNAE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NOMBRE_LARGO_ING_CNAEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOMBRE_LARGO_ING_CNAE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SECTORColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSECTOR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NOMBRE_CORTO_SECTORColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOMBRE_CORTO_SECTOR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NOMBRE_LARGO_SECTORColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOMBRE_LARGO_SECTOR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NOMBRE_CORTO_ING_SECTORColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOMBRE_CORTO_ING_SECTOR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NOMBRE_LARGO_ING_SECTORColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOMBRE_LARGO_ING_SECTOR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property GSECTORColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGSECTOR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NOMBRE_CORTO_GSECTORColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOMBRE_CORTO_GSECTOR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NOMBRE_LARGO_GSECTORColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOMBRE_LARGO_GSECTOR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NOMBRE_CORTO_ING_GSECTORColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOMBRE_CORTO_ING_GSECTOR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NOMBRE_LARGO_ING_GSECTORColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOMBRE_LARGO_ING_GSECTOR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property GSECTOR14Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnGSECTOR14
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NOMBRE_CORTO_GSECTOR14Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOMBRE_CORTO_GSECTOR14
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NOMBRE_LARGO_GSECTOR14Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOMBRE_LARGO_GSECTOR14
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NOMBRE_CORTO_ING_GSECTOR14Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOMBRE_CORTO_ING_GSECTOR14
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NOMBRE_LARGO_ING_GSECTOR14Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOMBRE_LARGO_ING_GSECTOR14
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As GEM_JERARQUIA_AAEERow
            Get
                Return CType(Me.Rows(index),GEM_JERARQUIA_AAEERow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GEM_JERARQUIA_AAEERowChanging As GEM_JERARQUIA_AAEERowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GEM_JERARQUIA_AAEERowChanged As GEM_JERARQUIA_AAEERowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GEM_JERARQUIA_AAEERowDeleting As GEM_JERARQUIA_AAEERowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GEM_JERARQUIA_AAEERowDeleted As GEM_JERARQUIA_AAEERowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddGEM_JERARQUIA_AAEERow(ByVal row As GEM_JERARQUIA_AAEERow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddGEM_JERARQUIA_AAEERow( _
                    ByVal CNAE As String,  _
                    ByVal NOMBRE_CORTO_CNAE As String,  _
                    ByVal NOMBRE_LARGO_CNAE As String,  _
                    ByVal NOMBRE_CORTO_ING_CNAE As String,  _
                    ByVal NOMBRE_LARGO_ING_CNAE As String,  _
                    ByVal SECTOR As String,  _
                    ByVal NOMBRE_CORTO_SECTOR As String,  _
                    ByVal NOMBRE_LARGO_SECTOR As String,  _
                    ByVal NOMBRE_CORTO_ING_SECTOR As String,  _
                    ByVal NOMBRE_LARGO_ING_SECTOR As String,  _
                    ByVal GSECTOR As String,  _
                    ByVal NOMBRE_CORTO_GSECTOR As String,  _
                    ByVal NOMBRE_LARGO_GSECTOR As String,  _
                    ByVal NOMBRE_CORTO_ING_GSECTOR As String,  _
                    ByVal NOMBRE_LARGO_ING_GSECTOR As String,  _
                    ByVal GSECTOR14 As String,  _
                    ByVal NOMBRE_CORTO_GSECTOR14 As String,  _
                    ByVal NOMBRE_LARGO_GSECTOR14 As String,  _
                    ByVal NOMBRE_CORTO_ING_GSECTOR14 As String,  _
                    ByVal NOMBRE_LARGO_ING_GSECTOR14 As String) As GEM_JERARQUIA_AAEERow
            Dim rowGEM_JERARQUIA_AAEERow As GEM_JERARQUIA_AAEERow = CType(Me.NewRow,GEM_JERARQUIA_AAEERow)
            Dim columnValuesArray() As Object = New Object() {CNAE, NOMBRE_CORTO_CNAE, NOMBRE_LARGO_CNAE, NOMBRE_CORTO_ING_CNAE, NOMBRE_LARGO_ING_CNAE, SECTOR, NOMBRE_CORTO_SECTOR, NOMBRE_LARGO_SECTOR, NOMBRE_CORTO_ING_SECTOR, NOMBRE_LARGO_ING_SECTOR, GSECTOR, NOMBRE_CORTO_GSECTOR, NOMBRE_LARGO_GSECTOR, NOMBRE_CORTO_ING_GSECTOR, NOMBRE_LARGO_ING_GSECTOR, GSECTOR14, NOMBRE_CORTO_GSECTOR14, NOMBRE_LARGO_GSECTOR14, NOMBRE_CORTO_ING_GSECTOR14, NOMBRE_LARGO_ING_GSECTOR14}
            rowGEM_JERARQUIA_AAEERow.ItemArray = columnValuesArray
            Me.Rows.Add(rowGEM_JERARQUIA_AAEERow)
            Return rowGEM_JERARQUIA_AAEERow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindByCNAE(ByVal CNAE As String) As GEM_JERARQUIA_AAEERow
            Return CType(Me.Rows.Find(New Object() {CNAE}),GEM_JERARQUIA_AAEERow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As GEM_JERARQUIA_AAEEDataTable = CType(MyBase.Clone,GEM_JERARQUIA_AAEEDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New GEM_JERARQUIA_AAEEDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnCNAE = MyBase.Columns("CNAE")
            Me.columnNOMBRE_CORTO_CNAE = MyBase.Columns("NOMBRE_CORTO_CNAE")
            Me.columnNOMBRE_LARGO_CNAE = MyBase.Columns("NOMBRE_LARGO_CNAE")
            Me.columnNOMBRE_CORTO_ING_CNAE = MyBase.Columns("NOMBRE_CORTO_ING_CNAE")
            Me.columnNOMBRE_LARGO_ING_CNAE = MyBase.Columns("NOMBRE_LARGO_ING_CNAE")
            Me.columnSECTOR = MyBase.Columns("SECTOR")
            Me.columnNOMBRE_CORTO_SECTOR = MyBase.Columns("NOMBRE_CORTO_SECTOR")
            Me.columnNOMBRE_LARGO_SECTOR = MyBase.Columns("NOMBRE_LARGO_SECTOR")
            Me.columnNOMBRE_CORTO_ING_SECTOR = MyBase.Columns("NOMBRE_CORTO_ING_SECTOR")
            Me.columnNOMBRE_LARGO_ING_SECTOR = MyBase.Columns("NOMBRE_LARGO_ING_SECTOR")
            Me.columnGSECTOR = MyBase.Columns("GSECTOR")
            Me.columnNOMBRE_CORTO_GSECTOR = MyBase.Columns("NOMBRE_CORTO_GSECTOR")
            Me.columnNOMBRE_LARGO_GSECTOR = MyBase.Columns("NOMBRE_LARGO_GSECTOR")
            Me.columnNOMBRE_CORTO_ING_GSECTOR = MyBase.Columns("NOMBRE_CORTO_ING_GSECTOR")
            Me.columnNOMBRE_LARGO_ING_GSECTOR = MyBase.Columns("NOMBRE_LARGO_ING_GSECTOR")
            Me.columnGSECTOR14 = MyBase.Columns("GSECTOR14")
            Me.columnNOMBRE_CORTO_GSECTOR14 = MyBase.Columns("NOMBRE_CORTO_GSECTOR14")
            Me.columnNOMBRE_LARGO_GSECTOR14 = MyBase.Columns("NOMBRE_LARGO_GSECTOR14")
            Me.columnNOMBRE_CORTO_ING_GSECTOR14 = MyBase.Columns("NOMBRE_CORTO_ING_GSECTOR14")
            Me.columnNOMBRE_LARGO_ING_GSECTOR14 = MyBase.Columns("NOMBRE_LARGO_ING_GSECTOR14")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnCNAE = New Global.System.Data.DataColumn("CNAE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCNAE)
            Me.columnNOMBRE_CORTO_CNAE = New Global.System.Data.DataColumn("NOMBRE_CORTO_CNAE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOMBRE_CORTO_CNAE)
            Me.columnNOMBRE_LARGO_CNAE = New Global.System.Data.DataColumn("NOMBRE_LARGO_CNAE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOMBRE_LARGO_CNAE)
            Me.columnNOMBRE_CORTO_ING_CNAE = New Global.System.Data.DataColumn("NOMBRE_CORTO_ING_CNAE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOMBRE_CORTO_ING_CNAE)
            Me.columnNOMBRE_LARGO_ING_CNAE = New Global.System.Data.DataColumn("NOMBRE_LARGO_ING_CNAE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOMBRE_LARGO_ING_CNAE)
            Me.columnSECTOR = New Global.System.Data.DataColumn("SECTOR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSECTOR)
            Me.columnNOMBRE_CORTO_SECTOR = New Global.System.Data.DataColumn("NOMBRE_CORTO_SECTOR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOMBRE_CORTO_SECTOR)
            Me.columnNOMBRE_LARGO_SECTOR = New Global.System.Data.DataColumn("NOMBRE_LARGO_SECTOR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOMBRE_LARGO_SECTOR)
            Me.columnNOMBRE_CORTO_ING_SECTOR = New Global.System.Data.DataColumn("NOMBRE_CORTO_ING_SECTOR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOMBRE_CORTO_ING_SECTOR)
            Me.columnNOMBRE_LARGO_ING_SECTOR = New Global.System.Data.DataColumn("NOMBRE_LARGO_ING_SECTOR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOMBRE_LARGO_ING_SECTOR)
            Me.columnGSECTOR = New Global.System.Data.DataColumn("GSECTOR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGSECTOR)
            Me.columnNOMBRE_CORTO_GSECTOR = New Global.System.Data.DataColumn("NOMBRE_CORTO_GSECTOR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOMBRE_CORTO_GSECTOR)
            Me.columnNOMBRE_LARGO_GSECTOR = New Global.System.Data.DataColumn("NOMBRE_LARGO_GSECTOR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOMBRE_LARGO_GSECTOR)
            Me.columnNOMBRE_CORTO_ING_GSECTOR = New Global.System.Data.DataColumn("NOMBRE_CORTO_ING_GSECTOR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOMBRE_CORTO_ING_GSECTOR)
            Me.columnNOMBRE_LARGO_ING_GSECTOR = New Global.System.Data.DataColumn("NOMBRE_LARGO_ING_GSECTOR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOMBRE_LARGO_ING_GSECTOR)
            Me.columnGSECTOR14 = New Global.System.Data.DataColumn("GSECTOR14", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGSECTOR14)
            Me.columnNOMBRE_CORTO_GSECTOR14 = New Global.System.Data.DataColumn("NOMBRE_CORTO_GSECTOR14", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOMBRE_CORTO_GSECTOR14)
            Me.columnNOMBRE_LARGO_GSECTOR14 = New Global.System.Data.DataColumn("NOMBRE_LARGO_GSECTOR14", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOMBRE_LARGO_GSECTOR14)
            Me.columnNOMBRE_CORTO_ING_GSECTOR14 = New Global.System.Data.DataColumn("NOMBRE_CORTO_ING_GSECTOR14", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOMBRE_CORTO_ING_GSECTOR14)
            Me.columnNOMBRE_LARGO_ING_GSECTOR14 = New Global.System.Data.DataColumn("NOMBRE_LARGO_ING_GSECTOR14", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOMBRE_LARGO_ING_GSECTOR14)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnCNAE}, true))
            Me.columnCNAE.AllowDBNull = false
            Me.columnCNAE.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewGEM_JERARQUIA_AAEERow() As GEM_JERARQUIA_AAEERow
            Return CType(Me.NewRow,GEM_JERARQUIA_AAEERow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New GEM_JERARQUIA_AAEERow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(GEM_JERARQUIA_AAEERow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent GEM_JERARQUIA_AAEERowChanged(Me, New GEM_JERARQUIA_AAEERowChangeEvent(CType(e.Row,GEM_JERARQUIA_AAEERow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent GEM_JERARQUIA_AAEERowChanging(Me, New GEM_JERARQUIA_AAEERowChangeEvent(CType(e.Row,GEM_JERARQUIA_AAEERow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent GEM_JERARQUIA_AAEERowDeleted(Me, New GEM_JERARQUIA_AAEERowChangeEvent(CType(e.Row,GEM_JERARQUIA_AAEERow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent GEM_JERARQUIA_AAEERowDeleting(Me, New GEM_JERARQUIA_AAEERowChangeEvent(CType(e.Row,GEM_JERARQUIA_AAEERow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveGEM_JERARQUIA_AAEERow(ByVal row As GEM_JERARQUIA_AAEERow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DSTJerarquiaAAEE = New DSTJerarquiaAAEE()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "GEM_JERARQUIA_AAEEDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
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
    Partial Public Class GEM_JERARQUIA_AAEERow
        Inherits Global.System.Data.DataRow
        
        Private tableGEM_JERARQUIA_AAEE As GEM_JERARQUIA_AAEEDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGEM_JERARQUIA_AAEE = CType(Me.Table,GEM_JERARQUIA_AAEEDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property CNAE() As String
            Get
                Return CType(Me(Me.tableGEM_JERARQUIA_AAEE.CNAEColumn),String)
            End Get
            Set
                Me(Me.tableGEM_JERARQUIA_AAEE.CNAEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NOMBRE_CORTO_CNAE() As String
            Get
                Try 
                    Return CType(Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_CNAEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'NOMBRE_CORTO_CNAE' de la tabla 'GEM_JERARQUIA_AAEE' es"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_CNAEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NOMBRE_LARGO_CNAE() As String
            Get
                Try 
                    Return CType(Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_CNAEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'NOMBRE_LARGO_CNAE' de la tabla 'GEM_JERARQUIA_AAEE' es"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_CNAEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NOMBRE_CORTO_ING_CNAE() As String
            Get
                Try 
                    Return CType(Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_ING_CNAEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'NOMBRE_CORTO_ING_CNAE' de la tabla 'GEM_JERARQUIA_AAEE'"& _ 
                            " es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_ING_CNAEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NOMBRE_LARGO_ING_CNAE() As String
            Get
                Try 
                    Return CType(Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_ING_CNAEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'NOMBRE_LARGO_ING_CNAE' de la tabla 'GEM_JERARQUIA_AAEE' e"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_ING_CNAEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SECTOR() As String
            Get
                Try 
                    Return CType(Me(Me.tableGEM_JERARQUIA_AAEE.SECTORColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'SECTOR' de la tabla 'GEM_JERARQUIA_AAEE' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGEM_JERARQUIA_AAEE.SECTORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NOMBRE_CORTO_SECTOR() As String
            Get
                Try 
                    Return CType(Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_SECTORColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'NOMBRE_CORTO_SECTOR' de la tabla 'GEM_JERARQUIA_AAEE' es"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_SECTORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NOMBRE_LARGO_SECTOR() As String
            Get
                Try 
                    Return CType(Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_SECTORColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'NOMBRE_LARGO_SECTOR' de la tabla 'GEM_JERARQUIA_AAEE' es"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_SECTORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NOMBRE_CORTO_ING_SECTOR() As String
            Get
                Try 
                    Return CType(Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_ING_SECTORColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'NOMBRE_CORTO_ING_SECTOR' de la tabla 'GEM_JERARQUIA_AAEE'"& _ 
                            " es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_ING_SECTORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NOMBRE_LARGO_ING_SECTOR() As String
            Get
                Try 
                    Return CType(Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_ING_SECTORColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'NOMBRE_LARGO_ING_SECTOR' de la tabla 'GEM_JERARQUIA_AAEE'"& _ 
                            " es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_ING_SECTORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GSECTOR() As String
            Get
                Try 
                    Return CType(Me(Me.tableGEM_JERARQUIA_AAEE.GSECTORColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'GSECTOR' de la tabla 'GEM_JERARQUIA_AAEE' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGEM_JERARQUIA_AAEE.GSECTORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NOMBRE_CORTO_GSECTOR() As String
            Get
                Try 
                    Return CType(Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_GSECTORColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'NOMBRE_CORTO_GSECTOR' de la tabla 'GEM_JERARQUIA_AAEE' es"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_GSECTORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NOMBRE_LARGO_GSECTOR() As String
            Get
                Try 
                    Return CType(Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_GSECTORColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'NOMBRE_LARGO_GSECTOR' de la tabla 'GEM_JERARQUIA_AAEE' es"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_GSECTORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NOMBRE_CORTO_ING_GSECTOR() As String
            Get
                Try 
                    Return CType(Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_ING_GSECTORColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'NOMBRE_CORTO_ING_GSECTOR' de la tabla 'GEM_JERARQUIA_AAEE'"& _ 
                            " es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_ING_GSECTORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NOMBRE_LARGO_ING_GSECTOR() As String
            Get
                Try 
                    Return CType(Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_ING_GSECTORColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'NOMBRE_LARGO_ING_GSECTOR' de la tabla 'GEM_JERARQUIA_AAEE'"& _ 
                            " es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_ING_GSECTORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GSECTOR14() As String
            Get
                Try 
                    Return CType(Me(Me.tableGEM_JERARQUIA_AAEE.GSECTOR14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'GSECTOR14' de la tabla 'GEM_JERARQUIA_AAEE' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGEM_JERARQUIA_AAEE.GSECTOR14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NOMBRE_CORTO_GSECTOR14() As String
            Get
                Try 
                    Return CType(Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_GSECTOR14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'NOMBRE_CORTO_GSECTOR14' de la tabla 'GEM_JERARQUIA_AAEE'"& _ 
                            " es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_GSECTOR14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NOMBRE_LARGO_GSECTOR14() As String
            Get
                Try 
                    Return CType(Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_GSECTOR14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'NOMBRE_LARGO_GSECTOR14' de la tabla 'GEM_JERARQUIA_AAEE'"& _ 
                            " es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_GSECTOR14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NOMBRE_CORTO_ING_GSECTOR14() As String
            Get
                Try 
                    Return CType(Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_ING_GSECTOR14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'NOMBRE_CORTO_ING_GSECTOR14' de la tabla 'GEM_JERARQUIA_AA"& _ 
                            "EE' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_ING_GSECTOR14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NOMBRE_LARGO_ING_GSECTOR14() As String
            Get
                Try 
                    Return CType(Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_ING_GSECTOR14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'NOMBRE_LARGO_ING_GSECTOR14' de la tabla 'GEM_JERARQUIA_AA"& _ 
                            "EE' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_ING_GSECTOR14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNOMBRE_CORTO_CNAENull() As Boolean
            Return Me.IsNull(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_CNAEColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNOMBRE_CORTO_CNAENull()
            Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_CNAEColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNOMBRE_LARGO_CNAENull() As Boolean
            Return Me.IsNull(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_CNAEColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNOMBRE_LARGO_CNAENull()
            Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_CNAEColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNOMBRE_CORTO_ING_CNAENull() As Boolean
            Return Me.IsNull(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_ING_CNAEColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNOMBRE_CORTO_ING_CNAENull()
            Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_ING_CNAEColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNOMBRE_LARGO_ING_CNAENull() As Boolean
            Return Me.IsNull(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_ING_CNAEColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNOMBRE_LARGO_ING_CNAENull()
            Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_ING_CNAEColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsSECTORNull() As Boolean
            Return Me.IsNull(Me.tableGEM_JERARQUIA_AAEE.SECTORColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetSECTORNull()
            Me(Me.tableGEM_JERARQUIA_AAEE.SECTORColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNOMBRE_CORTO_SECTORNull() As Boolean
            Return Me.IsNull(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_SECTORColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNOMBRE_CORTO_SECTORNull()
            Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_SECTORColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNOMBRE_LARGO_SECTORNull() As Boolean
            Return Me.IsNull(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_SECTORColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNOMBRE_LARGO_SECTORNull()
            Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_SECTORColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNOMBRE_CORTO_ING_SECTORNull() As Boolean
            Return Me.IsNull(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_ING_SECTORColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNOMBRE_CORTO_ING_SECTORNull()
            Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_ING_SECTORColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNOMBRE_LARGO_ING_SECTORNull() As Boolean
            Return Me.IsNull(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_ING_SECTORColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNOMBRE_LARGO_ING_SECTORNull()
            Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_ING_SECTORColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsGSECTORNull() As Boolean
            Return Me.IsNull(Me.tableGEM_JERARQUIA_AAEE.GSECTORColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetGSECTORNull()
            Me(Me.tableGEM_JERARQUIA_AAEE.GSECTORColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNOMBRE_CORTO_GSECTORNull() As Boolean
            Return Me.IsNull(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_GSECTORColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNOMBRE_CORTO_GSECTORNull()
            Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_GSECTORColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNOMBRE_LARGO_GSECTORNull() As Boolean
            Return Me.IsNull(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_GSECTORColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNOMBRE_LARGO_GSECTORNull()
            Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_GSECTORColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNOMBRE_CORTO_ING_GSECTORNull() As Boolean
            Return Me.IsNull(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_ING_GSECTORColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNOMBRE_CORTO_ING_GSECTORNull()
            Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_ING_GSECTORColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNOMBRE_LARGO_ING_GSECTORNull() As Boolean
            Return Me.IsNull(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_ING_GSECTORColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNOMBRE_LARGO_ING_GSECTORNull()
            Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_ING_GSECTORColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsGSECTOR14Null() As Boolean
            Return Me.IsNull(Me.tableGEM_JERARQUIA_AAEE.GSECTOR14Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetGSECTOR14Null()
            Me(Me.tableGEM_JERARQUIA_AAEE.GSECTOR14Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNOMBRE_CORTO_GSECTOR14Null() As Boolean
            Return Me.IsNull(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_GSECTOR14Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNOMBRE_CORTO_GSECTOR14Null()
            Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_GSECTOR14Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNOMBRE_LARGO_GSECTOR14Null() As Boolean
            Return Me.IsNull(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_GSECTOR14Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNOMBRE_LARGO_GSECTOR14Null()
            Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_GSECTOR14Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNOMBRE_CORTO_ING_GSECTOR14Null() As Boolean
            Return Me.IsNull(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_ING_GSECTOR14Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNOMBRE_CORTO_ING_GSECTOR14Null()
            Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_CORTO_ING_GSECTOR14Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNOMBRE_LARGO_ING_GSECTOR14Null() As Boolean
            Return Me.IsNull(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_ING_GSECTOR14Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNOMBRE_LARGO_ING_GSECTOR14Null()
            Me(Me.tableGEM_JERARQUIA_AAEE.NOMBRE_LARGO_ING_GSECTOR14Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class GEM_JERARQUIA_AAEERowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As GEM_JERARQUIA_AAEERow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As GEM_JERARQUIA_AAEERow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As GEM_JERARQUIA_AAEERow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub GEM_JERARQUIA_AAEERowChangeEventHandler(ByVal sender As Object, ByVal e As GEM_JERARQUIA_AAEERowChangeEvent)
    
End Class
End Namespace
