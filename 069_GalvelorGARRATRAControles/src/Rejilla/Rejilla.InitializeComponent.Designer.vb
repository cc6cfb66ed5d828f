Namespace Rejilla
Partial Class Rejilla
    Inherits System.Windows.Forms.UserControl
#Region " Código generado por el Diseñador de Windows Forms "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Rejilla))
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Splittr = New System.Windows.Forms.Splitter()
        Me.BarraPrincipal = New System.Windows.Forms.ToolStrip()
        Me.btnAyuda = New System.Windows.Forms.ToolStripButton()
        Me.btnRefrescar = New System.Windows.Forms.ToolStripButton()
        Me.btnImprimir = New System.Windows.Forms.ToolStripButton()
        Me.btnBuscar = New System.Windows.Forms.ToolStripSplitButton()
        Me.MnBuscarEnLaColumnaActiva = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnBuscarEnTodaLaRejilla = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnSeparador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnDeArribaAAbajo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnDeAbajoAArriba = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnSeparador2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnSeaExactamente = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnContenga = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnEmpieceCon = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnAcabeCon = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtBuscar = New System.Windows.Forms.ToolStripTextBox()
        Me.btnColumnas = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btnAgrupacion = New System.Windows.Forms.ToolStripSplitButton()
        Me.btnFiltro = New System.Windows.Forms.ToolStripSplitButton()
        Me.btnConfiguracion = New System.Windows.Forms.ToolStripDropDownButton()
        Me.MnCargarConfPorDefecto = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnCargarConfFichero = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnRestablecerConf = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnSeparadorConf = New System.Windows.Forms.ToolStripSeparator()
        Me.MnGuardarConfPorDefecto = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnGuardarConfFichero = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripLabelEspaiInicial = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripTitulo = New System.Windows.Forms.ToolStripLabel()
        Me.ctxMenuRejilla = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tlCopiarCelda = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlCopiarFila = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlCopiarFilas = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlCopiarColumna = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlCopiarRejilla = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlSeparadorAjustarAlturaFilas = New System.Windows.Forms.ToolStripSeparator()
        Me.tlAjustarAlturaFilas = New System.Windows.Forms.ToolStripMenuItem()
        Me.statusPanel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stBarraProgreso = New System.Windows.Forms.ToolStripProgressBar()
        Me.statusPanel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusPanel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stBarraEstado = New System.Windows.Forms.StatusStrip()
        Me.BarraAgrupaciones = New System.Windows.Forms.ToolStrip()
        Me.dtGrid = New Galvelor.GARRATRA.Controles.Rejilla.DataGrid.DragDropGrid()
        Me.ArbolAgr = New Galvelor.GARRATRA.Controles.Rejilla.Agrupaciones.ArbolAgrupacion()
        Me.BarraPrincipal.SuspendLayout()
        Me.ctxMenuRejilla.SuspendLayout()
        Me.stBarraEstado.SuspendLayout()
        CType(Me.dtGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Splittr
        '
        resources.ApplyResources(Me.Splittr, "Splittr")
        Me.Splittr.Name = "Splittr"
        Me.Splittr.TabStop = False
        '
        'BarraPrincipal
        '
        Me.BarraPrincipal.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.BarraPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAyuda, Me.btnRefrescar, Me.btnImprimir, Me.btnBuscar, Me.txtBuscar, Me.btnColumnas, Me.btnAgrupacion, Me.btnFiltro, Me.btnConfiguracion, Me.ToolStripLabelEspaiInicial, Me.ToolStripTitulo})
        resources.ApplyResources(Me.BarraPrincipal, "BarraPrincipal")
        Me.BarraPrincipal.Name = "BarraPrincipal"
        '
        'btnAyuda
        '
        Me.btnAyuda.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAyuda.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAyuda.Name = "btnAyuda"
        resources.ApplyResources(Me.btnAyuda, "btnAyuda")
        '
        'btnRefrescar
        '
        Me.btnRefrescar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRefrescar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRefrescar.Name = "btnRefrescar"
        resources.ApplyResources(Me.btnRefrescar, "btnRefrescar")
        '
        'btnImprimir
        '
        Me.btnImprimir.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnImprimir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnImprimir.Name = "btnImprimir"
        resources.ApplyResources(Me.btnImprimir, "btnImprimir")
        '
        'btnBuscar
        '
        Me.btnBuscar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnBuscar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnBuscar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnBuscarEnLaColumnaActiva, Me.MnBuscarEnTodaLaRejilla, Me.MnSeparador1, Me.MnDeArribaAAbajo, Me.MnDeAbajoAArriba, Me.MnSeparador2, Me.MnSeaExactamente, Me.MnContenga, Me.MnEmpieceCon, Me.MnAcabeCon})
        Me.btnBuscar.Name = "btnBuscar"
        resources.ApplyResources(Me.btnBuscar, "btnBuscar")
        '
        'MnBuscarEnLaColumnaActiva
        '
        Me.MnBuscarEnLaColumnaActiva.Checked = True
        Me.MnBuscarEnLaColumnaActiva.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MnBuscarEnLaColumnaActiva.Name = "MnBuscarEnLaColumnaActiva"
        resources.ApplyResources(Me.MnBuscarEnLaColumnaActiva, "MnBuscarEnLaColumnaActiva")
        '
        'MnBuscarEnTodaLaRejilla
        '
        Me.MnBuscarEnTodaLaRejilla.Name = "MnBuscarEnTodaLaRejilla"
        resources.ApplyResources(Me.MnBuscarEnTodaLaRejilla, "MnBuscarEnTodaLaRejilla")
        '
        'MnSeparador1
        '
        Me.MnSeparador1.Name = "MnSeparador1"
        resources.ApplyResources(Me.MnSeparador1, "MnSeparador1")
        '
        'MnDeArribaAAbajo
        '
        Me.MnDeArribaAAbajo.Checked = True
        Me.MnDeArribaAAbajo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MnDeArribaAAbajo.Name = "MnDeArribaAAbajo"
        resources.ApplyResources(Me.MnDeArribaAAbajo, "MnDeArribaAAbajo")
        '
        'MnDeAbajoAArriba
        '
        Me.MnDeAbajoAArriba.Name = "MnDeAbajoAArriba"
        resources.ApplyResources(Me.MnDeAbajoAArriba, "MnDeAbajoAArriba")
        '
        'MnSeparador2
        '
        Me.MnSeparador2.Name = "MnSeparador2"
        resources.ApplyResources(Me.MnSeparador2, "MnSeparador2")
        '
        'MnSeaExactamente
        '
        Me.MnSeaExactamente.Name = "MnSeaExactamente"
        resources.ApplyResources(Me.MnSeaExactamente, "MnSeaExactamente")
        '
        'MnContenga
        '
        Me.MnContenga.Checked = True
        Me.MnContenga.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MnContenga.Name = "MnContenga"
        resources.ApplyResources(Me.MnContenga, "MnContenga")
        '
        'MnEmpieceCon
        '
        Me.MnEmpieceCon.Name = "MnEmpieceCon"
        resources.ApplyResources(Me.MnEmpieceCon, "MnEmpieceCon")
        '
        'MnAcabeCon
        '
        Me.MnAcabeCon.Name = "MnAcabeCon"
        resources.ApplyResources(Me.MnAcabeCon, "MnAcabeCon")
        '
        'txtBuscar
        '
        Me.txtBuscar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        resources.ApplyResources(Me.txtBuscar, "txtBuscar")
        Me.txtBuscar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBuscar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBuscar.Name = "txtBuscar"
        '
        'btnColumnas
        '
        Me.btnColumnas.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnColumnas.Name = "btnColumnas"
        Me.btnColumnas.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        resources.ApplyResources(Me.btnColumnas, "btnColumnas")
        '
        'btnAgrupacion
        '
        Me.btnAgrupacion.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnAgrupacion.Name = "btnAgrupacion"
        Me.btnAgrupacion.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        resources.ApplyResources(Me.btnAgrupacion, "btnAgrupacion")
        '
        'btnFiltro
        '
        Me.btnFiltro.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.btnFiltro, "btnFiltro")
        Me.btnFiltro.Name = "btnFiltro"
        Me.btnFiltro.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        '
        'btnConfiguracion
        '
        Me.btnConfiguracion.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnConfiguracion.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnCargarConfPorDefecto, Me.MnCargarConfFichero, Me.MnRestablecerConf, Me.MnSeparadorConf, Me.MnGuardarConfPorDefecto, Me.MnGuardarConfFichero})
        Me.btnConfiguracion.Name = "btnConfiguracion"
        Me.btnConfiguracion.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        resources.ApplyResources(Me.btnConfiguracion, "btnConfiguracion")
        '
        'MnCargarConfPorDefecto
        '
        Me.MnCargarConfPorDefecto.Name = "MnCargarConfPorDefecto"
        resources.ApplyResources(Me.MnCargarConfPorDefecto, "MnCargarConfPorDefecto")
        '
        'MnCargarConfFichero
        '
        Me.MnCargarConfFichero.Name = "MnCargarConfFichero"
        resources.ApplyResources(Me.MnCargarConfFichero, "MnCargarConfFichero")
        '
        'MnRestablecerConf
        '
        Me.MnRestablecerConf.Name = "MnRestablecerConf"
        resources.ApplyResources(Me.MnRestablecerConf, "MnRestablecerConf")
        '
        'MnSeparadorConf
        '
        Me.MnSeparadorConf.Name = "MnSeparadorConf"
        resources.ApplyResources(Me.MnSeparadorConf, "MnSeparadorConf")
        '
        'MnGuardarConfPorDefecto
        '
        Me.MnGuardarConfPorDefecto.Name = "MnGuardarConfPorDefecto"
        resources.ApplyResources(Me.MnGuardarConfPorDefecto, "MnGuardarConfPorDefecto")
        '
        'MnGuardarConfFichero
        '
        Me.MnGuardarConfFichero.Name = "MnGuardarConfFichero"
        resources.ApplyResources(Me.MnGuardarConfFichero, "MnGuardarConfFichero")
        '
        'ToolStripLabelEspaiInicial
        '
        Me.ToolStripLabelEspaiInicial.Name = "ToolStripLabelEspaiInicial"
        resources.ApplyResources(Me.ToolStripLabelEspaiInicial, "ToolStripLabelEspaiInicial")
        '
        'ToolStripTitulo
        '
        Me.ToolStripTitulo.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ToolStripTitulo, "ToolStripTitulo")
        Me.ToolStripTitulo.Name = "ToolStripTitulo"
        '
        'ctxMenuRejilla
        '
        Me.ctxMenuRejilla.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlCopiarCelda, Me.tlCopiarFila, Me.tlCopiarFilas, Me.tlCopiarColumna, Me.tlCopiarRejilla, Me.tlSeparadorAjustarAlturaFilas, Me.tlAjustarAlturaFilas})
        Me.ctxMenuRejilla.Name = "ctxMenuRejilla"
        resources.ApplyResources(Me.ctxMenuRejilla, "ctxMenuRejilla")
        '
        'tlCopiarCelda
        '
        Me.tlCopiarCelda.Name = "tlCopiarCelda"
        resources.ApplyResources(Me.tlCopiarCelda, "tlCopiarCelda")
        '
        'tlCopiarFila
        '
        Me.tlCopiarFila.Name = "tlCopiarFila"
        resources.ApplyResources(Me.tlCopiarFila, "tlCopiarFila")
        '
        'tlCopiarFilas
        '
        Me.tlCopiarFilas.Name = "tlCopiarFilas"
        resources.ApplyResources(Me.tlCopiarFilas, "tlCopiarFilas")
        '
        'tlCopiarColumna
        '
        Me.tlCopiarColumna.Name = "tlCopiarColumna"
        resources.ApplyResources(Me.tlCopiarColumna, "tlCopiarColumna")
        '
        'tlCopiarRejilla
        '
        Me.tlCopiarRejilla.Name = "tlCopiarRejilla"
        resources.ApplyResources(Me.tlCopiarRejilla, "tlCopiarRejilla")
        '
        'tlSeparadorAjustarAlturaFilas
        '
        Me.tlSeparadorAjustarAlturaFilas.Name = "tlSeparadorAjustarAlturaFilas"
        resources.ApplyResources(Me.tlSeparadorAjustarAlturaFilas, "tlSeparadorAjustarAlturaFilas")
        '
        'tlAjustarAlturaFilas
        '
        Me.tlAjustarAlturaFilas.Name = "tlAjustarAlturaFilas"
        resources.ApplyResources(Me.tlAjustarAlturaFilas, "tlAjustarAlturaFilas")
        '
        'statusPanel1
        '
        resources.ApplyResources(Me.statusPanel1, "statusPanel1")
        Me.statusPanel1.AutoToolTip = True
        Me.statusPanel1.Name = "statusPanel1"
        '
        'stBarraProgreso
        '
        Me.stBarraProgreso.Name = "stBarraProgreso"
        resources.ApplyResources(Me.stBarraProgreso, "stBarraProgreso")
        '
        'statusPanel2
        '
        resources.ApplyResources(Me.statusPanel2, "statusPanel2")
        Me.statusPanel2.AutoToolTip = True
        Me.statusPanel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.statusPanel2.Name = "statusPanel2"
        '
        'statusPanel3
        '
        resources.ApplyResources(Me.statusPanel3, "statusPanel3")
        Me.statusPanel3.AutoToolTip = True
        Me.statusPanel3.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.statusPanel3.Name = "statusPanel3"
        '
        'stBarraEstado
        '
        resources.ApplyResources(Me.stBarraEstado, "stBarraEstado")
        Me.stBarraEstado.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statusPanel1, Me.stBarraProgreso, Me.statusPanel2, Me.statusPanel3})
        Me.stBarraEstado.Name = "stBarraEstado"
        Me.stBarraEstado.ShowItemToolTips = True
        Me.stBarraEstado.SizingGrip = False
        '
        'BarraAgrupaciones
        '
        Me.BarraAgrupaciones.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        resources.ApplyResources(Me.BarraAgrupaciones, "BarraAgrupaciones")
        Me.BarraAgrupaciones.Name = "BarraAgrupaciones"
        '
        'dtGrid
        '
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.dtGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(250, Byte), Integer))
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtGrid.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.dtGrid, "dtGrid")
        Me.dtGrid.Name = "dtGrid"
        Me.dtGrid.ReadOnly = True
        Me.dtGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtGrid.StandardTab = True
        '
        'ArbolAgr
        '
        Me.ArbolAgr.AllowDrop = True
        resources.ApplyResources(Me.ArbolAgr, "ArbolAgr")
        Me.ArbolAgr.Name = "ArbolAgr"
        '
        'Rejilla
        '
        Me.Controls.Add(Me.dtGrid)
        Me.Controls.Add(Me.Splittr)
        Me.Controls.Add(Me.ArbolAgr)
        Me.Controls.Add(Me.stBarraEstado)
        Me.Controls.Add(Me.BarraAgrupaciones)
        Me.Controls.Add(Me.BarraPrincipal)
        Me.Name = "Rejilla"
        resources.ApplyResources(Me, "$this")
        Me.BarraPrincipal.ResumeLayout(False)
        Me.BarraPrincipal.PerformLayout()
        Me.ctxMenuRejilla.ResumeLayout(False)
        Me.stBarraEstado.ResumeLayout(False)
        Me.stBarraEstado.PerformLayout()
        CType(Me.dtGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
End Namespace
