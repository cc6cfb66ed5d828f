Imports Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Cuestionarios.Negocio.clsImportacionDisquete

''' <summary>
''' Importa en el cuestionario anual el fichero recibido de Central de Balances (fichero de
''' intercambio con un pregrabado o un duplicado): comprueba CIF, código y ejercicio, y recoge el
''' subtipo (N/R) que trae el fichero.
''' </summary>
Public Class frmImportacionDisquete
    ''' <summary>
    ''' Identifies the questionnaire for the CIF and ejercicio checks and for the final import. On
    ''' the initial-screen path it is replaced by clsDatosGlobales.IdCuest after the subtipo is set,
    ''' so the checks use the constructor's value and the import uses the global one.
    ''' </summary>
    Private _idCuest As IDInstCuest
    Private _mostrarPantallaInicial As Boolean
    ''' <summary>
    ''' Only passed on to the clsImportacionDisquete constructor.
    ''' </summary>
    Private _importacionDesdeDepuracion As Boolean
    ''' <summary>
    ''' Written once the file passes the CIF, code and ejercicio checks, before any dialog. A caller
    ''' may read it even when a later dialog was cancelled.
    ''' </summary>
    Private _subtipoCuestionario As Enumeraciones.enumSubTipoCuestionario

    ''' <summary>
    ''' Subtipo del cuestionario que trae el fichero importado.
    ''' </summary>
    Public ReadOnly Property SubtipoCuestionario() As Enumeraciones.enumSubTipoCuestionario
        Get
            Return _subtipoCuestionario
        End Get
    End Property

    ''' <summary>
    ''' Runs from Load, so the captions come from the resources of the UI culture in force when the
    ''' form opens.
    ''' </summary>
    Private Sub Inicializar()
        Me.Text = My.Resources.Textos.frmImportacionDisquete_Text
        Me.Etiqueta1.Text = My.Resources.Textos.frmImportacionDisquete_Etiqueta1_Text
        Me.lblInfo1.Text = My.Resources.Textos.frmImportacionDisquete_lblInfo1_Text
        Me.lblInfo2.Text = My.Resources.Textos.frmImportacionDisquete_lblInfo2_Text

        Me.btnAceptar.Text = My.Resources.Textos.btnAceptar_Text
        Me.btnCancelar.Text = My.Resources.Textos.btnCancelar_Text
    End Sub

    Private Sub EstablecerFichero()
        Me.dlgFichero.Title = My.Resources.Textos.frmImportacionDisquete_dlgFichero_Title
        Me.dlgFichero.Filter = My.Resources.Textos.frmImportacionDisquete_dlgFichero_Filter
        Me.dlgFichero.DefaultExt = ".CYRANIA"

        ' The text box changes only on OK, so cancelling the dialog keeps the previous path.
        If Me.dlgFichero.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Me.txtFicheroDestino.Text = Me.dlgFichero.FileName
        End If
    End Sub

    ''' <summary>
    ''' The checks run in order, and the first failure shows its warning, focuses the text box and
    ''' stops. Text made only of spaces passes the empty check but then fails the existence check.
    ''' </summary>
    Private Function ValidarDatos() As Boolean
        Dim msgBoxCaption As String = My.Resources.Missatges.MsgBox_Caption_ImportacionDisquete

        If txtFicheroDestino.Text = String.Empty Then
            MostrarExclamacion(My.Resources.Missatges.frmImportacionDisquete_DebeEspecificarFichero, msgBoxCaption, Me)
            txtFicheroDestino.Focus()
            Return False
        End If

        If Not My.Computer.FileSystem.FileExists(txtFicheroDestino.Text) Then
            MostrarExclamacion(String.Format(My.Resources.Missatges.FicheroNoEncontrado, txtFicheroDestino.Text), msgBoxCaption, Me)
            txtFicheroDestino.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub Aceptar()
        ' AndAlso skips the import when validation fails. On any failure the form stays open, so
        ' the user can pick another file; DialogResult becomes OK only after a successful import.
        If ValidarDatos() AndAlso ImportarDatosDisquete(txtFicheroDestino.Text) Then
            MostrarInformacion(My.Resources.Missatges.frmImportacionDisquete_ImportacionCorrecta, My.Resources.Missatges.MsgBox_Caption_ImportacionDisquete, Me)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancelar()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub MostrarErrores(ByVal mensaje As String)
        Dim oFormulario As New Controles.frmErrores(mensaje, False)
        oFormulario.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Desde la pantalla inicial (alta del cuestionario del año) el cuestionario está vacío: toma el
    ''' subtipo del fichero e importa todo. Desde el menú o el cuestionario pregunta qué ejercicio
    ''' importar y, si es un pregrabado, si sobrescribe lo ya cumplimentado.
    ''' </summary>
    Private Function ImportarDatosDisquete(ByVal rutaFicheroIntercambio As String) As Boolean
        Try
            ' The access code is read from the global data when the import runs, not when the form
            ' is built.
            Dim bd As New clsImportacionDisquete(clsDatosGlobales.CodigoAcceso, _importacionDesdeDepuracion)
            Dim esPregrabado As Boolean

            ' Any exception while loading the file is reported with the unusable-characters
            ' message, not the generic error in the outer Catch.
            Try
                esPregrabado = bd.CargaDatosFichero(_idCuest, rutaFicheroIntercambio)
            Catch ex As Exception
                MostrarErrores(My.Resources.Missatges.frmImportacionDisquete_FicheroCaracteresNoUtilizacion)
                Return False
            End Try

            ' OrElse skips CompruebaCodigo when the CIF check fails. Both failures share one
            ' message, and an ejercicio failure gets a different one.
            If Not bd.CompruebaCIF(_idCuest) OrElse Not bd.CompruebaCodigo() Then
                MostrarErrores(My.Resources.Missatges.frmImportacionDisquete_FicheroCaracteresNoUtilizacion)
                Return False
            End If
            If Not bd.CompruebaEjercicio(_idCuest) Then
                MostrarErrores(My.Resources.Missatges.frmImportacionDisquete_FicheroErroresNoUtilizacion)
                Return False
            End If

            _subtipoCuestionario = Constantes.SubtipoString2Enum(bd.DameSubtipoCuestionario())

            ' Defaults for the initial-screen path. On the other path a duplicate file keeps
            ' sobreescribir True, because only a pregrabado asks.
            Dim tipoImportacion As enumEjercicioImportacion = enumEjercicioImportacion.Todo
            Dim sobreescribir As Boolean = True

            If _mostrarPantallaInicial Then
                ' Como en la importación del año anterior: el subtipo se fija antes de importar.
                clsDatosGlobales.SubTipoCuestionario = _subtipoCuestionario
                _idCuest = clsDatosGlobales.IdCuest
            Else
                If esPregrabado Then
                    Dim frmPregrabado As New frmTipoImportacionPregrabado
                    ' Cancelling either dialog returns False before ImportarClavesCuestionario, so
                    ' nothing is imported. The subtipo property has already been set by then.
                    If frmPregrabado.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return False
                    sobreescribir = frmPregrabado.Sobreescribir
                End If
                Dim frmTipo As New frmTipoImportacion
                If frmTipo.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return False
                tipoImportacion = frmTipo.TipoImportacion
            End If

            ' Reached only after all checks pass and no dialog was cancelled.
            bd.ImportarClavesCuestionario(_idCuest, tipoImportacion, Nothing, sobreescribir)

            Return True

        Catch ex As Exception
            ' Errors from the checks or the import end here, with the file path in the message,
            ' and the form stays open.
            MostrarError(String.Format(My.Resources.Missatges.ErrorRecuperandoFicheroIntercambio, rutaFicheroIntercambio), ex, My.Resources.Missatges.MsgBox_Caption_ImportacionDisquete, Me)
            Return False
        End Try
    End Function

    ''' <param name="mostrarPantallaInicial">True desde la pantalla inicial (frmInicial), al dar de alta el cuestionario del año.</param>
    ''' <param name="importacionDesdeDepuracion">True desde la ventana del cuestionario, que guarda ella misma.</param>
    Public Sub New(ByVal idCuest As IDInstCuest, ByVal mostrarPantallaInicial As Boolean, ByVal importacionDesdeDepuracion As Boolean)
        InitializeComponent()

        _idCuest = idCuest
        _mostrarPantallaInicial = mostrarPantallaInicial
        _importacionDesdeDepuracion = importacionDesdeDepuracion
    End Sub

    Private Sub frmImportacionDisquete_Load(sender As Object, e As EventArgs) Handles Me.Load
        Inicializar()
    End Sub

    Private Sub txtFicheroDestino_BotonClick(sender As Object, e As EventArgs) Handles txtFicheroDestino.BotonClick
        ' The file dialog's exceptions are shown in full with ex.ToString instead of propagating
        ' out of the click handler.
        Try
            EstablecerFichero()
        Catch ex As Exception
            MostrarError(ex.ToString, Me)
        End Try
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' Any exception that escapes Aceptar is shown here, and the form stays open.
        Try
            Aceptar()
        Catch ex As Exception
            MostrarError(ex.ToString, Me)
        End Try
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Cancelar()
    End Sub
End Class
