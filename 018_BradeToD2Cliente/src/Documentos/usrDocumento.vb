' A Windows Forms user control that manages one document slot: its title, a type icon, the file
' size and buttons to attach, open or detach a file. Setting FicheroAsociado drives all of it,
' because the setter redraws every indicator and, once the control sits on a frmGestionDocumentos,
' asks that form to recompute its totals. Attaching first raises BotonAdjuntarClic so a handler
' can cancel. It then runs frmWizardDocumento, configured from this control's properties, and
' stores the resulting path through the setter. Detaching deletes the file and either empties the
' slot or removes the whole control.
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports Galvelor.GARRATRA.Tiff
Imports System.IO

Namespace Documentos
Partial Public Class usrDocumento : Inherits UserControl

#Region " Constructor "
    Public Sub New()
        'Este llamada es exigida por el diseñador de Windows Forms.
        InitializeComponent()

        ' Set after InitializeComponent, because btnAdjuntar does not exist before that call.
        btnAdjuntar.Imagen = My.Resources.Adjuntar.ToBitmap
    End Sub

#End Region

#Region " Eventos "

    ''' <summary>
    ''' Raised before any confirmation or wizard, so a handler that sets Cancel stops the whole
    ''' attach sequence.
    ''' </summary>
    Public Event BotonAdjuntarClic(ByVal sender As usrDocumento, ByVal e As EventBotonAdjuntarClic)

    Public Class EventBotonAdjuntarClic : Inherits EventArgs
        ''' <summary>
        ''' Public field so handlers can write it; btnAdjuntar_Click reads it back after RaiseEvent
        ''' returns.
        ''' </summary>
        Public Cancel As Boolean = False
    End Class
#End Region

#Region " Declaraciones "

    ''' <summary>
    ''' Decides whether the attach button is shown and whether detaching only empties the slot or
    ''' also removes the control from its parent.
    ''' </summary>
    Private _DocumentoTipado As Boolean
    Private _DirectorioDocumento As String
    Private _NombreDocumento As String
    Private _ExtensionesPermitidas As String
    Private _FicheroAsociado As String
    Private _ExtensionDefecto As String
    ''' <summary>
    ''' Only forwarded to the wizard; the property that sets it has no getter.
    ''' </summary>
    Private _tamañoMaximoDocumento As Integer

#End Region

#Region " Propiedades"
    <System.ComponentModel.DefaultValue("True")> _
    Public Property DocumentoTipado() As Boolean
        Get
            Return Me._DocumentoTipado
        End Get
        Set(ByVal value As Boolean)
            Me._DocumentoTipado = value
            Me.btnAdjuntar.Visible = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Public Property TituloDocumento() As String
        Get
            Return Me.lblTitulo.Text
        End Get
        Set(ByVal value As String)
            Me.lblTitulo.Text = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Public Property DirectorioDocumento() As String
        Get
            Return Me._DirectorioDocumento
        End Get
        Set(ByVal value As String)
            Me._DirectorioDocumento = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Public Property NombreDocumento() As String
        Get
            Return Me._NombreDocumento
        End Get
        Set(ByVal value As String)
            Me._NombreDocumento = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Public Property ExtensionesPermitidas() As String
        Get
            Return Me._ExtensionesPermitidas
        End Get
        Set(ByVal value As String)
            Me._ExtensionesPermitidas = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Public Property FicheroAsociado() As String
        Get
            Return Me._FicheroAsociado
        End Get
        Set(ByVal value As String)
            Me._FicheroAsociado = value
            ' In VB, Nothing compares equal to "", so a Nothing path also takes the empty branch.
            If value <> "" Then
                ' Matching is case-insensitive through ToUpper; any extension not listed falls
                ' back to the text icon.
                Select Case Path.GetExtension(value).ToUpper
                    Case ".JPG", ".JPEG"
                        lblTipoImagen.Image = (New Icon(My.Resources.JpegIcon, 16, 16)).ToBitmap
                    Case ".TIF", ".TIFF"
                        lblTipoImagen.Image = (New Icon(My.Resources.TIFIcon, 16, 16)).ToBitmap
                    Case ".PDF"
                        lblTipoImagen.Image = (New Icon(My.Resources.PDFIcon, 16, 16)).ToBitmap
                    Case ".TXT"
                        lblTipoImagen.Image = (New Icon(My.Resources.TxtIcon, 16, 16)).ToBitmap
                    Case ".ZIP"
                        lblTipoImagen.Image = (New Icon(My.Resources.ZipIcon, 16, 16)).ToBitmap
                    Case ".XHTML"
                        lblTipoImagen.Image = (New Icon(My.Resources.XHTMLIcon, 16, 16)).ToBitmap
                    Case Else
                        lblTipoImagen.Image = (New Icon(My.Resources.TxtIcon, 16, 16)).ToBitmap
                End Select
                Me.lblTipoImagen.Text = System.IO.Path.GetExtension(value).ToLower
                Me.lblHayDocumento.Image = My.Resources.Adjuntar.ToBitmap

                ' A bold title marks a filled slot, and the empty branch turns it back to regular.
                Me.lblTitulo.Font = New System.Drawing.Font(Me.lblTitulo.Font, FontStyle.Bold)

                ' FileInfo.Length throws FileNotFoundException when the file is missing, so any
                ' non-empty value must name an existing file.
                Dim finfo As New FileInfo(value)
                ' Units switch at 1024 and 1048576 bytes, and CInt rounds halves to even: 1023
                ' gives "1023 bytes", 1536 gives 1.5 and "2 Kb", and 2621440 gives 2.5 and "2 Mb".
                If finfo.Length < 1024 Then
                    Me.lbTamaño.Text = finfo.Length.ToString + " bytes"
                ElseIf finfo.Length < 1048576 Then
                    Me.lbTamaño.Text = CInt(finfo.Length / 1024).ToString + " Kb"
                Else
                    Me.lbTamaño.Text = CInt(finfo.Length / 1048576).ToString + " Mb"
                End If

                Me.btnEditar.Enabled = True
                Me.btnDesasociar.Enabled = True
                Me.PanelContenedor.BackColor = Color.FromArgb(245, 240, 230)

            Else
                Me.lblTipoImagen.Image = Nothing
                Me.lblTipoImagen.Text = ""
                Me.lblHayDocumento.Image = Nothing


                Me.lblTitulo.Font = New System.Drawing.Font(Me.lblTitulo.Font, FontStyle.Regular)
                Me.lbTamaño.Text = ""
                Me.btnEditar.Enabled = False
                Me.btnDesasociar.Enabled = False
                Me.PanelContenedor.BackColor = Color.White

            End If

            ' ParentForm is Nothing until the control is placed on a form. DirectCast throws if
            ' the hosting form is not a frmGestionDocumentos.
            If Me.ParentForm IsNot Nothing Then
                DirectCast(Me.ParentForm, frmGestionDocumentos).ActualizarTamañoTotal()
                DirectCast(Me.ParentForm, frmGestionDocumentos).ActualizarTamañoESEF()
                DirectCast(Me.ParentForm, frmGestionDocumentos).ActualizarHuellaESEF()
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Public Property ExtensionDefecto() As String
        Get
            Return Me._ExtensionDefecto
        End Get
        Set(ByVal value As String)
            Me._ExtensionDefecto = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Public WriteOnly Property TamañoMaximoDocumento() As Integer
        Set(ByVal value As Integer)
            Me._tamañoMaximoDocumento = value
        End Set
    End Property

#End Region

#Region " Métodos de los controles "

    Private Sub btnAdjuntar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdjuntar.Click

        Dim ev As New EventBotonAdjuntarClic
        RaiseEvent BotonAdjuntarClic(Me, ev)

        If ev.Cancel Then
            Exit Sub
        End If

        ' OrElse skips the question when nothing is attached yet. The default answer is No, and
        ' any other answer goes on to the wizard.
        If Me.FicheroAsociado = "" OrElse Mensaje.MostrarPregunta("Ya hay un documento adjunto. ¿Quiere reemplazarlo?", "Adjuntar fichero", Mensaje.Respuesta.No, False, Me) <> Mensaje.Respuesta.No Then
            Dim frm As New WizardDocumento.frmWizardDocumento
            frm.DocumentoTipado = Me.DocumentoTipado
            frm.NombreDestino = Me.NombreDocumento
            frm.DirectorioDestino = Me.DirectorioDocumento
            frm.ExtensionesPermitidas = Me.ExtensionesPermitidas
            frm.ExtensionDefecto = Me.ExtensionDefecto
            frm.TamañoMaximoDocumento = Me._tamañoMaximoDocumento

            ' Nothing changes unless the wizard returns OK.
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' The case-insensitive comparison keeps the old file when the wizard wrote to the
                ' same path, which would otherwise delete the file just produced.
                If FicheroAsociado <> "" AndAlso FicheroAsociado.ToUpper <> frm.FicheroAsociado.ToUpper Then
                    File.Delete(Me.FicheroAsociado)
                End If

                ' Assigning through the property, not the field, refreshes the display and the
                ' parent form's totals.
                Me.FicheroAsociado = frm.FicheroAsociado

            End If
        End If

    End Sub

    Private Sub btnDesasociar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDesasociar.Click
        ' Only an explicit Si answer proceeds.
        If Mensaje.MostrarPregunta("¿Está seguro de querer quitar el documento asociado?", "Desasociar documento", Mensaje.Respuesta.No, False, Me) = Mensaje.Respuesta.Si Then
            ' When the file no longer exists, nothing is deleted, but the attachment is still
            ' removed.
            If File.Exists(Me.FicheroAsociado) Then
                File.Delete(Me.FicheroAsociado)
            End If

                ' Both branches clear the path first, so the setter still reaches the parent form.
                ' In the untyped branch the cursor is reset before Remove, because ParentForm is
                ' no longer reachable once the control leaves its parent.
                If Me.DocumentoTipado Then
                    Me.FicheroAsociado = ""
                Else
                    Me.FicheroAsociado = ""
                    Me.ParentForm.Cursor = Cursors.Default
                    Me.Parent.Controls.Remove(Me)
                End If
        End If
    End Sub

    Private Sub btnEditar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditar.Click


        ' Each extension goes to its own viewer or external opener, matched without regard to
        ' case.
        Select Case System.IO.Path.GetExtension(Me.FicheroAsociado).ToUpper
            Case ".JPG", ".JPEG"
                BradeTo.D2.Visor.frmVisor.VisualizarImagen(Me.FicheroAsociado)

            Case ".TIF", ".TIFF"
                Try
                    'En ocasiones el TIFFReader lanza una excepción afirmando que el fichero es corrupto. Pero, en algunos casos, abriendolo con el framework
                    'funciona bien. Se abre con el framework; si se lanza excepción, intento cargarlo con el TIFFReader.
                    Dim imagen As System.Drawing.Bitmap = New System.Drawing.Bitmap(Me.FicheroAsociado)
                    ' The Bitmap only tests whether the framework can read the file. It is
                    ' disposed at once so its file handle is released before the viewer opens the
                    ' same path.
                    imagen.Dispose()

                    BradeTo.D2.Visor.frmVisor.VisualizarImagen(Me.FicheroAsociado)

                Catch ex As Exception
                    ' Fallback path; the stream is opened read-only and is closed in the Finally
                    ' below.
                    Dim ioImagen As New System.IO.FileStream(Me.FicheroAsociado, System.IO.FileMode.Open, System.IO.FileAccess.Read)

                    Dim reader As TIFFReader = Nothing
                    Try
                    reader = New TIFFReader(ioImagen)
                    Dim doc As TIFFDocument
                    doc = reader.Read(False)

                    Dim bytes As New List(Of Byte())
                    ' The count that ExtraerJpgs returns must equal the number of entries it
                    ' placed in the list; otherwise the image is reported as unreadable and
                    ' nothing is shown.
                    If doc.ExtraerJpgs(bytes) <> bytes.Count Then
                        Mensaje.MostrarExclamacion("La imagen no tiene un formato correcto. Imposible extraer la imagen.", "Atención", Me)
                    Else
                        ' The list is copied into a jagged array because this VisualizarImagen
                        ' call takes an array of byte arrays.
                        Dim imagenes(bytes.Count - 1)() As Byte
                        For i As Integer = 0 To bytes.Count - 1
                            imagenes(i) = bytes(i)
                        Next
                        BradeTo.D2.Visor.frmVisor.VisualizarImagen(imagenes)
                        imagenes = Nothing
                    End If
                    Finally
                        ' Runs on success and on failure alike: the reader is closed if it was
                        ' created, then the underlying stream.
                        If reader IsNot Nothing Then reader.Close()
                        ioImagen.Close()
                    End Try
                End Try

            Case ".PDF"
                clsAbrirDocumento.Abrir(Me.FicheroAsociado)

            Case ".TXT"
                BradeTo.D2.Visor.frmEditorTexto.EditarFichero(Me.FicheroAsociado)
                ' Reassigning the same path reruns the setter, so the size label and the parent
                ' totals reflect edits made in the text editor.
                Me.FicheroAsociado = Me.FicheroAsociado

            Case ".ZIP", ".XHTML"
                clsAbrirDocumento.Abrir(Me.FicheroAsociado)
            ' Any other extension only shows a warning; the file is not opened.
            Case Else
                Mensaje.MostrarExclamacion("No hay ninguna aplicación asociada con el archivo especificado para esta operación.", "Atención", Me)
        End Select
    End Sub

#End Region

End Class
End Namespace
