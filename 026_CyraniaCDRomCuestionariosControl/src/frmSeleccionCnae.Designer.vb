<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeleccionCnae
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeleccionCnae))
        Me.tbControl = New System.Windows.Forms.TabControl()
        Me.tpActividadesTratadas = New System.Windows.Forms.TabPage()
        Me.treeCnaes = New System.Windows.Forms.TreeView()
        Me.listaImagenes = New System.Windows.Forms.ImageList(Me.components)
        Me.tpActividadesExcluidas = New System.Windows.Forms.TabPage()
        Me.txtActividadesExcluidas = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.tbControl.SuspendLayout()
        Me.tpActividadesTratadas.SuspendLayout()
        Me.tpActividadesExcluidas.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbControl
        '
        Me.tbControl.Controls.Add(Me.tpActividadesTratadas)
        Me.tbControl.Controls.Add(Me.tpActividadesExcluidas)
        Me.tbControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbControl.Location = New System.Drawing.Point(0, 0)
        Me.tbControl.Name = "tbControl"
        Me.tbControl.SelectedIndex = 0
        Me.tbControl.Size = New System.Drawing.Size(637, 436)
        Me.tbControl.TabIndex = 0
        '
        'tpActividadesTratadas
        '
        Me.tpActividadesTratadas.Controls.Add(Me.treeCnaes)
        Me.tpActividadesTratadas.Location = New System.Drawing.Point(4, 22)
        Me.tpActividadesTratadas.Name = "tpActividadesTratadas"
        Me.tpActividadesTratadas.Padding = New System.Windows.Forms.Padding(3)
        Me.tpActividadesTratadas.Size = New System.Drawing.Size(629, 410)
        Me.tpActividadesTratadas.TabIndex = 0
        Me.tpActividadesTratadas.Text = "Actividades tratadas"
        Me.tpActividadesTratadas.UseVisualStyleBackColor = True
        '
        'treeCnaes
        '
        Me.treeCnaes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeCnaes.ImageIndex = 0
        Me.treeCnaes.ImageList = Me.listaImagenes
        Me.treeCnaes.Location = New System.Drawing.Point(3, 3)
        Me.treeCnaes.Name = "treeCnaes"
        Me.treeCnaes.SelectedImageIndex = 0
        Me.treeCnaes.Size = New System.Drawing.Size(623, 404)
        Me.treeCnaes.TabIndex = 0
        '
        'listaImagenes
        '
        Me.listaImagenes.ImageStream = CType(resources.GetObject("listaImagenes.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.listaImagenes.TransparentColor = System.Drawing.Color.Transparent
        Me.listaImagenes.Images.SetKeyName(0, "CarpetaAbierta.bmp")
        Me.listaImagenes.Images.SetKeyName(1, "SeleccionCnae.bmp")
        '
        'tpActividadesExcluidas
        '
        Me.tpActividadesExcluidas.Controls.Add(Me.txtActividadesExcluidas)
        Me.tpActividadesExcluidas.Location = New System.Drawing.Point(4, 22)
        Me.tpActividadesExcluidas.Name = "tpActividadesExcluidas"
        Me.tpActividadesExcluidas.Padding = New System.Windows.Forms.Padding(3)
        Me.tpActividadesExcluidas.Size = New System.Drawing.Size(629, 371)
        Me.tpActividadesExcluidas.TabIndex = 1
        Me.tpActividadesExcluidas.Text = "Actividades excluidas"
        Me.tpActividadesExcluidas.UseVisualStyleBackColor = True
        '
        'txtActividadesExcluidas
        '
        Me.txtActividadesExcluidas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtActividadesExcluidas.Location = New System.Drawing.Point(3, 3)
        Me.txtActividadesExcluidas.Multiline = True
        Me.txtActividadesExcluidas.Name = "txtActividadesExcluidas"
        Me.txtActividadesExcluidas.ReadOnly = True
        Me.txtActividadesExcluidas.Size = New System.Drawing.Size(623, 365)
        Me.txtActividadesExcluidas.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnAceptar)
        Me.Panel1.Controls.Add(Me.btnCancelar)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 436)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(637, 40)
        Me.Panel1.TabIndex = 1
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.Location = New System.Drawing.Point(216, 7)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(75, 27)
        Me.btnAceptar.TabIndex = 5
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Estandar
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(308, 7)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(75, 27)
        Me.btnCancelar.TabIndex = 4
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.CancelaSalir
        '
        'frmSeleccionCnae
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(637, 476)
        Me.Controls.Add(Me.tbControl)
        Me.Controls.Add(Me.Panel1)
        Me.MinimizeBox = False
        Me.Name = "frmSeleccionCnae"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Clasificación Nacional de Actividades Económicas CNAE-93)"
        Me.tbControl.ResumeLayout(False)
        Me.tpActividadesTratadas.ResumeLayout(False)
        Me.tpActividadesExcluidas.ResumeLayout(False)
        Me.tpActividadesExcluidas.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbControl As System.Windows.Forms.TabControl
    Friend WithEvents tpActividadesTratadas As System.Windows.Forms.TabPage
    Friend WithEvents tpActividadesExcluidas As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents treeCnaes As System.Windows.Forms.TreeView
    Friend WithEvents listaImagenes As System.Windows.Forms.ImageList
    Friend WithEvents txtActividadesExcluidas As System.Windows.Forms.TextBox
End Class
