Namespace Agregados
'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(True),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("DSTConceptosCubo"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class DSTConceptosCubo
    Inherits Global.System.Data.DataSet
    
    Private tableCDR_T_CONCEPTOS_CUBO As CDR_T_CONCEPTOS_CUBODataTable
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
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
            If (Not (ds.Tables("CDR_T_CONCEPTOS_CUBO")) Is Nothing) Then
                MyBase.Tables.Add(New CDR_T_CONCEPTOS_CUBODataTable(ds.Tables("CDR_T_CONCEPTOS_CUBO")))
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
    Public ReadOnly Property CDR_T_CONCEPTOS_CUBO() As CDR_T_CONCEPTOS_CUBODataTable
        Get
            Return Me.tableCDR_T_CONCEPTOS_CUBO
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
        Dim cln As DSTConceptosCubo = CType(MyBase.Clone,DSTConceptosCubo)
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
            If (Not (ds.Tables("CDR_T_CONCEPTOS_CUBO")) Is Nothing) Then
                MyBase.Tables.Add(New CDR_T_CONCEPTOS_CUBODataTable(ds.Tables("CDR_T_CONCEPTOS_CUBO")))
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
        Me.tableCDR_T_CONCEPTOS_CUBO = CType(MyBase.Tables("CDR_T_CONCEPTOS_CUBO"),CDR_T_CONCEPTOS_CUBODataTable)
        If (initTable = true) Then
            If (Not (Me.tableCDR_T_CONCEPTOS_CUBO) Is Nothing) Then
                Me.tableCDR_T_CONCEPTOS_CUBO.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "DSTConceptosCubo"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/DSTConceptosCubo.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableCDR_T_CONCEPTOS_CUBO = New CDR_T_CONCEPTOS_CUBODataTable()
        MyBase.Tables.Add(Me.tableCDR_T_CONCEPTOS_CUBO)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeCDR_T_CONCEPTOS_CUBO() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As DSTConceptosCubo = New DSTConceptosCubo()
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
    
    '''<summary>
    '''Llamar a la función New sin parámetros. Ahora siempre se cargan los dominios.
    '''</summary>
    <Obsolete("Llamar a la función New sin parámetros. Ahora siempre se cargan los dominios.")>  _
    Public Sub New(ByVal dominios as Boolean)
        Me.New
    End Sub
    
    Public Shared Function CrearDS(info As String) As DSTConceptosCubo
        If info(0)="<"c Then
            Dim ds As New DSTConceptosCubo
            Utils.Deserializa(info, ds)
            Return ds
        Else
            Return Utils.CrearDS(info)
        End If
    End Function
    
    Public Shared Function CrearDS(info As Byte()) As DSTConceptosCubo
        Return Utils.CrearDS(info)
    End Function
    
    Public Function Serializa() As String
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
    
    Private Sub InicializarDS(sender as Object, e as System.EventArgs) Handles Me.Initialized
        Me.InicializarDS
        'Establece propiedades de las columnas
        Me.EstablecerPropiedadesColumnas
        Me.LlenarTablasDominios
    End Sub
    
    Public Function ObtenerCambios() As DSTConceptosCubo
        If Not Me.HasChanges Then
            Return Nothing
        End If
        Dim ds As DSTConceptosCubo = New DSTConceptosCubo
        ds.Merge(Me.GetChanges, True, MissingSchemaAction.Ignore)
        Return ds
    End Function
    
    Private Sub EstablecerPropiedadesColumnas()
        Me.CDR_T_CONCEPTOS_CUBO.GRUPO_APLICACIONColumn.MaxLength = 10
        
        Me.CDR_T_CONCEPTOS_CUBO.COD_TAMANOColumn.ExtendedProperties("Enteros")=4
        Me.CDR_T_CONCEPTOS_CUBO.COD_TAMANOColumn.ExtendedProperties("Decimales")=0
        
        Me.CDR_T_CONCEPTOS_CUBO.COD_NATURALEZAColumn.ExtendedProperties("Enteros")=1
        Me.CDR_T_CONCEPTOS_CUBO.COD_NATURALEZAColumn.ExtendedProperties("Decimales")=0
        
        Me.CDR_T_CONCEPTOS_CUBO.CODIGO_AGRUPACIONColumn.MaxLength = 4
        
        Me.CDR_T_CONCEPTOS_CUBO.COD_EJERCICIOColumn.ExtendedProperties("Enteros")=4
        Me.CDR_T_CONCEPTOS_CUBO.COD_EJERCICIOColumn.ExtendedProperties("Decimales")=0
        
        Me.CDR_T_CONCEPTOS_CUBO.COD_CONCEPTOColumn.ExtendedProperties("Enteros")=7
        Me.CDR_T_CONCEPTOS_CUBO.COD_CONCEPTOColumn.ExtendedProperties("Decimales")=0
        
        Me.CDR_T_CONCEPTOS_CUBO.VALOR_ACTUALColumn.ExtendedProperties("Enteros")=13
        Me.CDR_T_CONCEPTOS_CUBO.VALOR_ACTUALColumn.ExtendedProperties("Decimales")=1
        
        Me.CDR_T_CONCEPTOS_CUBO.VALOR_ANTERIORColumn.ExtendedProperties("Enteros")=13
        Me.CDR_T_CONCEPTOS_CUBO.VALOR_ANTERIORColumn.ExtendedProperties("Decimales")=1
        
        Me.CDR_T_CONCEPTOS_CUBO.TASAColumn.ExtendedProperties("Enteros")=13
        Me.CDR_T_CONCEPTOS_CUBO.TASAColumn.ExtendedProperties("Decimales")=1
        
        Me.CDR_T_CONCEPTOS_CUBO.ESTRUCTURAColumn.ExtendedProperties("Enteros")=13
        Me.CDR_T_CONCEPTOS_CUBO.ESTRUCTURAColumn.ExtendedProperties("Decimales")=1
        
    End Sub
    
    Dim strMensaje As String = ""
    
    Public ReadOnly Property MensajeValidacion As String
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
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Delegate Sub CDR_T_CONCEPTOS_CUBORowChangeEventHandler(ByVal sender As Object, ByVal e As CDR_T_CONCEPTOS_CUBORowChangeEvent)
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class CDR_T_CONCEPTOS_CUBODataTable
        Inherits Global.System.Data.TypedTableBase(Of CDR_T_CONCEPTOS_CUBORow)
        
        Private columnGRUPO_APLICACION As Global.System.Data.DataColumn
        
        Private columnCOD_TAMANO As Global.System.Data.DataColumn
        
        Private columnCOD_NATURALEZA As Global.System.Data.DataColumn
        
        Private columnCODIGO_AGRUPACION As Global.System.Data.DataColumn
        
        Private columnCOD_EJERCICIO As Global.System.Data.DataColumn
        
        Private columnCOD_CONCEPTO As Global.System.Data.DataColumn
        
        Private columnVALOR_ACTUAL As Global.System.Data.DataColumn
        
        Private columnVALOR_ANTERIOR As Global.System.Data.DataColumn
        
        Private columnTASA As Global.System.Data.DataColumn
        
        Private columnESTRUCTURA As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "CDR_T_CONCEPTOS_CUBO"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property GRUPO_APLICACIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGRUPO_APLICACION
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property COD_TAMANOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_TAMANO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property COD_NATURALEZAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_NATURALEZA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property CODIGO_AGRUPACIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCODIGO_AGRUPACION
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property COD_EJERCICIOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_EJERCICIO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property COD_CONCEPTOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_CONCEPTO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property VALOR_ACTUALColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVALOR_ACTUAL
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property VALOR_ANTERIORColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVALOR_ANTERIOR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property TASAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTASA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ESTRUCTURAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnESTRUCTURA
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As CDR_T_CONCEPTOS_CUBORow
            Get
                Return CType(Me.Rows(index),CDR_T_CONCEPTOS_CUBORow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event CDR_T_CONCEPTOS_CUBORowChanging As CDR_T_CONCEPTOS_CUBORowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event CDR_T_CONCEPTOS_CUBORowChanged As CDR_T_CONCEPTOS_CUBORowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event CDR_T_CONCEPTOS_CUBORowDeleting As CDR_T_CONCEPTOS_CUBORowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event CDR_T_CONCEPTOS_CUBORowDeleted As CDR_T_CONCEPTOS_CUBORowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddCDR_T_CONCEPTOS_CUBORow(ByVal row As CDR_T_CONCEPTOS_CUBORow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddCDR_T_CONCEPTOS_CUBORow(ByVal GRUPO_APLICACION As String, ByVal COD_TAMANO As Decimal, ByVal COD_NATURALEZA As Decimal, ByVal CODIGO_AGRUPACION As String, ByVal COD_EJERCICIO As Decimal, ByVal COD_CONCEPTO As Decimal, ByVal VALOR_ACTUAL As Decimal, ByVal VALOR_ANTERIOR As Decimal, ByVal TASA As Decimal, ByVal ESTRUCTURA As Decimal) As CDR_T_CONCEPTOS_CUBORow
            Dim rowCDR_T_CONCEPTOS_CUBORow As CDR_T_CONCEPTOS_CUBORow = CType(Me.NewRow,CDR_T_CONCEPTOS_CUBORow)
            Dim columnValuesArray() As Object = New Object() {GRUPO_APLICACION, COD_TAMANO, COD_NATURALEZA, CODIGO_AGRUPACION, COD_EJERCICIO, COD_CONCEPTO, VALOR_ACTUAL, VALOR_ANTERIOR, TASA, ESTRUCTURA}
            rowCDR_T_CONCEPTOS_CUBORow.ItemArray = columnValuesArray
            Me.Rows.Add(rowCDR_T_CONCEPTOS_CUBORow)
            Return rowCDR_T_CONCEPTOS_CUBORow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindByGRUPO_APLICACIONCOD_TAMANOCOD_NATURALEZACODIGO_AGRUPACIONCOD_EJERCICIOCOD_CONCEPTO(ByVal GRUPO_APLICACION As String, ByVal COD_TAMANO As Decimal, ByVal COD_NATURALEZA As Decimal, ByVal CODIGO_AGRUPACION As String, ByVal COD_EJERCICIO As Decimal, ByVal COD_CONCEPTO As Decimal) As CDR_T_CONCEPTOS_CUBORow
            Return CType(Me.Rows.Find(New Object() {GRUPO_APLICACION, COD_TAMANO, COD_NATURALEZA, CODIGO_AGRUPACION, COD_EJERCICIO, COD_CONCEPTO}),CDR_T_CONCEPTOS_CUBORow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As CDR_T_CONCEPTOS_CUBODataTable = CType(MyBase.Clone,CDR_T_CONCEPTOS_CUBODataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New CDR_T_CONCEPTOS_CUBODataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnGRUPO_APLICACION = MyBase.Columns("GRUPO_APLICACION")
            Me.columnCOD_TAMANO = MyBase.Columns("COD_TAMANO")
            Me.columnCOD_NATURALEZA = MyBase.Columns("COD_NATURALEZA")
            Me.columnCODIGO_AGRUPACION = MyBase.Columns("CODIGO_AGRUPACION")
            Me.columnCOD_EJERCICIO = MyBase.Columns("COD_EJERCICIO")
            Me.columnCOD_CONCEPTO = MyBase.Columns("COD_CONCEPTO")
            Me.columnVALOR_ACTUAL = MyBase.Columns("VALOR_ACTUAL")
            Me.columnVALOR_ANTERIOR = MyBase.Columns("VALOR_ANTERIOR")
            Me.columnTASA = MyBase.Columns("TASA")
            Me.columnESTRUCTURA = MyBase.Columns("ESTRUCTURA")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnGRUPO_APLICACION = New Global.System.Data.DataColumn("GRUPO_APLICACION", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGRUPO_APLICACION)
            Me.columnCOD_TAMANO = New Global.System.Data.DataColumn("COD_TAMANO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_TAMANO)
            Me.columnCOD_NATURALEZA = New Global.System.Data.DataColumn("COD_NATURALEZA", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_NATURALEZA)
            Me.columnCODIGO_AGRUPACION = New Global.System.Data.DataColumn("CODIGO_AGRUPACION", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCODIGO_AGRUPACION)
            Me.columnCOD_EJERCICIO = New Global.System.Data.DataColumn("COD_EJERCICIO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_EJERCICIO)
            Me.columnCOD_CONCEPTO = New Global.System.Data.DataColumn("COD_CONCEPTO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_CONCEPTO)
            Me.columnVALOR_ACTUAL = New Global.System.Data.DataColumn("VALOR_ACTUAL", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVALOR_ACTUAL)
            Me.columnVALOR_ANTERIOR = New Global.System.Data.DataColumn("VALOR_ANTERIOR", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVALOR_ANTERIOR)
            Me.columnTASA = New Global.System.Data.DataColumn("TASA", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTASA)
            Me.columnESTRUCTURA = New Global.System.Data.DataColumn("ESTRUCTURA", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnESTRUCTURA)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnGRUPO_APLICACION, Me.columnCOD_TAMANO, Me.columnCOD_NATURALEZA, Me.columnCODIGO_AGRUPACION, Me.columnCOD_EJERCICIO, Me.columnCOD_CONCEPTO}, true))
            Me.columnGRUPO_APLICACION.AllowDBNull = false
            Me.columnGRUPO_APLICACION.MaxLength = 10
            Me.columnCOD_TAMANO.AllowDBNull = false
            Me.columnCOD_NATURALEZA.AllowDBNull = false
            Me.columnCODIGO_AGRUPACION.AllowDBNull = false
            Me.columnCODIGO_AGRUPACION.MaxLength = 4
            Me.columnCOD_EJERCICIO.AllowDBNull = false
            Me.columnCOD_CONCEPTO.AllowDBNull = false
            Me.columnTASA.AutoIncrementSeed = -1
            Me.columnTASA.AutoIncrementStep = -1
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewCDR_T_CONCEPTOS_CUBORow() As CDR_T_CONCEPTOS_CUBORow
            Return CType(Me.NewRow,CDR_T_CONCEPTOS_CUBORow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New CDR_T_CONCEPTOS_CUBORow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(CDR_T_CONCEPTOS_CUBORow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.CDR_T_CONCEPTOS_CUBORowChangedEvent) Is Nothing) Then
                RaiseEvent CDR_T_CONCEPTOS_CUBORowChanged(Me, New CDR_T_CONCEPTOS_CUBORowChangeEvent(CType(e.Row,CDR_T_CONCEPTOS_CUBORow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.CDR_T_CONCEPTOS_CUBORowChangingEvent) Is Nothing) Then
                RaiseEvent CDR_T_CONCEPTOS_CUBORowChanging(Me, New CDR_T_CONCEPTOS_CUBORowChangeEvent(CType(e.Row,CDR_T_CONCEPTOS_CUBORow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.CDR_T_CONCEPTOS_CUBORowDeletedEvent) Is Nothing) Then
                RaiseEvent CDR_T_CONCEPTOS_CUBORowDeleted(Me, New CDR_T_CONCEPTOS_CUBORowChangeEvent(CType(e.Row,CDR_T_CONCEPTOS_CUBORow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.CDR_T_CONCEPTOS_CUBORowDeletingEvent) Is Nothing) Then
                RaiseEvent CDR_T_CONCEPTOS_CUBORowDeleting(Me, New CDR_T_CONCEPTOS_CUBORowChangeEvent(CType(e.Row,CDR_T_CONCEPTOS_CUBORow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveCDR_T_CONCEPTOS_CUBORow(ByVal row As CDR_T_CONCEPTOS_CUBORow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DSTConceptosCubo = New DSTConceptosCubo()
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
            attribute2.FixedValue = "CDR_T_CONCEPTOS_CUBODataTable"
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
    Partial Public Class CDR_T_CONCEPTOS_CUBORow
        Inherits Global.System.Data.DataRow
        
        Private tableCDR_T_CONCEPTOS_CUBO As CDR_T_CONCEPTOS_CUBODataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableCDR_T_CONCEPTOS_CUBO = CType(Me.Table,CDR_T_CONCEPTOS_CUBODataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property GRUPO_APLICACION() As String
            Get
                Return CType(Me(Me.tableCDR_T_CONCEPTOS_CUBO.GRUPO_APLICACIONColumn),String)
            End Get
            Set
                Me(Me.tableCDR_T_CONCEPTOS_CUBO.GRUPO_APLICACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_TAMANO() As Decimal
            Get
                Return CType(Me(Me.tableCDR_T_CONCEPTOS_CUBO.COD_TAMANOColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDR_T_CONCEPTOS_CUBO.COD_TAMANOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_NATURALEZA() As Decimal
            Get
                Return CType(Me(Me.tableCDR_T_CONCEPTOS_CUBO.COD_NATURALEZAColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDR_T_CONCEPTOS_CUBO.COD_NATURALEZAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CODIGO_AGRUPACION() As String
            Get
                Return CType(Me(Me.tableCDR_T_CONCEPTOS_CUBO.CODIGO_AGRUPACIONColumn),String)
            End Get
            Set
                Me(Me.tableCDR_T_CONCEPTOS_CUBO.CODIGO_AGRUPACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_EJERCICIO() As Decimal
            Get
                Return CType(Me(Me.tableCDR_T_CONCEPTOS_CUBO.COD_EJERCICIOColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDR_T_CONCEPTOS_CUBO.COD_EJERCICIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_CONCEPTO() As Decimal
            Get
                Return CType(Me(Me.tableCDR_T_CONCEPTOS_CUBO.COD_CONCEPTOColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDR_T_CONCEPTOS_CUBO.COD_CONCEPTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property VALOR_ACTUAL() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableCDR_T_CONCEPTOS_CUBO.VALOR_ACTUALColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VALOR_ACTUAL' in table 'CDR_T_CONCEPTOS_CUBO' is DBNull.",e)
                End Try
            End Get
            Set
                Me(Me.tableCDR_T_CONCEPTOS_CUBO.VALOR_ACTUALColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property VALOR_ANTERIOR() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableCDR_T_CONCEPTOS_CUBO.VALOR_ANTERIORColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VALOR_ANTERIOR' in table 'CDR_T_CONCEPTOS_CUBO' is DBNull.",e)
                End Try
            End Get
            Set
                Me(Me.tableCDR_T_CONCEPTOS_CUBO.VALOR_ANTERIORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property TASA() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableCDR_T_CONCEPTOS_CUBO.TASAColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TASA' in table 'CDR_T_CONCEPTOS_CUBO' is DBNull.",e)
                End Try
            End Get
            Set
                Me(Me.tableCDR_T_CONCEPTOS_CUBO.TASAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ESTRUCTURA() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableCDR_T_CONCEPTOS_CUBO.ESTRUCTURAColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ESTRUCTURA' in table 'CDR_T_CONCEPTOS_CUBO' is DBNull.",e)
                End Try
            End Get
            Set
                Me(Me.tableCDR_T_CONCEPTOS_CUBO.ESTRUCTURAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsVALOR_ACTUALNull() As Boolean
            Return Me.IsNull(Me.tableCDR_T_CONCEPTOS_CUBO.VALOR_ACTUALColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetVALOR_ACTUALNull()
            Me(Me.tableCDR_T_CONCEPTOS_CUBO.VALOR_ACTUALColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsVALOR_ANTERIORNull() As Boolean
            Return Me.IsNull(Me.tableCDR_T_CONCEPTOS_CUBO.VALOR_ANTERIORColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetVALOR_ANTERIORNull()
            Me(Me.tableCDR_T_CONCEPTOS_CUBO.VALOR_ANTERIORColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsTASANull() As Boolean
            Return Me.IsNull(Me.tableCDR_T_CONCEPTOS_CUBO.TASAColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetTASANull()
            Me(Me.tableCDR_T_CONCEPTOS_CUBO.TASAColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsESTRUCTURANull() As Boolean
            Return Me.IsNull(Me.tableCDR_T_CONCEPTOS_CUBO.ESTRUCTURAColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetESTRUCTURANull()
            Me(Me.tableCDR_T_CONCEPTOS_CUBO.ESTRUCTURAColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Class CDR_T_CONCEPTOS_CUBORowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As CDR_T_CONCEPTOS_CUBORow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As CDR_T_CONCEPTOS_CUBORow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As CDR_T_CONCEPTOS_CUBORow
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
