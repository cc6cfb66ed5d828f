Option Strict Off
Option Explicit On

Namespace Metadatos
Partial Public Class DSTWorkflowDepuracion
    Inherits Global.System.Data.DataSet
    
    Partial Public Class GTC_T_REGLASRELACIONESDataTable
        Inherits Global.System.Data.TypedTableBase(Of GTC_T_REGLASRELACIONESRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "GTC_T_REGLASRELACIONES"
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
        Public ReadOnly Property COD_VERSIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_VERSION
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ES_REGLAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnES_REGLA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property COD_REGLARELACIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_REGLARELACION
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ID_REGRELColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_REGREL
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property EXPRESIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEXPRESION
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DESC_REGLARELACIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDESC_REGLARELACION
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DESC_AYUDA_DEPURACIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDESC_AYUDA_DEPURACION
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DESC_AYUDA_DEPURACION2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDESC_AYUDA_DEPURACION2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DESC_FORMULAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDESC_FORMULA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DESC_FORMULA2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDESC_FORMULA2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DESC_CONCEPTOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDESC_CONCEPTO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DESC_CONCEPTO2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDESC_CONCEPTO2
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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MOTIVO_MODIFICACIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMOTIVO_MODIFICACION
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As GTC_T_REGLASRELACIONESRow
            Get
                Return CType(Me.Rows(index),GTC_T_REGLASRELACIONESRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_REGLASRELACIONESRowChanging As GTC_T_REGLASRELACIONESRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_REGLASRELACIONESRowChanged As GTC_T_REGLASRELACIONESRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_REGLASRELACIONESRowDeleting As GTC_T_REGLASRELACIONESRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_REGLASRELACIONESRowDeleted As GTC_T_REGLASRELACIONESRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddGTC_T_REGLASRELACIONESRow(ByVal row As GTC_T_REGLASRELACIONESRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindByCOD_PLAN_CONTABLECOD_TIPO_CUESTIONARIOCOD_EJERCICIOCOD_SUBTIPO_CUESTIONARIOCOD_VERSIONES_REGLACOD_REGLARELACION(ByVal COD_PLAN_CONTABLE As Decimal, ByVal COD_TIPO_CUESTIONARIO As String, ByVal COD_EJERCICIO As Decimal, ByVal COD_SUBTIPO_CUESTIONARIO As String, ByVal COD_VERSION As Decimal, ByVal ES_REGLA As Decimal, ByVal COD_REGLARELACION As String) As GTC_T_REGLASRELACIONESRow
            Return CType(Me.Rows.Find(New Object() {COD_PLAN_CONTABLE, COD_TIPO_CUESTIONARIO, COD_EJERCICIO, COD_SUBTIPO_CUESTIONARIO, COD_VERSION, ES_REGLA, COD_REGLARELACION}),GTC_T_REGLASRELACIONESRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As GTC_T_REGLASRELACIONESDataTable = CType(MyBase.Clone,GTC_T_REGLASRELACIONESDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New GTC_T_REGLASRELACIONESDataTable()
        End Function
    End Class
    
    Partial Public Class GTC_T_WORKFLOWSRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_SUBTIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableGTC_T_WORKFLOWS.COD_SUBTIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOWS.COD_SUBTIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_EJERCICIO() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_WORKFLOWS.COD_EJERCICIOColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOWS.COD_EJERCICIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_WORKFLOW() As String
            Get
                Return CType(Me(Me.tableGTC_T_WORKFLOWS.COD_WORKFLOWColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOWS.COD_WORKFLOWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TIPO() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_WORKFLOWS.TIPOColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOWS.TIPOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SITU_MIN_APTO() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_WORKFLOWS.SITU_MIN_APTOColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'SITU_MIN_APTO' de la tabla 'GTC_T_WORKFLOWS' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOWS.SITU_MIN_APTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SITU_MIN_PERFECTO() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_WORKFLOWS.SITU_MIN_PERFECTOColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'SITU_MIN_PERFECTO' de la tabla 'GTC_T_WORKFLOWS' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOWS.SITU_MIN_PERFECTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SITU_AUTOFIRMA_APTO() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_WORKFLOWS.SITU_AUTOFIRMA_APTOColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'SITU_AUTOFIRMA_APTO' de la tabla 'GTC_T_WORKFLOWS' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOWS.SITU_AUTOFIRMA_APTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SITU_AUTOFIRMA_PERFECTO() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_WORKFLOWS.SITU_AUTOFIRMA_PERFECTOColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'SITU_AUTOFIRMA_PERFECTO' de la tabla 'GTC_T_WORKFLOWS' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOWS.SITU_AUTOFIRMA_PERFECTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FECHA_MODIFICACION() As Date
            Get
                Return CType(Me(Me.tableGTC_T_WORKFLOWS.FECHA_MODIFICACIONColumn),Date)
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOWS.FECHA_MODIFICACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property USU_MODIFICACION() As String
            Get
                Return CType(Me(Me.tableGTC_T_WORKFLOWS.USU_MODIFICACIONColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOWS.USU_MODIFICACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsSITU_MIN_APTONull() As Boolean
            Return Me.IsNull(Me.tableGTC_T_WORKFLOWS.SITU_MIN_APTOColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetSITU_MIN_APTONull()
            Me(Me.tableGTC_T_WORKFLOWS.SITU_MIN_APTOColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsSITU_MIN_PERFECTONull() As Boolean
            Return Me.IsNull(Me.tableGTC_T_WORKFLOWS.SITU_MIN_PERFECTOColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetSITU_MIN_PERFECTONull()
            Me(Me.tableGTC_T_WORKFLOWS.SITU_MIN_PERFECTOColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsSITU_AUTOFIRMA_APTONull() As Boolean
            Return Me.IsNull(Me.tableGTC_T_WORKFLOWS.SITU_AUTOFIRMA_APTOColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetSITU_AUTOFIRMA_APTONull()
            Me(Me.tableGTC_T_WORKFLOWS.SITU_AUTOFIRMA_APTOColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsSITU_AUTOFIRMA_PERFECTONull() As Boolean
            Return Me.IsNull(Me.tableGTC_T_WORKFLOWS.SITU_AUTOFIRMA_PERFECTOColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetSITU_AUTOFIRMA_PERFECTONull()
            Me(Me.tableGTC_T_WORKFLOWS.SITU_AUTOFIRMA_PERFECTOColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GetGTC_T_WORKFLOW_CONJUNTOSRows() As GTC_T_WORKFLOW_CONJUNTOSRow()
            If (Me.Table.ChildRelations("GTC_T_WORKFLOWSGTC_T_WORKFLOW_CONJUNTOS") Is Nothing) Then
                Return New GTC_T_WORKFLOW_CONJUNTOSRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("GTC_T_WORKFLOWSGTC_T_WORKFLOW_CONJUNTOS")),GTC_T_WORKFLOW_CONJUNTOSRow())
            End If
        End Function
    End Class
    
    Partial Public Class GTC_T_WORKFLOW_CONJUNTOSRow
        Inherits Global.System.Data.DataRow
        
        Private tableGTC_T_WORKFLOW_CONJUNTOS As GTC_T_WORKFLOW_CONJUNTOSDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGTC_T_WORKFLOW_CONJUNTOS = CType(Me.Table,GTC_T_WORKFLOW_CONJUNTOSDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_PLAN_CONTABLE() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_PLAN_CONTABLEColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_PLAN_CONTABLEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_TIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_EJERCICIO() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_EJERCICIOColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_EJERCICIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_SUBTIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_WORKFLOW() As String
            Get
                Return CType(Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_WORKFLOWColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_WORKFLOWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_VERSION() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_VERSIONColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_VERSIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ES_DE_REGLAS() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.ES_DE_REGLASColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.ES_DE_REGLASColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_CONJUNTO() As String
            Get
                Return CType(Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_CONJUNTOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_CONJUNTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ORDEN() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.ORDENColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.ORDENColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FECHA_MODIFICACION() As Date
            Get
                Return CType(Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.FECHA_MODIFICACIONColumn),Date)
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.FECHA_MODIFICACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property USU_MODIFICACION() As String
            Get
                Return CType(Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.USU_MODIFICACIONColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_WORKFLOW_CONJUNTOS.USU_MODIFICACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GTC_T_CONJUNTOSRowParent() As GTC_T_CONJUNTOSRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("GTC_T_CONJUNTOSGTC_T_WORKFLOW_CONJUNTOS")),GTC_T_CONJUNTOSRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("GTC_T_CONJUNTOSGTC_T_WORKFLOW_CONJUNTOS"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GTC_T_WORKFLOWSRowParent() As GTC_T_WORKFLOWSRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("GTC_T_WORKFLOWSGTC_T_WORKFLOW_CONJUNTOS")),GTC_T_WORKFLOWSRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("GTC_T_WORKFLOWSGTC_T_WORKFLOW_CONJUNTOS"))
            End Set
        End Property
    End Class
    
    Partial Public Class GTC_T_CONJUNTOSRow
        Inherits Global.System.Data.DataRow
        
        Private tableGTC_T_CONJUNTOS As GTC_T_CONJUNTOSDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGTC_T_CONJUNTOS = CType(Me.Table,GTC_T_CONJUNTOSDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_PLAN_CONTABLE() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CONJUNTOS.COD_PLAN_CONTABLEColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_CONJUNTOS.COD_PLAN_CONTABLEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_TIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableGTC_T_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_VERSION() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CONJUNTOS.COD_VERSIONColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_CONJUNTOS.COD_VERSIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_EJERCICIO() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CONJUNTOS.COD_EJERCICIOColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_CONJUNTOS.COD_EJERCICIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_SUBTIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableGTC_T_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ES_DE_REGLAS() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CONJUNTOS.ES_DE_REGLASColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_CONJUNTOS.ES_DE_REGLASColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_CONJUNTO() As String
            Get
                Return CType(Me(Me.tableGTC_T_CONJUNTOS.COD_CONJUNTOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_CONJUNTOS.COD_CONJUNTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ID_CONJUNTO() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CONJUNTOS.ID_CONJUNTOColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_CONJUNTOS.ID_CONJUNTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ES_OBLIGATORIO() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CONJUNTOS.ES_OBLIGATORIOColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_CONJUNTOS.ES_OBLIGATORIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ES_EXTERNO() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CONJUNTOS.ES_EXTERNOColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_CONJUNTOS.ES_EXTERNOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ACCESO_CONCEPTOS() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CONJUNTOS.ACCESO_CONCEPTOSColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_CONJUNTOS.ACCESO_CONCEPTOSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ORDEN_AYUDA_ACTIVA() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CONJUNTOS.ORDEN_AYUDA_ACTIVAColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_CONJUNTOS.ORDEN_AYUDA_ACTIVAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ACCESO_DATOS_EXTERNOS() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CONJUNTOS.ACCESO_DATOS_EXTERNOSColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_CONJUNTOS.ACCESO_DATOS_EXTERNOSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property EXPRESION_CONDICION() As String
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_CONJUNTOS.EXPRESION_CONDICIONColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'EXPRESION_CONDICION' de la tabla 'GTC_T_CONJUNTOS' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_CONJUNTOS.EXPRESION_CONDICIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DESC_CONDICION() As String
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_CONJUNTOS.DESC_CONDICIONColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'DESC_CONDICION' de la tabla 'GTC_T_CONJUNTOS' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_CONJUNTOS.DESC_CONDICIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FECHA_MODIFICACION() As Date
            Get
                Return CType(Me(Me.tableGTC_T_CONJUNTOS.FECHA_MODIFICACIONColumn),Date)
            End Get
            Set
                Me(Me.tableGTC_T_CONJUNTOS.FECHA_MODIFICACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property USU_MODIFICACION() As String
            Get
                Return CType(Me(Me.tableGTC_T_CONJUNTOS.USU_MODIFICACIONColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_CONJUNTOS.USU_MODIFICACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsEXPRESION_CONDICIONNull() As Boolean
            Return Me.IsNull(Me.tableGTC_T_CONJUNTOS.EXPRESION_CONDICIONColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetEXPRESION_CONDICIONNull()
            Me(Me.tableGTC_T_CONJUNTOS.EXPRESION_CONDICIONColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsDESC_CONDICIONNull() As Boolean
            Return Me.IsNull(Me.tableGTC_T_CONJUNTOS.DESC_CONDICIONColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetDESC_CONDICIONNull()
            Me(Me.tableGTC_T_CONJUNTOS.DESC_CONDICIONColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GetGTC_T_WORKFLOW_CONJUNTOSRows() As GTC_T_WORKFLOW_CONJUNTOSRow()
            If (Me.Table.ChildRelations("GTC_T_CONJUNTOSGTC_T_WORKFLOW_CONJUNTOS") Is Nothing) Then
                Return New GTC_T_WORKFLOW_CONJUNTOSRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("GTC_T_CONJUNTOSGTC_T_WORKFLOW_CONJUNTOS")),GTC_T_WORKFLOW_CONJUNTOSRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GetGTC_T_EXPRESIONCONJUNTOSRows() As GTC_T_EXPRESIONCONJUNTOSRow()
            If (Me.Table.ChildRelations("GTC_T_CONJUNTOSGTC_T_EXPRESIONCONJUNTOS") Is Nothing) Then
                Return New GTC_T_EXPRESIONCONJUNTOSRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("GTC_T_CONJUNTOSGTC_T_EXPRESIONCONJUNTOS")),GTC_T_EXPRESIONCONJUNTOSRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GetGTC_T_ACCESOS_CONJUNTOSRows() As GTC_T_ACCESOS_CONJUNTOSRow()
            If (Me.Table.ChildRelations("GTC_T_CONJUNTOSGTC_T_ACCESOS_CONJUNTOS") Is Nothing) Then
                Return New GTC_T_ACCESOS_CONJUNTOSRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("GTC_T_CONJUNTOSGTC_T_ACCESOS_CONJUNTOS")),GTC_T_ACCESOS_CONJUNTOSRow())
            End If
        End Function
    End Class
    
    Partial Public Class GTC_T_CONDICIONESRow
        Inherits Global.System.Data.DataRow
        
        Private tableGTC_T_CONDICIONES As GTC_T_CONDICIONESDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGTC_T_CONDICIONES = CType(Me.Table,GTC_T_CONDICIONESDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_PLAN_CONTABLE() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CONDICIONES.COD_PLAN_CONTABLEColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_CONDICIONES.COD_PLAN_CONTABLEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_TIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableGTC_T_CONDICIONES.COD_TIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_CONDICIONES.COD_TIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_EJERCICIO() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CONDICIONES.COD_EJERCICIOColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_CONDICIONES.COD_EJERCICIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_SUBTIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableGTC_T_CONDICIONES.COD_SUBTIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_CONDICIONES.COD_SUBTIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_VERSION() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CONDICIONES.COD_VERSIONColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_CONDICIONES.COD_VERSIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_CONDICION() As String
            Get
                Return CType(Me(Me.tableGTC_T_CONDICIONES.COD_CONDICIONColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_CONDICIONES.COD_CONDICIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property EXPRESION_CONDICION() As String
            Get
                Return CType(Me(Me.tableGTC_T_CONDICIONES.EXPRESION_CONDICIONColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_CONDICIONES.EXPRESION_CONDICIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DESC_CONDICION() As String
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_CONDICIONES.DESC_CONDICIONColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'DESC_CONDICION' de la tabla 'GTC_T_CONDICIONES' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_CONDICIONES.DESC_CONDICIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FECHA_MODIFICACION() As Date
            Get
                Return CType(Me(Me.tableGTC_T_CONDICIONES.FECHA_MODIFICACIONColumn),Date)
            End Get
            Set
                Me(Me.tableGTC_T_CONDICIONES.FECHA_MODIFICACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property USU_MODIFICACION() As String
            Get
                Return CType(Me(Me.tableGTC_T_CONDICIONES.USU_MODIFICACIONColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_CONDICIONES.USU_MODIFICACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsDESC_CONDICIONNull() As Boolean
            Return Me.IsNull(Me.tableGTC_T_CONDICIONES.DESC_CONDICIONColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetDESC_CONDICIONNull()
            Me(Me.tableGTC_T_CONDICIONES.DESC_CONDICIONColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    Partial Public Class GTC_T_REGLASRELACIONESRow
        Inherits Global.System.Data.DataRow
        
        Private tableGTC_T_REGLASRELACIONES As GTC_T_REGLASRELACIONESDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGTC_T_REGLASRELACIONES = CType(Me.Table,GTC_T_REGLASRELACIONESDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_PLAN_CONTABLE() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_REGLASRELACIONES.COD_PLAN_CONTABLEColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_REGLASRELACIONES.COD_PLAN_CONTABLEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_TIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableGTC_T_REGLASRELACIONES.COD_TIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_REGLASRELACIONES.COD_TIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_EJERCICIO() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_REGLASRELACIONES.COD_EJERCICIOColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_REGLASRELACIONES.COD_EJERCICIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_SUBTIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableGTC_T_REGLASRELACIONES.COD_SUBTIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_REGLASRELACIONES.COD_SUBTIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_VERSION() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_REGLASRELACIONES.COD_VERSIONColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_REGLASRELACIONES.COD_VERSIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ES_REGLA() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_REGLASRELACIONES.ES_REGLAColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_REGLASRELACIONES.ES_REGLAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_REGLARELACION() As String
            Get
                Return CType(Me(Me.tableGTC_T_REGLASRELACIONES.COD_REGLARELACIONColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_REGLASRELACIONES.COD_REGLARELACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ID_REGREL() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_REGLASRELACIONES.ID_REGRELColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_REGLASRELACIONES.ID_REGRELColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property EXPRESION() As String
            Get
                Return CType(Me(Me.tableGTC_T_REGLASRELACIONES.EXPRESIONColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_REGLASRELACIONES.EXPRESIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DESC_REGLARELACION() As String
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_REGLASRELACIONES.DESC_REGLARELACIONColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'DESC_REGLARELACION' de la tabla 'GTC_T_REGLASRELACIONES' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_REGLASRELACIONES.DESC_REGLARELACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DESC_AYUDA_DEPURACION() As String
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_REGLASRELACIONES.DESC_AYUDA_DEPURACIONColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'DESC_AYUDA_DEPURACION' de la tabla 'GTC_T_REGLASRELACIONES' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_REGLASRELACIONES.DESC_AYUDA_DEPURACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DESC_AYUDA_DEPURACION2() As String
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_REGLASRELACIONES.DESC_AYUDA_DEPURACION2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'DESC_AYUDA_DEPURACION2' de la tabla 'GTC_T_REGLASRELACIONES' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_REGLASRELACIONES.DESC_AYUDA_DEPURACION2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DESC_FORMULA() As String
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_REGLASRELACIONES.DESC_FORMULAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'DESC_FORMULA' de la tabla 'GTC_T_REGLASRELACIONES' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_REGLASRELACIONES.DESC_FORMULAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DESC_FORMULA2() As String
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_REGLASRELACIONES.DESC_FORMULA2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'DESC_FORMULA2' de la tabla 'GTC_T_REGLASRELACIONES' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_REGLASRELACIONES.DESC_FORMULA2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DESC_CONCEPTO() As String
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_REGLASRELACIONES.DESC_CONCEPTOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'DESC_CONCEPTO' de la tabla 'GTC_T_REGLASRELACIONES' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_REGLASRELACIONES.DESC_CONCEPTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DESC_CONCEPTO2() As String
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_REGLASRELACIONES.DESC_CONCEPTO2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'DESC_CONCEPTO2' de la tabla 'GTC_T_REGLASRELACIONES' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_REGLASRELACIONES.DESC_CONCEPTO2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FECHA_MODIFICACION() As Date
            Get
                Return CType(Me(Me.tableGTC_T_REGLASRELACIONES.FECHA_MODIFICACIONColumn),Date)
            End Get
            Set
                Me(Me.tableGTC_T_REGLASRELACIONES.FECHA_MODIFICACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property USU_MODIFICACION() As String
            Get
                Return CType(Me(Me.tableGTC_T_REGLASRELACIONES.USU_MODIFICACIONColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_REGLASRELACIONES.USU_MODIFICACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property MOTIVO_MODIFICACION() As String
            Get
                Return CType(Me(Me.tableGTC_T_REGLASRELACIONES.MOTIVO_MODIFICACIONColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_REGLASRELACIONES.MOTIVO_MODIFICACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsDESC_REGLARELACIONNull() As Boolean
            Return Me.IsNull(Me.tableGTC_T_REGLASRELACIONES.DESC_REGLARELACIONColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetDESC_REGLARELACIONNull()
            Me(Me.tableGTC_T_REGLASRELACIONES.DESC_REGLARELACIONColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsDESC_AYUDA_DEPURACIONNull() As Boolean
            Return Me.IsNull(Me.tableGTC_T_REGLASRELACIONES.DESC_AYUDA_DEPURACIONColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetDESC_AYUDA_DEPURACIONNull()
            Me(Me.tableGTC_T_REGLASRELACIONES.DESC_AYUDA_DEPURACIONColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsDESC_AYUDA_DEPURACION2Null() As Boolean
            Return Me.IsNull(Me.tableGTC_T_REGLASRELACIONES.DESC_AYUDA_DEPURACION2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetDESC_AYUDA_DEPURACION2Null()
            Me(Me.tableGTC_T_REGLASRELACIONES.DESC_AYUDA_DEPURACION2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsDESC_FORMULANull() As Boolean
            Return Me.IsNull(Me.tableGTC_T_REGLASRELACIONES.DESC_FORMULAColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetDESC_FORMULANull()
            Me(Me.tableGTC_T_REGLASRELACIONES.DESC_FORMULAColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsDESC_FORMULA2Null() As Boolean
            Return Me.IsNull(Me.tableGTC_T_REGLASRELACIONES.DESC_FORMULA2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetDESC_FORMULA2Null()
            Me(Me.tableGTC_T_REGLASRELACIONES.DESC_FORMULA2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsDESC_CONCEPTONull() As Boolean
            Return Me.IsNull(Me.tableGTC_T_REGLASRELACIONES.DESC_CONCEPTOColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetDESC_CONCEPTONull()
            Me(Me.tableGTC_T_REGLASRELACIONES.DESC_CONCEPTOColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsDESC_CONCEPTO2Null() As Boolean
            Return Me.IsNull(Me.tableGTC_T_REGLASRELACIONES.DESC_CONCEPTO2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetDESC_CONCEPTO2Null()
            Me(Me.tableGTC_T_REGLASRELACIONES.DESC_CONCEPTO2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GetGTC_T_EXPRESIONCONJUNTOSRows() As GTC_T_EXPRESIONCONJUNTOSRow()
            If (Me.Table.ChildRelations("GTC_T_REGLASRELACIONESGTC_T_EXPRESIONCONJUNTOS") Is Nothing) Then
                Return New GTC_T_EXPRESIONCONJUNTOSRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("GTC_T_REGLASRELACIONESGTC_T_EXPRESIONCONJUNTOS")),GTC_T_EXPRESIONCONJUNTOSRow())
            End If
        End Function
    End Class
    
    Partial Public Class GTC_T_EXPRESIONCONJUNTOSRow
        Inherits Global.System.Data.DataRow
        
        Private tableGTC_T_EXPRESIONCONJUNTOS As GTC_T_EXPRESIONCONJUNTOSDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGTC_T_EXPRESIONCONJUNTOS = CType(Me.Table,GTC_T_EXPRESIONCONJUNTOSDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ID() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.IDColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_PLAN_CONTABLE() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_PLAN_CONTABLEColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_PLAN_CONTABLEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_TIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_TIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_TIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_EJERCICIO() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_EJERCICIOColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_EJERCICIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_SUBTIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_VERSION() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_VERSIONColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_VERSIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ES_DE_REGLAS() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.ES_DE_REGLASColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.ES_DE_REGLASColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_CONJUNTO() As String
            Get
                Return CType(Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_CONJUNTOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_CONJUNTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_REGLARELACION() As String
            Get
                Return CType(Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_REGLARELACIONColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_REGLARELACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_CONDICION() As String
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_CONDICIONColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'COD_CONDICION' de la tabla 'GTC_T_EXPRESIONCONJUNTOS' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_CONDICIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ASOCIADA_AL_SI() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.ASOCIADA_AL_SIColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'ASOCIADA_AL_SI' de la tabla 'GTC_T_EXPRESIONCONJUNTOS' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.ASOCIADA_AL_SIColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ORDEN() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.ORDENColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'ORDEN' de la tabla 'GTC_T_EXPRESIONCONJUNTOS' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.ORDENColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SITU() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.SITUColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'SITU' de la tabla 'GTC_T_EXPRESIONCONJUNTOS' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.SITUColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FECHA_MODIFICACION() As Date
            Get
                Return CType(Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.FECHA_MODIFICACIONColumn),Date)
            End Get
            Set
                Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.FECHA_MODIFICACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property USU_MODIFICACION() As String
            Get
                Return CType(Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.USU_MODIFICACIONColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.USU_MODIFICACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DESFIRMA_SI_INCUMPLE() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.DESFIRMA_SI_INCUMPLEColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'DESFIRMA_SI_INCUMPLE' de la tabla 'GTC_T_EXPRESIONCONJUNTOS' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.DESFIRMA_SI_INCUMPLEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GTC_T_REGLASRELACIONESRowParent() As GTC_T_REGLASRELACIONESRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("GTC_T_REGLASRELACIONESGTC_T_EXPRESIONCONJUNTOS")),GTC_T_REGLASRELACIONESRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("GTC_T_REGLASRELACIONESGTC_T_EXPRESIONCONJUNTOS"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GTC_T_CONJUNTOSRowParent() As GTC_T_CONJUNTOSRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("GTC_T_CONJUNTOSGTC_T_EXPRESIONCONJUNTOS")),GTC_T_CONJUNTOSRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("GTC_T_CONJUNTOSGTC_T_EXPRESIONCONJUNTOS"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsCOD_CONDICIONNull() As Boolean
            Return Me.IsNull(Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_CONDICIONColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetCOD_CONDICIONNull()
            Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_CONDICIONColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsASOCIADA_AL_SINull() As Boolean
            Return Me.IsNull(Me.tableGTC_T_EXPRESIONCONJUNTOS.ASOCIADA_AL_SIColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetASOCIADA_AL_SINull()
            Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.ASOCIADA_AL_SIColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsORDENNull() As Boolean
            Return Me.IsNull(Me.tableGTC_T_EXPRESIONCONJUNTOS.ORDENColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetORDENNull()
            Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.ORDENColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsSITUNull() As Boolean
            Return Me.IsNull(Me.tableGTC_T_EXPRESIONCONJUNTOS.SITUColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetSITUNull()
            Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.SITUColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsDESFIRMA_SI_INCUMPLENull() As Boolean
            Return Me.IsNull(Me.tableGTC_T_EXPRESIONCONJUNTOS.DESFIRMA_SI_INCUMPLEColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetDESFIRMA_SI_INCUMPLENull()
            Me(Me.tableGTC_T_EXPRESIONCONJUNTOS.DESFIRMA_SI_INCUMPLEColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    Partial Public Class GTC_T_ACCESOS_CONJUNTOSRow
        Inherits Global.System.Data.DataRow
        
        Private tableGTC_T_ACCESOS_CONJUNTOS As GTC_T_ACCESOS_CONJUNTOSDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGTC_T_ACCESOS_CONJUNTOS = CType(Me.Table,GTC_T_ACCESOS_CONJUNTOSDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_PLAN_CONTABLE() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_PLAN_CONTABLEColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_PLAN_CONTABLEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_TIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_EJERCICIO() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_EJERCICIOColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_EJERCICIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_SUBTIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_VERSION() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_VERSIONColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_VERSIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ES_DE_REGLAS() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.ES_DE_REGLASColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.ES_DE_REGLASColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_CONJUNTO() As String
            Get
                Return CType(Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_CONJUNTOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_CONJUNTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_TIPO_CUEST_ACCESO() As String
            Get
                Return CType(Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_TIPO_CUEST_ACCESOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_TIPO_CUEST_ACCESOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TIPO_ACCESO() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.TIPO_ACCESOColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.TIPO_ACCESOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ACCESO_A_CONCEPTOS() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.ACCESO_A_CONCEPTOSColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.ACCESO_A_CONCEPTOSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FECHA_MODIFICACION() As Date
            Get
                Return CType(Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.FECHA_MODIFICACIONColumn),Date)
            End Get
            Set
                Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.FECHA_MODIFICACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property USU_MODIFICACION() As String
            Get
                Return CType(Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.USU_MODIFICACIONColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_ACCESOS_CONJUNTOS.USU_MODIFICACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GTC_T_CONJUNTOSRowParent() As GTC_T_CONJUNTOSRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("GTC_T_CONJUNTOSGTC_T_ACCESOS_CONJUNTOS")),GTC_T_CONJUNTOSRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("GTC_T_CONJUNTOSGTC_T_ACCESOS_CONJUNTOS"))
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class GTC_T_WORKFLOWSRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As GTC_T_WORKFLOWSRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As GTC_T_WORKFLOWSRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As GTC_T_WORKFLOWSRow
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
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class GTC_T_WORKFLOW_CONJUNTOSRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As GTC_T_WORKFLOW_CONJUNTOSRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As GTC_T_WORKFLOW_CONJUNTOSRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As GTC_T_WORKFLOW_CONJUNTOSRow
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
    
    Partial Public Class GTC_T_CONJUNTOSRowChangeEvent
        Inherits Global.System.EventArgs
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As GTC_T_CONJUNTOSRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
    End Class
End Class
End Namespace
