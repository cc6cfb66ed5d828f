Option Strict Off
Option Explicit On

Namespace Metadatos
Partial Public Class DSTWorkflowDepuracion
    Inherits Global.System.Data.DataSet

    Private Sub EstablecerPropiedadesColumnas()

        ' Inicializa las propiedades de las columnas del dataset con punto
        GTC_T_WORKFLOWS.COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Enteros") = 4
        GTC_T_WORKFLOWS.COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_WORKFLOWS.COD_TIPO_CUESTIONARIOColumn.MaxLength = 10
        GTC_T_WORKFLOWS.COD_SUBTIPO_CUESTIONARIOColumn.MaxLength = 10
        GTC_T_WORKFLOWS.COD_EJERCICIOColumn.ExtendedProperties.Item("Enteros") = 4
        GTC_T_WORKFLOWS.COD_EJERCICIOColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_WORKFLOWS.COD_WORKFLOWColumn.MaxLength = 30
        GTC_T_WORKFLOWS.TIPOColumn.ExtendedProperties.Item("Enteros") = 2
        GTC_T_WORKFLOWS.TIPOColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_WORKFLOWS.SITU_MIN_APTOColumn.ExtendedProperties.Item("Enteros") = 3
        GTC_T_WORKFLOWS.SITU_MIN_APTOColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_WORKFLOWS.SITU_MIN_PERFECTOColumn.ExtendedProperties.Item("Enteros") = 3
        GTC_T_WORKFLOWS.SITU_MIN_PERFECTOColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_WORKFLOWS.SITU_AUTOFIRMA_APTOColumn.ExtendedProperties.Item("Enteros") = 3
        GTC_T_WORKFLOWS.SITU_AUTOFIRMA_APTOColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_WORKFLOWS.SITU_AUTOFIRMA_PERFECTOColumn.ExtendedProperties.Item("Enteros") = 3
        GTC_T_WORKFLOWS.SITU_AUTOFIRMA_PERFECTOColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_WORKFLOWS.FECHA_MODIFICACIONColumn.DefaultValue = CType(Date.Now, Date)
        AddHandler GTC_T_WORKFLOWS.TableNewRow, AddressOf Tabla_TableNewRow
        GTC_T_WORKFLOWS.USU_MODIFICACIONColumn.MaxLength = 40

        GTC_T_WORKFLOW_CONJUNTOS.COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Enteros") = 4
        GTC_T_WORKFLOW_CONJUNTOS.COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_WORKFLOW_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn.MaxLength = 10
        GTC_T_WORKFLOW_CONJUNTOS.COD_EJERCICIOColumn.ExtendedProperties.Item("Enteros") = 4
        GTC_T_WORKFLOW_CONJUNTOS.COD_EJERCICIOColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_WORKFLOW_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn.MaxLength = 10

        GTC_T_WORKFLOW_CONJUNTOS.COD_WORKFLOWColumn.MaxLength = 30
        GTC_T_WORKFLOW_CONJUNTOS.COD_VERSIONColumn.ExtendedProperties.Item("Enteros") = 7
        GTC_T_WORKFLOW_CONJUNTOS.COD_VERSIONColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_WORKFLOW_CONJUNTOS.ES_DE_REGLASColumn.ExtendedProperties.Item("Enteros") = 1
        GTC_T_WORKFLOW_CONJUNTOS.ES_DE_REGLASColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_WORKFLOW_CONJUNTOS.COD_CONJUNTOColumn.MaxLength = 50
        GTC_T_WORKFLOW_CONJUNTOS.ORDENColumn.ExtendedProperties.Item("Enteros") = 4
        GTC_T_WORKFLOW_CONJUNTOS.ORDENColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_WORKFLOW_CONJUNTOS.FECHA_MODIFICACIONColumn.DefaultValue = CType(Date.Now, Date)
        AddHandler GTC_T_WORKFLOW_CONJUNTOS.TableNewRow, AddressOf Tabla_TableNewRow
        GTC_T_WORKFLOW_CONJUNTOS.USU_MODIFICACIONColumn.MaxLength = 40

        GTC_T_CONJUNTOS.COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Enteros") = 4
        GTC_T_CONJUNTOS.COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn.MaxLength = 10
        GTC_T_CONJUNTOS.COD_VERSIONColumn.ExtendedProperties.Item("Enteros") = 7
        GTC_T_CONJUNTOS.COD_VERSIONColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_CONJUNTOS.COD_EJERCICIOColumn.ExtendedProperties.Item("Enteros") = 4
        GTC_T_CONJUNTOS.COD_EJERCICIOColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn.MaxLength = 10

        GTC_T_CONJUNTOS.ES_DE_REGLASColumn.ExtendedProperties.Item("Enteros") = 1
        GTC_T_CONJUNTOS.ES_DE_REGLASColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_CONJUNTOS.COD_CONJUNTOColumn.MaxLength = 50
        GTC_T_CONJUNTOS.ID_CONJUNTOColumn.ExtendedProperties.Item("Enteros") = 18
        GTC_T_CONJUNTOS.ID_CONJUNTOColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_CONJUNTOS.ES_OBLIGATORIOColumn.ExtendedProperties.Item("Enteros") = 1
        GTC_T_CONJUNTOS.ES_OBLIGATORIOColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_CONJUNTOS.ES_EXTERNOColumn.ExtendedProperties.Item("Enteros") = 1
        GTC_T_CONJUNTOS.ES_EXTERNOColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_CONJUNTOS.ACCESO_CONCEPTOSColumn.ExtendedProperties.Item("Enteros") = 1
        GTC_T_CONJUNTOS.ACCESO_CONCEPTOSColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_CONJUNTOS.ORDEN_AYUDA_ACTIVAColumn.ExtendedProperties.Item("Enteros") = 1
        GTC_T_CONJUNTOS.ORDEN_AYUDA_ACTIVAColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_CONJUNTOS.ACCESO_DATOS_EXTERNOSColumn.ExtendedProperties.Item("Enteros") = 1
        GTC_T_CONJUNTOS.ACCESO_DATOS_EXTERNOSColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_CONJUNTOS.EXPRESION_CONDICIONColumn.MaxLength = 2000
        GTC_T_CONJUNTOS.DESC_CONDICIONColumn.MaxLength = 100
        GTC_T_CONJUNTOS.FECHA_MODIFICACIONColumn.DefaultValue = CType(Date.Now, Date)
        AddHandler GTC_T_CONJUNTOS.TableNewRow, AddressOf Tabla_TableNewRow
        GTC_T_CONJUNTOS.USU_MODIFICACIONColumn.MaxLength = 40

        GTC_T_CONDICIONES.COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Enteros") = 4
        GTC_T_CONDICIONES.COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_CONDICIONES.COD_TIPO_CUESTIONARIOColumn.MaxLength = 10
        GTC_T_CONDICIONES.COD_EJERCICIOColumn.ExtendedProperties.Item("Enteros") = 4
        GTC_T_CONDICIONES.COD_EJERCICIOColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_CONDICIONES.COD_SUBTIPO_CUESTIONARIOColumn.MaxLength = 10

        GTC_T_CONDICIONES.COD_VERSIONColumn.ExtendedProperties.Item("Enteros") = 7
        GTC_T_CONDICIONES.COD_VERSIONColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_CONDICIONES.COD_CONDICIONColumn.MaxLength = 40
        GTC_T_CONDICIONES.EXPRESION_CONDICIONColumn.MaxLength = 4000
        GTC_T_CONDICIONES.DESC_CONDICIONColumn.MaxLength = 400
        GTC_T_CONDICIONES.FECHA_MODIFICACIONColumn.DefaultValue = CType(Date.Now, Date)
        AddHandler GTC_T_CONDICIONES.TableNewRow, AddressOf Tabla_TableNewRow
        GTC_T_CONDICIONES.USU_MODIFICACIONColumn.MaxLength = 40

        GTC_T_REGLASRELACIONES.COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Enteros") = 4
        GTC_T_REGLASRELACIONES.COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_REGLASRELACIONES.COD_TIPO_CUESTIONARIOColumn.MaxLength = 10
        GTC_T_REGLASRELACIONES.COD_EJERCICIOColumn.ExtendedProperties.Item("Enteros") = 4
        GTC_T_REGLASRELACIONES.COD_EJERCICIOColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_REGLASRELACIONES.COD_SUBTIPO_CUESTIONARIOColumn.MaxLength = 10
        GTC_T_REGLASRELACIONES.COD_VERSIONColumn.ExtendedProperties.Item("Enteros") = 7
        GTC_T_REGLASRELACIONES.COD_VERSIONColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_REGLASRELACIONES.ES_REGLAColumn.ExtendedProperties.Item("Enteros") = 1
        GTC_T_REGLASRELACIONES.ES_REGLAColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_REGLASRELACIONES.COD_REGLARELACIONColumn.MaxLength = 40
        GTC_T_REGLASRELACIONES.ID_REGRELColumn.ExtendedProperties.Item("Enteros") = 18
        GTC_T_REGLASRELACIONES.ID_REGRELColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_REGLASRELACIONES.EXPRESIONColumn.MaxLength = 32767
        GTC_T_REGLASRELACIONES.DESC_REGLARELACIONColumn.MaxLength = 200
        GTC_T_REGLASRELACIONES.DESC_AYUDA_DEPURACIONColumn.MaxLength = 4000
        GTC_T_REGLASRELACIONES.DESC_AYUDA_DEPURACION2Column.MaxLength = 4000
        GTC_T_REGLASRELACIONES.DESC_FORMULAColumn.MaxLength = 800
        GTC_T_REGLASRELACIONES.DESC_FORMULA2Column.MaxLength = 800
        GTC_T_REGLASRELACIONES.DESC_CONCEPTOColumn.MaxLength = 800
        GTC_T_REGLASRELACIONES.DESC_CONCEPTO2Column.MaxLength = 800
        GTC_T_REGLASRELACIONES.FECHA_MODIFICACIONColumn.DefaultValue = CType(Date.Now, Date)
        AddHandler GTC_T_REGLASRELACIONES.TableNewRow, AddressOf Tabla_TableNewRow
        GTC_T_REGLASRELACIONES.USU_MODIFICACIONColumn.MaxLength = 40
        GTC_T_REGLASRELACIONES.MOTIVO_MODIFICACIONColumn.MaxLength = 400

        GTC_T_EXPRESIONCONJUNTOS.IDColumn.ExtendedProperties.Item("Enteros") = 15
        GTC_T_EXPRESIONCONJUNTOS.IDColumn.ExtendedProperties.Item("Decimales") = 0

        GTC_T_EXPRESIONCONJUNTOS.COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Enteros") = 4
        GTC_T_EXPRESIONCONJUNTOS.COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_EXPRESIONCONJUNTOS.COD_TIPO_CUESTIONARIOColumn.MaxLength = 10
        GTC_T_EXPRESIONCONJUNTOS.COD_EJERCICIOColumn.ExtendedProperties.Item("Enteros") = 4
        GTC_T_EXPRESIONCONJUNTOS.COD_EJERCICIOColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_EXPRESIONCONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn.MaxLength = 10
        GTC_T_EXPRESIONCONJUNTOS.COD_VERSIONColumn.ExtendedProperties.Item("Enteros") = 7
        GTC_T_EXPRESIONCONJUNTOS.COD_VERSIONColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_EXPRESIONCONJUNTOS.ES_DE_REGLASColumn.ExtendedProperties.Item("Enteros") = 1
        GTC_T_EXPRESIONCONJUNTOS.ES_DE_REGLASColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_EXPRESIONCONJUNTOS.COD_CONJUNTOColumn.MaxLength = 50
        GTC_T_EXPRESIONCONJUNTOS.COD_REGLARELACIONColumn.MaxLength = 40
        GTC_T_EXPRESIONCONJUNTOS.COD_CONDICIONColumn.MaxLength = 40
        GTC_T_EXPRESIONCONJUNTOS.ASOCIADA_AL_SIColumn.ExtendedProperties.Item("Enteros") = 1
        GTC_T_EXPRESIONCONJUNTOS.ASOCIADA_AL_SIColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_EXPRESIONCONJUNTOS.ORDENColumn.ExtendedProperties.Item("Enteros") = 6
        GTC_T_EXPRESIONCONJUNTOS.ORDENColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_EXPRESIONCONJUNTOS.SITUColumn.ExtendedProperties.Item("Enteros") = 3
        GTC_T_EXPRESIONCONJUNTOS.SITUColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_EXPRESIONCONJUNTOS.FECHA_MODIFICACIONColumn.DefaultValue = CType(Date.Now, Date)
        AddHandler GTC_T_EXPRESIONCONJUNTOS.TableNewRow, AddressOf Tabla_TableNewRow
        GTC_T_EXPRESIONCONJUNTOS.USU_MODIFICACIONColumn.MaxLength = 40
        GTC_T_EXPRESIONCONJUNTOS.DESFIRMA_SI_INCUMPLEColumn.ExtendedProperties.Item("Enteros") = 1
        GTC_T_EXPRESIONCONJUNTOS.DESFIRMA_SI_INCUMPLEColumn.ExtendedProperties.Item("Decimales") = 0

        GTC_T_ACCESOS_CONJUNTOS.COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Enteros") = 4
        GTC_T_ACCESOS_CONJUNTOS.COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_ACCESOS_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn.MaxLength = 10
        GTC_T_ACCESOS_CONJUNTOS.COD_EJERCICIOColumn.ExtendedProperties.Item("Enteros") = 4
        GTC_T_ACCESOS_CONJUNTOS.COD_EJERCICIOColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_ACCESOS_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn.MaxLength = 10
        GTC_T_ACCESOS_CONJUNTOS.COD_VERSIONColumn.ExtendedProperties.Item("Enteros") = 7
        GTC_T_ACCESOS_CONJUNTOS.COD_VERSIONColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_ACCESOS_CONJUNTOS.ES_DE_REGLASColumn.ExtendedProperties.Item("Enteros") = 1
        GTC_T_ACCESOS_CONJUNTOS.ES_DE_REGLASColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_ACCESOS_CONJUNTOS.COD_CONJUNTOColumn.MaxLength = 50
        GTC_T_ACCESOS_CONJUNTOS.COD_TIPO_CUEST_ACCESOColumn.MaxLength = 10
        GTC_T_ACCESOS_CONJUNTOS.TIPO_ACCESOColumn.ExtendedProperties.Item("Enteros") = 2
        GTC_T_ACCESOS_CONJUNTOS.TIPO_ACCESOColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_ACCESOS_CONJUNTOS.ACCESO_A_CONCEPTOSColumn.ExtendedProperties.Item("Enteros") = 1
        GTC_T_ACCESOS_CONJUNTOS.ACCESO_A_CONCEPTOSColumn.ExtendedProperties.Item("Decimales") = 0
        GTC_T_ACCESOS_CONJUNTOS.FECHA_MODIFICACIONColumn.DefaultValue = CType(Date.Now, Date)
        AddHandler GTC_T_ACCESOS_CONJUNTOS.TableNewRow, AddressOf Tabla_TableNewRow
        GTC_T_ACCESOS_CONJUNTOS.USU_MODIFICACIONColumn.MaxLength = 40
    End Sub

    Private Sub Tabla_TableNewRow(ByVal sender As Object, ByVal e As Global.System.Data.DataTableNewRowEventArgs)
        e.Row("FECHA_MODIFICACION") = Date.Now
    End Sub

    Public ReadOnly Property MensajeValidacion() As String
        Get
            Return strMensaje
        End Get
    End Property

    Private Sub InicializarDS() Handles Me.Initialized
        GTC_T_EXPRESIONCONJUNTOS.IDColumn.AutoIncrement = True
        GTC_T_REGLASRELACIONES.ID_REGRELColumn.AutoIncrement = True
        GTC_T_CONJUNTOS.ID_CONJUNTOColumn.AutoIncrement = True
        GTC_T_REGLASRELACIONES.ID_REGRELColumn.AutoIncrement = True
    End Sub

    Private Sub LlenarTablasDominios()

    End Sub

    Public Function Valida() As Boolean
        Return True
    End Function

    <Global.System.Serializable(), _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")> _
    Partial Public Class GTC_T_WORKFLOWSDataTable
        Inherits Global.System.Data.TypedTableBase(Of GTC_T_WORKFLOWSRow)

        Private columnCOD_PLAN_CONTABLE As Global.System.Data.DataColumn

        Private columnCOD_TIPO_CUESTIONARIO As Global.System.Data.DataColumn

        Private columnCOD_SUBTIPO_CUESTIONARIO As Global.System.Data.DataColumn

        Private columnCOD_EJERCICIO As Global.System.Data.DataColumn

        Private columnCOD_WORKFLOW As Global.System.Data.DataColumn

        Private columnTIPO As Global.System.Data.DataColumn

        Private columnSITU_MIN_APTO As Global.System.Data.DataColumn

        Private columnSITU_MIN_PERFECTO As Global.System.Data.DataColumn

        Private columnSITU_AUTOFIRMA_APTO As Global.System.Data.DataColumn

        Private columnSITU_AUTOFIRMA_PERFECTO As Global.System.Data.DataColumn

        Private columnFECHA_MODIFICACION As Global.System.Data.DataColumn

        Private columnUSU_MODIFICACION As Global.System.Data.DataColumn

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub New()
            MyBase.New()
            Me.TableName = "GTC_T_WORKFLOWS"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString() <> table.DataSet.Locale.ToString()) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property COD_PLAN_CONTABLEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_PLAN_CONTABLE
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property COD_TIPO_CUESTIONARIOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_TIPO_CUESTIONARIO
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property COD_SUBTIPO_CUESTIONARIOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_SUBTIPO_CUESTIONARIO
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property COD_EJERCICIOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_EJERCICIO
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property COD_WORKFLOWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_WORKFLOW
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property TIPOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTIPO
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property SITU_MIN_APTOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSITU_MIN_APTO
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property SITU_MIN_PERFECTOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSITU_MIN_PERFECTO
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property SITU_AUTOFIRMA_APTOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSITU_AUTOFIRMA_APTO
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property SITU_AUTOFIRMA_PERFECTOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSITU_AUTOFIRMA_PERFECTO
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property FECHA_MODIFICACIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFECHA_MODIFICACION
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property USU_MODIFICACIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUSU_MODIFICACION
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Global.System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Default ReadOnly Property Item(ByVal index As Integer) As GTC_T_WORKFLOWSRow
            Get
                Return CType(Me.Rows(index), GTC_T_WORKFLOWSRow)
            End Get
        End Property

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event GTC_T_WORKFLOWSRowChanging As GTC_T_WORKFLOWSRowChangeEventHandler

    End Class

End Class
End Namespace
