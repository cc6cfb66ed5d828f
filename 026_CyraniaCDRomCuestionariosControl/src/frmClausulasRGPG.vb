' Shows the RGPD clauses HTML from resources in a web browser control under a title supplied by
' the caller. The icon depends on the questionnaire type. The title is stored by the constructor
' and applied when the form loads.
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Comunes.Utils
Public Class frmClausulasRGPG

    Private _tituloVentana As String

    Public Sub New(tituloVentana As String)

        InitializeComponent()

        Me.WebBrowser1.DocumentText = My.Resources.clausulasRGPD

        _tituloVentana = tituloVentana

    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Me.Close()
    End Sub

    Private Sub frmClausulasRGPG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inicializa()
    End Sub

#Region "Métodos Privados"

    Private Sub Inicializa()

        'Titulo
        Me.Text = _tituloVentana

        'Control en función del tipo
        Select Case (clsDatosGlobales.TipoCuestionario)

            ' Any other questionnaire type keeps the form's default icon.
            Case (Enumeraciones.enumTipoCuestionario.CuestBasica)
                Me.Icon = My.Resources.CBA

            Case (Enumeraciones.enumTipoCuestionario.CuestNoTrabajo)
                Me.Icon = My.Resources.CBT

        End Select

    End Sub

#End Region

End Class
