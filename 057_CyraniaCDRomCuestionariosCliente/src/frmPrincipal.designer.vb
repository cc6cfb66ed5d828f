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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnImportar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnCuestionario = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnNuevaEmpresa = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnSugerencias = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnEnvioBE = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnSalir = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnAyuda = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnHojaCalculo = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnImprimir = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnFechas = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.lblProteccionDatos = New System.Windows.Forms.LinkLabel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnImportar, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCuestionario, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnNuevaEmpresa, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSugerencias, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnEnvioBE, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSalir, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAyuda, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnHojaCalculo, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnImprimir, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnFechas, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(31, 201)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(342, 249)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'btnImportar
        '
        Me.btnImportar.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImportar.ColorBorde = System.Drawing.SystemColors.Control
        Me.btnImportar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnImportar.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImportar.Imagen = My.Resources.Resources.btnImportar
        Me.btnImportar.Location = New System.Drawing.Point(174, 58)
        Me.btnImportar.Name = "btnImportar"
        Me.btnImportar.RelacionTextoImagen = System.Windows.Forms.TextImageRelation.Overlay
        Me.btnImportar.Size = New System.Drawing.Size(155, 39)
        Me.btnImportar.TabIndex = 3
        Me.btnImportar.Text = "Importar"
        '
        'btnCuestionario
        '
        Me.btnCuestionario.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCuestionario.ColorBorde = System.Drawing.SystemColors.Control
        Me.btnCuestionario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCuestionario.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCuestionario.Imagen = My.Resources.Resources.btnCuestionario
        Me.btnCuestionario.Location = New System.Drawing.Point(13, 13)
        Me.btnCuestionario.Name = "btnCuestionario"
        Me.btnCuestionario.RelacionTextoImagen = System.Windows.Forms.TextImageRelation.Overlay
        Me.btnCuestionario.Size = New System.Drawing.Size(155, 39)
        Me.btnCuestionario.TabIndex = 0
        Me.btnCuestionario.Text = "Cuestionario"
        '
        'btnNuevaEmpresa
        '
        Me.btnNuevaEmpresa.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnNuevaEmpresa.ColorBorde = System.Drawing.SystemColors.Control
        Me.btnNuevaEmpresa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnNuevaEmpresa.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNuevaEmpresa.Imagen = My.Resources.Resources.btnNovaEmpresa
        Me.btnNuevaEmpresa.Location = New System.Drawing.Point(13, 193)
        Me.btnNuevaEmpresa.Name = "btnNuevaEmpresa"
        Me.btnNuevaEmpresa.Size = New System.Drawing.Size(155, 43)
        Me.btnNuevaEmpresa.TabIndex = 8
        Me.btnNuevaEmpresa.Text = "Nueva Empresa"
        '
        'btnSugerencias
        '
        Me.btnSugerencias.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSugerencias.ColorBorde = System.Drawing.SystemColors.Control
        Me.btnSugerencias.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSugerencias.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSugerencias.Imagen = My.Resources.Resources.btnSugerencias
        Me.btnSugerencias.Location = New System.Drawing.Point(13, 148)
        Me.btnSugerencias.Name = "btnSugerencias"
        Me.btnSugerencias.Size = New System.Drawing.Size(155, 39)
        Me.btnSugerencias.TabIndex = 6
        Me.btnSugerencias.Text = "Sugerencias"
        '
        'btnEnvioBE
        '
        Me.btnEnvioBE.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnEnvioBE.ColorBorde = System.Drawing.SystemColors.Control
        Me.btnEnvioBE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnEnvioBE.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnvioBE.Imagen = My.Resources.Resources.btnDisquete
        Me.btnEnvioBE.Location = New System.Drawing.Point(13, 103)
        Me.btnEnvioBE.Name = "btnEnvioBE"
        Me.btnEnvioBE.RelacionTextoImagen = System.Windows.Forms.TextImageRelation.Overlay
        Me.btnEnvioBE.Size = New System.Drawing.Size(155, 39)
        Me.btnEnvioBE.TabIndex = 4
        Me.btnEnvioBE.Text = "Envío BE"
        '
        'btnSalir
        '
        Me.btnSalir.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSalir.ColorBorde = System.Drawing.SystemColors.Control
        Me.btnSalir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSalir.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.Imagen = My.Resources.Resources.btnSalir
        Me.btnSalir.Location = New System.Drawing.Point(174, 193)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.RelacionTextoImagen = System.Windows.Forms.TextImageRelation.Overlay
        Me.btnSalir.Size = New System.Drawing.Size(155, 43)
        Me.btnSalir.TabIndex = 9
        Me.btnSalir.Text = "Salir"
        '
        'btnAyuda
        '
        Me.btnAyuda.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAyuda.ColorBorde = System.Drawing.SystemColors.Control
        Me.btnAyuda.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAyuda.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAyuda.Imagen = My.Resources.Resources.btnAyuda
        Me.btnAyuda.Location = New System.Drawing.Point(174, 148)
        Me.btnAyuda.Name = "btnAyuda"
        Me.btnAyuda.RelacionTextoImagen = System.Windows.Forms.TextImageRelation.Overlay
        Me.btnAyuda.Size = New System.Drawing.Size(155, 39)
        Me.btnAyuda.TabIndex = 7
        Me.btnAyuda.Text = "Ayuda"
        '
        'btnHojaCalculo
        '
        Me.btnHojaCalculo.Alineacion = System.Drawing.ContentAlignment.MiddleRight
        Me.btnHojaCalculo.ColorBorde = System.Drawing.SystemColors.Control
        Me.btnHojaCalculo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnHojaCalculo.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHojaCalculo.Imagen = My.Resources.Resources.btnHojaCalculo
        Me.btnHojaCalculo.Location = New System.Drawing.Point(174, 103)
        Me.btnHojaCalculo.Name = "btnHojaCalculo"
        Me.btnHojaCalculo.RelacionTextoImagen = System.Windows.Forms.TextImageRelation.Overlay
        Me.btnHojaCalculo.Size = New System.Drawing.Size(155, 39)
        Me.btnHojaCalculo.TabIndex = 5
        Me.btnHojaCalculo.Text = "Hoja de cálculo"
        '
        'btnImprimir
        '
        Me.btnImprimir.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnImprimir.ColorBorde = System.Drawing.SystemColors.Control
        Me.btnImprimir.ColorFondo = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.btnImprimir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnImprimir.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImprimir.Imagen = My.Resources.Resources.btnImprimir
        Me.btnImprimir.Location = New System.Drawing.Point(174, 13)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.RelacionTextoImagen = System.Windows.Forms.TextImageRelation.Overlay
        Me.btnImprimir.Size = New System.Drawing.Size(155, 39)
        Me.btnImprimir.TabIndex = 1
        Me.btnImprimir.Text = "Imprimir"
        '
        'btnFechas
        '
        Me.btnFechas.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnFechas.ColorBorde = System.Drawing.SystemColors.Control
        Me.btnFechas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnFechas.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFechas.Imagen = My.Resources.Resources.btnFechas
        Me.btnFechas.Location = New System.Drawing.Point(13, 58)
        Me.btnFechas.Name = "btnFechas"
        Me.btnFechas.RelacionTextoImagen = System.Windows.Forms.TextImageRelation.Overlay
        Me.btnFechas.Size = New System.Drawing.Size(155, 39)
        Me.btnFechas.TabIndex = 2
        Me.btnFechas.Text = "Fechas"
        '
        'lblProteccionDatos
        '
        Me.lblProteccionDatos.AutoSize = True
        Me.lblProteccionDatos.BackColor = System.Drawing.Color.Transparent
        Me.lblProteccionDatos.Location = New System.Drawing.Point(242, 457)
        Me.lblProteccionDatos.Name = "lblProteccionDatos"
        Me.lblProteccionDatos.Size = New System.Drawing.Size(145, 13)
        Me.lblProteccionDatos.TabIndex = 9
        Me.lblProteccionDatos.TabStop = True
        Me.lblProteccionDatos.Text = "Cláusula protección de datos"
        '
        'frmPrincipal
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackgroundImage = My.Resources.Resources.CBT_principal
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
    Friend WithEvents btnHojaCalculo As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnAyuda As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnSugerencias As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnFechas As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnImportar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents lblProteccionDatos As System.Windows.Forms.LinkLabel
End Class
