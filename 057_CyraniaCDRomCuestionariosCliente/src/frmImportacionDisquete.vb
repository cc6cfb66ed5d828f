' Lets the user choose a quarterly interchange file and imports its data into the questionnaire
' given to the constructor. Load fills the captions and a default path, and the text box button
' can replace that path through a file dialog. Accept validates the path and then runs the import.
' The import loads the file, checks tax ID, code and fiscal year in that order, asks which
' quarters to take, and only then writes the keys. Any failure shows a message and leaves the
' dialog open; success sets DialogResult to OK and closes it.
Imports Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Cuestionarios.Negocio.clsImportacionDisquete

Public Class frmImportacionDisquete
    ''' <summary>
    ''' Questionnaire instance set by the constructor and passed to file loading, the CIF and fiscal
    ''' year checks, and the final import.
    ''' </summary>
    Private _idCuest As IDInstCuest
    ''' <summary>
    ''' Passed unchanged to the clsImportacionDisquete constructor on every import attempt.
    ''' </summary>
    Private _importacionDesdeDepuracion As Boolean

    Private Sub Inicializar()
        Me.Text = My.Resources.Textos.frmImportacionDisquete_Text
        Me.Etiqueta1.Text = My.Resources.Textos.frmImportacionDisquete_Etiqueta1_Text
        Me.lblInfo1.Text = My.Resources.Textos.frmImportacionDisquete_lblInfo1_Text
        Me.lblInfo2.Text = My.Resources.Textos.frmImportacionDisquete_lblInfo2_Text

        Me.btnAceptar.Text = My.Resources.Textos.frmImportacionDisquete_btnAceptar_Text
        Me.btnCancelar.Text = My.Resources.Textos.frmImportacionDisquete_btnCancelar_Text

        ' The default path is the send directory plus "TRIMESTRAL.CYRANIA", shown before the user
        ' picks anything.
        Me.txtFicheroDestino.Text = System.IO.Path.Combine(clsComunesAlviLia.ObtenerDirectorioEnvio(), "TRIMESTRAL.CYRANIA")
    End Sub

    Private Sub EstablecerFichero()
        Me.dlgFichero.Title = My.Resources.Textos.frmImportacionDisquete_dlgFichero_Title
        Me.dlgFichero.Filter = My.Resources.Textos.frmImportacionDisquete_dlgFichero_Filter
        Me.dlgFichero.DefaultExt = ".CYRANIA"

        ' On cancel the text box keeps its previous path.
        If Me.dlgFichero.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Me.txtFicheroDestino.Text = Me.dlgFichero.FileName
        End If
    End Sub

    ''' <summary>
    ''' Returns False after showing a message and focusing the text box. The empty check comes
    ''' first, so the existence check never runs on blank text.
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
        Dim msgBoxCaption As String = My.Resources.Missatges.MsgBox_Caption_ImportacionDisquete
        ' The path is read once, so validation and import use the same text.
        Dim ficheroIntercambio As String = txtFicheroDestino.Text

        ' When validation or import fails, DialogResult is left unset and the form stays open, so
        ' the user can correct the path or cancel.
        If ValidarDatos() Then
            'Si el fichero es correcto y se ha importado correctamente:
            If ImportarDatosDisquete(ficheroIntercambio) Then
                MostrarInformacion(My.Resources.Missatges.frmImportacionDisquete_ImportacionCorrecta, msgBoxCaption, Me)
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    Private Sub Cancelar()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True only when every check passes and ImportarClavesCuestionario returns without
    ''' throwing. The inner Try gives file loading its own message, while the outer Catch turns any
    ''' later exception into an error that names the file.
    ''' </summary>
    Private Function ImportarDatosDisquete(ByVal rutaFicheroIntercambio As String) As Boolean
        Dim mensaje As String

        Try
            ' A fresh clsImportacionDisquete is built on each call, so a retry after a failed
            ' attempt starts from a new object.
            Dim bd As New clsImportacionDisquete(Negocio.clsDatosGlobales.CodigoAcceso, _importacionDesdeDepuracion)

            'ahora carga la BD_Externa a partir del fichero de intercambio
            Dim esPregrabado As Boolean = False
            Try
                ' CargaDatosFichero returns True when the file holds a pre-recorded (Pregrabado)
                ' product, which is refused here. A thrown exception and a True result both show
                ' the same message and return False.
                esPregrabado = bd.CargaDatosFichero(_idCuest, rutaFicheroIntercambio)
            Catch ex As Exception
                'Falla al cargar el fichero de intercambio: Fichero con caracteres no utilizados
                mensaje = My.Resources.Missatges.frmImportacionDisquete_FicheroCaracteresNoUtilizacion
                Dim oFormulario As New Controles.frmErrores(mensaje, False)
                oFormulario.ShowDialog(Me)

                Return False
            End Try

            ' A pre-recorded file is rejected with the same message as a load exception.
            If esPregrabado Then
                'Falla al cargar el fichero de intercambio: Fichero con caracteres no utilizados
                mensaje = My.Resources.Missatges.frmImportacionDisquete_FicheroCaracteresNoUtilizacion
                Dim oFormulario As New Controles.frmErrores(mensaje, False)
                oFormulario.ShowDialog(Me)

                Return False
            End If

            ' obtengo los datos del fichero y los comparo con los existentes en la BD
            If Not bd.CompruebaCIF(_idCuest) OrElse Not bd.CompruebaCodigo() Then
                ' Reached when the CIF check or the code check fails; OrElse skips CompruebaCodigo
                ' once CompruebaCIF has already failed.
                mensaje = My.Resources.Missatges.frmImportacionDisquete_FicheroCaracteresNoUtilizacion
                Dim oFormulario As New Controles.frmErrores(mensaje, False)
                oFormulario.ShowDialog(Me)

                Return False
            End If
            ' The fiscal year is checked only after the CIF and code have passed, and it uses a
            ' different message.
            If Not bd.CompruebaEjercicio(_idCuest) Then
                mensaje = My.Resources.Missatges.frmImportacionDisquete_FicheroErroresNoUtilizacion
                Dim oFormulario As New Controles.frmErrores(mensaje, False)
                oFormulario.ShowDialog(Me)

                Return False
            End If

            'Solicita los trimestres a importar del fichero
            Dim trimestresSelec As List(Of Integer) = Nothing
            ' The quarter form offers only the quarters the loaded file reports. Using disposes it
            ' even on the early Return.
            Using oFormTipoImportacionTrim As New frmTipoImportacionTrim
                oFormTipoImportacionTrim.EstablecerTrimestresSeleccionables(bd.ObtenerTrimestresFichero())
                If oFormTipoImportacionTrim.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    trimestresSelec = oFormTipoImportacionTrim.ObtenerTrimestresSeleccionados()
                Else
                    ' Cancelling the quarter selection returns before ImportarClavesCuestionario,
                    ' so no keys are imported.
                    Return False
                End If
            End Using

            ' sólo se procede a la importación y actualización de la BD si todo es coherente
            bd.ImportarClavesCuestionario(_idCuest, enumEjercicioImportacion.Todo, trimestresSelec, True)

            ' Reaching here means the import call finished without an exception.
            Return True

        Catch ex As Exception
            ' Catches failures from the checks, from the quarter list or from the import itself.
            mensaje = String.Format(My.Resources.Missatges.ErrorRecuperandoFicheroIntercambio, rutaFicheroIntercambio)
            MostrarError(mensaje, ex, My.Resources.Missatges.MsgBox_Caption_ImportacionDisquete, Me)

            Return False
        End Try
    End Function

    Private Sub BorraDirectorio(ByVal directorio As String)
        ' Deletes the directory together with all its contents, and only if it exists, so a
        ' missing path raises no error.
        If My.Computer.FileSystem.DirectoryExists(directorio) Then My.Computer.FileSystem.DeleteDirectory(directorio, FileIO.DeleteDirectoryOption.DeleteAllContents)
    End Sub

    Private Sub BorraFichero(ByVal rutaFichero As String)
        ' A missing file is skipped instead of raising an error.
        If My.Computer.FileSystem.FileExists(rutaFichero) Then My.Computer.FileSystem.DeleteFile(rutaFichero)
    End Sub

    Public Sub New(ByVal idCuest As IDInstCuest, ByVal importacionDesdeDepuracion As Boolean)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a 'InitializeComponent()'.
        _idCuest = idCuest
        ' Both values are stored before Load runs, so Inicializar and the import already see them.
        _importacionDesdeDepuracion = importacionDesdeDepuracion
    End Sub

    Private Sub frmImportacionDisquete_Load(sender As Object, e As EventArgs) Handles Me.Load
        Inicializar()
    End Sub

    Private Sub txtFicheroDestino_BotonClick(sender As Object, e As EventArgs) Handles txtFicheroDestino.BotonClick
        Try
            EstablecerFichero()
        Catch ex As Exception
            ' Shows the full exception text, stack included, instead of letting it escape the
            ' event handler.
            MostrarError(ex.ToString, Me)
        End Try
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        Try
            Aceptar()
        Catch ex As Exception
            MostrarError(ex.ToString, Me)
        End Try
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Try
            Cancelar()
        Catch ex As Exception
            MostrarError(ex.ToString, Me)
        End Try
    End Sub
End Class
