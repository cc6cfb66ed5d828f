Option Strict Off
Option Explicit On

Namespace Metadatos
'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("DSTClaves"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class DSTClaves
    Inherits Global.System.Data.DataSet
    
    Private tableGTC_T_DOMINIO_SINO As GTC_T_DOMINIO_SINODataTable
    
    Private tableGTC_T_DOMINIO_CONFIDENCIALIDAD As GTC_T_DOMINIO_CONFIDENCIALIDADDataTable
    
    Private tableGTC_T_DOMINIO_TIPOS_CLAVE As GTC_T_DOMINIO_TIPOS_CLAVEDataTable
    
    Private tableGTC_T_DOMINIO_AGREGADOS As GTC_T_DOMINIO_AGREGADOSDataTable
    
    Private tableGTC_T_CLAVES As GTC_T_CLAVESDataTable
    
    Private tableGTC_T_SUBTIPOS_CUESTIONARIO As GTC_T_SUBTIPOS_CUESTIONARIODataTable
    
    Private tableGTC_T_CLAVES_SUBTIPOS_CUEST As GTC_T_CLAVES_SUBTIPOS_CUESTDataTable
    
    Private tableGTC_T_DOMINIO_TIPOS_COMPENSA As GTC_T_DOMINIO_TIPOS_COMPENSADataTable
    
    Private relationFK_GTC_T_DOMINIO_SINO_GTC_T_CLAVES As Global.System.Data.DataRelation
    
    Private relationGTC_T_DOMINIO_CONFIDENCIALIDADGTC_T_CLAVES As Global.System.Data.DataRelation
    
    Private relationGTC_T_DOMINIO_SINOGTC_T_CLAVES6 As Global.System.Data.DataRelation
    
    Private relationGTC_T_DOMINIO_SINOGTC_T_CLAVES5 As Global.System.Data.DataRelation
    
    Private relationGTC_T_DOMINIO_SINOGTC_T_CLAVES1 As Global.System.Data.DataRelation
    
    Private relationGTC_T_DOMINIO_SINOGTC_T_CLAVES4 As Global.System.Data.DataRelation
    
    Private relationGTC_T_DOMINIO_SINOGTC_T_CLAVES3 As Global.System.Data.DataRelation
    
    Private relationGTC_T_DOMINIO_SINOGTC_T_CLAVES2 As Global.System.Data.DataRelation
    
    Private relationGTC_T_DOMINIO_SINOGTC_T_CLAVES As Global.System.Data.DataRelation
    
    Private relationGTC_T_DOMINIO_TIPOS_CLAVEGTC_T_CLAVES As Global.System.Data.DataRelation
    
    Private relationGTC_T_DOMINIO_AGREGADOSGTC_T_CLAVES As Global.System.Data.DataRelation
    
    Private relationGTC_T_DOMINIO_TIPOS_COMPENSAGTC_T_CLAVES As Global.System.Data.DataRelation
    
    Private relationGTC_T_SUBTIPOS_CUESTIONARIOGTC_T_CLAVES_SUBTIPOS_CUEST As Global.System.Data.DataRelation
    
    Private relationGTC_T_CLAVESGTC_T_CLAVES_SUBTIPOS_CUEST As Global.System.Data.DataRelation
    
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
            If (Not (ds.Tables("GTC_T_DOMINIO_SINO")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_DOMINIO_SINODataTable(ds.Tables("GTC_T_DOMINIO_SINO")))
            End If
            If (Not (ds.Tables("GTC_T_DOMINIO_CONFIDENCIALIDAD")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_DOMINIO_CONFIDENCIALIDADDataTable(ds.Tables("GTC_T_DOMINIO_CONFIDENCIALIDAD")))
            End If
            If (Not (ds.Tables("GTC_T_DOMINIO_TIPOS_CLAVE")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_DOMINIO_TIPOS_CLAVEDataTable(ds.Tables("GTC_T_DOMINIO_TIPOS_CLAVE")))
            End If
            If (Not (ds.Tables("GTC_T_DOMINIO_AGREGADOS")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_DOMINIO_AGREGADOSDataTable(ds.Tables("GTC_T_DOMINIO_AGREGADOS")))
            End If
            If (Not (ds.Tables("GTC_T_CLAVES")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_CLAVESDataTable(ds.Tables("GTC_T_CLAVES")))
            End If
            If (Not (ds.Tables("GTC_T_SUBTIPOS_CUESTIONARIO")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_SUBTIPOS_CUESTIONARIODataTable(ds.Tables("GTC_T_SUBTIPOS_CUESTIONARIO")))
            End If
            If (Not (ds.Tables("GTC_T_CLAVES_SUBTIPOS_CUEST")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_CLAVES_SUBTIPOS_CUESTDataTable(ds.Tables("GTC_T_CLAVES_SUBTIPOS_CUEST")))
            End If
            If (Not (ds.Tables("GTC_T_DOMINIO_TIPOS_COMPENSA")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_DOMINIO_TIPOS_COMPENSADataTable(ds.Tables("GTC_T_DOMINIO_TIPOS_COMPENSA")))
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
    Public ReadOnly Property GTC_T_DOMINIO_SINO() As GTC_T_DOMINIO_SINODataTable
        Get
            Return Me.tableGTC_T_DOMINIO_SINO
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property GTC_T_DOMINIO_CONFIDENCIALIDAD() As GTC_T_DOMINIO_CONFIDENCIALIDADDataTable
        Get
            Return Me.tableGTC_T_DOMINIO_CONFIDENCIALIDAD
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property GTC_T_DOMINIO_TIPOS_CLAVE() As GTC_T_DOMINIO_TIPOS_CLAVEDataTable
        Get
            Return Me.tableGTC_T_DOMINIO_TIPOS_CLAVE
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property GTC_T_DOMINIO_AGREGADOS() As GTC_T_DOMINIO_AGREGADOSDataTable
        Get
            Return Me.tableGTC_T_DOMINIO_AGREGADOS
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property GTC_T_CLAVES() As GTC_T_CLAVESDataTable
        Get
            Return Me.tableGTC_T_CLAVES
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property GTC_T_SUBTIPOS_CUESTIONARIO() As GTC_T_SUBTIPOS_CUESTIONARIODataTable
        Get
            Return Me.tableGTC_T_SUBTIPOS_CUESTIONARIO
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property GTC_T_CLAVES_SUBTIPOS_CUEST() As GTC_T_CLAVES_SUBTIPOS_CUESTDataTable
        Get
            Return Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property GTC_T_DOMINIO_TIPOS_COMPENSA() As GTC_T_DOMINIO_TIPOS_COMPENSADataTable
        Get
            Return Me.tableGTC_T_DOMINIO_TIPOS_COMPENSA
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
        Dim cln As DSTClaves = CType(MyBase.Clone,DSTClaves)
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
            If (Not (ds.Tables("GTC_T_DOMINIO_SINO")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_DOMINIO_SINODataTable(ds.Tables("GTC_T_DOMINIO_SINO")))
            End If
            If (Not (ds.Tables("GTC_T_DOMINIO_CONFIDENCIALIDAD")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_DOMINIO_CONFIDENCIALIDADDataTable(ds.Tables("GTC_T_DOMINIO_CONFIDENCIALIDAD")))
            End If
            If (Not (ds.Tables("GTC_T_DOMINIO_TIPOS_CLAVE")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_DOMINIO_TIPOS_CLAVEDataTable(ds.Tables("GTC_T_DOMINIO_TIPOS_CLAVE")))
            End If
            If (Not (ds.Tables("GTC_T_DOMINIO_AGREGADOS")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_DOMINIO_AGREGADOSDataTable(ds.Tables("GTC_T_DOMINIO_AGREGADOS")))
            End If
            If (Not (ds.Tables("GTC_T_CLAVES")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_CLAVESDataTable(ds.Tables("GTC_T_CLAVES")))
            End If
            If (Not (ds.Tables("GTC_T_SUBTIPOS_CUESTIONARIO")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_SUBTIPOS_CUESTIONARIODataTable(ds.Tables("GTC_T_SUBTIPOS_CUESTIONARIO")))
            End If
            If (Not (ds.Tables("GTC_T_CLAVES_SUBTIPOS_CUEST")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_CLAVES_SUBTIPOS_CUESTDataTable(ds.Tables("GTC_T_CLAVES_SUBTIPOS_CUEST")))
            End If
            If (Not (ds.Tables("GTC_T_DOMINIO_TIPOS_COMPENSA")) Is Nothing) Then
                MyBase.Tables.Add(New GTC_T_DOMINIO_TIPOS_COMPENSADataTable(ds.Tables("GTC_T_DOMINIO_TIPOS_COMPENSA")))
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
        Me.tableGTC_T_DOMINIO_SINO = CType(MyBase.Tables("GTC_T_DOMINIO_SINO"),GTC_T_DOMINIO_SINODataTable)
        If (initTable = true) Then
            If (Not (Me.tableGTC_T_DOMINIO_SINO) Is Nothing) Then
                Me.tableGTC_T_DOMINIO_SINO.InitVars
            End If
        End If
        Me.tableGTC_T_DOMINIO_CONFIDENCIALIDAD = CType(MyBase.Tables("GTC_T_DOMINIO_CONFIDENCIALIDAD"),GTC_T_DOMINIO_CONFIDENCIALIDADDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGTC_T_DOMINIO_CONFIDENCIALIDAD) Is Nothing) Then
                Me.tableGTC_T_DOMINIO_CONFIDENCIALIDAD.InitVars
            End If
        End If
        Me.tableGTC_T_DOMINIO_TIPOS_CLAVE = CType(MyBase.Tables("GTC_T_DOMINIO_TIPOS_CLAVE"),GTC_T_DOMINIO_TIPOS_CLAVEDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGTC_T_DOMINIO_TIPOS_CLAVE) Is Nothing) Then
                Me.tableGTC_T_DOMINIO_TIPOS_CLAVE.InitVars
            End If
        End If
        Me.tableGTC_T_DOMINIO_AGREGADOS = CType(MyBase.Tables("GTC_T_DOMINIO_AGREGADOS"),GTC_T_DOMINIO_AGREGADOSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGTC_T_DOMINIO_AGREGADOS) Is Nothing) Then
                Me.tableGTC_T_DOMINIO_AGREGADOS.InitVars
            End If
        End If
        Me.tableGTC_T_CLAVES = CType(MyBase.Tables("GTC_T_CLAVES"),GTC_T_CLAVESDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGTC_T_CLAVES) Is Nothing) Then
                Me.tableGTC_T_CLAVES.InitVars
            End If
        End If
        Me.tableGTC_T_SUBTIPOS_CUESTIONARIO = CType(MyBase.Tables("GTC_T_SUBTIPOS_CUESTIONARIO"),GTC_T_SUBTIPOS_CUESTIONARIODataTable)
        If (initTable = true) Then
            If (Not (Me.tableGTC_T_SUBTIPOS_CUESTIONARIO) Is Nothing) Then
                Me.tableGTC_T_SUBTIPOS_CUESTIONARIO.InitVars
            End If
        End If
        Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST = CType(MyBase.Tables("GTC_T_CLAVES_SUBTIPOS_CUEST"),GTC_T_CLAVES_SUBTIPOS_CUESTDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST) Is Nothing) Then
                Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.InitVars
            End If
        End If
        Me.tableGTC_T_DOMINIO_TIPOS_COMPENSA = CType(MyBase.Tables("GTC_T_DOMINIO_TIPOS_COMPENSA"),GTC_T_DOMINIO_TIPOS_COMPENSADataTable)
        If (initTable = true) Then
            If (Not (Me.tableGTC_T_DOMINIO_TIPOS_COMPENSA) Is Nothing) Then
                Me.tableGTC_T_DOMINIO_TIPOS_COMPENSA.InitVars
            End If
        End If
        Me.relationFK_GTC_T_DOMINIO_SINO_GTC_T_CLAVES = Me.Relations("FK_GTC_T_DOMINIO_SINO_GTC_T_CLAVES")
        Me.relationGTC_T_DOMINIO_CONFIDENCIALIDADGTC_T_CLAVES = Me.Relations("GTC_T_DOMINIO_CONFIDENCIALIDADGTC_T_CLAVES")
        Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES6 = Me.Relations("GTC_T_DOMINIO_SINOGTC_T_CLAVES6")
        Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES5 = Me.Relations("GTC_T_DOMINIO_SINOGTC_T_CLAVES5")
        Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES1 = Me.Relations("GTC_T_DOMINIO_SINOGTC_T_CLAVES1")
        Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES4 = Me.Relations("GTC_T_DOMINIO_SINOGTC_T_CLAVES4")
        Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES3 = Me.Relations("GTC_T_DOMINIO_SINOGTC_T_CLAVES3")
        Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES2 = Me.Relations("GTC_T_DOMINIO_SINOGTC_T_CLAVES2")
        Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES = Me.Relations("GTC_T_DOMINIO_SINOGTC_T_CLAVES")
        Me.relationGTC_T_DOMINIO_TIPOS_CLAVEGTC_T_CLAVES = Me.Relations("GTC_T_DOMINIO_TIPOS_CLAVEGTC_T_CLAVES")
        Me.relationGTC_T_DOMINIO_AGREGADOSGTC_T_CLAVES = Me.Relations("GTC_T_DOMINIO_AGREGADOSGTC_T_CLAVES")
        Me.relationGTC_T_DOMINIO_TIPOS_COMPENSAGTC_T_CLAVES = Me.Relations("GTC_T_DOMINIO_TIPOS_COMPENSAGTC_T_CLAVES")
        Me.relationGTC_T_SUBTIPOS_CUESTIONARIOGTC_T_CLAVES_SUBTIPOS_CUEST = Me.Relations("GTC_T_SUBTIPOS_CUESTIONARIOGTC_T_CLAVES_SUBTIPOS_CUEST")
        Me.relationGTC_T_CLAVESGTC_T_CLAVES_SUBTIPOS_CUEST = Me.Relations("GTC_T_CLAVESGTC_T_CLAVES_SUBTIPOS_CUEST")
    End Sub
    
End Class
End Namespace
