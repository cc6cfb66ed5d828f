' Error dialog that shows a description received in its constructor, along with one of two
' information texts chosen by the esExcepcion flag. The constructor only stores the values, and
' the Load handler calls Inicializa to fill the labels. The form closes through its accept button.
Imports System.Windows.Forms
Imports Galvelor.GARRATRA.Controles
Imports Cyrania.CDRom.Comunes.Utils

Public Class frmErrores
    Private _descripcionError As String
    Private _esExcepcion As Boolean

    Public Sub New(ByVal descripcionError As String, Optional ByVal esExcepcion As Boolean = False)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _descripcionError = descripcionError
        _esExcepcion = esExcepcion

    End Sub

#Region "Inicialización"

    Private Sub Inicializa()

        Me.lblConsultas.Text = My.Resources.Textos.frmErrores_lblConsultas_Text
        Me.lblCumplimentacion.Text = My.Resources.Textos.frmErrores_lblCumplimentacion_Text
        Me.lblError.Text = My.Resources.Textos.frmerrores_lblError_Text
        Me.lblDescripcionError.Text = _descripcionError

        ' When true, the alternate information text is used; the default False shows the standard
        ' one.
        If (_esExcepcion) Then
            Me.lblInformacion.Text = My.Resources.Textos.frmErrores_lblInformacion2
        Else
            Me.lblInformacion.Text = My.Resources.Textos.frmErrores_lblInformacion
        End If

        ' Focusing the accept button lets the user dismiss the dialog straight away.
        Me.btnAceptar.Focus()
    End Sub

#End Region

#Region "Eventos"


    Private Sub frmErrores_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        Me.Inicializa()

    End Sub

    ''' <summary>
    ''' Realiza el proceso de aceptacion
    ''' </summary>
    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' No DialogResult is set here, so callers learn nothing beyond the form having closed.
        Me.Close()
    End Sub

#End Region

End Class
