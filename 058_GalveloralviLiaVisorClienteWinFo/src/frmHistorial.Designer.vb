<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHistorial
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panelControles = New System.Windows.Forms.Panel
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.colOrdre = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colOperacio = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colResultat = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colEditar = New System.Windows.Forms.DataGridViewImageColumn
        Me.colEsborrar = New System.Windows.Forms.DataGridViewImageColumn
        Me.lblClave = New System.Windows.Forms.Label
        Me.panelBotones = New System.Windows.Forms.Panel
        Me.btnAceptar = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.lblValorFinal = New System.Windows.Forms.Label
        Me.btnBorrarTodo = New System.Windows.Forms.Button
        Me.lblValor = New System.Windows.Forms.Label
        Me.panelControles.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelBotones.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelControles
        '
        Me.panelControles.Controls.Add(Me.DataGridView1)
        Me.panelControles.Controls.Add(Me.lblClave)
        Me.panelControles.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelControles.Location = New System.Drawing.Point(0, 0)
        Me.panelControles.Name = "panelControles"
        Me.panelControles.Size = New System.Drawing.Size(698, 270)
        Me.panelControles.TabIndex = 0
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colOrdre, Me.colOperacio, Me.colResultat, Me.colEditar, Me.colEsborrar})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 38)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Size = New System.Drawing.Size(698, 232)
        Me.DataGridView1.TabIndex = 28
        '
        'colOrdre
        '
        Me.colOrdre.HeaderText = "Orden"
        Me.colOrdre.Name = "colOrdre"
        Me.colOrdre.ReadOnly = True
        Me.colOrdre.Width = 50
        '
        'colOperacio
        '
        Me.colOperacio.HeaderText = "Operación parcial"
        Me.colOperacio.Name = "colOperacio"
        Me.colOperacio.ReadOnly = True
        Me.colOperacio.Width = 425
        '
        'colResultat
        '
        Me.colResultat.HeaderText = "Resultado"
        Me.colResultat.Name = "colResultat"
        Me.colResultat.ReadOnly = True
        '
        'colEditar
        '
        Me.colEditar.HeaderText = "Editar"
        Me.colEditar.Image = Global.Galvelor.alviLia.Visor.ClienteWinForms.My.Resources.Resources.Editar
        Me.colEditar.Name = "colEditar"
        Me.colEditar.ReadOnly = True
        Me.colEditar.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colEditar.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colEditar.Width = 50
        '
        'colEsborrar
        '
        Me.colEsborrar.HeaderText = "Eliminar"
        Me.colEsborrar.Image = Global.Galvelor.alviLia.Visor.ClienteWinForms.My.Resources.Resources.Eliminar
        Me.colEsborrar.Name = "colEsborrar"
        Me.colEsborrar.ReadOnly = True
        Me.colEsborrar.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colEsborrar.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colEsborrar.Width = 50
        '
        'lblClave
        '
        Me.lblClave.BackColor = System.Drawing.Color.White
        Me.lblClave.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblClave.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblClave.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClave.Location = New System.Drawing.Point(0, 0)
        Me.lblClave.Name = "lblClave"
        Me.lblClave.Padding = New System.Windows.Forms.Padding(4)
        Me.lblClave.Size = New System.Drawing.Size(698, 38)
        Me.lblClave.TabIndex = 27
        Me.lblClave.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelBotones
        '
        Me.panelBotones.Controls.Add(Me.btnAceptar)
        Me.panelBotones.Controls.Add(Me.btnCancelar)
        Me.panelBotones.Controls.Add(Me.lblValorFinal)
        Me.panelBotones.Controls.Add(Me.btnBorrarTodo)
        Me.panelBotones.Controls.Add(Me.lblValor)
        Me.panelBotones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelBotones.Location = New System.Drawing.Point(0, 270)
        Me.panelBotones.Name = "panelBotones"
        Me.panelBotones.Size = New System.Drawing.Size(698, 41)
        Me.panelBotones.TabIndex = 1
        '
        'btnAceptar
        '
        Me.btnAceptar.Image = Global.Galvelor.alviLia.Visor.ClienteWinForms.My.Resources.Resources.Acceptar
        Me.btnAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAceptar.Location = New System.Drawing.Point(516, 9)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(80, 23)
        Me.btnAceptar.TabIndex = 12
        Me.btnAceptar.Text = "&Aceptar"
        Me.btnAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Image = Global.Galvelor.alviLia.Visor.ClienteWinForms.My.Resources.Resources.Cancelar
        Me.btnCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancelar.Location = New System.Drawing.Point(608, 9)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(80, 23)
        Me.btnCancelar.TabIndex = 11
        Me.btnCancelar.Text = "&Cancelar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'lblValorFinal
        '
        Me.lblValorFinal.AutoSize = True
        Me.lblValorFinal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValorFinal.Location = New System.Drawing.Point(12, 14)
        Me.lblValorFinal.Name = "lblValorFinal"
        Me.lblValorFinal.Size = New System.Drawing.Size(70, 16)
        Me.lblValorFinal.TabIndex = 2
        Me.lblValorFinal.Text = "Valor final:"
        '
        'btnBorrarTodo
        '
        Me.btnBorrarTodo.Location = New System.Drawing.Point(410, 9)
        Me.btnBorrarTodo.Name = "btnBorrarTodo"
        Me.btnBorrarTodo.Size = New System.Drawing.Size(81, 23)
        Me.btnBorrarTodo.TabIndex = 1
        Me.btnBorrarTodo.Text = "&Borrar todo"
        Me.btnBorrarTodo.UseVisualStyleBackColor = True
        '
        'lblValor
        '
        Me.lblValor.AutoSize = True
        Me.lblValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValor.Location = New System.Drawing.Point(88, 12)
        Me.lblValor.Name = "lblValor"
        Me.lblValor.Size = New System.Drawing.Size(16, 18)
        Me.lblValor.TabIndex = 3
        Me.lblValor.Text = "0"
        '
        'frmHistorial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(698, 311)
        Me.Controls.Add(Me.panelBotones)
        Me.Controls.Add(Me.panelControles)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHistorial"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Historial de operaciones de la clave"
        Me.panelControles.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelBotones.ResumeLayout(False)
        Me.panelBotones.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelControles As System.Windows.Forms.Panel
    Friend WithEvents panelBotones As System.Windows.Forms.Panel
    Friend WithEvents lblClave As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnBorrarTodo As System.Windows.Forms.Button
    Friend WithEvents lblValor As System.Windows.Forms.Label
    Friend WithEvents lblValorFinal As System.Windows.Forms.Label
    Friend WithEvents colOrdre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOperacio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colResultat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEditar As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colEsborrar As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
End Class
