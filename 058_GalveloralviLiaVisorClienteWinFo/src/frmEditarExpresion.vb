Imports System.Text
Imports Galvelor.alviLia.Visor.Negocio

''' <summary>
''' dialog for typing an amount calculation; ResultadoExpresion is filled only when the text
''' evaluates without errors and the dialog closes with OK.
''' </summary>
Public Class frmEditarExpresion

    'objeto para realizar el calculo
    Private Calc As Calculo
    'resultado del calculo
    Private _ResultadoExpresion As String

    Public Sub New()

        ' Calc must exist before any key press or read of Expresion, since both call into it.
        Calc = New Calculo(Me)

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' resultado del calculo
    ''' </summary>
    Public Property ResultadoExpresion() As String
        Get
            Return _ResultadoExpresion
        End Get
        Set(ByVal value As String)
            _ResultadoExpresion = value
        End Set
    End Property

    ''' <summary>
    ''' formatea la expresion para poder ser calculada
    ''' </summary>
    Public Property Expresion() As String
        Get
            'recupera la expresion formateada
            Dim sb As New StringBuilder
            Dim s As String = txtExpresion.Text.Trim

            ' only the plain space is dropped inside the text, and each operator gets one space on
            ' each side, e.g. "12+3*2" gives "12 + 3 * 2" and "-5" gives " - 5".
            For Each c As Char In s
                If c <> " "c Then
                    If Calc.EsOperacion(c) Then
                        sb.Append(" "c)
                        sb.Append(c)
                        sb.Append(" "c)
                    Else
                        sb.Append(c)
                    End If
                End If
            Next
            Return sb.ToString
        End Get
        Set(ByVal value As String)
            'establecer la expresion del formulario
            txtExpresion.Text = value
        End Set
    End Property

    ''' <summary>
    ''' controla el pulsar sobre el boton Aceptar
    ''' </summary>
    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click

        'comprobar la expresion
        If CompilarExpresion(txtExpresion.Text) Then
            ' OK is set only after a valid calculation, so the caller can rely on
            ' ResultadoExpresion being set; on errors the dialog stays open.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' controla el pulsar sobre el boton cancelar
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' compila la expresion
    ''' </summary>
    Private Function CompilarExpresion(ByVal expresion As String) As Boolean
        Dim errores As String = ""
        Dim r As ResultatEvaluacio = Calc.CalcularExpresion(expresion, errores)
        If r.tipusResultat = ResultatEvaluacio.eResultatEvaluacio.OK Then
            'resultado de la operacion
            Me.ResultadoExpresion = Calc.ConvierteImporteInterno(r.valor)
            'estado de la funcion
            Return True
        Else
            'alerta de errores
            MessageBox.Show(Me, errores, My.Resources.Missatges.Calculadora_Titol, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            'estado de la funcion
            Return False
        End If
    End Function

    ''' <summary>
    ''' controla las teclas pulsadas
    ''' </summary>
    Private Sub txtExpresion_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtExpresion.KeyPress
        ' control keys such as backspace and the space always pass; any other character is kept
        ' only if Calc accepts it.
        If Not Calc.TratarCaracter(e.KeyChar) AndAlso (Not Char.IsControl(e.KeyChar)) AndAlso e.KeyChar <> " "c Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' adaptar los controles del formulario
    ''' </summary>
    Private Sub frmEditarExpresion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' these resource texts replace the ones set in the designer.
        Me.Text = My.Resources.Strings.frmEditarExpresion_Text
        btnAceptar.Text = My.Resources.Strings.frmEditarExpresion_btnAceptar_Text
        btnCancelar.Text = My.Resources.Strings.frmEditarExpresion_btnCancelar_Text

        'seleccionar el texto del textbox
        txtExpresion.Select(0, 0)
    End Sub
End Class
