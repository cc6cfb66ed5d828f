' File-selection step of the document wizard. Mostrar must run before the browse button is used.
' It stores the parent form that the click handler reads, and it sets the dialog filter from the
' type chosen in the type-selection step. The chosen path lives only in a label, which the Fichero
' property returns to later steps.
Imports System.IO

Namespace Documentos.WizardDocumento
Public Class usrSeleccionFichero

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub


    ''' <summary>
    ''' Assigned only by Mostrar and stays Nothing until then, so the click handler relies on
    ''' Mostrar having run first.
    ''' </summary>
    Private frmPadre As frmWizardDocumento
    Public Sub Mostrar(ByVal frm As frmWizardDocumento)

        frmPadre = frm
        Me.BringToFront()

        frm.btnAnterior.Visible = True
        frm.btnSiguiente.Visible = True
        frm.btnFinalizar.Visible = False
        frm.lblTitulo.Text = "Seleccione el fichero"

        ' The checks run in order and the first match wins. If none match, the filter left from an
        ' earlier call or from the designer is kept.
        If frm.UsrSeleccionTipoFichero1.TipoSeleccionadoEsTXT Then
            OpenFileDialog1.Filter = "Ficheros de texto (*.txt)|*.txt"

        ElseIf frm.UsrSeleccionTipoFichero1.TipoSeleccionadoEsJPEG Then
            OpenFileDialog1.Filter = "Imágenes (*.jpg)|*.jpg;*.jpeg"

        ElseIf frm.UsrSeleccionTipoFichero1.TipoSeleccionadoEsTIF Then
            OpenFileDialog1.Filter = "Imágenes(*.tif)|*.tif;*.tiff"

        ElseIf frm.UsrSeleccionTipoFichero1.TipoSeleccionadoEsPDF Then
            OpenFileDialog1.Filter = "Documentos (*.pdf)|*.pdf"

        ElseIf frm.UsrSeleccionTipoFichero1.TipoSeleccionadoEsZIP Then
            OpenFileDialog1.Filter = "Ficheros (*.zip)|*.zip"

        ElseIf frm.UsrSeleccionTipoFichero1.TipoSeleccionadoEsHTML Then
            OpenFileDialog1.Filter = "Ficheros (*.xhtml)|*.xhtml"

        End If

    End Sub

    ''' <summary>
    ''' Empty until a file is accepted, and holds the full path rather than just the name.
    ''' </summary>
    Public ReadOnly Property Fichero() As String
        Get
            Return lblFichero.Text
        End Get
    End Property

    Private Sub btnBuscarFichero_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuscarFichero.Click
        Dim pCurrentDirectorio As String
        Dim longitud As Integer

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

            ' Only the name without its folder or extension is measured. For C:\docs\informe.pdf
            ' the length is 7, so only names longer than 64 characters are rejected, and only when
            ' the parent document is not typed.
            longitud = Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName).Length

            ' Ticket #11899
            ' Cuando la longitud del fichero a adjuntar sea mayor de 64 carácteres y el formulario no sea tipado avisar y no continuar
            If longitud > 64 AndAlso Not frmPadre.DocumentoTipado Then
                Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarExclamacion("La longitud máxima del fichero es de 64 carácteres. Recorte el nombre del fichero", "Atención", Me)
            Else

                ' A rejected pick skips this line, so the previously accepted path stays in place.
                lblFichero.Text = OpenFileDialog1.FileName

            End If
        End If

    End Sub

End Class
End Namespace
