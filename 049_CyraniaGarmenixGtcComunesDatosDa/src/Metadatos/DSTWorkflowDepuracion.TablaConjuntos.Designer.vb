Option Strict Off
Option Explicit On

Namespace Metadatos
Partial Public Class DSTWorkflowDepuracion
    Inherits Global.System.Data.DataSet
    
    Partial Public Class GTC_T_CONJUNTOSDataTable
        Inherits Global.System.Data.TypedTableBase(Of GTC_T_CONJUNTOSRow)
        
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
        Public ReadOnly Property COD_PLAN_CONTABLEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_PLAN_CONTABLE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property COD_TIPO_CUESTIONARIOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_TIPO_CUESTIONARIO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property COD_VERSIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_VERSION
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property COD_EJERCICIOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_EJERCICIO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property COD_SUBTIPO_CUESTIONARIOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_SUBTIPO_CUESTIONARIO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ES_DE_REGLASColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnES_DE_REGLAS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property COD_CONJUNTOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_CONJUNTO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ID_CONJUNTOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_CONJUNTO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ES_OBLIGATORIOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnES_OBLIGATORIO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ES_EXTERNOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnES_EXTERNO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ACCESO_CONCEPTOSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnACCESO_CONCEPTOS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ORDEN_AYUDA_ACTIVAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnORDEN_AYUDA_ACTIVA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ACCESO_DATOS_EXTERNOSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnACCESO_DATOS_EXTERNOS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property EXPRESION_CONDICIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEXPRESION_CONDICION
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DESC_CONDICIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDESC_CONDICION
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FECHA_MODIFICACIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFECHA_MODIFICACION
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property USU_MODIFICACIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUSU_MODIFICACION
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As GTC_T_CONJUNTOSRow
            Get
                Return CType(Me.Rows(index),GTC_T_CONJUNTOSRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_CONJUNTOSRowChanging As GTC_T_CONJUNTOSRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_CONJUNTOSRowChanged As GTC_T_CONJUNTOSRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_CONJUNTOSRowDeleting As GTC_T_CONJUNTOSRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_CONJUNTOSRowDeleted As GTC_T_CONJUNTOSRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddGTC_T_CONJUNTOSRow(ByVal row As GTC_T_CONJUNTOSRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddGTC_T_CONJUNTOSRow( _
                    ByVal COD_PLAN_CONTABLE As Decimal,  _
                    ByVal COD_TIPO_CUESTIONARIO As String,  _
                    ByVal COD_VERSION As Decimal,  _
                    ByVal COD_EJERCICIO As Decimal,  _
                    ByVal COD_SUBTIPO_CUESTIONARIO As String,  _
                    ByVal ES_DE_REGLAS As Decimal,  _
                    ByVal COD_CONJUNTO As String,  _
                    ByVal ID_CONJUNTO As Decimal,  _
                    ByVal ES_OBLIGATORIO As Decimal,  _
                    ByVal ES_EXTERNO As Decimal,  _
                    ByVal ACCESO_CONCEPTOS As Decimal,  _
                    ByVal ORDEN_AYUDA_ACTIVA As Decimal,  _
                    ByVal ACCESO_DATOS_EXTERNOS As Decimal,  _
                    ByVal EXPRESION_CONDICION As String,  _
                    ByVal DESC_CONDICION As String,  _
                    ByVal FECHA_MODIFICACION As Date,  _
                    ByVal USU_MODIFICACION As String) As GTC_T_CONJUNTOSRow
            Dim rowGTC_T_CONJUNTOSRow As GTC_T_CONJUNTOSRow = CType(Me.NewRow,GTC_T_CONJUNTOSRow)
            Dim columnValuesArray() As Object = New Object() {COD_PLAN_CONTABLE, COD_TIPO_CUESTIONARIO, COD_VERSION, COD_EJERCICIO, COD_SUBTIPO_CUESTIONARIO, ES_DE_REGLAS, COD_CONJUNTO, ID_CONJUNTO, ES_OBLIGATORIO, ES_EXTERNO, ACCESO_CONCEPTOS, ORDEN_AYUDA_ACTIVA, ACCESO_DATOS_EXTERNOS, EXPRESION_CONDICION, DESC_CONDICION, FECHA_MODIFICACION, USU_MODIFICACION}
            rowGTC_T_CONJUNTOSRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowGTC_T_CONJUNTOSRow)
            Return rowGTC_T_CONJUNTOSRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindByCOD_PLAN_CONTABLECOD_TIPO_CUESTIONARIOCOD_EJERCICIOCOD_SUBTIPO_CUESTIONARIOCOD_VERSIONES_DE_REGLASCOD_CONJUNTO( _
                    ByVal COD_PLAN_CONTABLE As Decimal,  _
                    ByVal COD_TIPO_CUESTIONARIO As String,  _
                    ByVal COD_EJERCICIO As Decimal,  _
                    ByVal COD_SUBTIPO_CUESTIONARIO As String,  _
                    ByVal COD_VERSION As Decimal,  _
                    ByVal ES_DE_REGLAS As Decimal,  _
                    ByVal COD_CONJUNTO As String) As GTC_T_CONJUNTOSRow
            Return CType(Me.Rows.Find(New Object() {COD_PLAN_CONTABLE, COD_TIPO_CUESTIONARIO, COD_EJERCICIO, COD_SUBTIPO_CUESTIONARIO, COD_VERSION, ES_DE_REGLAS, COD_CONJUNTO}),GTC_T_CONJUNTOSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As GTC_T_CONJUNTOSDataTable = CType(MyBase.Clone,GTC_T_CONJUNTOSDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New GTC_T_CONJUNTOSDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnCOD_PLAN_CONTABLE = MyBase.Columns("COD_PLAN_CONTABLE")
            Me.columnCOD_TIPO_CUESTIONARIO = MyBase.Columns("COD_TIPO_CUESTIONARIO")
            Me.columnCOD_VERSION = MyBase.Columns("COD_VERSION")
            Me.columnCOD_EJERCICIO = MyBase.Columns("COD_EJERCICIO")
            Me.columnCOD_SUBTIPO_CUESTIONARIO = MyBase.Columns("COD_SUBTIPO_CUESTIONARIO")
            Me.columnES_DE_REGLAS = MyBase.Columns("ES_DE_REGLAS")
            Me.columnCOD_CONJUNTO = MyBase.Columns("COD_CONJUNTO")
            Me.columnID_CONJUNTO = MyBase.Columns("ID_CONJUNTO")
            Me.columnES_OBLIGATORIO = MyBase.Columns("ES_OBLIGATORIO")
            Me.columnES_EXTERNO = MyBase.Columns("ES_EXTERNO")
            Me.columnACCESO_CONCEPTOS = MyBase.Columns("ACCESO_CONCEPTOS")
            Me.columnORDEN_AYUDA_ACTIVA = MyBase.Columns("ORDEN_AYUDA_ACTIVA")
            Me.columnACCESO_DATOS_EXTERNOS = MyBase.Columns("ACCESO_DATOS_EXTERNOS")
            Me.columnEXPRESION_CONDICION = MyBase.Columns("EXPRESION_CONDICION")
            Me.columnDESC_CONDICION = MyBase.Columns("DESC_CONDICION")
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
            Me.columnCOD_VERSION = New Global.System.Data.DataColumn("COD_VERSION", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_VERSION)
            Me.columnCOD_EJERCICIO = New Global.System.Data.DataColumn("COD_EJERCICIO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_EJERCICIO)
            Me.columnCOD_SUBTIPO_CUESTIONARIO = New Global.System.Data.DataColumn("COD_SUBTIPO_CUESTIONARIO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_SUBTIPO_CUESTIONARIO)
            Me.columnES_DE_REGLAS = New Global.System.Data.DataColumn("ES_DE_REGLAS", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnES_DE_REGLAS)
            Me.columnCOD_CONJUNTO = New Global.System.Data.DataColumn("COD_CONJUNTO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_CONJUNTO)
            Me.columnID_CONJUNTO = New Global.System.Data.DataColumn("ID_CONJUNTO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_CONJUNTO)
            Me.columnES_OBLIGATORIO = New Global.System.Data.DataColumn("ES_OBLIGATORIO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnES_OBLIGATORIO)
            Me.columnES_EXTERNO = New Global.System.Data.DataColumn("ES_EXTERNO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnES_EXTERNO)
            Me.columnACCESO_CONCEPTOS = New Global.System.Data.DataColumn("ACCESO_CONCEPTOS", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnACCESO_CONCEPTOS)
            Me.columnORDEN_AYUDA_ACTIVA = New Global.System.Data.DataColumn("ORDEN_AYUDA_ACTIVA", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnORDEN_AYUDA_ACTIVA)
            Me.columnACCESO_DATOS_EXTERNOS = New Global.System.Data.DataColumn("ACCESO_DATOS_EXTERNOS", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnACCESO_DATOS_EXTERNOS)
            Me.columnEXPRESION_CONDICION = New Global.System.Data.DataColumn("EXPRESION_CONDICION", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEXPRESION_CONDICION)
            Me.columnDESC_CONDICION = New Global.System.Data.DataColumn("DESC_CONDICION", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDESC_CONDICION)
            Me.columnFECHA_MODIFICACION = New Global.System.Data.DataColumn("FECHA_MODIFICACION", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFECHA_MODIFICACION)
            Me.columnUSU_MODIFICACION = New Global.System.Data.DataColumn("USU_MODIFICACION", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUSU_MODIFICACION)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("XSDWorkflowDepuracionKey3", New Global.System.Data.DataColumn() {Me.columnCOD_PLAN_CONTABLE, Me.columnCOD_TIPO_CUESTIONARIO, Me.columnCOD_EJERCICIO, Me.columnCOD_SUBTIPO_CUESTIONARIO, Me.columnCOD_VERSION, Me.columnES_DE_REGLAS, Me.columnCOD_CONJUNTO}, true))
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("GTC_T_CONJUNTOSKey1", New Global.System.Data.DataColumn() {Me.columnID_CONJUNTO}, false))
            Me.columnCOD_PLAN_CONTABLE.AllowDBNull = false
            Me.columnCOD_TIPO_CUESTIONARIO.AllowDBNull = false
            Me.columnCOD_VERSION.AllowDBNull = false
            Me.columnCOD_EJERCICIO.AllowDBNull = false
            Me.columnCOD_SUBTIPO_CUESTIONARIO.AllowDBNull = false
            Me.columnES_DE_REGLAS.AllowDBNull = false
            Me.columnCOD_CONJUNTO.AllowDBNull = false
            Me.columnID_CONJUNTO.AllowDBNull = false
            Me.columnID_CONJUNTO.Unique = true
            Me.columnES_OBLIGATORIO.AllowDBNull = false
            Me.columnES_EXTERNO.AllowDBNull = false
            Me.columnACCESO_CONCEPTOS.AllowDBNull = false
            Me.columnORDEN_AYUDA_ACTIVA.AllowDBNull = false
            Me.columnACCESO_DATOS_EXTERNOS.AllowDBNull = false
            Me.columnFECHA_MODIFICACION.AllowDBNull = false
            Me.columnUSU_MODIFICACION.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewGTC_T_CONJUNTOSRow() As GTC_T_CONJUNTOSRow
            Return CType(Me.NewRow,GTC_T_CONJUNTOSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New GTC_T_CONJUNTOSRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(GTC_T_CONJUNTOSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent GTC_T_CONJUNTOSRowChanged(Me, New GTC_T_CONJUNTOSRowChangeEvent(CType(e.Row,GTC_T_CONJUNTOSRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent GTC_T_CONJUNTOSRowChanging(Me, New GTC_T_CONJUNTOSRowChangeEvent(CType(e.Row,GTC_T_CONJUNTOSRow), e.Action))
        End Sub
        
    End Class
    
End Class
End Namespace
