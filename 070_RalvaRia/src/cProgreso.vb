Imports System.ComponentModel
''' <summary>
''' Clase para informar al usuario de progreso del proceso
''' </summary>
''' <remarks></remarks>
Friend Class cProgreso
    Inherits BackgroundWorker

    Public Sub New(ConInterfazUsuario As Boolean, ConBackGroundWorker As Boolean)
        MyBase.New()

        _coninterfazusuario = ConInterfazUsuario
        _conbackgroundworker = ConBackGroundWorker
    End Sub

    Public Sub New(FrmPrincipal As Form, FrmQueLlama As Form)
        MyBase.New()

        _coninterfazusuario = True
        _conbackgroundworker = False

        _frmprincipal = FrmPrincipal
        _frmquellama = FrmQueLlama
    End Sub

    Private _conbackgroundworker As Boolean
    Private _frmProg As frmProgreso = Nothing
    Private _procesocancelado As Boolean = False
    Private _coninterfazusuario As Boolean
    Private _escancelable As Boolean
    Private _resbool As Boolean
    Private _tituloformulario As String
    Private _frmprincipal As Form = Nothing
    Private _frmquellama As Form = Nothing

    ''' <summary>
    ''' Valor máximo del progreso
    ''' </summary>
    ''' <remarks></remarks>
    Private _valormaximo As Integer = 0
    ''' <summary>
    ''' Valor actual del progreso
    ''' </summary>
    ''' <remarks></remarks>
    Private _valoractual As Integer = 0

    Public Property ProcesoCancelado As Boolean
        Get
            Return _procesocancelado
        End Get
        Set(ByVal value As Boolean)
            _procesocancelado = value
        End Set
    End Property

    Public ReadOnly Property ValorMaximo As Integer
        Get
            Return _valormaximo
        End Get
    End Property

    Public ReadOnly Property ValorActual As Integer
        Get
            Return _valoractual
        End Get
    End Property

    ''' <summary>
    ''' Iniciar el progreso mostrando la interfaz de usuario
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Sub Iniciar(TituloFormulario As String, TextoProgresoGeneral As String, TextoProgreso As String, EsCancelable As Boolean)
        _escancelable = EsCancelable
        _tituloformulario = TituloFormulario
        If _coninterfazusuario Then
            _frmProg = New frmProgreso
            _frmProg.Text = TituloFormulario
            _frmProg.InicializarProgreso(TextoProgresoGeneral, TextoProgreso, EsCancelable, False)
        Else
            _frmProg = Nothing
        End If
        If _conbackgroundworker Then
            Me.WorkerSupportsCancellation = EsCancelable
            Me.WorkerReportsProgress = True
            ' With the worker, DoWork starts here, and ShowDialog below blocks the calling thread
            ' until RunWorkerCompleted closes the form. DoWork handlers must be attached before
            ' Iniciar.
            RunWorkerAsync()
            'Añado para que salga 
            If _coninterfazusuario Then _frmProg.ShowDialog()
        Else
            ' Without the worker the task runs on the UI thread. The calling forms are disabled
            ' instead of showing a modal dialog, and FinalizarProgreso enables them again.
            If _frmprincipal IsNot Nothing Then _frmprincipal.Enabled = False
            If _frmquellama IsNot Nothing Then
                _frmquellama.Enabled = False
            End If
            If _coninterfazusuario Then _frmProg.Show()
        End If
    End Sub
    ''' <summary>
    ''' Iniciar el progreso mostrando la interfaz de usuario en modo depuración
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Sub IniciarConDebug(TituloFormulario As String, TextoProgresoGeneral As String, TextoProgreso As String, EsCancelable As Boolean)

        _escancelable = EsCancelable
        _tituloformulario = TituloFormulario
        ' The form is created even when _coninterfazusuario is False, but the other methods only
        ' update it when that flag is True. In this mode the calling forms are not disabled.
        _frmProg = New frmProgreso
        _frmProg.Text = TituloFormulario
        _frmProg.InicializarProgreso(TextoProgresoGeneral, TextoProgreso, EsCancelable, True)
        If _conbackgroundworker Then
            Me.WorkerSupportsCancellation = EsCancelable
            Me.WorkerReportsProgress = True
            RunWorkerAsync()
            _frmProg.ShowDialog()
        Else
            _frmProg.Show()
        End If
    End Sub

    ''' <summary>
    ''' Actualizar etiqueta del progreso general
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ActualizarProgresoGeneral(TextoProgresoGeneral As String)
        If _coninterfazusuario Then
            _frmProg.ActualizarEtiquetaProgresoGeneral(TextoProgresoGeneral)
            If _conbackgroundworker Then
                ' Llamada a BackgroundWorker_ProgressChanged
                Me.ReportProgress(1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Actualizar mensaje, si se especifica, e incrementar proceso (ValorIncrementado, por defecto 1 unidad)
    ''' </summary>
    ''' <param name="TextoProgreso"></param>
    ''' <param name="ValorIncrementado"></param>
    ''' <remarks></remarks>
    Public Function ActualizarProgreso(TextoProgreso As String, Optional ValorIncrementado As Integer = 1) As Boolean
        ' The counter advances even without user interface, and stops at Integer.MaxValue.
        _valoractual = CInt(Math.Min(CLng(_valoractual) + ValorIncrementado, Integer.MaxValue))
        If _coninterfazusuario Then
            ' Actualizar progreso
            _frmProg.ActualizarEtiquetaProgreso(TextoProgreso)
            ' An Integer used as a condition: 0 skips the bar increment, and any other value
            ' applies it.
            If ValorIncrementado Then
                _frmProg.IncrementarProceso(ValorIncrementado)
            End If
            ' With the worker, ReportProgress raises ProgressChanged, which only repaints the
            ' form; the value 1 is never read.
            If _conbackgroundworker Then
                ' Llamada a BackgroundWorker_ProgressChanged
                Me.ReportProgress(1)
            Else
                _frmProg.MostrarProgreso()
                ' Without a worker, DoEvents is what repaints the form and lets the cancel click
                ' get through while the task holds the UI thread.
                Application.DoEvents()
            End If

            'Control de cancelar
            If _frmProg.ProcesoCancelado Then
                ' The form's flag is cleared before asking, so answering No continues and a later
                ' click asks again. False is returned only when the user confirms, and the caller
                ' must stop then.
                _frmProg.ProcesoCancelado = False

                If MostrarMensajeSiNo("¿Cancelar proceso?") Then
                    _procesocancelado = True
                    Return False
                End If
            End If
        End If

        Return True

    End Function

    Public Sub ActualizarCancelable(EsCancelable As Boolean)
        _escancelable = EsCancelable
        If _coninterfazusuario Then _frmProg.ActualizarCancelable(EsCancelable)
    End Sub

    ''' <summary>
    ''' Iniciar el proceso cuando se conoce el número de repeticiones del mismo
    ''' </summary>
    ''' <param name="ValorMaximo">Número de elementos a procesar</param>
    ''' <remarks></remarks>
    Public Sub IniciarProcesoConValorMaximo(ValorMaximo As Integer, EsCancelable As Boolean, Optional SegundosParaCancelable As Integer = 0)
        _valormaximo = ValorMaximo
        _valoractual = 0
        If _coninterfazusuario Then
            ' Si en la creación no se ha pedido ser cancelable, no activar aunque venga en el parámetro
            If Not _escancelable Then EsCancelable = False
            _frmProg.IniciarProcesoConValorMaximo(ValorMaximo, EsCancelable, SegundosParaCancelable)
        End If
    End Sub

    Public Sub IniciarProcesoSinValorMaximo(EsCancelable As Boolean, Optional SegundosParaCancelable As Integer = 0)
        _valormaximo = 0
        _valoractual = 0

        If _coninterfazusuario Then
            ' Si en la creación no se ha pedido ser cancelable, no activar aunque venga en el parámetro
            If Not _escancelable Then EsCancelable = False
            _frmProg.IniciarProcesoSinValorMaximo(EsCancelable, SegundosParaCancelable)
        End If
    End Sub
    ''' <summary>
    ''' Finalizar progreso cerrando el formulario del progreso
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub FinalizarProgreso()
        If _coninterfazusuario Then
            If _frmProg IsNot Nothing Then _frmProg.FinalizarProgreso()
            If Not _conbackgroundworker Then
                CerrarfrmProg()
                If _frmprincipal IsNot Nothing Then _frmprincipal.Enabled = True
                If _frmquellama IsNot Nothing Then
                    _frmquellama.Enabled = True
                    If _frmquellama.ActiveControl IsNot Nothing Then _frmquellama.ActiveControl.Focus()
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Finalizar proceso dejando el formulario del progreso visible
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub FinalizarProceso()
        If _coninterfazusuario AndAlso _frmProg IsNot Nothing Then _frmProg.FinalizarProceso()

    End Sub
    ''' <summary>
    ''' Muestra un mensaje
    ''' </summary>
    ''' <param name="Mensaje">Mensaje</param>
    ''' <remarks></remarks>
    Public Sub MostrarMensaje(Mensaje As String, Optional FinalizaElProgreso As Boolean = True)
        If _coninterfazusuario Then
            If FinalizaElProgreso Then
                FinalizarProgreso()
            End If

            If _frmProg IsNot Nothing Then
                _frmProg.Invoke(New DelegateMostrarMensaje(AddressOf showMessage), Mensaje)
            Else
                showMessage(Mensaje)
            End If
        End If

    End Sub

    Delegate Sub DelegateMostrarMensaje(ByVal msg As String)
    Private Overloads Sub showMessage(msg As String)
        If _coninterfazusuario Then MessageBox.Show(msg, _tituloformulario, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>
    ''' Muestra un mensaje y devuelve si se ha pulsado o no Sí
    ''' </summary>
    ''' <param name="Mensaje">Mensaje</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function MostrarMensajeSiNo(Mensaje As String) As Boolean
        ' Without user interface the answer is always yes.
        If Not _coninterfazusuario Then
            Return True
        End If
        _frmProg.Invoke(New DelegateMostrarMensaje(AddressOf showMessageSiNo), Mensaje)
        ' The message box runs on the form's thread through Invoke. Because DelegateMostrarMensaje
        ' returns nothing, the answer comes back through _resbool.
        Return _resbool
    End Function

    Delegate Function DelegateMostrarMensajeSiNo(ByVal msg As String) As Boolean

    Private Overloads Function showMessageSiNo(msg As String) As Boolean
        If Not _coninterfazusuario Then Return False
        ' No is the default button, so pressing Enter does not cancel.
        If (MessageBox.Show(msg, _tituloformulario, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes) Then
            _resbool = True
        Else
            _resbool = False
        End If
        Return _resbool
    End Function

    ''' <summary>
    ''' Método sincronizado para actualizar el progreso
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BackgroundWorker_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles Me.ProgressChanged
        If _coninterfazusuario Then _frmProg.MostrarProgreso()
    End Sub

    ''' <summary>
    ''' Método sincronizado que se ejecuta al terminar
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BackgroundWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles Me.RunWorkerCompleted
        If _coninterfazusuario Then
            ' Cerrar formulario
            CerrarfrmProg()
            ' Liberar memoria
            Me.Dispose()
        End If
    End Sub

    Private Sub CerrarfrmProg()
        If _coninterfazusuario AndAlso _frmProg IsNot Nothing Then
            _frmProg.Finalizar()
            _frmProg.Dispose()
            ' Cleared so the IsNot Nothing checks elsewhere skip a closed form.
            _frmProg = Nothing
        End If
    End Sub

End Class
