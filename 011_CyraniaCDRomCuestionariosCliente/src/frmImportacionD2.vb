' A Windows Forms dialog in which the user picks a file and imports its XBRL content into the
' questionnaire instance given to the constructor. Accepting checks that the path exists and reads
' the file into a memory stream. For a .zip file it reads only the DEPOSITO.XBRL entry. It then
' passes the stream, the stored instance id and the stored flag to
' clsValidarImportacionXBRL.ImportarDatos. The subtype field is handed to that call and read back
' through SubtipoCuestionario. Success shows a message and closes with OK, and cancelling closes
' with Cancel.
Option Strict On
Option Explicit On 

Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Galvelor.GARRATRA.Controles
Imports System.IO
Imports System.Collections.Generic
Imports Cyrania.CDRom.Cuestionarios.Controles

Public Class frmImportacionD2

#Region "Atributos..."

    Private _idCuest As IDInstCuest

    Private _importacionDesdeDepuracion As Boolean

    ''' <summary>
    ''' No statement in this form assigns this field directly. It is only passed to
    ''' clsValidarImportacionXBRL.ImportarDatos, so otherwise it keeps the enum's default value.
    ''' </summary>
    Private _subtipoCuestionario As Cyrania.CDRom.Comunes.Utils.Enumeraciones.enumSubTipoCuestionario

#End Region

#Region "Propiedades..."

    Public ReadOnly Property SubtipoCuestionario() As Cyrania.CDRom.Comunes.Utils.Enumeraciones.enumSubTipoCuestionario
        Get
            Return _subtipoCuestionario
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Both values are only stored here and are not used until the user accepts and ImportarDatos
    ''' runs.
    ''' </summary>
    Public Sub New(ByVal idCuest As IDInstCuest, ByVal importacionDesdeDepuracion As Boolean)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        _idCuest = idCuest
        _importacionDesdeDepuracion = importacionDesdeDepuracion

    End Sub

    Private Sub frmImportacionD2_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Inicializar()

    End Sub

    ''' <summary>
    ''' Runs from Load, so the resource texts replace whatever captions the designer set.
    ''' </summary>
    Private Sub Inicializar()

        Me.Text = My.Resources.Textos.frmImportacionD2_Text
        Etiqueta1.Text = My.Resources.Textos.frmImportacionD2_Etiqueta1_Text
        lblInfo1.Text = My.Resources.Textos.frmImportacionD2_lblInfo1_Text
        lblInfo2.Text = My.Resources.Textos.frmImportacionD2_lblInfo2_Text
        btnAceptar.Text = My.Resources.Textos.btnAceptar_Text
        btnCancelar.Text = My.Resources.Textos.btnCancelar_Text

    End Sub

    ''' <summary>
    ''' Cancelling the dialog leaves the current path untouched, and typing a path by hand remains
    ''' possible.
    ''' </summary>
    Private Sub EstablecerFichero()

        With dlgFichero
            .Title = My.Resources.Textos.frmImportacionD2_dlgFichero_Title
            .Filter = My.Resources.Textos.frmImportacionD2_dlgFichero_Filter
            .DefaultExt = ".zip"
            If .ShowDialog(Me) = DialogResult.OK Then
                txtFicheroDestino.Text = .FileName
            End If
        End With

    End Sub

    Private Sub txtFicheroDestino_BotonClick(ByVal sender As Object, ByVal e As EventArgs) Handles txtFicheroDestino.BotonClick

        Try
            EstablecerFichero()
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex.ToString, Me)
        End Try

    End Sub

    ''' <summary>
    ''' The Finally block restores the cursor even when Aceptar throws. Exceptions raised before
    ''' Aceptar's inner Try, such as in ValidarDatos, are shown here as full exception text.
    ''' </summary>
    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAceptar.Click

        Try
            Me.Cursor = Cursors.WaitCursor
            Aceptar()
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex.ToString, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Nothing is imported unless ValidarDatos passes. Import failures are reported inside this
    ''' method, so the form stays open for another attempt.
    ''' </summary>
    Private Sub Aceptar()

        Dim mensaje As String
        Dim tipoImportacionXBRL As String = String.Empty
        Dim Titulo As String
        Dim RutaFicheroAImportar As String

        '------------------------------------------------------------------------------------------------
        Titulo = My.Resources.Missatges.MsgBox_Caption_ImportacionD2

        RutaFicheroAImportar = txtFicheroDestino.Text

        If ValidarDatos() Then

            mensaje = String.Empty

            Try
                Dim hayComaValoresXBRL As Boolean = False
                ' ImportarDatos fills tipoImportacionXBRL, hayComaValoresXBRL and mensaje by
                ' reference. If it returns False with an empty mensaje, nothing is shown and the
                ' form stays open.
                If ImportarDatos(RutaFicheroAImportar, tipoImportacionXBRL, hayComaValoresXBRL, mensaje) Then

                    '-----------------------------------------------------------------------------------
                    'Ha ido todo correcto
                    If clsCuestionario.ObtenerImportacionCB(_idCuest) = clsCuestionario.eTipoImportacionCB.NoImportado Then
                        ' The check runs after the import, so it reads the import state that the
                        ' call just left. It picks between the plain success text and the variant
                        ' for data that was already present.
                        mensaje = My.Resources.Missatges.frmImportacionD2_ImportacionCorrecta
                    Else
                        mensaje = My.Resources.Missatges.frmImportacionD2_ImportacionCorrectaYaDatos
                    End If

                    ' The comma warning is added after a blank line, so the user sees one combined
                    ' message.
                    If hayComaValoresXBRL Then
                        mensaje = mensaje + vbCrLf + vbCrLf + My.Resources.Missatges.XBRLContieneNumComasD2
                    End If

                    GestorMensajes.Mensaje.MostrarInformacion(mensaje, Titulo, Me)

                    '-----------------------------------------------------------------------------------
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                ElseIf mensaje <> String.Empty Then
                    '-----------------------------------------------------------------------------------
                    'Problemas en la importacion
                    GestorMensajes.Mensaje.MostrarExclamacion(mensaje, Titulo, Me)
                    '-----------------------------------------------------------------------------------
                End If
            Catch ex As Exception
                ' Any exception from reading, unzipping or importing is caught here with the
                ' generic D2 error text. The dialog is not closed.
                GestorMensajes.Mensaje.MostrarError(My.Resources.Missatges.D2ErrorImportacion, ex, Titulo, Me)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' An empty path and a path to a missing file each show their own warning and put focus back in
    ''' the text box. A blank but non-empty path passes the first test and fails the existence test.
    ''' </summary>
    Private Function ValidarDatos() As Boolean

        Dim Titulo As String

        Titulo = My.Resources.Missatges.MsgBox_Caption_ImportacionD2

        'Comprobamos que esta informada la ruta del repositorio:
        If txtFicheroDestino.Text = String.Empty Then
            GestorMensajes.Mensaje.MostrarExclamacion(My.Resources.Missatges.frmImportacionD2_DebeEspecificarFichero, Titulo, Me)
            txtFicheroDestino.Focus()
            Return False
        ElseIf Not My.Computer.FileSystem.FileExists(txtFicheroDestino.Text) Then
            GestorMensajes.Mensaje.MostrarExclamacion(String.Format(My.Resources.Missatges.FicheroNoEncontrado, txtFicheroDestino.Text), Titulo, Me)
            txtFicheroDestino.Focus()
            Return False

        End If

        Return True

    End Function

    ''' <summary>
    ''' Setting DialogResult before Close makes the caller's ShowDialog return Cancel.
    ''' </summary>
    Private Sub Cancelar()

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelar.Click

        Try
            Cancelar()
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex.ToString, Me)
        End Try

    End Sub

    ''' <summary>
    ''' The extension is uppercased before it is compared, so "a.Zip" is also unzipped. Any other
    ''' extension, or none, is read whole as raw XBRL bytes.
    ''' </summary>
    Private Function ImportarDatos(ByVal rutaFicheroAImportar As String, _
                                   ByRef tipoImportacionXBRL As String, _
                                   ByRef hayComaValoresXBRL As Boolean, _
                                   ByRef descripcionError As String) As Boolean

        Dim mStm As MemoryStream = Nothing
        Dim titulo As String

        '------------------------------------------------------------------------------------------------

        titulo = My.Resources.Missatges.MsgBox_Caption_ImportacionD2

        '------------------------------------------------------------------

        If Path.GetExtension(rutaFicheroAImportar).ToUpper = ".ZIP" Then

            If Not DescomprimirDeposito(rutaFicheroAImportar, mStm) Then
                ' Sets the error text and returns False without calling the importer. Aceptar then
                ' shows this text as a warning.
                descripcionError = My.Resources.Missatges.frmImportacionD2_FicheroZipNoCorrecto
                Return False
            End If
        Else
            ' The whole file is loaded into memory, so the importer gets a seekable stream in
            ' either case.
            mStm = New MemoryStream(File.ReadAllBytes(rutaFicheroAImportar))
        End If

        Return clsValidarImportacionXBRL.ImportarDatos(mStm, _
                                                       True, _
                                                       _idCuest, _
                                                       _importacionDesdeDepuracion, _
                                                       titulo, _
                                                       Me, _
                                                       tipoImportacionXBRL, _
                                                       _subtipoCuestionario, _
                                                       hayComaValoresXBRL, _
                                                       descripcionError)


    End Function

    ''' <summary>
    ''' The whole archive is decompressed into memory as name-to-bytes pairs. A key must equal
    ''' DEPOSITO.XBRL apart from case, so a key carrying any path prefix does not match. The first
    ''' match wins, and mStm stays Nothing when no entry matches.
    ''' </summary>
    Private Function DescomprimirDeposito(ByVal rutaFicheroAImportar As String, _
                                          ByRef mStm As MemoryStream) As Boolean

        Dim diccionarioByte As Dictionary(Of String, Byte())

        '-------------------------------------------------------------------------
        diccionarioByte = clsComprimir.DescomprimirEnMemoria(rutaFicheroAImportar)

        For Each nombre As String In diccionarioByte.Keys

            ' For example, "deposito.xbrl" matches, but "datos/deposito.xbrl" does not.
            If nombre.ToUpper = "DEPOSITO.XBRL" Then
                mStm = New MemoryStream(diccionarioByte(nombre))
                Return True
            End If

        Next

        Return False

    End Function

End Class
