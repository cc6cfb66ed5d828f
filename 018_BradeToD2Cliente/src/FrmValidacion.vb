''' <summary>
''' Resultado de la validación del depósito actual (clsValidacionDep): errores que impiden el envío
''' y avisos. Sólo se muestra si hay alguno.
''' </summary>
Public Class FrmValidacion
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    Private ReadOnly lvResultado As New ListView
    Private ReadOnly btnAceptar As New Button

    Public Sub New()
        Me.Text = "Validación del depósito"
        Me.ClientSize = New Size(620, 320)
        Me.StartPosition = FormStartPosition.CenterParent
        lvResultado.Dock = DockStyle.Fill
        lvResultado.View = View.Details
        lvResultado.FullRowSelect = True
        lvResultado.Columns.Add("Tipo", 80)
        lvResultado.Columns.Add("Código", 60)
        lvResultado.Columns.Add("Descripción", 460)
        btnAceptar.Text = "Aceptar"
        btnAceptar.Dock = DockStyle.Bottom
        btnAceptar.DialogResult = DialogResult.OK
        Me.Controls.Add(lvResultado)
        Me.Controls.Add(btnAceptar)
    End Sub

    ''' <summary>
    ''' Valida el depósito actual y enseña los errores y avisos. True si no hay errores.
    ''' </summary>
    Public Shared Function ValidarDeposito() As Boolean
        Dim validacion As New clsValidacionDep
        validacion.ValidarDeposito(False)
        If validacion.ListaErrores.Count > 0 OrElse validacion.ListaWarnings.Count > 0 Then
            Using frm As New FrmValidacion
                For Each err As clsValidacionDep.clsError In validacion.ListaErrores
                    frm.lvResultado.Items.Add(New ListViewItem(New String() {"Error", err.Codigo.ToString, err.Descripcion}))
                Next
                For Each aviso As clsValidacionDep.clsWarning In validacion.ListaWarnings
                    frm.lvResultado.Items.Add(New ListViewItem(New String() {"Aviso", aviso.Codigo.ToString, aviso.Descripcion}))
                Next
                frm.ShowDialog(Globales.FormularioPrincipal)
            End Using
        End If
        Return validacion.ListaErrores.Count = 0
    End Function

End Class
