Partial Class usrResultadoTestConjuntos
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents BarraHerramientas As System.Windows.Forms.ToolStrip
    Friend WithEvents tlbLblSITU As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tlbBtnTodoTest As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlbBtnSeleccionados As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlbBtnDetalleRegla As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlbBtnImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlbBtnExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlbBtnSalir As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlbTxtSITU As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents tcDocumentos As System.Windows.Forms.TabControl
    Friend WithEvents tpDocumentos As System.Windows.Forms.TabPage
    Friend WithEvents tlbBtnAyudaDepuracion As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlbBtnInfExpReglas As System.Windows.Forms.ToolStripButton

    ''' <summary> Necesario para el diseñador. </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Limpiar los recursos que se estén utilizando.
    ''' </summary>
    ''' <param name="disposing">true si los recursos administrados se deben eliminar; false en caso contrario.</param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then

            'desconectar los eventos de todas las ventanas
            For Each tp As TabPage In tabCtl.TabPages
                For Each ctr As Control In tp.Controls
                    If TypeOf (ctr) Is usrResultadoTestReglas Then
                        RemoveHandler CType(ctr, usrResultadoTestReglas).RefrescarResultadoTestEv, AddressOf RefrescarResultadoTestEvento
                    End If
                Next
            Next

            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents tabCtl As System.Windows.Forms.TabControl
    Friend WithEvents tpGlobal As System.Windows.Forms.TabPage
    Friend WithEvents rjDatos As Galvelor.GARRATRA.Controles.Rejilla.Rejilla

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrResultadoTestConjuntos))
        Me.tabCtl = New System.Windows.Forms.TabControl
        Me.tpGlobal = New System.Windows.Forms.TabPage
        Me.rjDatos = New Galvelor.GARRATRA.Controles.Rejilla.Rejilla
        Me.BarraHerramientas = New System.Windows.Forms.ToolStrip
        Me.tlbLblSITU = New System.Windows.Forms.ToolStripLabel
        Me.tlbTxtSITU = New System.Windows.Forms.ToolStripTextBox
        Me.tlbBtnTodoTest = New System.Windows.Forms.ToolStripButton
        Me.tlbBtnSeleccionados = New System.Windows.Forms.ToolStripButton
        Me.tlbBtnDetalleRegla = New System.Windows.Forms.ToolStripButton
        Me.tlbBtnImprimir = New System.Windows.Forms.ToolStripButton
        Me.tlbBtnExcel = New System.Windows.Forms.ToolStripButton
        Me.tlbBtnInfExpReglas = New System.Windows.Forms.ToolStripButton
        Me.tlbBtnSalir = New System.Windows.Forms.ToolStripButton
        Me.tcDocumentos = New System.Windows.Forms.TabControl
        Me.tpDocumentos = New System.Windows.Forms.TabPage
        Me.tlbBtnAyudaDepuracion = New System.Windows.Forms.ToolStripButton
        Me.tabCtl.SuspendLayout()
        Me.tpGlobal.SuspendLayout()
        Me.BarraHerramientas.SuspendLayout()
        Me.tcDocumentos.SuspendLayout()
        Me.tpDocumentos.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabCtl
        '
        Me.tabCtl.Controls.Add(Me.tpGlobal)
        Me.tabCtl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabCtl.Location = New System.Drawing.Point(3, 3)
        Me.tabCtl.Margin = New System.Windows.Forms.Padding(0)
        Me.tabCtl.Name = "tabCtl"
        Me.tabCtl.SelectedIndex = 0
        Me.tabCtl.Size = New System.Drawing.Size(655, 398)
        Me.tabCtl.TabIndex = 0
        Me.tabCtl.TabStop = False
        '
        'tpGlobal
        '
        Me.tpGlobal.Controls.Add(Me.rjDatos)
        Me.tpGlobal.Location = New System.Drawing.Point(4, 22)
        Me.tpGlobal.Name = "tpGlobal"
        Me.tpGlobal.Size = New System.Drawing.Size(647, 372)
        Me.tpGlobal.TabIndex = 0
        Me.tpGlobal.Text = "Global"
        Me.tpGlobal.UseVisualStyleBackColor = True
        '
        'rjDatos
        '
        Me.rjDatos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rjDatos.Location = New System.Drawing.Point(0, 0)
        Me.rjDatos.Name = "rjDatos"
        Me.rjDatos.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.rjDatos.Propiedades.SeleccionMultiple = False
        Me.rjDatos.Propiedades.TituloRejilla = "Depuración - Global"
        Me.rjDatos.ReadOnly = False
        Me.rjDatos.Size = New System.Drawing.Size(647, 372)
        Me.rjDatos.TabIndex = 2
        '
        'BarraHerramientas
        '
        Me.BarraHerramientas.Dock = System.Windows.Forms.DockStyle.Left
        Me.BarraHerramientas.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.BarraHerramientas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlbLblSITU, Me.tlbTxtSITU, Me.tlbBtnTodoTest, Me.tlbBtnSeleccionados, Me.tlbBtnDetalleRegla, Me.tlbBtnImprimir, Me.tlbBtnExcel, Me.tlbBtnInfExpReglas, Me.tlbBtnAyudaDepuracion, Me.tlbBtnSalir})
        Me.BarraHerramientas.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.BarraHerramientas.Location = New System.Drawing.Point(0, 4)
        Me.BarraHerramientas.Name = "BarraHerramientas"
        Me.BarraHerramientas.Size = New System.Drawing.Size(32, 412)
        Me.BarraHerramientas.TabIndex = 27
        Me.BarraHerramientas.Text = "ToolStrip1"
        '
        'tlbLblSITU
        '
        Me.tlbLblSITU.Name = "tlbLblSITU"
        Me.tlbLblSITU.Size = New System.Drawing.Size(29, 13)
        Me.tlbLblSITU.Text = "SITU"
        '
        'tlbTxtSITU
        '
        Me.tlbTxtSITU.BackColor = System.Drawing.Color.White
        Me.tlbTxtSITU.Name = "tlbTxtSITU"
        Me.tlbTxtSITU.ReadOnly = True
        Me.tlbTxtSITU.Size = New System.Drawing.Size(27, 21)
        Me.tlbTxtSITU.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tlbBtnTodoTest
        '
        Me.tlbBtnTodoTest.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlbBtnTodoTest.Image = CType(resources.GetObject("tlbBtnTodoTest.Image"), System.Drawing.Image)
        Me.tlbBtnTodoTest.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlbBtnTodoTest.Name = "tlbBtnTodoTest"
        Me.tlbBtnTodoTest.Size = New System.Drawing.Size(29, 20)
        Me.tlbBtnTodoTest.Text = "Ejecutar todo el test"
        '
        'tlbBtnSeleccionados
        '
        Me.tlbBtnSeleccionados.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlbBtnSeleccionados.Image = CType(resources.GetObject("tlbBtnSeleccionados.Image"), System.Drawing.Image)
        Me.tlbBtnSeleccionados.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlbBtnSeleccionados.Name = "tlbBtnSeleccionados"
        Me.tlbBtnSeleccionados.Size = New System.Drawing.Size(29, 20)
        Me.tlbBtnSeleccionados.Text = "Ejecutar los conjuntos seleccionados"
        '
        'tlbBtnDetalleRegla
        '
        Me.tlbBtnDetalleRegla.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlbBtnDetalleRegla.Image = CType(resources.GetObject("tlbBtnDetalleRegla.Image"), System.Drawing.Image)
        Me.tlbBtnDetalleRegla.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlbBtnDetalleRegla.Name = "tlbBtnDetalleRegla"
        Me.tlbBtnDetalleRegla.Size = New System.Drawing.Size(29, 20)
        Me.tlbBtnDetalleRegla.Text = "Detalle de regla"
        '
        'tlbBtnImprimir
        '
        Me.tlbBtnImprimir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlbBtnImprimir.Image = CType(resources.GetObject("tlbBtnImprimir.Image"), System.Drawing.Image)
        Me.tlbBtnImprimir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlbBtnImprimir.Name = "tlbBtnImprimir"
        Me.tlbBtnImprimir.Size = New System.Drawing.Size(29, 20)
        Me.tlbBtnImprimir.Text = "Imprimir rejilla activa"
        '
        'tlbBtnExcel
        '
        Me.tlbBtnExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlbBtnExcel.Image = CType(resources.GetObject("tlbBtnExcel.Image"), System.Drawing.Image)
        Me.tlbBtnExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlbBtnExcel.Name = "tlbBtnExcel"
        Me.tlbBtnExcel.Size = New System.Drawing.Size(29, 20)
        Me.tlbBtnExcel.Text = "Exportar códigos de reglas incumplidas a Excel"
        '
        'tlbBtnInfExpReglas
        '
        Me.tlbBtnInfExpReglas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlbBtnInfExpReglas.Image = CType(resources.GetObject("tlbBtnInfExpReglas.Image"), System.Drawing.Image)
        Me.tlbBtnInfExpReglas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlbBtnInfExpReglas.Name = "tlbBtnInfExpReglas"
        Me.tlbBtnInfExpReglas.Size = New System.Drawing.Size(29, 20)
        Me.tlbBtnInfExpReglas.Text = "Informe de explicaciones de relaciones"
        Me.tlbBtnInfExpReglas.ToolTipText = "Informe de explicaciones de relaciones"
        '
        'tlbBtnSalir
        '
        Me.tlbBtnSalir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlbBtnSalir.Image = CType(resources.GetObject("tlbBtnSalir.Image"), System.Drawing.Image)
        Me.tlbBtnSalir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlbBtnSalir.Name = "tlbBtnSalir"
        Me.tlbBtnSalir.Size = New System.Drawing.Size(29, 20)
        Me.tlbBtnSalir.Text = "Salir de la depuración"
        '
        'tcDocumentos
        '
        Me.tcDocumentos.Alignment = System.Windows.Forms.TabAlignment.Left
        Me.tcDocumentos.Controls.Add(Me.tpDocumentos)
        Me.tcDocumentos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcDocumentos.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tcDocumentos.Location = New System.Drawing.Point(32, 4)
        Me.tcDocumentos.Margin = New System.Windows.Forms.Padding(0)
        Me.tcDocumentos.Multiline = True
        Me.tcDocumentos.Name = "tcDocumentos"
        Me.tcDocumentos.SelectedIndex = 0
        Me.tcDocumentos.Size = New System.Drawing.Size(688, 412)
        Me.tcDocumentos.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tcDocumentos.TabIndex = 28
        '
        'tpDocumentos
        '
        Me.tpDocumentos.Controls.Add(Me.tabCtl)
        Me.tpDocumentos.Location = New System.Drawing.Point(23, 4)
        Me.tpDocumentos.Name = "tpDocumentos"
        Me.tpDocumentos.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDocumentos.Size = New System.Drawing.Size(661, 404)
        Me.tpDocumentos.TabIndex = 0
        Me.tpDocumentos.Text = "Test"
        Me.tpDocumentos.UseVisualStyleBackColor = True
        '
        'tlbBtnAyudaDepuracion
        '
        Me.tlbBtnAyudaDepuracion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlbBtnAyudaDepuracion.Image = CType(resources.GetObject("tlbBtnAyudaDepuracion.Image"), System.Drawing.Image)
        Me.tlbBtnAyudaDepuracion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlbBtnAyudaDepuracion.Name = "tlbBtnAyudaDepuracion"
        Me.tlbBtnAyudaDepuracion.Size = New System.Drawing.Size(29, 20)
        Me.tlbBtnAyudaDepuracion.Text = "Ayuda de depuración"
        '
        'usrResultadoTestConjuntos
        '
        Me.Controls.Add(Me.tcDocumentos)
        Me.Controls.Add(Me.BarraHerramientas)
        Me.Name = "usrResultadoTestConjuntos"
        Me.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.Size = New System.Drawing.Size(720, 416)
        Me.tabCtl.ResumeLayout(False)
        Me.tpGlobal.ResumeLayout(False)
        Me.BarraHerramientas.ResumeLayout(False)
        Me.BarraHerramientas.PerformLayout()
        Me.tcDocumentos.ResumeLayout(False)
        Me.tpDocumentos.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
