Namespace CNAE
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeleccionCnae25 : Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeleccionCnae25))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblUrl = New System.Windows.Forms.LinkLabel
        Me.lblInfo = New System.Windows.Forms.Label
        Me.pnFiltros = New System.Windows.Forms.Panel
        Me.cbCodigo25 = New System.Windows.Forms.ComboBox
        Me.toolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.bSeleccionar = New System.Windows.Forms.Button
        Me.bCancelar = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.pnFiltros.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.lblUrl)
        Me.Panel1.Controls.Add(Me.lblInfo)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'lblUrl
        '
        resources.ApplyResources(Me.lblUrl, "lblUrl")
        Me.lblUrl.Name = "lblUrl"
        Me.lblUrl.TabStop = True
        '
        'lblInfo
        '
        resources.ApplyResources(Me.lblInfo, "lblInfo")
        Me.lblInfo.Name = "lblInfo"
        '
        'pnFiltros
        '
        Me.pnFiltros.BackColor = System.Drawing.SystemColors.Control
        Me.pnFiltros.Controls.Add(Me.cbCodigo25)
        resources.ApplyResources(Me.pnFiltros, "pnFiltros")
        Me.pnFiltros.Name = "pnFiltros"
        '
        'cbCodigo25
        '
        resources.ApplyResources(Me.cbCodigo25, "cbCodigo25")
        Me.cbCodigo25.Name = "cbCodigo25"
        '
        'bSeleccionar
        '
        Me.bSeleccionar.Enabled = False
        resources.ApplyResources(Me.bSeleccionar, "bSeleccionar")
        Me.bSeleccionar.Name = "bSeleccionar"
        '
        'bCancelar
        '
        resources.ApplyResources(Me.bCancelar, "bCancelar")
        Me.bCancelar.Name = "bCancelar"
        '
        'frmSeleccionCnae25
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnFiltros)
        Me.Controls.Add(Me.bSeleccionar)
        Me.Controls.Add(Me.bCancelar)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeleccionCnae25"
        Me.Panel1.ResumeLayout(False)
        Me.pnFiltros.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents lblUrl As System.Windows.Forms.LinkLabel
    Private WithEvents lblInfo As System.Windows.Forms.Label
    Private WithEvents pnFiltros As System.Windows.Forms.Panel
    Private WithEvents cbCodigo25 As System.Windows.Forms.ComboBox
    Private WithEvents toolTips As System.Windows.Forms.ToolTip
    Private WithEvents bSeleccionar As System.Windows.Forms.Button
    Private WithEvents bCancelar As System.Windows.Forms.Button
End Class
End Namespace
