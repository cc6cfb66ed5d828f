' Shows the about box: a fixed label, plus a version line and window icon that depend on whether
' the current questionnaire is annual or quarterly.
#Region " Importación de espacios de nombre "

Imports Cyrania.CDRom.Comunes
#End Region

Public Class frmAcercaDe

#Region "Constructores"

    Public Sub New()

        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

        ' Inicializar los elementos del formulario
        Inicializar()

    End Sub

#End Region

#Region "Métodos privados"

    Private Sub Inicializar()
        ' The full assembly version, inserted into whichever text template is chosen below.
        Dim Version As String = My.Application.Info.Version.ToString

        Me.Etiqueta1.Text = My.Resources.Textos.frmAcercaDe_Etiqueta1_Text


        ' Any type other than anual gets the quarterly text and the CBT icon.
        If Negocio.clsDatosGlobales.TipoCuestionario = Utils.Enumeraciones.enumTipoCuestionario.anual Then
            Me.Etiqueta2.Text = String.Format(My.Resources.Textos.frmAcercaDe_Text_Anual, Version)
            Me.Icon = My.Resources.CBA
        Else
            Me.Etiqueta2.Text = String.Format(My.Resources.Textos.frmAcercaDe_Text_Trimestral, Version)
            Me.Icon = My.Resources.CBT
        End If

    End Sub

#End Region

#Region "Eventos"

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAceptar.Click

        Me.Close()

    End Sub

#End Region

End Class
