' Wizard page where the user picks the file to attach. Mostrar stores the parent wizard and
' narrows the open dialog's filter to the type checked on the type page. The chosen path lives in
' a label that Fichero reads back.
Namespace Documentos.WizardDocumento
Public Class usrSeleccionFichero
    Sub New()
        ' Llamada necesaria al diseñador.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Set only by Mostrar and read by the click handler, so Mostrar must run before the browse
    ''' button is used.
    ''' </summary>
    Private frmPadre As frmWizardDocumento
    Public Sub Mostrar(ByVal frm As frmWizardDocumento)
        frmPadre = frm
        Me.BringToFront()
        'Mostrar los botones
        frm.btnAnterior.Visible = True
        frm.btnSiguiente.Visible = True
        frm.btnFinalizar.Visible = False
        'Información del proceso

        frm.lblTitulo.Text = "Seleccione el fichero"

        ' If no type is checked, no branch matches and the filter keeps its previous value.
        If frm.UsrSeleccionTipoFichero1.TipoSeleccionadoEsTXT Then
            OpenFileDialog1.Filter = "Ficheros de texto (*.txt)|*.txt"
        ElseIf frm.UsrSeleccionTipoFichero1.TipoSeleccionadoEsJPEG Then
            OpenFileDialog1.Filter = "Imágenes (*.jpg)|*.jpg;*.jpeg"
        ElseIf frm.UsrSeleccionTipoFichero1.TipoSeleccionadoEsTIF Then
            OpenFileDialog1.Filter = "Imágenes(*.tif)|*.tif;*.tiff"
        ElseIf frm.UsrSeleccionTipoFichero1.TipoSeleccionadoEsPDF Then
            OpenFileDialog1.Filter = "Documentos (*.pdf)|*.pdf"
        End If
    End Sub
    Public ReadOnly Property Fichero As String
        Get
            Return Me.lblFichero.Text
        End Get
    End Property
    Private Sub btnBuscarFichero_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuscarFichero.Click
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Names longer than 64 characters, counted without the extension, are refused unless
            ' the wizard marks the document as typed. For example, a 70-character name ending in
            ' .pdf is rejected and the label keeps its earlier path.
            If System.IO.Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName).Length > 64 AndAlso Not frmPadre.DocumentoTipado Then
                Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarExclamacion("La longitud máxima del fichero es de 64 carácteres. Recorte el nombre del fichero", "Atención", Me)
                Exit Sub
            Else
                Me.lblFichero.Text = OpenFileDialog1.FileName
            End If
        End If
    End Sub

End Class
End Namespace
