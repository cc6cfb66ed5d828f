Namespace Seleccion
Partial Class ListaChecks
    Inherits System.Windows.Forms.UserControl

#Region " Dispose "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region " Form Designer "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblTitulo As TextBoxes.Etiqueta
    Friend WithEvents listaChequeada As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkTodos As System.Windows.Forms.CheckBox
    Friend WithEvents PanelCheck As System.Windows.Forms.Panel
    Friend WithEvents PanelLista As System.Windows.Forms.Panel
    Friend WithEvents lblTodos As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ListaChecks))
        Me.listaChequeada = New System.Windows.Forms.CheckedListBox()
        Me.chkTodos = New System.Windows.Forms.CheckBox()
        Me.PanelCheck = New System.Windows.Forms.Panel()
        Me.lblTodos = New System.Windows.Forms.Label()
        Me.PanelLista = New System.Windows.Forms.Panel()
        Me.lblTitulo = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.PanelCheck.SuspendLayout()
        Me.PanelLista.SuspendLayout()
        Me.SuspendLayout()
        '
        'listaChequeada
        '
        Me.listaChequeada.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.listaChequeada.CheckOnClick = True
        resources.ApplyResources(Me.listaChequeada, "listaChequeada")
        Me.listaChequeada.Name = "listaChequeada"
        '
        'chkTodos
        '
        resources.ApplyResources(Me.chkTodos, "chkTodos")
        Me.chkTodos.Name = "chkTodos"
        '
        'PanelCheck
        '
        Me.PanelCheck.BackColor = System.Drawing.Color.White
        Me.PanelCheck.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelCheck.Controls.Add(Me.chkTodos)
        Me.PanelCheck.Controls.Add(Me.lblTodos)
        resources.ApplyResources(Me.PanelCheck, "PanelCheck")
        Me.PanelCheck.Name = "PanelCheck"
        '
        'lblTodos
        '
        resources.ApplyResources(Me.lblTodos, "lblTodos")
        Me.lblTodos.Name = "lblTodos"
        '
        'PanelLista
        '
        Me.PanelLista.Controls.Add(Me.listaChequeada)
        resources.ApplyResources(Me.PanelLista, "PanelLista")
        Me.PanelLista.Name = "PanelLista"
        '
        'lblTitulo
        '
        Me.lblTitulo.AplicarGradiente = True
        Me.lblTitulo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblTitulo, "lblTitulo")
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.lblTitulo.Name = "lblTitulo"
        '
        'ListaChecks
        '
        Me.Controls.Add(Me.PanelLista)
        Me.Controls.Add(Me.PanelCheck)
        Me.Controls.Add(Me.lblTitulo)
        Me.Name = "ListaChecks"
        resources.ApplyResources(Me, "$this")
        Me.PanelCheck.ResumeLayout(False)
        Me.PanelLista.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
