Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("DSTConfigCuestionarios"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class DSTConfigCuestionarios
    Inherits Global.System.Data.DataSet
    
    Private tableDEPURACION_CBA As DEPURACION_CBADataTable
    
    Private tableDATOS_EMPRESA As DATOS_EMPRESADataTable
    
    Private tableDATOS_ESPECIFICOS_CBT As DATOS_ESPECIFICOS_CBTDataTable
    
    Private tableDEPURACION_CBT As DEPURACION_CBTDataTable
    
    Private relationDATOS_EMPRESA_DEPURACION_CBA As Global.System.Data.DataRelation
    
    Private relationDATOS_EMPRESA_DATOS_ESPECIFICOS_CBT As Global.System.Data.DataRelation
    
    Private relationDATOS_EMPRESA_DEPURACION_CBT As Global.System.Data.DataRelation
    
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
            If (Not (ds.Tables("DEPURACION_CBA")) Is Nothing) Then
                MyBase.Tables.Add(New DEPURACION_CBADataTable(ds.Tables("DEPURACION_CBA")))
            End If
            If (Not (ds.Tables("DATOS_EMPRESA")) Is Nothing) Then
                MyBase.Tables.Add(New DATOS_EMPRESADataTable(ds.Tables("DATOS_EMPRESA")))
            End If
            If (Not (ds.Tables("DATOS_ESPECIFICOS_CBT")) Is Nothing) Then
                MyBase.Tables.Add(New DATOS_ESPECIFICOS_CBTDataTable(ds.Tables("DATOS_ESPECIFICOS_CBT")))
            End If
            If (Not (ds.Tables("DEPURACION_CBT")) Is Nothing) Then
                MyBase.Tables.Add(New DEPURACION_CBTDataTable(ds.Tables("DEPURACION_CBT")))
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
    Public ReadOnly Property DEPURACION_CBA() As DEPURACION_CBADataTable
        Get
            Return Me.tableDEPURACION_CBA
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property DATOS_EMPRESA() As DATOS_EMPRESADataTable
        Get
            Return Me.tableDATOS_EMPRESA
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property DATOS_ESPECIFICOS_CBT() As DATOS_ESPECIFICOS_CBTDataTable
        Get
            Return Me.tableDATOS_ESPECIFICOS_CBT
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property DEPURACION_CBT() As DEPURACION_CBTDataTable
        Get
            Return Me.tableDEPURACION_CBT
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
        Dim cln As DSTConfigCuestionarios = CType(MyBase.Clone,DSTConfigCuestionarios)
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
            If (Not (ds.Tables("DEPURACION_CBA")) Is Nothing) Then
                MyBase.Tables.Add(New DEPURACION_CBADataTable(ds.Tables("DEPURACION_CBA")))
            End If
            If (Not (ds.Tables("DATOS_EMPRESA")) Is Nothing) Then
                MyBase.Tables.Add(New DATOS_EMPRESADataTable(ds.Tables("DATOS_EMPRESA")))
            End If
            If (Not (ds.Tables("DATOS_ESPECIFICOS_CBT")) Is Nothing) Then
                MyBase.Tables.Add(New DATOS_ESPECIFICOS_CBTDataTable(ds.Tables("DATOS_ESPECIFICOS_CBT")))
            End If
            If (Not (ds.Tables("DEPURACION_CBT")) Is Nothing) Then
                MyBase.Tables.Add(New DEPURACION_CBTDataTable(ds.Tables("DEPURACION_CBT")))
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
        Me.tableDEPURACION_CBA = CType(MyBase.Tables("DEPURACION_CBA"),DEPURACION_CBADataTable)
        If (initTable = true) Then
            If (Not (Me.tableDEPURACION_CBA) Is Nothing) Then
                Me.tableDEPURACION_CBA.InitVars
            End If
        End If
        Me.tableDATOS_EMPRESA = CType(MyBase.Tables("DATOS_EMPRESA"),DATOS_EMPRESADataTable)
        If (initTable = true) Then
            If (Not (Me.tableDATOS_EMPRESA) Is Nothing) Then
                Me.tableDATOS_EMPRESA.InitVars
            End If
        End If
        Me.tableDATOS_ESPECIFICOS_CBT = CType(MyBase.Tables("DATOS_ESPECIFICOS_CBT"),DATOS_ESPECIFICOS_CBTDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDATOS_ESPECIFICOS_CBT) Is Nothing) Then
                Me.tableDATOS_ESPECIFICOS_CBT.InitVars
            End If
        End If
        Me.tableDEPURACION_CBT = CType(MyBase.Tables("DEPURACION_CBT"),DEPURACION_CBTDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDEPURACION_CBT) Is Nothing) Then
                Me.tableDEPURACION_CBT.InitVars
            End If
        End If
        Me.relationDATOS_EMPRESA_DEPURACION_CBA = Me.Relations("DATOS_EMPRESA_DEPURACION_CBA")
        Me.relationDATOS_EMPRESA_DATOS_ESPECIFICOS_CBT = Me.Relations("DATOS_EMPRESA_DATOS_ESPECIFICOS_CBT")
        Me.relationDATOS_EMPRESA_DEPURACION_CBT = Me.Relations("DATOS_EMPRESA_DEPURACION_CBT")
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "DSTConfigCuestionarios"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/DSTConfigCuestionarios.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableDEPURACION_CBA = New DEPURACION_CBADataTable()
        MyBase.Tables.Add(Me.tableDEPURACION_CBA)
        Me.tableDATOS_EMPRESA = New DATOS_EMPRESADataTable()
        MyBase.Tables.Add(Me.tableDATOS_EMPRESA)
        Me.tableDATOS_ESPECIFICOS_CBT = New DATOS_ESPECIFICOS_CBTDataTable()
        MyBase.Tables.Add(Me.tableDATOS_ESPECIFICOS_CBT)
        Me.tableDEPURACION_CBT = New DEPURACION_CBTDataTable()
        MyBase.Tables.Add(Me.tableDEPURACION_CBT)
        Dim fkc As Global.System.Data.ForeignKeyConstraint
        fkc = New Global.System.Data.ForeignKeyConstraint("DATOS_EMPRESA_DEPURACION_CBA", New Global.System.Data.DataColumn() {Me.tableDATOS_EMPRESA.CIFColumn}, New Global.System.Data.DataColumn() {Me.tableDEPURACION_CBA.CIFColumn})
        Me.tableDEPURACION_CBA.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("DATOS_EMPRESA_DATOS_ESPECIFICOS_CBT", New Global.System.Data.DataColumn() {Me.tableDATOS_EMPRESA.CIFColumn}, New Global.System.Data.DataColumn() {Me.tableDATOS_ESPECIFICOS_CBT.CIFColumn})
        Me.tableDATOS_ESPECIFICOS_CBT.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("DATOS_EMPRESA_DEPURACION_CBT", New Global.System.Data.DataColumn() {Me.tableDATOS_EMPRESA.CIFColumn}, New Global.System.Data.DataColumn() {Me.tableDEPURACION_CBT.CIFColumn})
        Me.tableDEPURACION_CBT.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        Me.relationDATOS_EMPRESA_DEPURACION_CBA = New Global.System.Data.DataRelation("DATOS_EMPRESA_DEPURACION_CBA", New Global.System.Data.DataColumn() {Me.tableDATOS_EMPRESA.CIFColumn}, New Global.System.Data.DataColumn() {Me.tableDEPURACION_CBA.CIFColumn}, false)
        Me.Relations.Add(Me.relationDATOS_EMPRESA_DEPURACION_CBA)
        Me.relationDATOS_EMPRESA_DATOS_ESPECIFICOS_CBT = New Global.System.Data.DataRelation("DATOS_EMPRESA_DATOS_ESPECIFICOS_CBT", New Global.System.Data.DataColumn() {Me.tableDATOS_EMPRESA.CIFColumn}, New Global.System.Data.DataColumn() {Me.tableDATOS_ESPECIFICOS_CBT.CIFColumn}, false)
        Me.Relations.Add(Me.relationDATOS_EMPRESA_DATOS_ESPECIFICOS_CBT)
        Me.relationDATOS_EMPRESA_DEPURACION_CBT = New Global.System.Data.DataRelation("DATOS_EMPRESA_DEPURACION_CBT", New Global.System.Data.DataColumn() {Me.tableDATOS_EMPRESA.CIFColumn}, New Global.System.Data.DataColumn() {Me.tableDEPURACION_CBT.CIFColumn}, false)
        Me.Relations.Add(Me.relationDATOS_EMPRESA_DEPURACION_CBT)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeDEPURACION_CBA() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeDATOS_EMPRESA() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeDATOS_ESPECIFICOS_CBT() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeDEPURACION_CBT() As Boolean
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
        Dim ds As DSTConfigCuestionarios = New DSTConfigCuestionarios()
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
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class DEPURACION_CBADataTable
        Inherits Global.System.Data.TypedTableBase(Of DEPURACION_CBARow)
        
        Private columnCIF As Global.System.Data.DataColumn
        
        Private columnREL_BASICAS_CUMPLIDAS As Global.System.Data.DataColumn
        
        Private columnREL_BASICAS_EXPLICADAS As Global.System.Data.DataColumn
        
        Private columnREL_BASICAS_INCUMPLIDAS As Global.System.Data.DataColumn
        
        Private columnREL_COMPLEMENTARIAS_CUMPLIDAS As Global.System.Data.DataColumn
        
        Private columnREL_COMPLEMENTARIAS_INCUMPLIDAS As Global.System.Data.DataColumn
        
        Private columnREL_COMPLEMENTARIAS_EXPLICADAS As Global.System.Data.DataColumn
        
        Private columnDEPURADO As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "DEPURACION_CBA"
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
        Public ReadOnly Property CIFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCIF
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property REL_BASICAS_CUMPLIDASColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnREL_BASICAS_CUMPLIDAS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property REL_BASICAS_EXPLICADASColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnREL_BASICAS_EXPLICADAS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property REL_BASICAS_INCUMPLIDASColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnREL_BASICAS_INCUMPLIDAS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property REL_COMPLEMENTARIAS_CUMPLIDASColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnREL_COMPLEMENTARIAS_CUMPLIDAS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property REL_COMPLEMENTARIAS_INCUMPLIDASColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnREL_COMPLEMENTARIAS_INCUMPLIDAS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property REL_COMPLEMENTARIAS_EXPLICADASColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnREL_COMPLEMENTARIAS_EXPLICADAS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property DEPURADOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDEPURADO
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As DEPURACION_CBARow
            Get
                Return CType(Me.Rows(index),DEPURACION_CBARow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DEPURACION_CBARowChanging As DEPURACION_CBARowChangeEventHandler
        
    End Class
    
End Class
