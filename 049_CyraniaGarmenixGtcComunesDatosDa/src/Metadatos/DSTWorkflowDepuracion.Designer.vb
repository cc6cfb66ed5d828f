Namespace Metadatos
'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("DSTWorkflowDepuracion"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class DSTWorkflowDepuracion
    Inherits Global.System.Data.DataSet
    
    Private tableGTC_T_WORKFLOWS As GTC_T_WORKFLOWSDataTable
    
    Private tableGTC_T_WORKFLOW_CONJUNTOS As GTC_T_WORKFLOW_CONJUNTOSDataTable
    
    Private tableGTC_T_CONJUNTOS As GTC_T_CONJUNTOSDataTable
    
    Private tableGTC_T_CONDICIONES As GTC_T_CONDICIONESDataTable
    
    Private tableGTC_T_REGLASRELACIONES As GTC_T_REGLASRELACIONESDataTable
    
    Private tableGTC_T_EXPRESIONCONJUNTOS As GTC_T_EXPRESIONCONJUNTOSDataTable
    
    Private tableGTC_T_ACCESOS_CONJUNTOS As GTC_T_ACCESOS_CONJUNTOSDataTable
    
    Private relationGTC_T_CONJUNTOSGTC_T_WORKFLOW_CONJUNTOS As Global.System.Data.DataRelation
    
    Private relationGTC_T_WORKFLOWSGTC_T_WORKFLOW_CONJUNTOS As Global.System.Data.DataRelation
    
    Private relationGTC_T_REGLASRELACIONESGTC_T_EXPRESIONCONJUNTOS As Global.System.Data.DataRelation
    
    Private relationGTC_T_CONJUNTOSGTC_T_EXPRESIONCONJUNTOS As Global.System.Data.DataRelation
    
    Private relationGTC_T_CONJUNTOSGTC_T_ACCESOS_CONJUNTOS As Global.System.Data.DataRelation
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    Private strMensaje As String = ""
    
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
            If (Not (ds.Tables("GTC_T_WORKFLOWS")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_WORKFLOWSDataTable(ds.Tables("GTC_T_WORKFLOWS")))
            End If
            If (Not (ds.Tables("GTC_T_WORKFLOW_CONJUNTOS")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_WORKFLOW_CONJUNTOSDataTable(ds.Tables("GTC_T_WORKFLOW_CONJUNTOS")))
            End If
            If (Not (ds.Tables("GTC_T_CONJUNTOS")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_CONJUNTOSDataTable(ds.Tables("GTC_T_CONJUNTOS")))
            End If
            If (Not (ds.Tables("GTC_T_CONDICIONES")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_CONDICIONESDataTable(ds.Tables("GTC_T_CONDICIONES")))
            End If
            If (Not (ds.Tables("GTC_T_REGLASRELACIONES")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_REGLASRELACIONESDataTable(ds.Tables("GTC_T_REGLASRELACIONES")))
            End If
            If (Not (ds.Tables("GTC_T_EXPRESIONCONJUNTOS")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_EXPRESIONCONJUNTOSDataTable(ds.Tables("GTC_T_EXPRESIONCONJUNTOS")))
            End If
            If (Not (ds.Tables("GTC_T_ACCESOS_CONJUNTOS")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_ACCESOS_CONJUNTOSDataTable(ds.Tables("GTC_T_ACCESOS_CONJUNTOS")))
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
    Public ReadOnly Property GTC_T_WORKFLOWS() As GTC_T_WORKFLOWSDataTable
        Get
            Return Me.tableGTC_T_WORKFLOWS
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property GTC_T_WORKFLOW_CONJUNTOS() As GTC_T_WORKFLOW_CONJUNTOSDataTable
        Get
            Return Me.tableGTC_T_WORKFLOW_CONJUNTOS
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property GTC_T_CONJUNTOS() As GTC_T_CONJUNTOSDataTable
        Get
            Return Me.tableGTC_T_CONJUNTOS
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property GTC_T_CONDICIONES() As GTC_T_CONDICIONESDataTable
        Get
            Return Me.tableGTC_T_CONDICIONES
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property GTC_T_REGLASRELACIONES() As GTC_T_REGLASRELACIONESDataTable
        Get
            Return Me.tableGTC_T_REGLASRELACIONES
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property GTC_T_EXPRESIONCONJUNTOS() As GTC_T_EXPRESIONCONJUNTOSDataTable
        Get
            Return Me.tableGTC_T_EXPRESIONCONJUNTOS
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property GTC_T_ACCESOS_CONJUNTOS() As GTC_T_ACCESOS_CONJUNTOSDataTable
        Get
            Return Me.tableGTC_T_ACCESOS_CONJUNTOS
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
        Dim cln As DSTWorkflowDepuracion = CType(MyBase.Clone,DSTWorkflowDepuracion)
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
            If (Not (ds.Tables("GTC_T_WORKFLOWS")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_WORKFLOWSDataTable(ds.Tables("GTC_T_WORKFLOWS")))
            End If
            If (Not (ds.Tables("GTC_T_WORKFLOW_CONJUNTOS")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_WORKFLOW_CONJUNTOSDataTable(ds.Tables("GTC_T_WORKFLOW_CONJUNTOS")))
            End If
            If (Not (ds.Tables("GTC_T_CONJUNTOS")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_CONJUNTOSDataTable(ds.Tables("GTC_T_CONJUNTOS")))
            End If
            If (Not (ds.Tables("GTC_T_CONDICIONES")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_CONDICIONESDataTable(ds.Tables("GTC_T_CONDICIONES")))
            End If
            If (Not (ds.Tables("GTC_T_REGLASRELACIONES")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_REGLASRELACIONESDataTable(ds.Tables("GTC_T_REGLASRELACIONES")))
            End If
            If (Not (ds.Tables("GTC_T_EXPRESIONCONJUNTOS")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_EXPRESIONCONJUNTOSDataTable(ds.Tables("GTC_T_EXPRESIONCONJUNTOS")))
            End If
            If (Not (ds.Tables("GTC_T_ACCESOS_CONJUNTOS")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_ACCESOS_CONJUNTOSDataTable(ds.Tables("GTC_T_ACCESOS_CONJUNTOS")))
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
        Me.tableGTC_T_WORKFLOWS = CType(MyBase.Tables("GTC_T_WORKFLOWS"),GTC_T_WORKFLOWSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGTC_T_WORKFLOWS) Is Nothing) Then
                Me.tableGTC_T_WORKFLOWS.InitVars
            End If
        End If
        Me.tableGTC_T_WORKFLOW_CONJUNTOS = CType(MyBase.Tables("GTC_T_WORKFLOW_CONJUNTOS"),GTC_T_WORKFLOW_CONJUNTOSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGTC_T_WORKFLOW_CONJUNTOS) Is Nothing) Then
                Me.tableGTC_T_WORKFLOW_CONJUNTOS.InitVars
            End If
        End If
        Me.tableGTC_T_CONJUNTOS = CType(MyBase.Tables("GTC_T_CONJUNTOS"),GTC_T_CONJUNTOSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGTC_T_CONJUNTOS) Is Nothing) Then
                Me.tableGTC_T_CONJUNTOS.InitVars
            End If
        End If
        Me.tableGTC_T_CONDICIONES = CType(MyBase.Tables("GTC_T_CONDICIONES"),GTC_T_CONDICIONESDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGTC_T_CONDICIONES) Is Nothing) Then
                Me.tableGTC_T_CONDICIONES.InitVars
            End If
        End If
        Me.tableGTC_T_REGLASRELACIONES = CType(MyBase.Tables("GTC_T_REGLASRELACIONES"),GTC_T_REGLASRELACIONESDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGTC_T_REGLASRELACIONES) Is Nothing) Then
                Me.tableGTC_T_REGLASRELACIONES.InitVars
            End If
        End If
        Me.tableGTC_T_EXPRESIONCONJUNTOS = CType(MyBase.Tables("GTC_T_EXPRESIONCONJUNTOS"),GTC_T_EXPRESIONCONJUNTOSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGTC_T_EXPRESIONCONJUNTOS) Is Nothing) Then
                Me.tableGTC_T_EXPRESIONCONJUNTOS.InitVars
            End If
        End If
        Me.tableGTC_T_ACCESOS_CONJUNTOS = CType(MyBase.Tables("GTC_T_ACCESOS_CONJUNTOS"),GTC_T_ACCESOS_CONJUNTOSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGTC_T_ACCESOS_CONJUNTOS) Is Nothing) Then
                Me.tableGTC_T_ACCESOS_CONJUNTOS.InitVars
            End If
        End If
        Me.relationGTC_T_CONJUNTOSGTC_T_WORKFLOW_CONJUNTOS = Me.Relations("GTC_T_CONJUNTOSGTC_T_WORKFLOW_CONJUNTOS")
        Me.relationGTC_T_WORKFLOWSGTC_T_WORKFLOW_CONJUNTOS = Me.Relations("GTC_T_WORKFLOWSGTC_T_WORKFLOW_CONJUNTOS")
        Me.relationGTC_T_REGLASRELACIONESGTC_T_EXPRESIONCONJUNTOS = Me.Relations("GTC_T_REGLASRELACIONESGTC_T_EXPRESIONCONJUNTOS")
        Me.relationGTC_T_CONJUNTOSGTC_T_EXPRESIONCONJUNTOS = Me.Relations("GTC_T_CONJUNTOSGTC_T_EXPRESIONCONJUNTOS")
        Me.relationGTC_T_CONJUNTOSGTC_T_ACCESOS_CONJUNTOS = Me.Relations("GTC_T_CONJUNTOSGTC_T_ACCESOS_CONJUNTOS")
    End Sub
    
End Class
End Namespace
