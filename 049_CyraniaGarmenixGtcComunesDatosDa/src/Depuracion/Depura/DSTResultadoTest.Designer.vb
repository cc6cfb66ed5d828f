Option Strict Off
Option Explicit On

Namespace Depuracion.Depura
'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("DSTResultadoTest"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class DSTResultadoTest
    Inherits Global.System.Data.DataSet
    
    Private tableGTC_TP_RESULTADO_CONJUNTOS As GTC_TP_RESULTADO_CONJUNTOSDataTable
    
    Private tableGTC_TP_RESULTADO_REGRELS As GTC_TP_RESULTADO_REGRELSDataTable
    
    Private tableGTC_T_DOMINIO_SINO As GTC_T_DOMINIO_SINODataTable
    
    Private tableGTC_T_DOMINIO_RESULTADO_TEST As GTC_T_DOMINIO_RESULTADO_TESTDataTable
    
    Private relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS As Global.System.Data.DataRelation
    
    Private relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS1 As Global.System.Data.DataRelation
    
    Private relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS2 As Global.System.Data.DataRelation
    
    Private relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS3 As Global.System.Data.DataRelation
    
    Private relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS4 As Global.System.Data.DataRelation
    
    Private relationGTC_TP_RESULTADO_CONJUNTOSGTC_TP_RESULTADO_REGRELS1 As Global.System.Data.DataRelation
    
    Private relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_REGRELS As Global.System.Data.DataRelation
    
    Private relationGTC_T_DOMINIO_RESULTADO_TESTGTC_TP_RESULTADO_REGRELS As Global.System.Data.DataRelation
    
    Private relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_REGREL As Global.System.Data.DataRelation
    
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
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("GTC_TP_RESULTADO_CONJUNTOS")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_TP_RESULTADO_CONJUNTOSDataTable(ds.Tables("GTC_TP_RESULTADO_CONJUNTOS")))
            End If
            If (Not (ds.Tables("GTC_TP_RESULTADO_REGRELS")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_TP_RESULTADO_REGRELSDataTable(ds.Tables("GTC_TP_RESULTADO_REGRELS")))
            End If
            If (Not (ds.Tables("GTC_T_DOMINIO_SINO")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_DOMINIO_SINODataTable(ds.Tables("GTC_T_DOMINIO_SINO")))
            End If
            If (Not (ds.Tables("GTC_T_DOMINIO_RESULTADO_TEST")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_DOMINIO_RESULTADO_TESTDataTable(ds.Tables("GTC_T_DOMINIO_RESULTADO_TEST")))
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
    Public ReadOnly Property GTC_TP_RESULTADO_CONJUNTOS() As GTC_TP_RESULTADO_CONJUNTOSDataTable
        Get
            Return Me.tableGTC_TP_RESULTADO_CONJUNTOS
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property GTC_TP_RESULTADO_REGRELS() As GTC_TP_RESULTADO_REGRELSDataTable
        Get
            Return Me.tableGTC_TP_RESULTADO_REGRELS
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property GTC_T_DOMINIO_SINO() As GTC_T_DOMINIO_SINODataTable
        Get
            Return Me.tableGTC_T_DOMINIO_SINO
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property GTC_T_DOMINIO_RESULTADO_TEST() As GTC_T_DOMINIO_RESULTADO_TESTDataTable
        Get
            Return Me.tableGTC_T_DOMINIO_RESULTADO_TEST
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
        Dim cln As DSTResultadoTest = CType(MyBase.Clone,DSTResultadoTest)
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
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXml(reader)
            If (Not (ds.Tables("GTC_TP_RESULTADO_CONJUNTOS")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_TP_RESULTADO_CONJUNTOSDataTable(ds.Tables("GTC_TP_RESULTADO_CONJUNTOS")))
            End If
            If (Not (ds.Tables("GTC_TP_RESULTADO_REGRELS")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_TP_RESULTADO_REGRELSDataTable(ds.Tables("GTC_TP_RESULTADO_REGRELS")))
            End If
            If (Not (ds.Tables("GTC_T_DOMINIO_SINO")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_DOMINIO_SINODataTable(ds.Tables("GTC_T_DOMINIO_SINO")))
            End If
            If (Not (ds.Tables("GTC_T_DOMINIO_RESULTADO_TEST")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_DOMINIO_RESULTADO_TESTDataTable(ds.Tables("GTC_T_DOMINIO_RESULTADO_TEST")))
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
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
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
        Me.tableGTC_TP_RESULTADO_CONJUNTOS = CType(MyBase.Tables("GTC_TP_RESULTADO_CONJUNTOS"),GTC_TP_RESULTADO_CONJUNTOSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGTC_TP_RESULTADO_CONJUNTOS) Is Nothing) Then
                Me.tableGTC_TP_RESULTADO_CONJUNTOS.InitVars
            End If
        End If
        Me.tableGTC_TP_RESULTADO_REGRELS = CType(MyBase.Tables("GTC_TP_RESULTADO_REGRELS"),GTC_TP_RESULTADO_REGRELSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGTC_TP_RESULTADO_REGRELS) Is Nothing) Then
                Me.tableGTC_TP_RESULTADO_REGRELS.InitVars
            End If
        End If
        Me.tableGTC_T_DOMINIO_SINO = CType(MyBase.Tables("GTC_T_DOMINIO_SINO"),GTC_T_DOMINIO_SINODataTable)
        If (initTable = true) Then
            If (Not (Me.tableGTC_T_DOMINIO_SINO) Is Nothing) Then
                Me.tableGTC_T_DOMINIO_SINO.InitVars
            End If
        End If
        Me.tableGTC_T_DOMINIO_RESULTADO_TEST = CType(MyBase.Tables("GTC_T_DOMINIO_RESULTADO_TEST"),GTC_T_DOMINIO_RESULTADO_TESTDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGTC_T_DOMINIO_RESULTADO_TEST) Is Nothing) Then
                Me.tableGTC_T_DOMINIO_RESULTADO_TEST.InitVars
            End If
        End If
        Me.relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS = Me.Relations("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS")
        Me.relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS1 = Me.Relations("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS1")
        Me.relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS2 = Me.Relations("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS2")
        Me.relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS3 = Me.Relations("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS3")
        Me.relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS4 = Me.Relations("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS4")
        Me.relationGTC_TP_RESULTADO_CONJUNTOSGTC_TP_RESULTADO_REGRELS1 = Me.Relations("GTC_TP_RESULTADO_CONJUNTOSGTC_TP_RESULTADO_REGRELS1")
        Me.relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_REGRELS = Me.Relations("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_REGRELS")
        Me.relationGTC_T_DOMINIO_RESULTADO_TESTGTC_TP_RESULTADO_REGRELS = Me.Relations("GTC_T_DOMINIO_RESULTADO_TESTGTC_TP_RESULTADO_REGRELS")
        Me.relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_REGREL = Me.Relations("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_REGREL")
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "DSTResultadoTest"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/DSTResultadoTest.xsd"
        Me.Locale = New Global.System.Globalization.CultureInfo("es-ES")
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableGTC_TP_RESULTADO_CONJUNTOS = New GTC_TP_RESULTADO_CONJUNTOSDataTable
        MyBase.Tables.Add(Me.tableGTC_TP_RESULTADO_CONJUNTOS)
        Me.tableGTC_TP_RESULTADO_REGRELS = New GTC_TP_RESULTADO_REGRELSDataTable
        MyBase.Tables.Add(Me.tableGTC_TP_RESULTADO_REGRELS)
        Me.tableGTC_T_DOMINIO_SINO = New GTC_T_DOMINIO_SINODataTable
        MyBase.Tables.Add(Me.tableGTC_T_DOMINIO_SINO)
        Me.tableGTC_T_DOMINIO_RESULTADO_TEST = New GTC_T_DOMINIO_RESULTADO_TESTDataTable
        MyBase.Tables.Add(Me.tableGTC_T_DOMINIO_RESULTADO_TEST)
        Dim fkc As Global.System.Data.ForeignKeyConstraint
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_TP_RESULTADO_CONJUNTOS.ES_DE_REGLASColumn})
        Me.tableGTC_TP_RESULTADO_CONJUNTOS.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS1", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_TP_RESULTADO_CONJUNTOS.ES_EXTERNOColumn})
        Me.tableGTC_TP_RESULTADO_CONJUNTOS.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS2", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_TP_RESULTADO_CONJUNTOS.ACCESO_CONCEPTOSColumn})
        Me.tableGTC_TP_RESULTADO_CONJUNTOS.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS3", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_TP_RESULTADO_CONJUNTOS.ACCESO_DATOS_EXTERNOSColumn})
        Me.tableGTC_TP_RESULTADO_CONJUNTOS.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS4", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_TP_RESULTADO_CONJUNTOS.ES_OBLIGATORIOColumn})
        Me.tableGTC_TP_RESULTADO_CONJUNTOS.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_TP_RESULTADO_CONJUNTOSGTC_TP_RESULTADO_REGRELS1", New Global.System.Data.DataColumn() {Me.tableGTC_TP_RESULTADO_CONJUNTOS.ID_INST_CUESTColumn, Me.tableGTC_TP_RESULTADO_CONJUNTOS.ID_CONJUNTOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_TP_RESULTADO_REGRELS.ID_INST_CUESTColumn, Me.tableGTC_TP_RESULTADO_REGRELS.ID_CONJUNTOColumn})
        Me.tableGTC_TP_RESULTADO_REGRELS.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_REGRELS", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_TP_RESULTADO_REGRELS.EXPLICADAColumn})
        Me.tableGTC_TP_RESULTADO_REGRELS.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_RESULTADO_TESTGTC_TP_RESULTADO_REGRELS", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_RESULTADO_TEST.COD_RESULTADO_TESTColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_TP_RESULTADO_REGRELS.COD_RESULTADO_TESTColumn})
        Me.tableGTC_TP_RESULTADO_REGRELS.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_REGREL", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_TP_RESULTADO_REGRELS.EXPLICADA_ANTERIORColumn})
        Me.tableGTC_TP_RESULTADO_REGRELS.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        Me.relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS = New Global.System.Data.DataRelation("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_TP_RESULTADO_CONJUNTOS.ES_DE_REGLASColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS)
        Me.relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS1 = New Global.System.Data.DataRelation("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS1", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_TP_RESULTADO_CONJUNTOS.ES_EXTERNOColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS1)
        Me.relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS2 = New Global.System.Data.DataRelation("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS2", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_TP_RESULTADO_CONJUNTOS.ACCESO_CONCEPTOSColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS2)
        Me.relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS3 = New Global.System.Data.DataRelation("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS3", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_TP_RESULTADO_CONJUNTOS.ACCESO_DATOS_EXTERNOSColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS3)
        Me.relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS4 = New Global.System.Data.DataRelation("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS4", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_TP_RESULTADO_CONJUNTOS.ES_OBLIGATORIOColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS4)
        Me.relationGTC_TP_RESULTADO_CONJUNTOSGTC_TP_RESULTADO_REGRELS1 = New Global.System.Data.DataRelation("GTC_TP_RESULTADO_CONJUNTOSGTC_TP_RESULTADO_REGRELS1", New Global.System.Data.DataColumn() {Me.tableGTC_TP_RESULTADO_CONJUNTOS.ID_INST_CUESTColumn, Me.tableGTC_TP_RESULTADO_CONJUNTOS.ID_CONJUNTOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_TP_RESULTADO_REGRELS.ID_INST_CUESTColumn, Me.tableGTC_TP_RESULTADO_REGRELS.ID_CONJUNTOColumn}, false)
        Me.Relations.Add(Me.relationGTC_TP_RESULTADO_CONJUNTOSGTC_TP_RESULTADO_REGRELS1)
        Me.relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_REGRELS = New Global.System.Data.DataRelation("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_REGRELS", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_TP_RESULTADO_REGRELS.EXPLICADAColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_REGRELS)
        Me.relationGTC_T_DOMINIO_RESULTADO_TESTGTC_TP_RESULTADO_REGRELS = New Global.System.Data.DataRelation("GTC_T_DOMINIO_RESULTADO_TESTGTC_TP_RESULTADO_REGRELS", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_RESULTADO_TEST.COD_RESULTADO_TESTColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_TP_RESULTADO_REGRELS.COD_RESULTADO_TESTColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_RESULTADO_TESTGTC_TP_RESULTADO_REGRELS)
        Me.relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_REGREL = New Global.System.Data.DataRelation("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_REGREL", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_TP_RESULTADO_REGRELS.EXPLICADA_ANTERIORColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_REGREL)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGTC_TP_RESULTADO_CONJUNTOS() As Boolean
        Return false
    End Function
    
End Class
End Namespace
