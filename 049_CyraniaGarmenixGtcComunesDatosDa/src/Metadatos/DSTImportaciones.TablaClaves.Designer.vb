Option Strict Off
Option Explicit On

Namespace Metadatos
Partial Public Class DSTImportaciones
    Inherits Global.System.Data.DataSet
    
    Partial Public Class GTC_T_CLAVESDataTable
        Inherits Global.System.Data.TypedTableBase(Of GTC_T_CLAVESRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property COD_TIPO_COMPENSACIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_TIPO_COMPENSACION
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property COD_CLAVE_COMP_DESGLOSEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_CLAVE_COMP_DESGLOSE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property EXPORTABLE_DREColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEXPORTABLE_DRE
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As GTC_T_CLAVESRow
            Get
                Return CType(Me.Rows(index),GTC_T_CLAVESRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_CLAVESRowChanging As GTC_T_CLAVESRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_CLAVESRowChanged As GTC_T_CLAVESRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_CLAVESRowDeleting As GTC_T_CLAVESRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_CLAVESRowDeleted As GTC_T_CLAVESRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddGTC_T_CLAVESRow(ByVal row As GTC_T_CLAVESRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddGTC_T_CLAVESRow(ByVal ID As Decimal, ByVal COD_PLAN_CONTABLE As Decimal, ByVal COD_TIPO_CUESTIONARIO As String, ByVal COD_CLAVE As Decimal, ByVal COD_EJERCICIO As Decimal, ByVal EJERCICIO_BAJA As Decimal, ByVal DESCRIPCION As String, ByVal ETIQUETA_XBRL As String, ByVal AYUDA As String, ByVal COD_CLAVE_ANTERIOR As Decimal, ByVal parentGTC_T_DOMINIO_CONFIDENCIALIDADRowByGTC_T_DOMINIO_CONFIDENCIALIDADGTC_T_CLAVES As GTC_T_DOMINIO_CONFIDENCIALIDADRow, ByVal parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES4 As GTC_T_DOMINIO_SINORow, ByVal parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES5 As GTC_T_DOMINIO_SINORow, ByVal parentGTC_T_DOMINIO_TIPOS_CLAVERowByGTC_T_DOMINIO_TIPOS_CLAVEGTC_T_CLAVES As GTC_T_DOMINIO_TIPOS_CLAVERow, ByVal DECIMALES As Decimal, ByVal MINIMO As Decimal, ByVal MAXIMO As Decimal, ByVal parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES2 As GTC_T_DOMINIO_SINORow, ByVal parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES1 As GTC_T_DOMINIO_SINORow, ByVal parentGTC_T_DOMINIO_AGREGADOSRowByGTC_T_DOMINIO_AGREGADOSGTC_T_CLAVES As GTC_T_DOMINIO_AGREGADOSRow, ByVal COD_CLAVE_PONDERADORA As Decimal, ByVal parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES As GTC_T_DOMINIO_SINORow, ByVal LONG_MAX As Decimal, ByVal parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES3 As GTC_T_DOMINIO_SINORow, ByVal GUARDAR_CEROS As Decimal, ByVal COD_CLAVE_COMPENSAR As Decimal, ByVal FECHA_MODIFICACION As Date, ByVal USU_MODIFICACION As String, ByVal parentGTC_T_DOMINIO_TIPOS_COMPENSARowByGTC_T_DOMINIO_TIPOS_COMPENSAGTC_T_CLAVES As GTC_T_DOMINIO_TIPOS_COMPENSARow, ByVal COD_CLAVE_COMP_DESGLOSE As Decimal, ByVal parentGTC_T_DOMINIO_SINORowByFK_GTC_T_DOMINIO_SINO_GTC_T_CLAVES As GTC_T_DOMINIO_SINORow) As GTC_T_CLAVESRow
            Dim rowGTC_T_CLAVESRow As GTC_T_CLAVESRow = CType(Me.NewRow,GTC_T_CLAVESRow)
            Dim columnValuesArray() As Object = New Object() {ID, COD_PLAN_CONTABLE, COD_TIPO_CUESTIONARIO, COD_CLAVE, COD_EJERCICIO, EJERCICIO_BAJA, DESCRIPCION, ETIQUETA_XBRL, AYUDA, COD_CLAVE_ANTERIOR, Nothing, Nothing, Nothing, Nothing, DECIMALES, MINIMO, MAXIMO, Nothing, Nothing, Nothing, COD_CLAVE_PONDERADORA, Nothing, LONG_MAX, Nothing, GUARDAR_CEROS, COD_CLAVE_COMPENSAR, FECHA_MODIFICACION, USU_MODIFICACION, Nothing, COD_CLAVE_COMP_DESGLOSE, Nothing}
            If (Not (parentGTC_T_DOMINIO_CONFIDENCIALIDADRowByGTC_T_DOMINIO_CONFIDENCIALIDADGTC_T_CLAVES) Is Nothing) Then
                columnValuesArray(10) = parentGTC_T_DOMINIO_CONFIDENCIALIDADRowByGTC_T_DOMINIO_CONFIDENCIALIDADGTC_T_CLAVES(0)
            End If
            If (Not (parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES4) Is Nothing) Then
                columnValuesArray(11) = parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES4(0)
            End If
            If (Not (parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES5) Is Nothing) Then
                columnValuesArray(12) = parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES5(0)
            End If
            If (Not (parentGTC_T_DOMINIO_TIPOS_CLAVERowByGTC_T_DOMINIO_TIPOS_CLAVEGTC_T_CLAVES) Is Nothing) Then
                columnValuesArray(13) = parentGTC_T_DOMINIO_TIPOS_CLAVERowByGTC_T_DOMINIO_TIPOS_CLAVEGTC_T_CLAVES(0)
            End If
            If (Not (parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES2) Is Nothing) Then
                columnValuesArray(17) = parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES2(0)
            End If
            If (Not (parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES1) Is Nothing) Then
                columnValuesArray(18) = parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES1(0)
            End If
            If (Not (parentGTC_T_DOMINIO_AGREGADOSRowByGTC_T_DOMINIO_AGREGADOSGTC_T_CLAVES) Is Nothing) Then
                columnValuesArray(19) = parentGTC_T_DOMINIO_AGREGADOSRowByGTC_T_DOMINIO_AGREGADOSGTC_T_CLAVES(0)
            End If
            If (Not (parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES) Is Nothing) Then
                columnValuesArray(21) = parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES(0)
            End If
            If (Not (parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES3) Is Nothing) Then
                columnValuesArray(23) = parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES3(0)
            End If
            If (Not (parentGTC_T_DOMINIO_TIPOS_COMPENSARowByGTC_T_DOMINIO_TIPOS_COMPENSAGTC_T_CLAVES) Is Nothing) Then
                columnValuesArray(28) = parentGTC_T_DOMINIO_TIPOS_COMPENSARowByGTC_T_DOMINIO_TIPOS_COMPENSAGTC_T_CLAVES(0)
            End If
            If (Not (parentGTC_T_DOMINIO_SINORowByFK_GTC_T_DOMINIO_SINO_GTC_T_CLAVES) Is Nothing) Then
                columnValuesArray(30) = parentGTC_T_DOMINIO_SINORowByFK_GTC_T_DOMINIO_SINO_GTC_T_CLAVES(0)
            End If
            rowGTC_T_CLAVESRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowGTC_T_CLAVESRow)
            Return rowGTC_T_CLAVESRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindByCOD_PLAN_CONTABLECOD_TIPO_CUESTIONARIOCOD_CLAVE(ByVal COD_PLAN_CONTABLE As Decimal, ByVal COD_TIPO_CUESTIONARIO As String, ByVal COD_CLAVE As Decimal) As GTC_T_CLAVESRow
            Return CType(Me.Rows.Find(New Object() {COD_PLAN_CONTABLE, COD_TIPO_CUESTIONARIO, COD_CLAVE}),GTC_T_CLAVESRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As GTC_T_CLAVESDataTable = CType(MyBase.Clone,GTC_T_CLAVESDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New GTC_T_CLAVESDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnCOD_PLAN_CONTABLE = MyBase.Columns("COD_PLAN_CONTABLE")
            Me.columnCOD_TIPO_CUESTIONARIO = MyBase.Columns("COD_TIPO_CUESTIONARIO")
            Me.columnCOD_CLAVE = MyBase.Columns("COD_CLAVE")
            Me.columnCOD_EJERCICIO = MyBase.Columns("COD_EJERCICIO")
            Me.columnEJERCICIO_BAJA = MyBase.Columns("EJERCICIO_BAJA")
            Me.columnDESCRIPCION = MyBase.Columns("DESCRIPCION")
            Me.columnETIQUETA_XBRL = MyBase.Columns("ETIQUETA_XBRL")
            Me.columnAYUDA = MyBase.Columns("AYUDA")
            Me.columnCOD_CLAVE_ANTERIOR = MyBase.Columns("COD_CLAVE_ANTERIOR")
            Me.columnCOD_CONFIDENCIALIDAD = MyBase.Columns("COD_CONFIDENCIALIDAD")
            Me.columnEXTERNA = MyBase.Columns("EXTERNA")
            Me.columnTEMPORAL = MyBase.Columns("TEMPORAL")
            Me.columnCOD_TIPO_CLAVE = MyBase.Columns("COD_TIPO_CLAVE")
            Me.columnDECIMALES = MyBase.Columns("DECIMALES")
            Me.columnMINIMO = MyBase.Columns("MINIMO")
            Me.columnMAXIMO = MyBase.Columns("MAXIMO")
            Me.columnIMPORTE = MyBase.Columns("IMPORTE")
            Me.columnVALOR_ABSOLUTO = MyBase.Columns("VALOR_ABSOLUTO")
            Me.columnCOD_AGREGADO = MyBase.Columns("COD_AGREGADO")
            Me.columnCOD_CLAVE_PONDERADORA = MyBase.Columns("COD_CLAVE_PONDERADORA")
            Me.columnACUMULABLE = MyBase.Columns("ACUMULABLE")
            Me.columnLONG_MAX = MyBase.Columns("LONG_MAX")
            Me.columnLONG_EXACTA = MyBase.Columns("LONG_EXACTA")
            Me.columnGUARDAR_CEROS = MyBase.Columns("GUARDAR_CEROS")
            Me.columnCOD_CLAVE_COMPENSAR = MyBase.Columns("COD_CLAVE_COMPENSAR")
            Me.columnFECHA_MODIFICACION = MyBase.Columns("FECHA_MODIFICACION")
            Me.columnUSU_MODIFICACION = MyBase.Columns("USU_MODIFICACION")
            Me.columnCOD_TIPO_COMPENSACION = MyBase.Columns("COD_TIPO_COMPENSACION")
            Me.columnCOD_CLAVE_COMP_DESGLOSE = MyBase.Columns("COD_CLAVE_COMP_DESGLOSE")
            Me.columnEXPORTABLE_DRE = MyBase.Columns("EXPORTABLE_DRE")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnCOD_PLAN_CONTABLE = New Global.System.Data.DataColumn("COD_PLAN_CONTABLE", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_PLAN_CONTABLE)
            Me.columnCOD_TIPO_CUESTIONARIO = New Global.System.Data.DataColumn("COD_TIPO_CUESTIONARIO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_TIPO_CUESTIONARIO)
            Me.columnCOD_CLAVE = New Global.System.Data.DataColumn("COD_CLAVE", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_CLAVE)
            Me.columnCOD_EJERCICIO = New Global.System.Data.DataColumn("COD_EJERCICIO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_EJERCICIO)
            Me.columnEJERCICIO_BAJA = New Global.System.Data.DataColumn("EJERCICIO_BAJA", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEJERCICIO_BAJA)
            Me.columnDESCRIPCION = New Global.System.Data.DataColumn("DESCRIPCION", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDESCRIPCION)
            Me.columnETIQUETA_XBRL = New Global.System.Data.DataColumn("ETIQUETA_XBRL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnETIQUETA_XBRL)
            Me.columnAYUDA = New Global.System.Data.DataColumn("AYUDA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAYUDA)
            Me.columnCOD_CLAVE_ANTERIOR = New Global.System.Data.DataColumn("COD_CLAVE_ANTERIOR", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_CLAVE_ANTERIOR)
            Me.columnCOD_CONFIDENCIALIDAD = New Global.System.Data.DataColumn("COD_CONFIDENCIALIDAD", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_CONFIDENCIALIDAD)
            Me.columnEXTERNA = New Global.System.Data.DataColumn("EXTERNA", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEXTERNA)
            Me.columnTEMPORAL = New Global.System.Data.DataColumn("TEMPORAL", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTEMPORAL)
            Me.columnCOD_TIPO_CLAVE = New Global.System.Data.DataColumn("COD_TIPO_CLAVE", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_TIPO_CLAVE)
            Me.columnDECIMALES = New Global.System.Data.DataColumn("DECIMALES", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDECIMALES)
            Me.columnMINIMO = New Global.System.Data.DataColumn("MINIMO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMINIMO)
            Me.columnMAXIMO = New Global.System.Data.DataColumn("MAXIMO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMAXIMO)
            Me.columnIMPORTE = New Global.System.Data.DataColumn("IMPORTE", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIMPORTE)
            Me.columnVALOR_ABSOLUTO = New Global.System.Data.DataColumn("VALOR_ABSOLUTO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVALOR_ABSOLUTO)
            Me.columnCOD_AGREGADO = New Global.System.Data.DataColumn("COD_AGREGADO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_AGREGADO)
            Me.columnCOD_CLAVE_PONDERADORA = New Global.System.Data.DataColumn("COD_CLAVE_PONDERADORA", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_CLAVE_PONDERADORA)
            Me.columnACUMULABLE = New Global.System.Data.DataColumn("ACUMULABLE", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnACUMULABLE)
            Me.columnLONG_MAX = New Global.System.Data.DataColumn("LONG_MAX", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLONG_MAX)
            Me.columnLONG_EXACTA = New Global.System.Data.DataColumn("LONG_EXACTA", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLONG_EXACTA)
            Me.columnGUARDAR_CEROS = New Global.System.Data.DataColumn("GUARDAR_CEROS", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUARDAR_CEROS)
            Me.columnCOD_CLAVE_COMPENSAR = New Global.System.Data.DataColumn("COD_CLAVE_COMPENSAR", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_CLAVE_COMPENSAR)
            Me.columnFECHA_MODIFICACION = New Global.System.Data.DataColumn("FECHA_MODIFICACION", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFECHA_MODIFICACION)
            Me.columnUSU_MODIFICACION = New Global.System.Data.DataColumn("USU_MODIFICACION", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUSU_MODIFICACION)
            Me.columnCOD_TIPO_COMPENSACION = New Global.System.Data.DataColumn("COD_TIPO_COMPENSACION", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_TIPO_COMPENSACION)
            Me.columnCOD_CLAVE_COMP_DESGLOSE = New Global.System.Data.DataColumn("COD_CLAVE_COMP_DESGLOSE", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_CLAVE_COMP_DESGLOSE)
            Me.columnEXPORTABLE_DRE = New Global.System.Data.DataColumn("EXPORTABLE_DRE", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEXPORTABLE_DRE)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("XSDImportacionesKey3", New Global.System.Data.DataColumn() {Me.columnCOD_PLAN_CONTABLE, Me.columnCOD_TIPO_CUESTIONARIO, Me.columnCOD_CLAVE}, true))
            Me.columnID.AllowDBNull = false
            Me.columnCOD_PLAN_CONTABLE.AllowDBNull = false
            Me.columnCOD_TIPO_CUESTIONARIO.AllowDBNull = false
            Me.columnCOD_CLAVE.AllowDBNull = false
            Me.columnCOD_EJERCICIO.AllowDBNull = false
            Me.columnDESCRIPCION.AllowDBNull = false
            Me.columnCOD_CONFIDENCIALIDAD.AllowDBNull = false
            Me.columnEXTERNA.AllowDBNull = false
            Me.columnTEMPORAL.AllowDBNull = false
            Me.columnCOD_TIPO_CLAVE.AllowDBNull = false
            Me.columnFECHA_MODIFICACION.AllowDBNull = false
            Me.columnUSU_MODIFICACION.AllowDBNull = false
            Me.columnEXPORTABLE_DRE.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewGTC_T_CLAVESRow() As GTC_T_CLAVESRow
            Return CType(Me.NewRow,GTC_T_CLAVESRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New GTC_T_CLAVESRow(builder)
        End Function
        
    End Class
    
End Class
End Namespace
