' A modal dialog lets the user pick an XBRL file and imports it into the questionnaire given to
' the constructor. Pressing Accept runs Aceptar, which checks the path with ValidarDatos and then
' hands the file to clsValidarImportacionXBRL.ImportarDatos through the local ImportarDatos. On
' success a message is chosen from the import type that comes back, a note is added when values
' used commas, and the form closes with DialogResult OK. On failure the returned description is
' shown and the form stays open, while Cancel closes it with DialogResult Cancel.
Option Strict On
Option Explicit On

Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Galvelor.GARRATRA.Controles

Public Class frmImportacionXBRL

#Region " Variables Privadas "

    ''' <summary>
    ''' Questionnaire instance targeted by the import. It is set only in the constructor and used
    ''' both by the import and by the PGC status query in Aceptar.
    ''' </summary>
    Private _idCuest As IDInstCuest
    ''' <summary>
    ''' Import-origin flag, forwarded unchanged to the import routine.
    ''' </summary>
    Private _importacionDesdeDepuracion As Boolean

#End Region

#Region " Metodos Privados "

    ''' <summary>
    ''' Runs from the Load handler, after InitializeComponent has built the controls, and replaces
    ''' their texts with localized resource strings.
    ''' </summary>
    Private Sub Inicializar()
        Me.Text = My.Resources.Textos.frmImportacionXBRL_Text
        Me.Etiqueta1.Text = My.Resources.Textos.frmImportacionXBRL_Etiqueta1_Text
        Me.lblInfo1.Text = My.Resources.Textos.frmImportacionXBRL_lblInfo1_Text
        Me.lblInfo2.Text = My.Resources.Textos.frmImportacionXBRL_lblInfo2_Text
        Me.btnAceptar.Text = My.Resources.Textos.btnAceptar_Text
        Me.btnCancelar.Text = My.Resources.Textos.btnCancelar_Text
    End Sub

    ''' <summary>
    ''' The path text box changes only when the dialog returns OK, so cancelling the picker keeps
    ''' any path already typed.
    ''' </summary>
    Private Sub EstablecerFichero()
        dlgFichero.Title = My.Resources.Textos.frmImportacionXBRL_dlgFichero_Title
        dlgFichero.Filter = My.Resources.Textos.frmImportacionXBRL_dlgFichero_Filter
        dlgFichero.DefaultExt = ".xbrl"
        If dlgFichero.ShowDialog(Me) = DialogResult.OK Then
            Me.txtFicheroDestino.Text = Me.dlgFichero.FileName
        End If
    End Sub

    Private Sub Aceptar()
        Dim textoCaption As String
        Dim textoMensaje As String
        Dim textoError As String
        ' Starts empty so that, if the import never assigns a type, the Select below falls through
        ' to Case Else.
        Dim tipoImportacionXBRL As String = String.Empty
        textoCaption = My.Resources.Missatges.MsgBox_Caption_ImportacionXBRL

        Dim ficheroAImportar As String = txtFicheroDestino.Text
        If Me.ValidarDatos() Then
            textoMensaje = String.Empty
            Try
                Dim hayComaValoresXBRL As Boolean = False
                ' ImportarDatos fills the import type, the comma flag and the message through
                ' ByRef arguments, so they are read only after it returns.
                If ImportarDatos(ficheroAImportar, tipoImportacionXBRL, hayComaValoresXBRL, textoMensaje) Then
                    Select Case tipoImportacionXBRL
                        Case "PGCN", "PGCR"
                            ' For PGC types the success text depends on whether the questionnaire
                            ' reports NoImportado for its CB import. The check runs after the
                            ' import, so it reflects the state at that point.
                            If Cyrania.CDRom.Cuestionarios.Negocio.clsCuestionario.ObtenerImportacionCB(_idCuest) = Cuestionarios.Negocio.clsCuestionario.eTipoImportacionCB.NoImportado Then
                                textoMensaje = My.Resources.Missatges.frmImportacionXBRL_ImportacionCorrectaPGC
                            Else
                                textoMensaje = My.Resources.Missatges.frmImportacionXBRL_ImportacionCorrectaYaDatosPGC
                            End If
                        Case "CONTAEPN", "CONTAEPR", "CONTAEPM", "CONTAEPP"
                            textoMensaje = My.Resources.Missatges.frmImportacionXBRL_ImportacionCorrectaCONTAEP
                        Case "CBAN", "CBAR"
                            textoMensaje = My.Resources.Missatges.frmImportacionXBRL_ImportacionCorrectaESBE
                        Case Else
                            ' With an unknown type the message is empty, though the comma note can
                            ' still be added and the box is still shown.
                            textoMensaje = String.Empty
                    End Select

                    If hayComaValoresXBRL Then
                        textoMensaje &= vbCrLf & vbCrLf & My.Resources.Missatges.XBRLContieneNumComas
                    End If
                    GestorMensajes.Mensaje.MostrarInformacion(textoMensaje, textoCaption, Me)

                    ' DialogResult is set before Close so the caller of ShowDialog can tell a
                    ' finished import from a cancel.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    ' On a False return, textoMensaje holds the description produced by the
                    ' import, and the form stays open for another try.
                    GestorMensajes.Mensaje.MostrarExclamacion(textoMensaje, textoCaption, Me)
                End If
            Catch ex As Exception
                textoError = My.Resources.Missatges.XBRLErrorImportacion
                GestorMensajes.Mensaje.MostrarError(textoError, ex, textoCaption, Me)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Checks run in order: an empty path first, then a file that does not exist. Each failure
    ''' warns the user, returns focus to the path box and stops further checks.
    ''' </summary>
    Private Function ValidarDatos() As Boolean
        Dim textoCaption As String
        textoCaption = My.Resources.Missatges.MsgBox_Caption_ImportacionXBRL

        If Me.txtFicheroDestino.Text = String.Empty Then
            GestorMensajes.Mensaje.MostrarExclamacion(My.Resources.Missatges.frmImportacionXBRL_DebeEspecificarFichero, textoCaption, Me)
            Me.txtFicheroDestino.Focus()
            Return False
        End If

        If Not My.Computer.FileSystem.FileExists(Me.txtFicheroDestino.Text) Then
            GestorMensajes.Mensaje.MostrarExclamacion(String.Format(My.Resources.Missatges.FicheroNoEncontrado, Me.txtFicheroDestino.Text), textoCaption, Me)
            txtFicheroDestino.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub Cancelar()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads the whole file into memory and passes it as a MemoryStream. Results come back only
    ''' through the ByRef parameters and the Boolean return.
    ''' </summary>
    Private Function ImportarDatos(ByVal rutaFicheroAImportar As String, ByRef tipoImportacionXBRL As String, ByRef hayComaValoresXBRL As Boolean, ByRef descripcionError As String) As Boolean
        Dim textoCaption As String
        textoCaption = My.Resources.Missatges.MsgBox_Caption_ImportacionXBRL

        Dim rutaFicheroTipos As String
        rutaFicheroTipos = IO.Path.Combine(Comunes.AccesoRecursos.DirectoriosCuestionarios.MetadatosXBRL, "tiposCuestionario.xml")

        Dim subtipoCuestionario As Comunes.Utils.Enumeraciones.enumSubTipoCuestionario

        Return clsValidarImportacionXBRL.ImportarDatos(New IO.MemoryStream(IO.File.ReadAllBytes(rutaFicheroAImportar)), _
                                                       False, _
                                                       _idCuest, _
                                                       _importacionDesdeDepuracion, _
                                                       textoCaption, _
                                                       Me, _
                                                       tipoImportacionXBRL, _
                                                       subtipoCuestionario, _
                                                       hayComaValoresXBRL, descripcionError)
    End Function

#End Region

#Region " Metodos Publicos "

    ''' <summary>
    ''' Keeps the target questionnaire and origin flag after building the designer controls. Both
    ''' are needed before Accept can import.
    ''' </summary>
    Public Sub New(ByVal idCuest As Depuracion.Interfaz.IDInstCuest, ByVal importacionDesdeDepuracion As Boolean)
        MyBase.New()

        Me.InitializeComponent()

        _idCuest = idCuest
        _importacionDesdeDepuracion = importacionDesdeDepuracion
    End Sub

#End Region

#Region " Eventos "

    Private Sub frmImportacionXBRL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Inicializar()
    End Sub

    ''' <summary>
    ''' Raised by the path control's button. Errors while choosing a file are shown to the user
    ''' instead of escaping the handler.
    ''' </summary>
    Private Sub txtFicheroDestino_BotonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFicheroDestino.BotonClick
        Try
            Me.EstablecerFichero()
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex.ToString, Me)
        End Try
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Try
            ' The wait cursor is restored in Finally, so it resets even when Aceptar throws or
            ' shows a message box.
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Me.Aceptar()
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex.ToString, Me)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Try
            Me.Cancelar()
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex.ToString, Me)
        End Try
    End Sub

#End Region

End Class
