' Lets the user pick one of three import options (current, previous or all) with radio buttons
' whose captions come from localized resources. The form closes with OK or Cancel, and the caller
' then reads the chosen option through TipoImportacion.
Imports Cyrania.CDRom.Cuestionarios.Negocio.clsImportacionDisquete

Public Class frmTipoImportacion

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregue cualquier inicialización después de la llamada a InitializeComponent()
        Inicializar()
    End Sub

#End Region

    Public ReadOnly Property TipoImportacion() As enumEjercicioImportacion
        Get
            If Me.rbActual.Checked Then
                Return enumEjercicioImportacion.Actual
            ElseIf Me.rbAnterior.Checked Then
                Return enumEjercicioImportacion.Anterior
            Else
                Return enumEjercicioImportacion.Todo
            End If
        End Get
    End Property

    ''' <summary>
    ''' Called after InitializeComponent so the designer-created controls already exist when their
    ''' captions are assigned.
    ''' </summary>
    Private Sub Inicializar()
        With New My.Resources.Textos
            Me.Text = .frmTipoImportacion_Text
            Me.btnAceptar.Text = .btnAceptar_Text
            Me.btnCancelar.Text = .btnCancelar_Text
            Me.rbActual.Text = .frmTipoImportacion_rbActual_Text
            Me.rbAnterior.Text = .frmTipoImportacion_rbAnterior_Text
            Me.rbTodos.Text = .frmTipoImportacion_rbTodo_Text
            Me.lblInformacion.Text = .frmTipoImportacion_lblInformacion_Text
        End With

        Me.rbTodos.Checked = True
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' Setting DialogResult lets a caller using ShowDialog tell acceptance from cancellation.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
