' Dialog form that proposes the previous year's questionnaire data file and imports it into the
' active questionnaire. The constructor stores the active questionnaire id and the depuration
' flag, and both must be set before Load runs. On Load, Inicializar builds the previous year's id
' and pre-fills the path when that file exists. The user can pick another file through the text
' box button. Aceptar validates the path, calls ImportarDatosAnterior and closes with OK only on
' success.
Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Cyrania.CDRom.Comunes.Controles
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Depuracion.Interfaz

Public Class frmImportacionAnterior
    ''' <summary>
    ''' Id of the active questionnaire, set once in the constructor; both the default path in
    ''' Inicializar and the import work from it.
    ''' </summary>
    Private _idCuest As IDInstCuest
    Private _subtipoCuestionario As String

    Public ReadOnly Property SubtipoCuestionario() As String
        Get
            Return _subtipoCuestionario
        End Get
    End Property


    ' datos necesarios para realizar la importacion
    Private _importacionDesdeDepuracion As Boolean
    ''' <summary>
    ''' esta función se chupa toda la responsabilidad de establecer el formulario como debe ser 
    ''' </summary>
    Private Sub Inicializar()

        ' Identificador del cuestionario del ejercicio anterior, con el mismo
        ' subtipo que el cuestionario activo.
        Dim idCuestAnterior As IDInstCuest
        ' Copies every key of the active id except the year, which goes back by one: COD_EJERCICIO
        ' 5 becomes 4. That previous id only names the file; the folder comes from the active id.
        idCuestAnterior = New IDInstCuest
        idCuestAnterior.COD_PLAN_CONTABLE = _idCuest.COD_PLAN_CONTABLE
        idCuestAnterior.COD_EJERCICIO = _idCuest.COD_EJERCICIO - 1
        idCuestAnterior.COD_TRIMESTRE = _idCuest.COD_TRIMESTRE
        idCuestAnterior.COD_TIPO_CUESTIONARIO = _idCuest.COD_TIPO_CUESTIONARIO
        idCuestAnterior.COD_SUBTIPO_CUESTIONARIO = _idCuest.COD_SUBTIPO_CUESTIONARIO
        idCuestAnterior.COD_ID_EMPRESA = _idCuest.COD_ID_EMPRESA

        ' nombre del fichero de datos del año anterior
        Dim rutaFicheroAnterior As String
        ' An empty path means there is no file to propose. The check below relies on this.
        rutaFicheroAnterior = String.Empty

        ' Any failure while building the path is caught, so the form still opens, just without a
        ' proposed file.
        Try
            'si no existe configuración previa no hay fichero anterior
            If Not clsConfigurador.DameConfiguracionAnterior(Enumeraciones.enumTipoCuestionario.en) Is Nothing Then
                ' Built only when a previous configuration exists. The result is the previous-data
                ' folder from the active id, combined with the questionnaire file name built from
                ' the previous year's id.
                rutaFicheroAnterior = System.IO.Path.Combine(clsComunesAlviLia.ObtenerRutaDatosAnterior(_idCuest), clsComunesAlviLia.ObtenerNombreFicheroDatos(clsComunesAlviLia.eTipoFicheroDatos.Cuestionario, idCuestAnterior))
            End If


        Catch ex As Exception
            ' no hay fichero anterior, nos quedamos con el nombre vacio
            rutaFicheroAnterior = String.Empty
        End Try

        ' AndAlso skips File.Exists when the path is empty. The text box is filled only when the
        ' file is really on disk; otherwise it keeps its designer value.
        If rutaFicheroAnterior <> String.Empty AndAlso System.IO.File.Exists(rutaFicheroAnterior) Then
            ' El fichero del año anterior existe - Ofrecemos la recuperación de datos
            txtFicheroDestino.Text = rutaFicheroAnterior
            lblInfo1.Text = My.Resources.Textos.frmImportacionAnterior_lblInfo1_ExisteDatos_Text

        Else
            ' El fichero del año anterior no existe, informamos de ello
            lblInfo1.Text = My.Resources.Textos.frmImportacionAnterior_lblInfo1_NoExisteDatos_Text1

        End If

        ' Títulos y Labels
        Me.Text = My.Resources.Textos.frmImportacionAnterior_Text
        Etiqueta1.Text = My.Resources.Textos.frmImportacionAnterior_Etiqueta1_Text
        lblInfo2.Text = My.Resources.Textos.frmImportacionAnterior_lblInfo2_Text


        ' Botones
        btnAceptar.Text = My.Resources.Textos.btnAceptar_Text
        btnCancelar.Text = My.Resources.Textos.btnCancelar_Text

    End Sub

    Private Sub EstablecerFichero()

        dlgFichero.Title = My.Resources.Textos.frmImportacionAnterior_dlgFichero_Title
        dlgFichero.Filter = My.Resources.Textos.frmImportacionAnterior_dlgFichero_Filter
        ' Appended when the user types a file name without an extension.
        dlgFichero.DefaultExt = ".1.ET.xml"

        ' The dialog is owned by this form. Only OK replaces the path, so cancelling keeps
        ' whatever was there.
        If dlgFichero.ShowDialog(Me) = DialogResult.OK Then
            txtFicheroDestino.Text = dlgFichero.FileName
        End If

    End Sub

    ''' <summary>
    ''' Checks in order: an empty path first, then a path that does not exist. Each failure shows a
    ''' warning, puts focus back on the text box and returns False.
    ''' </summary>
    Private Function ValidarDatos() As Boolean

        Dim tituloMsg As String
        tituloMsg = My.Resources.Missatges.MsgBox_Caption_ImportacionAnterior

        If txtFicheroDestino.Text = String.Empty Then
            ' Se debe especificar el fichero de origen
            Mensaje.MostrarExclamacion(My.Resources.Missatges.frmImportacionAnterior_DebeEspecificarFichero, tituloMsg, Me)
            txtFicheroDestino.Focus()
            Return False

        ElseIf My.Computer.FileSystem.FileExists(txtFicheroDestino.Text) = False Then
            ' El fichero no existe
            Mensaje.MostrarExclamacion(String.Format(My.Resources.Missatges.FicheroNoEncontrado, txtFicheroDestino.Text), tituloMsg, Me)
            txtFicheroDestino.Focus()
            Return False

        End If

        Return True

    End Function

    Private Sub Aceptar()

        Dim tituloMsg As String
        tituloMsg = My.Resources.Missatges.MsgBox_Caption_ImportacionAnterior
        Dim rutaIntercambio As String
        ' Captured here only so the error message can name the file. ImportarDatosAnterior reads
        ' the text box again for the actual work.
        rutaIntercambio = txtFicheroDestino.Text


        If ValidarDatos() Then

            ' On failure, ImportarDatosAnterior has already shown its own message. The form stays
            ' open so the user can pick another file.
            If ImportarDatosAnterior(rutaIntercambio) Then

                Mensaje.MostrarInformacion(My.Resources.Missatges.frmImportacionAnterior_ImportacionCorrecta, tituloMsg, Me)
                ' Setting DialogResult before Close lets the caller of ShowDialog know the import
                ' succeeded.
                Me.DialogResult = DialogResult.OK
                Me.Close()

            Else
                Return

            End If

        End If

    End Sub

    Private Sub Cancelar()

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Works in two phases: it reads the file to get its company identifier, then imports. It
    ''' returns False, after telling the user, when the format is wrong, when the user stops at the
    ''' company mismatch, or when any exception occurs.
    ''' </summary>
    Private Function ImportarDatosAnterior(ByVal rutaFicheroIntercambio As String) As Boolean

        Try

            ' Leemos los datos del ejercicio anterior. Comprobamos que identifican a la misma empresa
            Dim CifEmpIntercambio As String
            CifEmpIntercambio = String.Empty

            ' Obteniendo datos del ejercicio anterior
            Dim importadorCuestionarios As New clsImportacionAnoAnterior(New ImportadorAlviLia, clsDatosGlobales.ImportadorClaves, _importacionDesdeDepuracion)
            ' The empty check below depends on this call setting CifEmpIntercambio; if it stays
            ' empty, the file is treated as having the wrong format.
            importadorCuestionarios.ObtenerDatosCuestionarioAnterior(_idCuest, txtFicheroDestino.Text, CifEmpIntercambio)

            ' Si no hay empresa en el fichero, es que el formato del fichero no era el correcto
            If CifEmpIntercambio = String.Empty Then
                Mensaje.MostrarInformacion(String.Format(My.Resources.Missatges.frmImportacionAnterior_FormatoFicheroNoValido, txtFicheroDestino.Text), My.Resources.Missatges.MsgBox_Caption_ImportacionAnterior, Me)
                Return False
            End If

            ' Si la empresa no es la que tenemos seleccionada, es que el fichero no corresponde al cuestionario actual, salvo que el
            ' usuario decida continuar.
            If CifEmpIntercambio.ToUpper <> _idCuest.COD_ID_EMPRESA.ToUpper Then
                ' The question defaults to "no". The import stops only when the answer is "sí";
                ' any other answer goes on to the import.
                If (Mensaje.MostrarPregunta(String.Format(My.Resources.Missatges.frmImportacionAnterior_CifNoCoincide, CifEmpIntercambio, _idCuest.COD_ID_EMPRESA),
                                            My.Resources.Missatges.MsgBox_Caption_ImportacionAnterior, Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta.no, False, Me) = Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta.sí) Then Return False
            End If

            ' Importamos los datos
            importadorCuestionarios.ImportarDatosCuestionarioAnterior(_idCuest, txtFicheroDestino.Text)

            ' Reached only after ImportarDatosAnterior returns without throwing.
            Return True

        Catch ex As Exception
            ' Any exception from reading or importing ends up here. The message names the path
            ' passed in, and False keeps the form open.
            Mensaje.MostrarError(String.Format(My.Resources.Missatges.ErrorRecuperandoFicheroAnterior, rutaFicheroIntercambio), ex, My.Resources.Missatges.MsgBox_Caption_ImportacionAnterior, Me)
            Return False
        End Try

    End Function

    Private Sub BorraDirectorio(ByVal directorio As String)

        If My.Computer.FileSystem.DirectoryExists(directorio) Then
            ' DeleteAllContents removes the directory even when it still holds files and
            ' subfolders. The existence check avoids an exception when the directory is missing.
            My.Computer.FileSystem.DeleteDirectory(directorio, FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If

    End Sub

    Private Sub BorraFichero(ByVal rutaFichero As String)
        ' Checking first means a missing file is silently ignored instead of raising an error.
        If My.Computer.FileSystem.FileExists(rutaFichero) Then
            My.Computer.FileSystem.DeleteFile(rutaFichero)
        End If
    End Sub

#Region "Constructor"
    Public Sub New(ByVal idCuest As IDInstCuest, ByVal importacionDesdeDepuracion As Boolean)
        ' InitializeComponent creates the controls. The fields are stored before the form is
        ' shown, so the Load handler finds them ready.
        Me.InitializeComponent()
        _idCuest = idCuest
        _importacionDesdeDepuracion = importacionDesdeDepuracion
    End Sub
#End Region

#Region "Eventos Controles"

    Private Sub frmImportacionAnterior_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs when the form first loads, so the labels and the proposed path are in place before
        ' the user sees them.
        Inicializar()
    End Sub

    Private Sub txtFicheroDestino_BotonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFicheroDestino.BotonClick
        Try
            ' Each handler wraps its work in Try, so an unexpected exception is shown as a message
            ' instead of ending the application.
            EstablecerFichero()
        Catch ex As Exception
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(ex.ToString, Me)
        End Try
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Try
            Aceptar()
        Catch ex As Exception
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(ex.ToString, Me)
        End Try
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Try
            Cancelar()
        Catch ex As Exception
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(ex.ToString, Me)
        End Try
    End Sub

#End Region

End Class
