Option Strict Off
Option Explicit On

Namespace Depuracion
'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("DSTInstCuestCDRom"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class DSTInstCuestCDRom
    Inherits Global.System.Data.DataSet
    
    Private strMensaje As String = ""
    
    Private tableCDROM_INST_CLAVES As CDROM_INST_CLAVESDataTable
    
    Private tableCDROM_RESULTADO_REGRELS As CDROM_RESULTADO_REGRELSDataTable
    
    Private tableCDROM_RESULTADO_CONJUNTOS As CDROM_RESULTADO_CONJUNTOSDataTable
    
    Private tableCDROM_EXPLICACION_RELACIONES As CDROM_EXPLICACION_RELACIONESDataTable
    
    Private tableCDROM_INST_CUESTIONARIOS As CDROM_INST_CUESTIONARIOSDataTable
    
    Private relationFK_CDROM_INST_CUESTIONARIOS_CDROM_INST_CLAVES As Global.System.Data.DataRelation
    
    Private relationFK_CDROM_RESULTADO_CONJUNTOS_CDROM_RESULTADO_REGRELS As Global.System.Data.DataRelation
    
    Private relationFK_CDROM_INST_CUESTIONARIOS_CDROM_RESULTADO_CONJUNTOS As Global.System.Data.DataRelation
    
    Private relationFK_CDROM_INST_CUESTIONARIOS_CDROM_EXPLICACION_RELACIONES As Global.System.Data.DataRelation
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Obsolete("Llamar a la función New sin parámetros. Ahora siempre se cargan los dominios.", false)>  _
    Public Sub New(ByVal dominios As Boolean)
        MyClass.New
    End Sub
    
    <Global.System.Obsolete("Reemplazar por CrearDS", true)>  _
    Public Sub New(ByVal xml As String)
        MyClass.New
        Utils.Deserializa(xml, Me)
    End Sub
    
    Public Shared Function CrearDS(ByVal info As String) As DSTInstCuestCDRom
        Return CType(Utils.CrearDS(info), DSTInstCuestCDRom)
    End Function
    
    Public Shared Function CrearDS(ByVal info() As Byte) As DSTInstCuestCDRom
        Return CType(Utils.CrearDS(info), DSTInstCuestCDRom)
    End Function
    
    Public Function Serializa() As String
        Return Utils.Serializa(Me)
    End Function
    
    <Global.System.Obsolete("No se debe usar.", true)>  _
    Public Sub Deserializa(ByVal xml As String)
        Utils.Deserializa(xml, Me)
    End Sub
    
    Public Function SerializaBinByteArray() As Byte()
        Return Utils.SerializaBinByteArray(Me)
    End Function
    
    Public Function SerializaBinSTR() As String
        Return Utils.SerializaBinSTR(Me)
    End Function
    
    Private Sub InicializarDS(ByVal sender As Object, ByVal e As Global.System.EventArgs) Handles MyBase.Initialized
        InicializarDS
        EstablecerPropiedadesColumnas
        LlenarTablasDominios
    End Sub
    
    Public Function ObtenerCambios() As DSTInstCuestCDRom
        If (Not (Me.HasChanges)) Then
            Return Nothing
        End If
        Dim NewDS As DSTInstCuestCDRom = New DSTInstCuestCDRom
        NewDS.Merge(MyBase.GetChanges, true, Global.System.Data.MissingSchemaAction.Ignore)
        Return NewDS
    End Function
    
    Private Sub EstablecerPropiedadesColumnas()
        Me.CDROM_INST_CLAVES.COD_CLAVEColumn.ExtendedProperties("Enteros") = 7
        Me.CDROM_INST_CLAVES.COD_CLAVEColumn.ExtendedProperties("Decimales") = 0
        Me.CDROM_INST_CLAVES.VALORColumn.MaxLength = 2000
        Me.CDROM_RESULTADO_REGRELS.ID_CONJUNTOColumn.ExtendedProperties("Enteros") = 18
        Me.CDROM_RESULTADO_REGRELS.ID_CONJUNTOColumn.ExtendedProperties("Decimales") = 0
        Me.CDROM_RESULTADO_REGRELS.ID_REGRELColumn.ExtendedProperties("Enteros") = 18
        Me.CDROM_RESULTADO_REGRELS.ID_REGRELColumn.ExtendedProperties("Decimales") = 0
        Me.CDROM_RESULTADO_REGRELS.COD_RESULTADO_TESTColumn.ExtendedProperties("Enteros") = 2
        Me.CDROM_RESULTADO_REGRELS.COD_RESULTADO_TESTColumn.ExtendedProperties("Decimales") = 0
        Me.CDROM_RESULTADO_REGRELS.COD_REGLARELACIONColumn.MaxLength = 40
        Me.CDROM_RESULTADO_CONJUNTOS.ID_CONJUNTOColumn.ExtendedProperties("Enteros") = 18
        Me.CDROM_RESULTADO_CONJUNTOS.ID_CONJUNTOColumn.ExtendedProperties("Decimales") = 0
        Me.CDROM_RESULTADO_CONJUNTOS.COD_CONJUNTOColumn.MaxLength = 50
        Me.CDROM_RESULTADO_CONJUNTOS.SITUColumn.ExtendedProperties("Enteros") = 3
        Me.CDROM_RESULTADO_CONJUNTOS.SITUColumn.ExtendedProperties("Decimales") = 0
        Me.CDROM_RESULTADO_CONJUNTOS.ES_DE_REGLASColumn.ExtendedProperties("Enteros") = 1
        Me.CDROM_RESULTADO_CONJUNTOS.ES_DE_REGLASColumn.ExtendedProperties("Decimales") = 0
        Me.CDROM_EXPLICACION_RELACIONES.COD_REGLARELACIONColumn.MaxLength = 40
        Me.CDROM_EXPLICACION_RELACIONES.ID_REGRELColumn.ExtendedProperties("Enteros") = 18
        Me.CDROM_EXPLICACION_RELACIONES.ID_REGRELColumn.ExtendedProperties("Decimales") = 0
        Me.CDROM_EXPLICACION_RELACIONES.EXPLICACION_EMPRESAColumn.MaxLength = 4000
        Me.CDROM_EXPLICACION_RELACIONES.EXPLICACION_CBColumn.MaxLength = 4000
        Me.CDROM_INST_CUESTIONARIOS.COD_TIPO_CUESTIONARIOColumn.MaxLength = 10
        Me.CDROM_INST_CUESTIONARIOS.COD_TRIMESTREColumn.ExtendedProperties("Enteros") = 1
        Me.CDROM_INST_CUESTIONARIOS.COD_TRIMESTREColumn.ExtendedProperties("Decimales") = 0
        Me.CDROM_INST_CUESTIONARIOS.COD_EJERCICIOColumn.ExtendedProperties("Enteros") = 4
        Me.CDROM_INST_CUESTIONARIOS.COD_EJERCICIOColumn.ExtendedProperties("Decimales") = 0
        Me.CDROM_INST_CUESTIONARIOS.COD_SUBTIPO_CUESTIONARIOColumn.MaxLength = 10
        Me.CDROM_INST_CUESTIONARIOS.COD_PLAN_CONTABLEColumn.ExtendedProperties("Enteros") = 4
        Me.CDROM_INST_CUESTIONARIOS.COD_PLAN_CONTABLEColumn.ExtendedProperties("Decimales") = 0
        Me.CDROM_INST_CUESTIONARIOS.SITUColumn.ExtendedProperties("Enteros") = 3
        Me.CDROM_INST_CUESTIONARIOS.SITUColumn.ExtendedProperties("Decimales") = 0
        
    End Sub
    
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
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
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
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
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
            If (Not (ds.Tables("CDROM_INST_CLAVES")) Is Nothing) Then
                MyBase.Tables.Add(New CDROM_INST_CLAVESDataTable(ds.Tables("CDROM_INST_CLAVES")))
            End If
            If (Not (ds.Tables("CDROM_RESULTADO_REGRELS")) Is Nothing) Then
                MyBase.Tables.Add(New CDROM_RESULTADO_REGRELSDataTable(ds.Tables("CDROM_RESULTADO_REGRELS")))
            End If
            If (Not (ds.Tables("CDROM_RESULTADO_CONJUNTOS")) Is Nothing) Then
                MyBase.Tables.Add(New CDROM_RESULTADO_CONJUNTOSDataTable(ds.Tables("CDROM_RESULTADO_CONJUNTOS")))
            End If
            If (Not (ds.Tables("CDROM_EXPLICACION_RELACIONES")) Is Nothing) Then
                MyBase.Tables.Add(New CDROM_EXPLICACION_RELACIONESDataTable(ds.Tables("CDROM_EXPLICACION_RELACIONES")))
            End If
            If (Not (ds.Tables("CDROM_INST_CUESTIONARIOS")) Is Nothing) Then
                MyBase.Tables.Add(New CDROM_INST_CUESTIONARIOSDataTable(ds.Tables("CDROM_INST_CUESTIONARIOS")))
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
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property CDROM_INST_CLAVES() As CDROM_INST_CLAVESDataTable
        Get
            Return Me.tableCDROM_INST_CLAVES
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property CDROM_RESULTADO_REGRELS() As CDROM_RESULTADO_REGRELSDataTable
        Get
            Return Me.tableCDROM_RESULTADO_REGRELS
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property CDROM_RESULTADO_CONJUNTOS() As CDROM_RESULTADO_CONJUNTOSDataTable
        Get
            Return Me.tableCDROM_RESULTADO_CONJUNTOS
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property CDROM_EXPLICACION_RELACIONES() As CDROM_EXPLICACION_RELACIONESDataTable
        Get
            Return Me.tableCDROM_EXPLICACION_RELACIONES
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property CDROM_INST_CUESTIONARIOS() As CDROM_INST_CUESTIONARIOSDataTable
        Get
            Return Me.tableCDROM_INST_CUESTIONARIOS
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
        Dim cln As DSTInstCuestCDRom = CType(MyBase.Clone,DSTInstCuestCDRom)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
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
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("CDROM_INST_CLAVES")) Is Nothing) Then
                MyBase.Tables.Add(New CDROM_INST_CLAVESDataTable(ds.Tables("CDROM_INST_CLAVES")))
            End If
            If (Not (ds.Tables("CDROM_RESULTADO_REGRELS")) Is Nothing) Then
                MyBase.Tables.Add(New CDROM_RESULTADO_REGRELSDataTable(ds.Tables("CDROM_RESULTADO_REGRELS")))
            End If
            If (Not (ds.Tables("CDROM_RESULTADO_CONJUNTOS")) Is Nothing) Then
                MyBase.Tables.Add(New CDROM_RESULTADO_CONJUNTOSDataTable(ds.Tables("CDROM_RESULTADO_CONJUNTOS")))
            End If
            If (Not (ds.Tables("CDROM_EXPLICACION_RELACIONES")) Is Nothing) Then
                MyBase.Tables.Add(New CDROM_EXPLICACION_RELACIONESDataTable(ds.Tables("CDROM_EXPLICACION_RELACIONES")))
            End If
            If (Not (ds.Tables("CDROM_INST_CUESTIONARIOS")) Is Nothing) Then
                MyBase.Tables.Add(New CDROM_INST_CUESTIONARIOSDataTable(ds.Tables("CDROM_INST_CUESTIONARIOS")))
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
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableCDROM_INST_CLAVES = CType(MyBase.Tables("CDROM_INST_CLAVES"),CDROM_INST_CLAVESDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCDROM_INST_CLAVES) Is Nothing) Then
                Me.tableCDROM_INST_CLAVES.InitVars
            End If
        End If
        Me.tableCDROM_RESULTADO_REGRELS = CType(MyBase.Tables("CDROM_RESULTADO_REGRELS"),CDROM_RESULTADO_REGRELSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCDROM_RESULTADO_REGRELS) Is Nothing) Then
                Me.tableCDROM_RESULTADO_REGRELS.InitVars
            End If
        End If
        Me.tableCDROM_RESULTADO_CONJUNTOS = CType(MyBase.Tables("CDROM_RESULTADO_CONJUNTOS"),CDROM_RESULTADO_CONJUNTOSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCDROM_RESULTADO_CONJUNTOS) Is Nothing) Then
                Me.tableCDROM_RESULTADO_CONJUNTOS.InitVars
            End If
        End If
        Me.tableCDROM_EXPLICACION_RELACIONES = CType(MyBase.Tables("CDROM_EXPLICACION_RELACIONES"),CDROM_EXPLICACION_RELACIONESDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCDROM_EXPLICACION_RELACIONES) Is Nothing) Then
                Me.tableCDROM_EXPLICACION_RELACIONES.InitVars
            End If
        End If
        Me.tableCDROM_INST_CUESTIONARIOS = CType(MyBase.Tables("CDROM_INST_CUESTIONARIOS"),CDROM_INST_CUESTIONARIOSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCDROM_INST_CUESTIONARIOS) Is Nothing) Then
                Me.tableCDROM_INST_CUESTIONARIOS.InitVars
            End If
        End If
        Me.relationFK_CDROM_INST_CUESTIONARIOS_CDROM_INST_CLAVES = Me.Relations("FK_CDROM_INST_CUESTIONARIOS_CDROM_INST_CLAVES")
        Me.relationFK_CDROM_RESULTADO_CONJUNTOS_CDROM_RESULTADO_REGRELS = Me.Relations("FK_CDROM_RESULTADO_CONJUNTOS_CDROM_RESULTADO_REGRELS")
        Me.relationFK_CDROM_INST_CUESTIONARIOS_CDROM_RESULTADO_CONJUNTOS = Me.Relations("FK_CDROM_INST_CUESTIONARIOS_CDROM_RESULTADO_CONJUNTOS")
        Me.relationFK_CDROM_INST_CUESTIONARIOS_CDROM_EXPLICACION_RELACIONES = Me.Relations("FK_CDROM_INST_CUESTIONARIOS_CDROM_EXPLICACION_RELACIONES")
    End Sub
    
End Class
End Namespace
