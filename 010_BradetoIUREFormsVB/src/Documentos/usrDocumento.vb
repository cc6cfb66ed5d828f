' A user control for one document slot lets the user attach a file through a wizard dialog, then
' view, edit or detach it. It shows the file's type icon, extension and size. FicheroAsociado
' holds the central state: its setter refreshes every indicator and asks the parent form to
' recompute the total size, so each action ends by assigning it. Attaching raises a cancellable
' event, then runs frmWizardDocumento with this control's destination settings. Detaching deletes
' the file from disk and, for untyped documents, removes the control from its container.
Imports Galvelor.GARRATRA.Controles
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports System.IO
Imports Galvelor.GARRATRA.Controles.Botones
Imports Bradeto.IURE.FormsVB.Documentos.WizardDocumento
Namespace Documentos
Public Class usrDocumento
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()


    End Sub

    ''' <summary>
    ''' The directory, name and extension values are handed to the wizard unchanged when attaching.
    ''' </summary>
    Private _DocumentoTipado As Boolean
    Private _DirectorioDocumento As String
    Private _NombreDocumento As String
    Private _ExtensionesPermitidas As String
    Private _FicheroAsociado As String

    <System.ComponentModel.DefaultValue("True")> _
    Public Property DocumentoTipado() As Boolean
        Get
            Return _DocumentoTipado
        End Get
        Set(ByVal value As Boolean)
            _DocumentoTipado = value
            ' When false, the attach button is hidden, so a file can reach this control only by
            ' assigning FicheroAsociado from code.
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
            Return _DirectorioDocumento
        End Get
        Set(ByVal value As String)
            _DirectorioDocumento = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
Public Property NombreDocumento() As String
        Get
            Return _NombreDocumento
        End Get
        Set(ByVal value As String)
            _NombreDocumento = value
        End Set
    End Property


    <System.ComponentModel.DefaultValue("")> _
Public Property ExtensionesPermitidas() As String
        Get
            Return _ExtensionesPermitidas
        End Get
        Set(ByVal value As String)
            _ExtensionesPermitidas = value
        End Set
    End Property


    <System.ComponentModel.DefaultValue("")>
    Public Property FicheroAsociado() As String
        Get
            Return _FicheroAsociado
        End Get
        Set(ByVal value As String)
            _FicheroAsociado = value

            ' A non-empty value is treated as the path of an existing file, and the empty string
            ' is the "no document" state.
            If value <> "" Then
                ' The extension is matched case-insensitively. Unrecognised extensions get the
                ' text icon, the same as .TXT.
                Select Case Path.GetExtension(value).ToUpper
                    Case ".JPEG", ".JPG"
                        Me.lblTipoImagen.Image = New System.Drawing.Icon(My.Resources.JpegIcon, 16, 16).ToBitmap
                    Case ".TIF", ".TIFF"
                        Me.lblTipoImagen.Image = New System.Drawing.Icon(My.Resources.TIFIcon, 16, 16).ToBitmap
                    Case ".PDF"
                        Me.lblTipoImagen.Image = New System.Drawing.Icon(My.Resources.PDFIcon, 16, 16).ToBitmap
                    Case ".TXT"
                        Me.lblTipoImagen.Image = New System.Drawing.Icon(My.Resources.TXTIcon, 16, 16).ToBitmap
                    Case Else
                        Me.lblTipoImagen.Image = New System.Drawing.Icon(My.Resources.TXTIcon, 16, 16).ToBitmap
                End Select

                Me.lblTipoImagen.Text = Path.GetExtension(value).ToLower
                Me.lblHayDocumento.Image = My.Resources.Adjuntar.ToBitmap
                Me.lblTitulo.Font = New Drawing.Font(Me.lblTitulo.Font, Drawing.FontStyle.Bold)
                Dim inf As New FileInfo(value)

                ' Size is shown in the largest unit it reaches, rounded by CInt. For example, 1000
                ' bytes shows "1000 bytes", 1536 bytes gives 1.5 which CInt turns into "2 Kb", and
                ' 3,145,728 bytes shows "3 Mb".
                If inf.Length < 1024 Then
                    Me.lbTamaño.Text = inf.Length.ToString + " bytes"
                Else
                    If inf.Length < (1024 * 1024) Then
                        Me.lbTamaño.Text = CInt(inf.Length / 1024).ToString + " Kb"
                    Else
                        Me.lbTamaño.Text = CInt(inf.Length / (1024 * 1024)).ToString + " Mb"
                    End If
                End If

                Me.btnEditar.Enabled = True
                Me.btnDesasociar.Enabled = True
                Me.PanelContenedor.BackColor = System.Drawing.Color.FromArgb(245, 240, 230)
            Else
                Me.lblTipoImagen.Image = Nothing
                Me.lblTipoImagen.Text = ""
                Me.lblHayDocumento.Image = Nothing
                Me.lblTitulo.Font = New Drawing.Font(Me.lblTitulo.Font, Drawing.FontStyle.Regular)
                Me.lbTamaño.Text = ""
                Me.btnEditar.Enabled = False
                Me.btnDesasociar.Enabled = False
                Me.PanelContenedor.BackColor = Drawing.Color.White
            End If

            ' When a form hosts the control, it must be a frmGestionDocumentos. The check only
            ' skips the refresh while the control has no form.
            If Me.ParentForm IsNot Nothing Then
                CType(Me.ParentForm, frmGestionDocumentos).ActualizarTamañoTotal()
            End If
        End Set
    End Property


    ''' <summary>
    ''' Raised before any dialog appears; a handler that sets Cancel to True stops the whole attach
    ''' process.
    ''' </summary>
    Public Event BotonAdjuntarClic(ByVal sender As usrDocumento, ByVal e As EventBotonAdjuntarClic)
    Public Class EventBotonAdjuntarClic
        Inherits EventArgs
        Public Cancel As Boolean = False
    End Class

    Private Sub btnAdjuntar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdjuntar.Click
        Dim frmDocumento As frmWizardDocumento

        Dim MyEvento As New EventBotonAdjuntarClic
        RaiseEvent BotonAdjuntarClic(Me, MyEvento)
        If Not MyEvento.Cancel Then

            ' With OrElse, the replace question is asked only when a file is already attached, and
            ' any answer other than No continues.
            If Me.FicheroAsociado = "" OrElse (Mensaje.MostrarPregunta("Ya hay un documento adjunto. ¿Quiere reemplazarlo?", "Adjuntar fichero", Mensaje.Respuesta.No, False, Me) <> Mensaje.Respuesta.No) Then


                frmDocumento = New frmWizardDocumento
                With frmDocumento
                    .DocumentoTipado = Me.DocumentoTipado
                    .NombreDestino = Me.NombreDocumento
                    .DirectorioDestino = Me.DirectorioDocumento
                    .ExtensionesPermitidas = Me.ExtensionesPermitidas
                    ' The properties are set before ShowDialog so the wizard knows where and under
                    ' what name to store the file.
                    If frmDocumento.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' The old file is deleted only when the wizard returned a different path,
                        ' compared ignoring case, so a file replaced in place is not deleted after
                        ' being written.
                        If Me.FicheroAsociado <> "" AndAlso Me.FicheroAsociado.ToUpper <> .FicheroAsociado.ToUpper Then
                            File.Delete(Me.FicheroAsociado)
                        End If
                        ' Assigning through the property rather than the field refreshes the
                        ' display and the parent's total.
                        Me.FicheroAsociado = .FicheroAsociado
                    End If
                End With
                ' A form shown with ShowDialog is not disposed when closed, so it is disposed
                ' here.
                frmDocumento.Dispose()

            End If
        End If

    End Sub

    Private Sub btnDesasociar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDesasociar.Click
        If (Mensaje.MostrarPregunta("¿Está seguro de querer quitar el documento asociado?", "Desasociar documento", Mensaje.Respuesta.No, False, Me) = Mensaje.Respuesta.Si) Then
            ' If the file no longer exists, nothing is deleted, but the attachment is still cleared.
            If IO.File.Exists(Me.FicheroAsociado) Then
                File.Delete(Me.FicheroAsociado)
            End If
                ' Both branches clear the attachment while the control is still parented, so the
                ' setter can still reach the parent form to update the total.
                If Me.DocumentoTipado Then
                    Me.FicheroAsociado = ""
                Else
                    Me.FicheroAsociado = ""
                    Me.ParentForm.Cursor = Cursors.Default
                    ' An untyped document exists only while it holds a file, so the control
                    ' removes itself from its container once detached.
                    Me.Parent.Controls.Remove(Me)
                End If
        End If
    End Sub

    Private Sub btnEditar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditar.Click
        Select Case Path.GetExtension(Me.FicheroAsociado).ToUpper
            Case ".JPEG", ".JPG"
                BradeTo.D2.Visor.frmVisor.VisualizarImagen(Me.FicheroAsociado)
            Case ".TIF", ".TIFF"
                Try
                    ' Loading the file as a Bitmap tests whether GDI+ can decode it. The bitmap is
                    ' disposed at once and the viewer opens the file by path.
                    Dim MyBitmap As New System.Drawing.Bitmap(Me.FicheroAsociado)
                    MyBitmap.Dispose()
                    BradeTo.D2.Visor.frmVisor.VisualizarImagen(Me.FicheroAsociado)
                Catch ex As Exception
                    ' A TIFF that GDI+ cannot read is parsed with the TIFF reader instead, and its
                    ' embedded JPEG images are extracted and shown.
                    Dim TIFFStream As New FileStream(Me.FicheroAsociado, FileMode.Open, FileAccess.Read)
                    Try
                    Dim TIFFReader As New Galvelor.GARRATRA.Tiff.TIFFReader(TIFFStream)
                    Dim theDocument As Galvelor.GARRATRA.Tiff.TIFFDocument = TIFFReader.Read(False)
                    Dim ListaImagenes As New List(Of Byte())
                    Dim NumeroImagenesExtraidas As Integer = theDocument.ExtraerJpgs(ListaImagenes)
                    ' The count ExtraerJpgs returns must match the entries it added to the list; a
                    ' mismatch is reported as a malformed image.
                    If ListaImagenes.Count <> NumeroImagenesExtraidas Then
                        Mensaje.MostrarExclamacion("La imagen no tiene un formato correcto. Imposible extraer la imagen.", "Atención", Me)
                    Else
                        ' The list is copied into an array of byte arrays, one element per
                        ' extracted image, which is the form the viewer overload takes.
                        Dim ListaImagenesExtraidas(ListaImagenes.Count - 1)() As Byte
                        For i As Integer = 0 To ListaImagenes.Count - 1
                            ListaImagenesExtraidas(i) = ListaImagenes.Item(i)
                        Next
                        BradeTo.D2.Visor.frmVisor.VisualizarImagen(ListaImagenesExtraidas)
                        ListaImagenesExtraidas = Nothing
                    End If
                    TIFFReader.Close()
                    Finally
                        ' The stream is closed even if reading or extraction throws.
                        TIFFStream.Close()
                    End Try
                End Try
            Case ".PDF"
                ' The PDF opens with whatever program the shell associates with it.
                Process.Start(Me.FicheroAsociado)
            Case ".TXT"
                BradeTo.D2.Visor.frmEditorTexto.EditarFichero(Me.FicheroAsociado)
                ' Reassigning the same path re-runs the setter, which refreshes the shown size and
                ' the parent's total after editing.
                Me.FicheroAsociado = Me.FicheroAsociado
            Case Else
                Mensaje.MostrarExclamacion("No hay ninguna aplicación asociada con el archivo especificado para esta operación.", "Atención", Me)
        End Select
    End Sub

End Class
End Namespace
