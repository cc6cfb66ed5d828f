' Lets the user choose a destination file and then generates a backup copy of one questionnaire
' instance. The constructor sets the localized captions and stores the instance identifier and the
' document set. The browse button opens a save dialog that proposes a default name built from that
' identifier. Accept checks the path, passes the stored documents and identifier to the backup
' generator, reports success or the returned error text, and closes with OK. Each button handler
' catches any exception and shows it as an error message.
Imports System.Web
Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Cyrania.CDRom.Comunes.Utils
Imports Galvelor.GARRATRA.Controles

Public Class frmGeneracionCopiaSeguridad

    ''' <summary>
    ''' Identifier that is passed to the backup generator and used to build the default file name.
    ''' It is assigned only in the constructor.
    ''' </summary>
    Private _idCuest As Cyrania.CDRom.Depuracion.Interfaz.IDInstCuest
    Private _documentos As Cyrania.CDRom.Cuestionarios.Negocio.clsDocumentosCuestionario

    Public Sub New(ByVal idCuest As Cyrania.CDRom.Depuracion.Interfaz.IDInstCuest, ByVal docs As Cyrania.CDRom.Cuestionarios.Negocio.clsDocumentosCuestionario)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Inicializaciones y comprobaciones necesarias
        Inicializar(idCuest)

        ' Guardamos en variables de clase
        _idCuest = idCuest
        _documentos = docs

    End Sub

    Private Sub Aceptar()

        Dim tituloVentana As String = My.Resources.Missatges.MsgBox_Caption_GeneracionCopiaSeguridad

        Dim fichero As String = txtFicheroDestino.Text

        'Comprobamos que hayan seleccionado un fichero destino
        If String.IsNullOrEmpty(fichero) Then
            GestorMensajes.Mensaje.MostrarExclamacion(My.Resources.Missatges.FicheroCopiaNoEspecificado, tituloVentana, Me)
            ' Focus returns to the path box and the form stays open, so the user can type or
            ' browse for a file.
            txtFicheroDestino.Focus()
            Exit Sub
        End If

        'Generamos la copia de seguridad
        Dim copiaSeguridadWeb As New Negocio.clsCopiaSeguridadWebGenera(_documentos)

        Dim msgError As String = ""

        ' When the result is False, the text in msgError is appended below the generic error. The
        ' dialog then stays open so the user can retry with another file.
        If Not copiaSeguridadWeb.GeneraCopiaSeguridad(_idCuest, fichero, msgError) Then
            GestorMensajes.Mensaje.MostrarExclamacion(My.Resources.Missatges.ErrorGenerarCopiaSeguridad & vbNewLine & msgError, tituloVentana, Me)
            Exit Sub
        End If

        GestorMensajes.Mensaje.MostrarInformacion(
            String.Format(My.Resources.Missatges.CopiaDeSeguridadGeneradaConExito, fichero), tituloVentana, Me)

        'El resultado es OK
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancelar()

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub Inicializar(ByVal idCuest As Cyrania.CDRom.Depuracion.Interfaz.IDInstCuest)

        Me.Text = My.Resources.Textos.frmGeneracionCopiaSeguridad_Text

        Etiqueta1.Text = My.Resources.Textos.frmGeneracionCopiaSeguridad_Etiqueta1_Text

        ' Annual questionnaires get their own info text. Any other type uses the quarterly text.
        ' Both insert the company code.
        If Negocio.clsDatosGlobales.TipoCuestionario = Comunes.Utils.Enumeraciones.enumTipoCuestionario.eAnual Then
            lblInfo.Text = String.Format(My.Resources.Textos.frmGeneracionCopiaSeguridad_lblInfo_Anual_Text, idCuest.COD_ID_EMPRESA)
        Else
            lblInfo.Text = String.Format(My.Resources.Textos.frmGeneracionCopiaSeguridad_lblInfo_Trimestral_Text, idCuest.COD_ID_EMPRESA)
        End If
        btnAceptar.Text = My.Resources.Textos.frmGeneracionCopiaSeguridad_btnAceptar_Text
        btnCancelar.Text = My.Resources.Textos.frmGeneracionCopiaSeguridad_btnCancelar_Text

    End Sub

    Private Sub BuscarFichero()

        saveFile.DefaultExt = My.Resources.Textos.frmGeneracionCopiaSeguridad_Ficheros

        ' The proposed name depends on the identifier stored by the constructor.
        saveFile.FileName = Negocio.clsCopiaSeguridadWebGenera.NombreCopiaSeguridadDefecto(_idCuest)

        If saveFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtFicheroDestino.Text = saveFile.FileName
        Else
            ' Cancelling the save dialog clears any earlier path, so Aceptar will then stop with
            ' the "file not specified" message.
            txtFicheroDestino.Text = ""
        End If

    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Try
            Aceptar()

        Catch ex As Exception
            ' ex.ToString shows the full exception text, including the stack trace.
            GestorMensajes.Mensaje.MostrarError(ex.ToString(), Me)
        End Try
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click

        Try
            Cancelar()
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex.ToString(), Me)
        End Try
    End Sub

    Private Sub txtFicheroDestino_BotonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFicheroDestino.BotonClick
        Try
            BuscarFichero()
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex.ToString(), Me)
        End Try

    End Sub
End Class
