<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrFicherosAdjuntos
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.btnActualizar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.panelInferior = New System.Windows.Forms.Panel
        Me.lblTrimestre = New System.Windows.Forms.Label
        Me.btnAnadirFichero = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnEliminarFichero = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnVerFichero = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnSalir = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.panelSuperior = New System.Windows.Forms.Panel
        Me.rejillaFicheros = New Galvelor.GARRATRA.Controles.Rejilla.Rejilla
        Me.panelInferior.SuspendLayout()
        Me.panelSuperior.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnActualizar
        '
        Me.btnActualizar.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnActualizar.Location = New System.Drawing.Point(0, 0)
        Me.btnActualizar.Name = "btnActualizar"
        Me.btnActualizar.Size = New System.Drawing.Size(97, 27)
        Me.btnActualizar.TabIndex = 0
        Me.btnActualizar.Text = "Actualizar"
        Me.btnActualizar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Actualizar
        '
        'panelInferior
        '
        Me.panelInferior.Controls.Add(Me.lblTrimestre)
        Me.panelInferior.Controls.Add(Me.btnAnadirFichero)
        Me.panelInferior.Controls.Add(Me.Panel3)
        Me.panelInferior.Controls.Add(Me.btnEliminarFichero)
        Me.panelInferior.Controls.Add(Me.Panel2)
        Me.panelInferior.Controls.Add(Me.btnVerFichero)
        Me.panelInferior.Controls.Add(Me.Panel1)
        Me.panelInferior.Controls.Add(Me.btnSalir)
        Me.panelInferior.Controls.Add(Me.btnActualizar)
        Me.panelInferior.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelInferior.Location = New System.Drawing.Point(0, 255)
        Me.panelInferior.Name = "panelInferior"
        Me.panelInferior.Size = New System.Drawing.Size(748, 27)
        Me.panelInferior.TabIndex = 1
        '
        'lblTrimestre
        '
        Me.lblTrimestre.AutoSize = True
        Me.lblTrimestre.BackColor = System.Drawing.Color.MediumBlue
        Me.lblTrimestre.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrimestre.ForeColor = System.Drawing.Color.White
        Me.lblTrimestre.Location = New System.Drawing.Point(112, 3)
        Me.lblTrimestre.Name = "lblTrimestre"
        Me.lblTrimestre.Padding = New System.Windows.Forms.Padding(3)
        Me.lblTrimestre.Size = New System.Drawing.Size(84, 22)
        Me.lblTrimestre.TabIndex = 8
        Me.lblTrimestre.Text = "TRIMESTRE"
        Me.lblTrimestre.Visible = False
        '
        'btnAnadirFichero
        '
        Me.btnAnadirFichero.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAnadirFichero.Location = New System.Drawing.Point(276, 0)
        Me.btnAnadirFichero.Name = "btnAnadirFichero"
        Me.btnAnadirFichero.Size = New System.Drawing.Size(119, 27)
        Me.btnAnadirFichero.TabIndex = 4
        Me.btnAnadirFichero.Text = "Añadir fichero"
        Me.btnAnadirFichero.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(395, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(6, 27)
        Me.Panel3.TabIndex = 7
        '
        'btnEliminarFichero
        '
        Me.btnEliminarFichero.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnEliminarFichero.Location = New System.Drawing.Point(401, 0)
        Me.btnEliminarFichero.Name = "btnEliminarFichero"
        Me.btnEliminarFichero.Size = New System.Drawing.Size(119, 27)
        Me.btnEliminarFichero.TabIndex = 3
        Me.btnEliminarFichero.Text = "Eliminar fichero"
        Me.btnEliminarFichero.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Eliminar
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(520, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(6, 27)
        Me.Panel2.TabIndex = 6
        '
        'btnVerFichero
        '
        Me.btnVerFichero.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnVerFichero.Location = New System.Drawing.Point(526, 0)
        Me.btnVerFichero.Name = "btnVerFichero"
        Me.btnVerFichero.Size = New System.Drawing.Size(119, 27)
        Me.btnVerFichero.TabIndex = 2
        Me.btnVerFichero.Text = "Ver fichero"
        Me.btnVerFichero.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Ver
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(645, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(6, 27)
        Me.Panel1.TabIndex = 5
        '
        'btnSalir
        '
        Me.btnSalir.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSalir.Location = New System.Drawing.Point(651, 0)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(97, 27)
        Me.btnSalir.TabIndex = 1
        Me.btnSalir.Text = "Salir"
        Me.btnSalir.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Salir
        '
        'panelSuperior
        '
        Me.panelSuperior.Controls.Add(Me.rejillaFicheros)
        Me.panelSuperior.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelSuperior.Location = New System.Drawing.Point(0, 0)
        Me.panelSuperior.Name = "panelSuperior"
        Me.panelSuperior.Size = New System.Drawing.Size(748, 255)
        Me.panelSuperior.TabIndex = 2
        '
        'rejillaFicheros
        '
        Me.rejillaFicheros.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rejillaFicheros.IndiceActualEnVista = -1
        Me.rejillaFicheros.Location = New System.Drawing.Point(0, 0)
        Me.rejillaFicheros.Name = "rejillaFicheros"
        Me.rejillaFicheros.Size = New System.Drawing.Size(748, 255)
        Me.rejillaFicheros.TabIndex = 0
        '
        'usrFicherosAdjuntos
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.panelSuperior)
        Me.Controls.Add(Me.panelInferior)
        Me.Name = "usrFicherosAdjuntos"
        Me.Size = New System.Drawing.Size(748, 282)
        Me.panelInferior.ResumeLayout(False)
        Me.panelInferior.PerformLayout()
        Me.panelSuperior.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnActualizar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents panelInferior As System.Windows.Forms.Panel
    Friend WithEvents btnAnadirFichero As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnEliminarFichero As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnVerFichero As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnSalir As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents panelSuperior As System.Windows.Forms.Panel
    Friend WithEvents rejillaFicheros As Galvelor.GARRATRA.Controles.Rejilla.Rejilla
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTrimestre As System.Windows.Forms.Label

End Class
