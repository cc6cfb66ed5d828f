' First wizard page, where the user picks one of four file types with radio buttons; later pages
' read the choice through the TipoSeleccionado properties. Mostrar hides Previous because nothing
' comes before this step. ExtensionesPermitidas can disable the text option. Changing the type
' swaps the icon and clears the path already chosen on the file page, so a file cannot stay
' selected under a type it does not match.
Imports Galvelor.GARRATRA.Controles

Namespace Documentos.WizardDocumento
Public Class usrSeleccionTipoFichero
    Sub New()
        ' Llamada necesaria al diseñador.
        InitializeComponent()
    End Sub



    Public Sub Mostrar(ByVal frm As frmWizardDocumento)
        Me.BringToFront()
        'Mostrar los botones
        frm.btnAnterior.Visible = False
        frm.btnSiguiente.Visible = True
        frm.btnFinalizar.Visible = False
        'Información del proceso
        frm.lblTitulo.Text = "Seleccione el tipo de fichero"

    End Sub
    ''' <summary>
    ''' Assumes the control sits on a frmWizardDocumento; the conversion fails at run time if it is
    ''' hosted elsewhere.
    ''' </summary>
    Private ReadOnly Property Formulario As frmWizardDocumento
        Get
            Return Me.ParentForm
        End Get
    End Property

    Private _ExtensionesPermitidas As String

    <System.ComponentModel.DefaultValueAttribute("")> _
    Public Property ExtensionesPermitidas As String
        Get
            Return _ExtensionesPermitidas
        End Get
        Set(value As String)
            ' Nothing is ignored and the earlier value is kept. The check is a case-insensitive
            ' substring match, so "txt,pdf" leaves TXT enabled while "pdf,jpg" disables it, and
            ' nothing here enables it again.
            If value IsNot Nothing Then
                _ExtensionesPermitidas = value
                'Si no contiene txt no lo permitimos
                If Not value.ToUpper.Contains("TXT") Then
                    Me.rbTXT.Enabled = False
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Short code shown on the confirmation page, empty when no button is checked; the JPEG option
    ''' maps to "JPG".
    ''' </summary>
    Public ReadOnly Property TipoExtensionSeleccionada As String
        Get
            If Me.TipoSeleccionadoEsTXT Then
                Return "TXT"
            ElseIf Me.TipoSeleccionadoEsJPEG Then
                Return "JPG"
            ElseIf Me.TipoSeleccionadoEsTIF Then
                Return "TIF"
            ElseIf Me.TipoSeleccionadoEsPDF Then
                Return "PDF"
            Else
                Return ""
            End If
        End Get

    End Property
    Public ReadOnly Property HayTipoFicheroSeleccionado As Boolean
        Get
            If Me.rbTXT.Checked OrElse Me.rbJPG.Checked OrElse Me.rbTIF.Checked OrElse Me.rbPDF.Checked Then
                Return True
            Else
                Return False
            End If

        End Get
    End Property
    Public ReadOnly Property TipoSeleccionadoEsJPEG As Boolean
        Get
            Return Me.rbJPG.Checked
        End Get
    End Property
    Public ReadOnly Property TipoSeleccionadoEsTXT As Boolean
        Get
            Return Me.rbTXT.Checked
        End Get
    End Property

    Public ReadOnly Property TipoSeleccionadoEsTIF As Boolean
        Get
            Return Me.rbTIF.Checked
        End Get
    End Property
    Public ReadOnly Property TipoSeleccionadoEsPDF As Boolean
        Get
            Return Me.rbPDF.Checked
        End Get
    End Property

    Private Sub RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles rbJPG.CheckedChanged, rbPDF.CheckedChanged, rbTIF.CheckedChanged, rbTXT.CheckedChanged

        ' The old image is kept so it can be disposed once replaced, since each switch builds a
        ' new bitmap from the resource icon.
        Dim imagenAnterior As System.Drawing.Image = lblIcono.Image
        If rbTXT.Checked Then
            lblIcono.Image = My.Resources.TXTIcon.ToBitmap()
        ElseIf rbJPG.Checked Then
            lblIcono.Image = My.Resources.JpegIcon.ToBitmap()
        ElseIf rbTIF.Checked Then
            lblIcono.Image = My.Resources.TIFIcon.ToBitmap()
        ElseIf rbPDF.Checked Then
            lblIcono.Image = My.Resources.PDFIcon.ToBitmap()
        End If
        ' When no button is checked the image is unchanged, and the reference test stops it
        ' disposing the image still displayed.
        If imagenAnterior IsNot Nothing AndAlso imagenAnterior IsNot lblIcono.Image Then
            imagenAnterior.Dispose()
        End If
        'Reiniciamos el fichero seleccionado para evitar imagenes que no corresponden a la extensión
        Me.Formulario.UsrSeleccionFichero1.lblFichero.Text = ""

    End Sub
End Class
End Namespace
