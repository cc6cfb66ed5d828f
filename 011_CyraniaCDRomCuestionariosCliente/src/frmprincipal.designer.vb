<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrincipal
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
        Me.btnCuestionario = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnNuevaEmpresa = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnEnvioBE = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnSalir = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnImprimir = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnImportar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnAyuda = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnSugerencias = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.lblProteccionDatos = New System.Windows.Forms.LinkLabel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCuestionario
        '
        Me.btnCuestionario.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCuestionario.ColorBorde = System.Drawing.SystemColors.Control
        Me.btnCuestionario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCuestionario.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCuestionario.Imagen = Global.Cyrania.CDRom.Cuestionarios.ClienteCBA.My.Resources.Resources.btnCuestionario
        Me.btnCuestionario.Location = New System.Drawing.Point(13, 13)
        Me.btnCuestionario.Name = "btnCuestionario"
        Me.btnCuestionario.Size = New System.Drawing.Size(149, 48)
        Me.btnCuestionario.TabIndex = 0
        Me.btnCuestionario.Text = "Cuestionario"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnNuevaEmpresa, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCuestionario, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnEnvioBE, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSalir, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnImprimir, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnImportar, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAyuda, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSugerencias, 0, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(34, 210)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(330, 236)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'btnNuevaEmpresa
        '
        Me.btnNuevaEmpresa.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnNuevaEmpresa.ColorBorde = System.Drawing.SystemColors.Control
        Me.btnNuevaEmpresa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnNuevaEmpresa.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNuevaEmpresa.Imagen = Global.Cyrania.CDRom.Cuestionarios.ClienteCBA.My.Resources.Resources.btnNovaEmpresa
        Me.btnNuevaEmpresa.Location = New System.Drawing.Point(13, 175)
        Me.btnNuevaEmpresa.Name = "btnNuevaEmpresa"
        Me.btnNuevaEmpresa.Size = New System.Drawing.Size(149, 48)
        Me.btnNuevaEmpresa.TabIndex = 3
        Me.btnNuevaEmpresa.Text = "Nueva Empresa"
        '
        'btnEnvioBE
        '
        Me.btnEnvioBE.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnEnvioBE.ColorBorde = System.Drawing.SystemColors.Control
        Me.btnEnvioBE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnEnvioBE.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnvioBE.Imagen = Global.Cyrania.CDRom.Cuestionarios.ClienteCBA.My.Resources.Resources.btnDisquete
        Me.btnEnvioBE.Location = New System.Drawing.Point(13, 67)
        Me.btnEnvioBE.Name = "btnEnvioBE"
        Me.btnEnvioBE.RelacionTextoImagen = System.Windows.Forms.TextImageRelation.Overlay
        Me.btnEnvioBE.Size = New System.Drawing.Size(149, 48)
        Me.btnEnvioBE.TabIndex = 1
        Me.btnEnvioBE.Text = "Envío BE"
        '
        'btnSalir
        '
        Me.btnSalir.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSalir.ColorBorde = System.Drawing.SystemColors.Control
        Me.btnSalir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSalir.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.Imagen = Global.Cyrania.CDRom.Cuestionarios.ClienteCBA.My.Resources.Resources.btnSalir
        Me.btnSalir.Location = New System.Drawing.Point(168, 175)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.RelacionTextoImagen = System.Windows.Forms.TextImageRelation.Overlay
        Me.btnSalir.Size = New System.Drawing.Size(149, 48)
        Me.btnSalir.TabIndex = 7
        Me.btnSalir.Text = "Salir"
        '
        'btnImprimir
        '
        Me.btnImprimir.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImprimir.ColorBorde = System.Drawing.SystemColors.Control
        Me.btnImprimir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnImprimir.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImprimir.Imagen = Global.Cyrania.CDRom.Cuestionarios.ClienteCBA.My.Resources.Resources.btnImprimir
        Me.btnImprimir.Location = New System.Drawing.Point(168, 13)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.RelacionTextoImagen = System.Windows.Forms.TextImageRelation.Overlay
        Me.btnImprimir.Size = New System.Drawing.Size(149, 48)
        Me.btnImprimir.TabIndex = 4
        Me.btnImprimir.Text = "Imprimir"
        '
        'btnImportar
        '
        Me.btnImportar.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImportar.ColorBorde = System.Drawing.SystemColors.Control
        Me.btnImportar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnImportar.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImportar.Imagen = Global.Cyrania.CDRom.Cuestionarios.ClienteCBA.My.Resources.Resources.btnImportar
        Me.btnImportar.Location = New System.Drawing.Point(168, 67)
        Me.btnImportar.Name = "btnImportar"
        Me.btnImportar.RelacionTextoImagen = System.Windows.Forms.TextImageRelation.Overlay
        Me.btnImportar.Size = New System.Drawing.Size(149, 48)
        Me.btnImportar.TabIndex = 5
        Me.btnImportar.Text = "Importar"
        '
        'btnAyuda
        '
        Me.btnAyuda.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAyuda.ColorBorde = System.Drawing.SystemColors.Control
        Me.btnAyuda.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAyuda.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAyuda.Imagen = Global.Cyrania.CDRom.Cuestionarios.ClienteCBA.My.Resources.Resources.btnAyuda
        Me.btnAyuda.Location = New System.Drawing.Point(168, 121)
        Me.btnAyuda.Name = "btnAyuda"
        Me.btnAyuda.RelacionTextoImagen = System.Windows.Forms.TextImageRelation.Overlay
        Me.btnAyuda.Size = New System.Drawing.Size(149, 48)
        Me.btnAyuda.TabIndex = 6
        Me.btnAyuda.Text = "Ayuda"
        '
        'btnSugerencias
        '
        Me.btnSugerencias.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSugerencias.ColorBorde = System.Drawing.SystemColors.Control
        Me.btnSugerencias.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSugerencias.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSugerencias.Imagen = Global.Cyrania.CDRom.Cuestionarios.ClienteCBA.My.Resources.Resources.btnSugerencias
        Me.btnSugerencias.Location = New System.Drawing.Point(13, 121)
        Me.btnSugerencias.Name = "btnSugerencias"
        Me.btnSugerencias.Size = New System.Drawing.Size(149, 48)
        Me.btnSugerencias.TabIndex = 2
        Me.btnSugerencias.Text = "Sugerencias"
        '
        'lblProteccionDatos
        '
        Me.lblProteccionDatos.AutoSize = True
        Me.lblProteccionDatos.BackColor = System.Drawing.Color.Transparent
        Me.lblProteccionDatos.Location = New System.Drawing.Point(245, 455)
        Me.lblProteccionDatos.Name = "lblProteccionDatos"
        Me.lblProteccionDatos.Size = New System.Drawing.Size(145, 13)
        Me.lblProteccionDatos.TabIndex = 8
        Me.lblProteccionDatos.TabStop = True
        Me.lblProteccionDatos.Text = "Cláusula protección de datos"
        '
        'frmPrincipal
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackgroundImage = Global.Cyrania.CDRom.Cuestionarios.ClienteCBA.My.Resources.Resources.CBA_principal
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(398, 535)
        Me.Controls.Add(Me.lblProteccionDatos)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPrincipal"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCuestionario As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnEnvioBE As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnSalir As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnNuevaEmpresa As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnImprimir As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnImportar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnAyuda As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnSugerencias As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents lblProteccionDatos As LinkLabel
End Class
