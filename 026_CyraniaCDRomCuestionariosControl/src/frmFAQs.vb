Public Class frmFAQs

	Public Sub New()
		' Llamada necesaria para el Diseñador de Windows Forms.
		InitializeComponent()
		' Agregue cualquier inicialización después de la llamada a "InitializeComponent()".
		Inicializar()
	End Sub

#Region "Metodos Privados"
	Private Sub Inicializar()
		Me.Etiqueta1.Text = My.Resources.Textos.frmFAQs_Etiqueta1_Text
		' Only the CBA type gets the FAQs page and CBA icon; any other type code gets the CBT page
		' and icon.
		If Negocio.clsDatosGlobales.IdCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
			Me.WebBrowser1.DocumentText = My.Resources.FAQs
			Me.Icon = My.Resources.CBA
		Else
			Me.WebBrowser1.DocumentText = My.Resources.FAQsCBT
			Me.Icon = My.Resources.CBT
		End If
	End Sub
#End Region

#Region "Eventos"
	Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
		Me.Close()
	End Sub
#End Region
End Class
