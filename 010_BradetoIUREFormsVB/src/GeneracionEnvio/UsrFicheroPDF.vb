' Wizard step that asks for the PDF file holding the signed approval certificate. Mostrar writes
' the instructions, including the fingerprint it is given, sets the host form's navigation
' buttons, focuses the path box and brings the step to the front. Fichero exposes the path typed
' or picked in that box, and Validar checks it before the wizard moves on. FormularioActual must
' be set before the browse button is pressed, because the file dialog opens in its RutaDirectorio.
Imports Galvelor.GARRATRA.Controles

Namespace GeneracionEnvio
Public Class UsrFicheroPDF


    Public Sub New()

        ' La llamada es necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Casts the hosting form to FrmGeneracionEnvio, so this control must sit on that form for
    ''' Mostrar to reach its buttons.
    ''' </summary>
    Private ReadOnly Property Formulario() As FrmGeneracionEnvio
        Get
            Return Me.ParentForm
        End Get
    End Property

    Private _FormularioActual As Entidades.Formulario = Nothing
    Public Property FormularioActual() As Entidades.Formulario
        Get
            Return _FormularioActual
        End Get
        Set(ByVal value As Entidades.Formulario)
            _FormularioActual = value
        End Set
    End Property

    ''' <summary>
    ''' Huella is inserted as given into the second label, between the line break and the closing
    ''' text.
    ''' </summary>
    Public Sub Mostrar(ByVal Huella As String)
        lbInfo1.Text = "Seleccione el fichero PDF que contiene el Certificado de Aprobación" & vbCrLf _
            & "de Formulario con la Huella Digital, el cual debe ser firmado por los administradores."

        lbInfo2.Text = "Recuerde que en el texto del certificado debe incluir la huella digital" & vbCrLf _
            & Huella & " del formulario generado."

        Me.Formulario.btnCancelar.Visible = True
        Me.Formulario.btnCancelar.Enabled = True

        Me.Formulario.btnAnterior.Visible = True
        Me.Formulario.btnAnterior.Enabled = True

        Me.Formulario.btnSiguiente.Visible = True
        Me.Formulario.btnSiguiente.Enabled = True

        ' Finalizar stays hidden, so from this step the wizard can only go forward with Siguiente.
        Me.Formulario.btnFinalizar.Visible = False
        Me.Formulario.btnFinalizar.Enabled = False

        Me.txtFicheroPDF.Focus()

        Me.BringToFront()

    End Sub

    Public Property Fichero() As String
        Get
            Return txtFicheroPDF.Text
        End Get
        Set(ByVal value As String)
            txtFicheroPDF.Text = value
        End Set
    End Property

    Public Function Validar() As Boolean
        Dim Resultado As Boolean

        If txtFicheroPDF.Text <> "" Then
            ' The extension is lowercased first, so "Cert.PDF" passes, while "cert.pdf.txt" yields
            ' ".txt" and a name with no extension yields "", and both fail.
            If System.IO.Path.GetExtension(Me.Fichero).ToLower() = ".pdf" Then
                Resultado = True
            Else
                GestorMensajes.Mensaje.MostrarExclamacion("La extensión del fichero debe ser pdf", "Atención", Me)
                Resultado = False
            End If
        Else
            GestorMensajes.Mensaje.MostrarExclamacion("Se debe escoger el fichero del Certificado de Aprobación de Formulario.", "Atención", Me)
            Resultado = False
        End If

        Return Resultado
    End Function

    Private Sub txtFicheroPDF_BotonClick(sender As Object, e As EventArgs) Handles txtFicheroPDF.BotonClick
        Using DialogoFicheroPDF As New OpenFileDialog()
        DialogoFicheroPDF.InitialDirectory = Me.FormularioActual.RutaDirectorio
        DialogoFicheroPDF.Filter = "Ficheros PDF (*.pdf)|*.pdf"
        DialogoFicheroPDF.ShowDialog()

        ' The dialog result is not read. On Cancel a new dialog's FileName is still empty, so the
        ' text box keeps its value.
        If DialogoFicheroPDF.FileName <> "" Then
            Me.txtFicheroPDF.Text = DialogoFicheroPDF.FileName
        End If
        End Using
    End Sub
End Class
End Namespace
