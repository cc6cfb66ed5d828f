Option Strict Off
Option Explicit On

Namespace Metadatos
Partial Public Class DSTWorkflowDepuracion
    Inherits Global.System.Data.DataSet
    
    Partial Public Class GTC_T_ACCESOS_CONJUNTOSDataTable
        Inherits Global.System.Data.TypedTableBase(Of GTC_T_ACCESOS_CONJUNTOSRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_ACCESOS_CONJUNTOSRowChanging As GTC_T_ACCESOS_CONJUNTOSRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_ACCESOS_CONJUNTOSRowChanged As GTC_T_ACCESOS_CONJUNTOSRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_ACCESOS_CONJUNTOSRowDeleting As GTC_T_ACCESOS_CONJUNTOSRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_ACCESOS_CONJUNTOSRowDeleted As GTC_T_ACCESOS_CONJUNTOSRowChangeEventHandler
        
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As GTC_T_ACCESOS_CONJUNTOSRow
            Get
                Return CType(Me.Rows(index),GTC_T_ACCESOS_CONJUNTOSRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddGTC_T_ACCESOS_CONJUNTOSRow(ByVal row As GTC_T_ACCESOS_CONJUNTOSRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddGTC_T_ACCESOS_CONJUNTOSRow(ByVal COD_PLAN_CONTABLE As Decimal, ByVal COD_TIPO_CUESTIONARIO As String, ByVal COD_EJERCICIO As Decimal, ByVal COD_SUBTIPO_CUESTIONARIO As String, ByVal COD_VERSION As Decimal, ByVal ES_DE_REGLAS As Decimal, ByVal COD_CONJUNTO As String, ByVal COD_TIPO_CUEST_ACCESO As String, ByVal TIPO_ACCESO As Decimal, ByVal ACCESO_A_CONCEPTOS As Decimal, ByVal FECHA_MODIFICACION As Date, ByVal USU_MODIFICACION As String) As GTC_T_ACCESOS_CONJUNTOSRow
            Dim rowGTC_T_ACCESOS_CONJUNTOSRow As GTC_T_ACCESOS_CONJUNTOSRow = CType(Me.NewRow,GTC_T_ACCESOS_CONJUNTOSRow)
            Dim columnValuesArray() As Object = New Object() {COD_PLAN_CONTABLE, COD_TIPO_CUESTIONARIO, COD_EJERCICIO, COD_SUBTIPO_CUESTIONARIO, COD_VERSION, ES_DE_REGLAS, COD_CONJUNTO, COD_TIPO_CUEST_ACCESO, TIPO_ACCESO, ACCESO_A_CONCEPTOS, FECHA_MODIFICACION, USU_MODIFICACION}
            rowGTC_T_ACCESOS_CONJUNTOSRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowGTC_T_ACCESOS_CONJUNTOSRow)
            Return rowGTC_T_ACCESOS_CONJUNTOSRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindByCOD_PLAN_CONTABLECOD_TIPO_CUESTIONARIOCOD_EJERCICIOCOD_SUBTIPO_CUESTIONARIOCOD_VERSIONES_DE_REGLASCOD_CONJUNTOCOD_TIPO_CUEST_ACCESO(ByVal COD_PLAN_CONTABLE As Decimal, ByVal COD_TIPO_CUESTIONARIO As String, ByVal COD_EJERCICIO As Decimal, ByVal COD_SUBTIPO_CUESTIONARIO As String, ByVal COD_VERSION As Decimal, ByVal ES_DE_REGLAS As Decimal, ByVal COD_CONJUNTO As String, ByVal COD_TIPO_CUEST_ACCESO As String) As GTC_T_ACCESOS_CONJUNTOSRow
            Return CType(Me.Rows.Find(New Object() {COD_PLAN_CONTABLE, COD_TIPO_CUESTIONARIO, COD_EJERCICIO, COD_SUBTIPO_CUESTIONARIO, COD_VERSION, ES_DE_REGLAS, COD_CONJUNTO, COD_TIPO_CUEST_ACCESO}),GTC_T_ACCESOS_CONJUNTOSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As GTC_T_ACCESOS_CONJUNTOSDataTable = CType(MyBase.Clone,GTC_T_ACCESOS_CONJUNTOSDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New GTC_T_ACCESOS_CONJUNTOSDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnCOD_PLAN_CONTABLE = MyBase.Columns("COD_PLAN_CONTABLE")
            Me.columnCOD_TIPO_CUESTIONARIO = MyBase.Columns("COD_TIPO_CUESTIONARIO")
            Me.columnCOD_EJERCICIO = MyBase.Columns("COD_EJERCICIO")
            Me.columnCOD_SUBTIPO_CUESTIONARIO = MyBase.Columns("COD_SUBTIPO_CUESTIONARIO")
            Me.columnCOD_VERSION = MyBase.Columns("COD_VERSION")
            Me.columnES_DE_REGLAS = MyBase.Columns("ES_DE_REGLAS")
            Me.columnCOD_CONJUNTO = MyBase.Columns("COD_CONJUNTO")
            Me.columnCOD_TIPO_CUEST_ACCESO = MyBase.Columns("COD_TIPO_CUEST_ACCESO")
            Me.columnTIPO_ACCESO = MyBase.Columns("TIPO_ACCESO")
            Me.columnACCESO_A_CONCEPTOS = MyBase.Columns("ACCESO_A_CONCEPTOS")
            Me.columnFECHA_MODIFICACION = MyBase.Columns("FECHA_MODIFICACION")
            Me.columnUSU_MODIFICACION = MyBase.Columns("USU_MODIFICACION")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnCOD_PLAN_CONTABLE = New Global.System.Data.DataColumn("COD_PLAN_CONTABLE", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_PLAN_CONTABLE)
            Me.columnCOD_TIPO_CUESTIONARIO = New Global.System.Data.DataColumn("COD_TIPO_CUESTIONARIO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_TIPO_CUESTIONARIO)
            Me.columnCOD_EJERCICIO = New Global.System.Data.DataColumn("COD_EJERCICIO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_EJERCICIO)
            Me.columnCOD_SUBTIPO_CUESTIONARIO = New Global.System.Data.DataColumn("COD_SUBTIPO_CUESTIONARIO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_SUBTIPO_CUESTIONARIO)
            Me.columnCOD_VERSION = New Global.System.Data.DataColumn("COD_VERSION", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_VERSION)
            Me.columnES_DE_REGLAS = New Global.System.Data.DataColumn("ES_DE_REGLAS", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnES_DE_REGLAS)
            Me.columnCOD_CONJUNTO = New Global.System.Data.DataColumn("COD_CONJUNTO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_CONJUNTO)
            Me.columnCOD_TIPO_CUEST_ACCESO = New Global.System.Data.DataColumn("COD_TIPO_CUEST_ACCESO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_TIPO_CUEST_ACCESO)
            Me.columnTIPO_ACCESO = New Global.System.Data.DataColumn("TIPO_ACCESO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTIPO_ACCESO)
            Me.columnACCESO_A_CONCEPTOS = New Global.System.Data.DataColumn("ACCESO_A_CONCEPTOS", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnACCESO_A_CONCEPTOS)
            Me.columnFECHA_MODIFICACION = New Global.System.Data.DataColumn("FECHA_MODIFICACION", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFECHA_MODIFICACION)
            Me.columnUSU_MODIFICACION = New Global.System.Data.DataColumn("USU_MODIFICACION", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUSU_MODIFICACION)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("XSDWorkflowDepuracionKey7", New Global.System.Data.DataColumn() {Me.columnCOD_PLAN_CONTABLE, Me.columnCOD_TIPO_CUESTIONARIO, Me.columnCOD_EJERCICIO, Me.columnCOD_SUBTIPO_CUESTIONARIO, Me.columnCOD_VERSION, Me.columnES_DE_REGLAS, Me.columnCOD_CONJUNTO, Me.columnCOD_TIPO_CUEST_ACCESO}, true))
            Me.columnCOD_PLAN_CONTABLE.AllowDBNull = false
            Me.columnCOD_TIPO_CUESTIONARIO.AllowDBNull = false
            Me.columnCOD_EJERCICIO.AllowDBNull = false
            Me.columnCOD_SUBTIPO_CUESTIONARIO.AllowDBNull = false
            Me.columnCOD_VERSION.AllowDBNull = false
            Me.columnES_DE_REGLAS.AllowDBNull = false
            Me.columnCOD_CONJUNTO.AllowDBNull = false
            Me.columnCOD_TIPO_CUEST_ACCESO.AllowDBNull = false
            Me.columnTIPO_ACCESO.AllowDBNull = false
            Me.columnACCESO_A_CONCEPTOS.AllowDBNull = false
            Me.columnFECHA_MODIFICACION.AllowDBNull = false
            Me.columnUSU_MODIFICACION.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewGTC_T_ACCESOS_CONJUNTOSRow() As GTC_T_ACCESOS_CONJUNTOSRow
            Return CType(Me.NewRow,GTC_T_ACCESOS_CONJUNTOSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New GTC_T_ACCESOS_CONJUNTOSRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(GTC_T_ACCESOS_CONJUNTOSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.GTC_T_ACCESOS_CONJUNTOSRowChangedEvent) Is Nothing) Then
                RaiseEvent GTC_T_ACCESOS_CONJUNTOSRowChanged(Me, New GTC_T_ACCESOS_CONJUNTOSRowChangeEvent(CType(e.Row,GTC_T_ACCESOS_CONJUNTOSRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.GTC_T_ACCESOS_CONJUNTOSRowChangingEvent) Is Nothing) Then
                RaiseEvent GTC_T_ACCESOS_CONJUNTOSRowChanging(Me, New GTC_T_ACCESOS_CONJUNTOSRowChangeEvent(CType(e.Row,GTC_T_ACCESOS_CONJUNTOSRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.GTC_T_ACCESOS_CONJUNTOSRowDeletedEvent) Is Nothing) Then
                RaiseEvent GTC_T_ACCESOS_CONJUNTOSRowDeleted(Me, New GTC_T_ACCESOS_CONJUNTOSRowChangeEvent(CType(e.Row,GTC_T_ACCESOS_CONJUNTOSRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.GTC_T_ACCESOS_CONJUNTOSRowDeletingEvent) Is Nothing) Then
                RaiseEvent GTC_T_ACCESOS_CONJUNTOSRowDeleting(Me, New GTC_T_ACCESOS_CONJUNTOSRowChangeEvent(CType(e.Row,GTC_T_ACCESOS_CONJUNTOSRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveGTC_T_ACCESOS_CONJUNTOSRow(ByVal row As GTC_T_ACCESOS_CONJUNTOSRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DSTWorkflowDepuracion = New DSTWorkflowDepuracion()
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
            attribute2.FixedValue = "GTC_T_ACCESOS_CONJUNTOSDataTable"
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
    Partial Public Class GTC_T_WORKFLOWSRow
        Inherits Global.System.Data.DataRow
        
        Private tableGTC_T_WORKFLOWS As GTC_T_WORKFLOWSDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGTC_T_WORKFLOWS = CType(Me.Table,GTC_T_WORKFLOWSDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_PLAN_CONTABLE() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_WORKFLOWS.COD_PLAN_CONTABLEColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOWS.COD_PLAN_CONTABLEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_TIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableGTC_T_WORKFLOWS.COD_TIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOWS.COD_TIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
