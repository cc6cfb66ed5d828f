''' <summary>
''' Shows load error messages in a single read-only grid column and lets the caller control whether
''' the user may go on. The caller fills ListaErrores and sets DejarContinuar before the form loads.
''' On Load, an empty list only changes the label; otherwise the rows are filled and Aceptar is
''' disabled unless DejarContinuar is True. Each button sets DialogResult and closes the form.
''' </summary>
Public Class frmErroresCarga


    ''' <summary>
    ''' Both are read in Load, so set them before showing the form.
    ''' </summary>
    Public ListaErrores As New List(Of String), DejarContinuar As Boolean = False

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Me.dgvErrores.Columns.Clear()
        Me.dgvErrores.Rows.Clear()
        Me.dgvErrores.Columns.Add("ColError", "Error")
        Me.dgvErrores.Columns("ColError").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.dgvErrores.ReadOnly = True

    End Sub

    Public Sub MostrarErrores()
        ' Clearing first keeps repeated calls from duplicating rows.
        Me.dgvErrores.Rows.Clear()
        For Each errorLoop As String In ListaErrores
            Me.dgvErrores.Rows.Add(New Object() {errorLoop})
        Next
    End Sub

    Private Sub frmErroresCarga_Load(sender As Object, e As EventArgs) Handles Me.Load
        If ListaErrores.Count = 0 Then
            Me.lblInfo.Text = "No se han encontrado errores al cargar la información del depósito"
        Else
            MostrarErrores()
            ' When this is False, Cancelar is the only way out.
            If Not DejarContinuar Then
                Me.btnAceptar.Enabled = False
                Me.lblInfo.Text = "Se han encontrado errores al cargar la información del depósito. Deberá solucionarlos antes de continuar con el asistente."
            Else
                Me.lblInfo.Text = "Se han encontrado errores al cargar la información del depósito. Por favor, revise la lista y pulse Aceptar si desea continuar con el asistente, de lo contrario pulse Cancelar."
            End If
        End If
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' The value is set before Close so that a ShowDialog caller receives it.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

End Class
