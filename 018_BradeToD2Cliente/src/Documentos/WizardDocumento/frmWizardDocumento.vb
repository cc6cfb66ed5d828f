' A multi-page wizard form that registers a document file into a destination folder and records
' its final path in FicheroAsociado. The Next and Back handlers identify the current page as
' pnlPantallas.Controls(0), the child that BringToFront places at index 0 (as
' usrAdjuntarOEditarTexto.Mostrar does). From there they route between file type, attach-or-edit,
' file selection, confirmation and error pages. Finalizar then either writes edited text to a .txt
' file or copies the chosen file, converting JPEG to TIFF, and closes with DialogResult.OK.
Imports System.IO
Imports BradeTo.D2.Cliente.Documentos.WizardDocumento.usrSeleccionTipoFichero
Imports Galvelor.GARRATRA.Tiff

Namespace Documentos.WizardDocumento
Public Class frmWizardDocumento

#Region "Propiedades importantes"

    ''' <summary>
    ''' When True, a TXT type offers the attach-or-edit page, and copies overwrite the destination
    ''' without asking.
    ''' </summary>
    Private _DocumentoTipado As Boolean
    ''' <summary>
    ''' Joined to NombreDestino by plain concatenation, so it must already end with a path
    ''' separator.
    ''' </summary>
    Private _DirectorioDestino As String
    Private _NombreDestino As String
    Private _ExtensionesPermitidas As String
    Private _FicheroAsociado As String
    Private _ExtensionDefecto As String
    ''' <summary>
    ''' Limit passed to ValidacionFicheros.ArchivoValido when a selected file is checked.
    ''' </summary>
    Private _tamañoMaximoDocumento As Integer

    Public Sub New()
        InitializeComponent()
        ' The wizard always opens on the file type page.
        UsrSeleccionTipoFichero1.Mostrar(Me)
        btnAyuda.Visible = False
    End Sub
    Public Property DocumentoTipado() As Boolean
        Get
            Return _DocumentoTipado
        End Get
        Set(ByVal value As Boolean)
            _DocumentoTipado = value
        End Set
    End Property
    Public Property DirectorioDestino() As String
        Get
            Return _DirectorioDestino
        End Get
        Set(ByVal value As String)
            _DirectorioDestino = value
        End Set
    End Property
    Public Property NombreDestino() As String
        Get
            Return _NombreDestino
        End Get
        Set(ByVal value As String)
            _NombreDestino = value
        End Set
    End Property
    Public Property ExtensionesPermitidas() As String
        Get
            Return _ExtensionesPermitidas
        End Get
        Set(ByVal value As String)
            _ExtensionesPermitidas = value
            ' Forwarded so the type selection page can use the same value.
            UsrSeleccionTipoFichero1.ExtensionesPermitidas = value
        End Set
    End Property
    Public Property FicheroAsociado() As String
        Get
            Return _FicheroAsociado
        End Get
        Set(ByVal value As String)
            _FicheroAsociado = value
        End Set
    End Property
    Public WriteOnly Property ExtensionDefecto() As String
        Set(ByVal value As String)
            _ExtensionDefecto = value
            UsrSeleccionTipoFichero1.ExtensionDefecto = value
        End Set
    End Property
    Public WriteOnly Property TamañoMaximoDocumento() As Integer
        Set(ByVal value As Integer)
            _tamañoMaximoDocumento = value
        End Set
    End Property
#End Region

    Private Sub btnSiguiente_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSiguiente.Click
        ' Pages are compared by reference against the front-most panel child; each branch decides
        ' which page Mostrar brings forward next.
        If pnlPantallas.Controls(0) Is UsrSeleccionTipoFichero1 Then
            If Not UsrSeleccionTipoFichero1.HayTipoFicheroSeleccionado Then
                MostrarError("Se debe seleccionar un tipo de fichero.")
            ElseIf UsrSeleccionTipoFichero1.TipoSeleccionadoEsTXT AndAlso DocumentoTipado Then
                UsrAdjuntarOEditarTexto1.Mostrar(Me)
            Else
                UsrSeleccionFichero1.Mostrar(Me)
            End If
        ElseIf pnlPantallas.Controls(0) Is UsrAdjuntarOEditarTexto1 Then
            If Not UsrAdjuntarOEditarTexto1.HaySeleccion Then
                MostrarError("Se debe seleccionar una opción.")
            ElseIf UsrAdjuntarOEditarTexto1.Editar Then
                ' The editor is seeded with the previously edited text, which is Nothing on first
                ' use. If the dialog is not closed with OK, the wizard stays on this page and the
                ' text is kept.
                Dim necesarioEditar As New BradeTo.D2.Visor.frmEditorTexto
                necesarioEditar.txtEditor.Text = UsrAdjuntarOEditarTexto1.TextoEditado
                If necesarioEditar.ShowDialog = Windows.Forms.DialogResult.OK Then
                    UsrAdjuntarOEditarTexto1.TextoEditado = necesarioEditar.txtEditor.Text
                    UsrConfirmacion1.Mostrar(Me)
                End If
                necesarioEditar.Dispose()
            Else
                UsrSeleccionFichero1.Mostrar(Me)
            End If

        ElseIf pnlPantallas.Controls(0) Is UsrSeleccionFichero1 Then
            If UsrSeleccionFichero1.Fichero = "" Then
                MostrarError("Se debe escoger un fichero.")
            Else
                ' UsrError1.InfoError is passed along with the size limit; a failed check shows
                ' the error page instead of confirmation.
                If ValidacionFicheros.ArchivoValido(UsrSeleccionFichero1.Fichero, _tamañoMaximoDocumento, UsrError1.InfoError) Then
                    UsrConfirmacion1.Mostrar(Me)
                Else
                    UsrError1.Mostrar(Me)
                End If

            End If
        ElseIf pnlPantallas.Controls(0) Is UsrConfirmacion1 Then
            ' Confirmation and error pages are final, so Next is not expected to be reachable from
            ' them.
            Throw New Exception("Caso imposible")
        ElseIf pnlPantallas.Controls(0) Is UsrError1 Then
            Throw New Exception("Caso imposible")
        Else
            Throw New Exception("Caso imposible")
        End If
    End Sub

    Private Sub MostrarError(ByVal msg As String)
        Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarExclamacion(msg, "Atención", Me)
    End Sub

    Private Sub btnAnterior_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnterior.Click
        If pnlPantallas.Controls(0) Is UsrSeleccionTipoFichero1 Then
            Throw New Exception("Caso imposible")
        ElseIf pnlPantallas.Controls(0) Is UsrAdjuntarOEditarTexto1 Then
            UsrSeleccionTipoFichero1.Mostrar(Me)
        ElseIf pnlPantallas.Controls(0) Is UsrSeleccionFichero1 Then
            ' Mirrors the forward routing so Back returns to the page that led here.
            If UsrSeleccionTipoFichero1.TipoSeleccionadoEsTXT AndAlso DocumentoTipado Then
                UsrAdjuntarOEditarTexto1.Mostrar(Me)
            Else
                UsrSeleccionTipoFichero1.Mostrar(Me)
            End If

        ElseIf pnlPantallas.Controls(0) Is UsrConfirmacion1 Then
            ' Edited text reaches confirmation without passing file selection, so Back returns to
            ' the edit choice in that case.
            If UsrSeleccionTipoFichero1.TipoSeleccionadoEsTXT AndAlso UsrAdjuntarOEditarTexto1.Editar Then
                UsrAdjuntarOEditarTexto1.Mostrar(Me)
            Else
                UsrSeleccionFichero1.Mostrar(Me)
            End If

        ElseIf pnlPantallas.Controls(0) Is UsrError1 Then

            If UsrSeleccionTipoFichero1.TipoSeleccionadoEsTXT AndAlso UsrAdjuntarOEditarTexto1.Editar Then
                UsrAdjuntarOEditarTexto1.Mostrar(Me)
            Else
                UsrSeleccionFichero1.Mostrar(Me)
            End If

        Else
            Throw New Exception("Caso imposible")
        End If
    End Sub

    Protected Overrides Sub Finalizar()
        MyBase.Finalizar()
        ' Text is written only when all three conditions hold; an attach choice, or a non-TXT
        ' type, copies the selected file instead.
        If UsrSeleccionTipoFichero1.TipoSeleccionadoEsTXT AndAlso DocumentoTipado AndAlso UsrAdjuntarOEditarTexto1.Editar Then
            CrearFicheroTexto()
        Else
            AdjuntarFichero()
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub CrearFicheroTexto()
        If Me.DocumentoTipado Then
            ' Example: DirectorioDestino "docs\" and NombreDestino "A1" give "docs\A1.txt".
            ' File.CreateText replaces any existing file at that path.
            Dim path As String = DirectorioDestino & NombreDestino & ".txt"
            Dim sr As StreamWriter = File.CreateText(path)
            sr.Write(UsrAdjuntarOEditarTexto1.TextoEditado)
            sr.Close()
            FicheroAsociado = path
        Else
            ' Finalizar only reaches this method for typed documents.
            Throw New Exception("No permitido")
        End If
    End Sub

    Private Sub AdjuntarFichero()

        Dim pathOrigen As String = UsrSeleccionFichero1.Fichero

        Dim pathDestino As String
        ' JPEG input is stored as TIFF, so the extension is forced to .tif. Other types keep the
        ' source extension. Example: source "in\foto.pdf" with an empty NombreDestino gives
        ' DirectorioDestino & "foto.pdf"; with NombreDestino "A1" it gives DirectorioDestino &
        ' "A1.pdf".
        If UsrSeleccionTipoFichero1.TipoSeleccionadoEsJPEG Then
            If NombreDestino <> "" Then
                pathDestino = (DirectorioDestino & NombreDestino & ".tif")
            Else
                pathDestino = (DirectorioDestino & System.IO.Path.GetFileNameWithoutExtension(pathOrigen) & ".tif")
            End If
        ElseIf NombreDestino <> "" Then
            pathDestino = DirectorioDestino & NombreDestino & _
                           System.IO.Path.GetExtension(pathOrigen)
        Else
            pathDestino = (DirectorioDestino & System.IO.Path.GetFileName(pathOrigen))
        End If

        If Me.DocumentoTipado Then
            Copiar(pathOrigen, pathDestino, True)
        ElseIf File.Exists(pathDestino) Then
            ' For untyped documents an existing file is replaced only after the user confirms. If
            ' the user declines, nothing is copied, but FicheroAsociado still points at the
            ' existing file.
            If Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarPregunta("El fichero ya existe. ¿Desea reemplazarlo?", "Atención", _
                          Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Botones.SiNo, Nothing, Me) = _
                              Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta.Si Then
                Copiar(pathOrigen, pathDestino, True)
            End If
        Else
            ' The overwrite flag is False here because the destination was just checked to be
            ' absent; File.Copy throws an IOException if it appears meanwhile.
            Copiar(pathOrigen, pathDestino, False)
        End If

        Me.FicheroAsociado = pathDestino
    End Sub

    Private Sub Copiar(ByVal ficheroOrigen As String, ByVal ficheroFinal As String, ByVal sobrescribir As Boolean)
        ' The JPEG, TIF and other branches share the overwrite flag, but only the File.Copy
        ' branches pass it on.
        If UsrSeleccionTipoFichero1.TipoSeleccionadoEsJPEG Then
            Converti_Jpeg_A_Tif_BOE(ficheroOrigen, ficheroFinal, sobrescribir)
        ElseIf UsrSeleccionTipoFichero1.TipoSeleccionadoEsTIF Then
            File.Copy(ficheroOrigen, ficheroFinal, sobrescribir)
        Else
            File.Copy(ficheroOrigen, ficheroFinal, sobrescribir)
        End If
    End Sub

    Private Sub Converti_Jpeg_A_Tif_BOE(ByVal pathOrigen As String, ByVal pathDestino As String, ByVal sobrescribir As Boolean)

        ' The whole JPEG is read into memory and wrapped as a single image in a TIFFDocument.
        ' FileMode.Create on the output replaces any existing destination file.
        Dim fs As New FileStream(pathOrigen, FileMode.Open)
        Dim bytes() As Byte = New Byte(CInt(fs.Length) - 1) {}
        fs.Read(bytes, 0, CInt(fs.Length))
        fs.Close()
        Dim tif As New TIFFDocument
        tif.AddJpeg(bytes)
        Dim tifWriter As New TIFFWriter(tif)
        Dim fileStream As New FileStream(pathDestino, FileMode.Create)

        tifWriter.SalvaTIFF(fileStream)
        fileStream.Close()
    End Sub
    Private Sub ConvertiA_Tif_BOE(ByVal pathOrigen As String, ByVal pathDestino As String, ByVal sobrescribir As Boolean)

    End Sub

End Class

End Namespace
