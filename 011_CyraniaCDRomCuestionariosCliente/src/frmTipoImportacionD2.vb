Imports Cyrania.CDRom.Cuestionarios.Negocio.clsImportacionXBRL

Public Class frmTipoImportacionD2

    Public Sub New()
        InitializeComponent()
        ' Must run after InitializeComponent, because it sets texts and state on controls that
        ' only exist once that call has built them.
        Inicializar()
    End Sub

    Public ReadOnly Property TipoImportacion As enumEjercicioImportacion
        Get
            If rbActual.Checked Then
                Return enumEjercicioImportacion.Actual
            ElseIf rbTodos.Checked Then
                Return enumEjercicioImportacion.Todos
            Else
                Return enumEjercicioImportacion.Todos
            End If
        End Get
    End Property

#Region "Métodos privados"

    Private Sub Inicializar()
        'Título ventana
        Me.Text = My.Resources.Textos.frmTipoImportacionD2_Text

        'Botones estándares
        Me.btnAceptar.Text = My.Resources.Textos.btnAceptar_Text
        Me.btnCancelar.Text = My.Resources.Textos.btnCancelar_Text

        Me.rbActual.Text = My.Resources.Textos.frmTipoImportacionD2_rbActual_Text
        Me.rbTodos.Text = My.Resources.Textos.frmTipoImportacionD2_rbTodo_Text
        Me.lblInformacion.Text = My.Resources.Textos.frmTipoImportacionD2_lblInformacion_Text

        Me.rbTodos.Checked = True
    End Sub


    Private Sub btnAceptar_Click(ByVal sender As System.Object, e As System.EventArgs) Handles btnAceptar.Click
        ' Setting DialogResult before Close lets a caller of ShowDialog see OK and then read
        ' TipoImportacion.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region
End Class
