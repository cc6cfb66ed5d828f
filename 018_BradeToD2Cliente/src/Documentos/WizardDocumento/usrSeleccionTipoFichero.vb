' Lets the user choose one file type for a document wizard step through six radio buttons. The
' host form calls Mostrar to show the step and set its buttons and title. ExtensionesPermitidas
' enables only the types named in a string, and ExtensionDefecto pre-checks one. Every change of
' choice swaps the icon and clears the file label on the wizard's file-selection control, which is
' reached through the parent form, so the control must sit on a frmWizardDocumento. The choice is
' read back as a type code through TipoExtensionSeleccionada.
Imports System.ComponentModel
Namespace Documentos.WizardDocumento
Public Class usrSeleccionTipoFichero

    Private ReadOnly Property Formulario() As frmWizardDocumento
        Get
            Return CType(ParentForm, frmWizardDocumento)
        End Get
    End Property

    ''' <summary>
    ''' Leaves only Next visible, so no earlier step can be returned to from here and the wizard
    ''' cannot be finished on this page.
    ''' </summary>
    Public Sub Mostrar(ByVal frm As frmWizardDocumento)
        BringToFront()
        frm.btnAnterior.Visible = False
        frm.btnSiguiente.Visible = True
        frm.btnFinalizar.Visible = False
        frm.lblTitulo.Text = "Seleccione el tipo de fichero"
    End Sub
    Private _ExtensionesPermitidas As String
    <DefaultValue("")> _
    Public Property ExtensionesPermitidas() As String
        Get
            Return _ExtensionesPermitidas
        End Get
        Set(ByVal value As String)
            _ExtensionesPermitidas = value
            ' Matches by case-insensitive substring, so "jpg;pdf" enables only JPG and PDF, "TIFF"
            ' also enables TIF and "XHTML" also enables HTML; buttons not named are disabled but
            ' keep their checked state.
            rbJPG.Enabled = value.ToUpper.Contains("JPG")
            rbPDF.Enabled = value.ToUpper.Contains("PDF")
            rbTIF.Enabled = value.ToUpper.Contains("TIF")
            rbTXT.Enabled = value.ToUpper.Contains("TXT")
            rbZip.Enabled = value.ToUpper.Contains("ZIP")
            rbHTML.Enabled = value.ToUpper.Contains("HTML")
        End Set
    End Property
    Public ReadOnly Property TipoExtensionSeleccionada() As String
        Get
            ' Tests run in this fixed order and the first checked button wins; the HTML choice is
            ' reported as "XHTML", and an empty string means nothing is chosen.
            If TipoSeleccionadoEsTXT Then
                Return "TXT"
            ElseIf TipoSeleccionadoEsJPEG Then
                Return "JPG"
            ElseIf TipoSeleccionadoEsTIF Then
                Return "TIF"
            ElseIf TipoSeleccionadoEsPDF Then
                Return "PDF"
            ElseIf TipoSeleccionadoEsZIP Then
                Return "ZIP"
            ElseIf TipoSeleccionadoEsHTML Then
                Return "XHTML"
            Else
                Return ""

            End If
        End Get
    End Property
    Public ReadOnly Property HayTipoFicheroSeleccionado() As Boolean
        Get
            Return rbJPG.Checked OrElse rbPDF.Checked OrElse rbTIF.Checked OrElse rbTXT.Checked OrElse rbZip.Checked OrElse rbHTML.Checked
        End Get
    End Property
    Public ReadOnly Property TipoSeleccionadoEsJPEG() As Boolean
        Get
            Return rbJPG.Checked
        End Get
    End Property
    Public ReadOnly Property TipoSeleccionadoEsTXT() As Boolean
        Get
            Return rbTXT.Checked
        End Get
    End Property
    Public ReadOnly Property TipoSeleccionadoEsTIF() As Boolean
        Get
            Return rbTIF.Checked
        End Get
    End Property
    Public ReadOnly Property TipoSeleccionadoEsPDF() As Boolean
        Get
            Return rbPDF.Checked
        End Get
    End Property
    Public ReadOnly Property TipoSeleccionadoEsZIP() As Boolean
        Get
            Return rbZip.Checked
        End Get
    End Property
    Public ReadOnly Property TipoSeleccionadoEsHTML() As Boolean
        Get
            Return rbHTML.Checked
        End Get
    End Property
    <DefaultValue("")> _
    Public WriteOnly Property ExtensionDefecto() As String
        Set(ByVal value As String)
            ' Uses the same substring test, so "pdf" checks rbPDF and sets the other five to
            ' unchecked, while a string naming no type leaves all six unchecked.
            rbJPG.Checked = value.ToUpper.Contains("JPG")
            rbPDF.Checked = value.ToUpper.Contains("PDF")
            rbTIF.Checked = value.ToUpper.Contains("TIF")
            rbTXT.Checked = value.ToUpper.Contains("TXT")
            rbZip.Checked = value.ToUpper.Contains("ZIP")
            rbHTML.Checked = value.ToUpper.Contains("HTML")
        End Set
    End Property


    Private Sub RadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbTXT.CheckedChanged, rbTIF.CheckedChanged, rbPDF.CheckedChanged, rbJPG.CheckedChanged, rbZip.CheckedChanged, rbHTML.CheckedChanged
        ' Fires for the button being unchecked as well as the one being checked; the icon always
        ' follows whichever button is checked now.
        Dim imagenAnterior As System.Drawing.Image = lblIcono.Image
        If rbTXT.Checked Then
            lblIcono.Image = My.Resources.TxtIcon.ToBitmap
        ElseIf rbJPG.Checked Then
            lblIcono.Image = My.Resources.JpegIcon.ToBitmap
        ElseIf rbTIF.Checked Then
            lblIcono.Image = My.Resources.TIFIcon.ToBitmap
        ElseIf rbPDF.Checked Then
            lblIcono.Image = My.Resources.PDFIcon.ToBitmap
        ElseIf rbZip.Checked Then
            lblIcono.Image = My.Resources.ZipIcon.ToBitmap
        ElseIf rbHTML.Checked Then
            lblIcono.Image = My.Resources.XHTMLIcon.ToBitmap
        End If
        ' ToBitmap yields a new bitmap on each call, so the replaced image is disposed; when no
        ' button is checked the image is left as it was and is not disposed.
        If imagenAnterior IsNot Nothing AndAlso imagenAnterior IsNot lblIcono.Image Then
            imagenAnterior.Dispose()
        End If
        ' Any change of type clears the file name shown on the file-selection control.
        Formulario.UsrSeleccionFichero1.lblFichero.Text = ""
    End Sub

End Class
End Namespace
