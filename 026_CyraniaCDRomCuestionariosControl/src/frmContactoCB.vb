' Shows a contact form whose label, embedded HTML page and icon come from resources, with the page
' and icon chosen by the current questionnaire type; the accept button closes it.
Imports Galvelor.GARRATRA.Controles
Imports Cyrania.CDRom.Cuestionarios.Negocio
Public Class frmContactoCB
    Inherits Formulario.Formulario

#Region " Windows Form Designer generated code "



    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregue cualquier inicialización después de la llamada a InitializeComponent()
        Inicializar()
    End Sub

    ''' <summary>
    ''' Runs after InitializeComponent, so the designer's controls already exist when their content
    ''' is set.
    ''' </summary>
    Private Sub Inicializar()

        Me.Etiqueta1.Text = My.Resources.Textos.frmContactoCB_Etiqueta1_Text
        ' Only the code "CBA" selects the CBA page and icon; any other type code gets the CBT
        ' versions.
        If clsDatosGlobales.IdCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
            Me.WebBrowser1.DocumentText = My.Resources.Resources.consultasIncidencias
            Me.Icon = My.Resources.Resources.CBA
        Else
            Me.WebBrowser1.DocumentText = My.Resources.Resources.consultasIncidenciasCBT
            Me.Icon = My.Resources.Resources.CBT
        End If


    End Sub

#End Region

    Private Sub btnAceptar_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                   Handles btnAceptar.Click
        Close()
    End Sub

End Class
