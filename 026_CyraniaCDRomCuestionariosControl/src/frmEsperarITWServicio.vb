Public Class frmEsperarITWServicio

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Inicializar()

    End Sub

    Private Sub Inicializar()
        ' Runs after InitializeComponent, so these resource texts replace the designer's literals.
        Me.Text = My.Resources.Textos.frmEsperarITWServicio_Text
        Me.lblEsperar.Text = My.Resources.Textos.frmEsperarITWServicio_lblEsperar_Text
    End Sub

End Class
