Partial Class frmDetalleRegRel
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tbDetalleRegla As System.Windows.Forms.TabControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDetalleRegRel))
        Me.tbDetalleRegla = New System.Windows.Forms.TabControl
        Me.tbPagina1 = New System.Windows.Forms.TabPage
        Me.pnlTotalDer = New System.Windows.Forms.Panel
        Me.txtTotalDer = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
        Me.rejillaClavesDer = New Galvelor.GARRATRA.Controles.Rejilla.Rejilla
        Me.pnlTotalIzq = New System.Windows.Forms.Panel
        Me.txtTotalIzq = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
        Me.rejillaClavesIzq = New Galvelor.GARRATRA.Controles.Rejilla.Rejilla
        Me.tbPagina2 = New System.Windows.Forms.TabPage
        Me.grpExplicacion = New System.Windows.Forms.GroupBox
        Me.txtExplicacionEmp = New System.Windows.Forms.TextBox
        Me.SplitterExplicacion = New System.Windows.Forms.Splitter
        Me.txtExplicacionCB = New System.Windows.Forms.TextBox
        Me.tbPagina3 = New System.Windows.Forms.TabPage
        Me.grpAyuda = New System.Windows.Forms.GroupBox
        Me.txtAyuda = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
        Me.panelSuperior = New System.Windows.Forms.Panel
        Me.panelResumenEvaluacion = New System.Windows.Forms.Panel
        Me.panelDetalleConjuntos = New System.Windows.Forms.Panel
        Me.PanelLabels = New System.Windows.Forms.Panel
        Me.lblAnterior = New System.Windows.Forms.Label
        Me.lblActual = New System.Windows.Forms.Label
        Me.lblNoEval = New System.Windows.Forms.Label
        Me.SplitterDerecha = New System.Windows.Forms.Splitter
        Me.panelCalculoBotones = New System.Windows.Forms.Panel
        Me.txtCalculoParteDerecha = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
        Me.txtCalculoParteIzquierda = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
        Me.pnBotones = New System.Windows.Forms.Panel
        Me.btProbar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btRestaurar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.SplitterIzquierda = New System.Windows.Forms.Splitter
        Me.gbSituacion = New System.Windows.Forms.GroupBox
        Me.lblMotivoNoEvaluada = New System.Windows.Forms.Label
        Me.PanelBotonesAyuda = New System.Windows.Forms.Panel
        Me.btnDepurar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnAyuda = New Galvelor.GARRATRA.Controles.Botones.BotonCheck
        Me.lbSituacion = New System.Windows.Forms.Label
        Me.txtFormulaConcepto = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
        Me.SplitSuperior = New System.Windows.Forms.Splitter
        Me.panelInferior = New System.Windows.Forms.Panel
        Me.SplitInferior = New System.Windows.Forms.Splitter
        Me.tbDetalleRegla.SuspendLayout()
        Me.tbPagina1.SuspendLayout()
        Me.pnlTotalDer.SuspendLayout()
        Me.pnlTotalIzq.SuspendLayout()
        Me.tbPagina2.SuspendLayout()
        Me.grpExplicacion.SuspendLayout()
        Me.tbPagina3.SuspendLayout()
        Me.grpAyuda.SuspendLayout()
        Me.panelSuperior.SuspendLayout()
        Me.panelResumenEvaluacion.SuspendLayout()
        Me.PanelLabels.SuspendLayout()
        Me.panelCalculoBotones.SuspendLayout()
        Me.pnBotones.SuspendLayout()
        Me.gbSituacion.SuspendLayout()
        Me.PanelBotonesAyuda.SuspendLayout()
        Me.panelInferior.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbDetalleRegla
        '
        Me.tbDetalleRegla.Controls.Add(Me.tbPagina1)
        Me.tbDetalleRegla.Controls.Add(Me.tbPagina2)
        Me.tbDetalleRegla.Controls.Add(Me.tbPagina3)
        Me.tbDetalleRegla.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDetalleRegla.Location = New System.Drawing.Point(0, 0)
        Me.tbDetalleRegla.Name = "tbDetalleRegla"
        Me.tbDetalleRegla.Padding = New System.Drawing.Point(30, 3)
        Me.tbDetalleRegla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbDetalleRegla.SelectedIndex = 0
        Me.tbDetalleRegla.Size = New System.Drawing.Size(698, 286)
        Me.tbDetalleRegla.TabIndex = 0
        '
        'tbPagina1
        '
        Me.tbPagina1.Controls.Add(Me.pnlTotalDer)
        Me.tbPagina1.Controls.Add(Me.rejillaClavesDer)
        Me.tbPagina1.Controls.Add(Me.pnlTotalIzq)
        Me.tbPagina1.Controls.Add(Me.rejillaClavesIzq)
        Me.tbPagina1.Location = New System.Drawing.Point(4, 22)
        Me.tbPagina1.Name = "tbPagina1"
        Me.tbPagina1.Size = New System.Drawing.Size(690, 260)
        Me.tbPagina1.TabIndex = 0
        Me.tbPagina1.Text = "Fórmula y Concepto"
        '
        'pnlTotalDer
        '
        Me.pnlTotalDer.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTotalDer.Controls.Add(Me.txtTotalDer)
        Me.pnlTotalDer.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTotalDer.Location = New System.Drawing.Point(0, 226)
        Me.pnlTotalDer.Name = "pnlTotalDer"
        Me.pnlTotalDer.Size = New System.Drawing.Size(690, 27)
        Me.pnlTotalDer.TabIndex = 3
        '
        'txtTotalDer
        '
        Me.txtTotalDer.Alineacion = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalDer.ColorFondoControl = System.Drawing.SystemColors.Control
        Me.txtTotalDer.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtTotalDer.Estado = Galvelor.GARRATRA.Controles.Estados.Deshabilitado
        Me.txtTotalDer.FuenteTextoControl = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalDer.FuenteTextoTitulo = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalDer.Location = New System.Drawing.Point(443, 0)
        Me.txtTotalDer.MostrarErrorProvider = False
        Me.txtTotalDer.Name = "txtTotalDer"
        Me.txtTotalDer.NombreCampo = "Total izquierda"
        Me.txtTotalDer.Padding = New System.Windows.Forms.Padding(0, 2, 24, 0)
        Me.txtTotalDer.PosicionLabel = Galvelor.GARRATRA.Controles.TextBoxes.TextoBase.Posicion.Izquierda
        Me.txtTotalDer.ReadOnly = True
        Me.txtTotalDer.Size = New System.Drawing.Size(247, 23)
        Me.txtTotalDer.TabIndex = 8
        Me.txtTotalDer.TabStop = False
        Me.txtTotalDer.Titulo = "Total:"
        '
        'rejillaClavesDer
        '
        Me.rejillaClavesDer.Dock = System.Windows.Forms.DockStyle.Top
        Me.rejillaClavesDer.IndiceActualEnVista = -1
        Me.rejillaClavesDer.Location = New System.Drawing.Point(0, 132)
        Me.rejillaClavesDer.Name = "rejillaClavesDer"
        Me.rejillaClavesDer.Propiedades.SeleccionarFilaEntera = False
        Me.rejillaClavesDer.Propiedades.SeleccionMultiple = False
        Me.rejillaClavesDer.Propiedades.TituloRejilla = "Título"
        Me.rejillaClavesDer.Propiedades.TituloVisible = False
        Me.rejillaClavesDer.Propiedades.VisibleBarraEstado = False
        Me.rejillaClavesDer.ReadOnly = False
        Me.rejillaClavesDer.Size = New System.Drawing.Size(690, 94)
        Me.rejillaClavesDer.TabIndex = 2
        '
        'pnlTotalIzq
        '
        Me.pnlTotalIzq.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTotalIzq.Controls.Add(Me.txtTotalIzq)
        Me.pnlTotalIzq.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTotalIzq.Location = New System.Drawing.Point(0, 105)
        Me.pnlTotalIzq.Name = "pnlTotalIzq"
        Me.pnlTotalIzq.Size = New System.Drawing.Size(690, 27)
        Me.pnlTotalIzq.TabIndex = 1
        '
        'txtTotalIzq
        '
        Me.txtTotalIzq.Alineacion = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalIzq.BackColor = System.Drawing.SystemColors.Control
        Me.txtTotalIzq.ColorFondoControl = System.Drawing.SystemColors.Control
        Me.txtTotalIzq.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtTotalIzq.Estado = Galvelor.GARRATRA.Controles.Estados.Deshabilitado
        Me.txtTotalIzq.FuenteTextoControl = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalIzq.FuenteTextoTitulo = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalIzq.Location = New System.Drawing.Point(443, 0)
        Me.txtTotalIzq.MostrarErrorProvider = False
        Me.txtTotalIzq.Name = "txtTotalIzq"
        Me.txtTotalIzq.NombreCampo = "Total izquierda"
        Me.txtTotalIzq.Padding = New System.Windows.Forms.Padding(0, 2, 24, 0)
        Me.txtTotalIzq.PosicionLabel = Galvelor.GARRATRA.Controles.TextBoxes.TextoBase.Posicion.Izquierda
        Me.txtTotalIzq.ReadOnly = True
        Me.txtTotalIzq.Size = New System.Drawing.Size(247, 23)
        Me.txtTotalIzq.TabIndex = 7
        Me.txtTotalIzq.TabStop = False
        Me.txtTotalIzq.Titulo = "Total:"
        '
        'rejillaClavesIzq
        '
        Me.rejillaClavesIzq.Dock = System.Windows.Forms.DockStyle.Top
        Me.rejillaClavesIzq.IndiceActualEnVista = -1
        Me.rejillaClavesIzq.Location = New System.Drawing.Point(0, 0)
        Me.rejillaClavesIzq.Name = "rejillaClavesIzq"
        Me.rejillaClavesIzq.Propiedades.SeleccionarFilaEntera = False
        Me.rejillaClavesIzq.Propiedades.SeleccionMultiple = False
        Me.rejillaClavesIzq.Propiedades.TituloRejilla = "Título"
        Me.rejillaClavesIzq.Propiedades.TituloVisible = False
        Me.rejillaClavesIzq.Propiedades.VisibleBarraEstado = False
        Me.rejillaClavesIzq.ReadOnly = False
        Me.rejillaClavesIzq.Size = New System.Drawing.Size(690, 105)
        Me.rejillaClavesIzq.TabIndex = 0
        '
        'tbPagina2
        '
        Me.tbPagina2.Controls.Add(Me.grpExplicacion)
        Me.tbPagina2.Location = New System.Drawing.Point(4, 22)
        Me.tbPagina2.Name = "tbPagina2"
        Me.tbPagina2.Size = New System.Drawing.Size(690, 260)
        Me.tbPagina2.TabIndex = 1
        Me.tbPagina2.Text = "Explicar Error"
        Me.tbPagina2.Visible = False
        '
        'grpExplicacion
        '
        Me.grpExplicacion.Controls.Add(Me.txtExplicacionEmp)
        Me.grpExplicacion.Controls.Add(Me.SplitterExplicacion)
        Me.grpExplicacion.Controls.Add(Me.txtExplicacionCB)
        Me.grpExplicacion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpExplicacion.Location = New System.Drawing.Point(0, 0)
        Me.grpExplicacion.Name = "grpExplicacion"
        Me.grpExplicacion.Size = New System.Drawing.Size(690, 260)
        Me.grpExplicacion.TabIndex = 1
        Me.grpExplicacion.TabStop = False
        Me.grpExplicacion.Text = "Explicación"
        '
        'txtExplicacionEmp
        '
        Me.txtExplicacionEmp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExplicacionEmp.Location = New System.Drawing.Point(3, 17)
        Me.txtExplicacionEmp.Multiline = True
        Me.txtExplicacionEmp.Name = "txtExplicacionEmp"
        Me.txtExplicacionEmp.ReadOnly = True
        Me.txtExplicacionEmp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtExplicacionEmp.Size = New System.Drawing.Size(684, 170)
        Me.txtExplicacionEmp.TabIndex = 2
        Me.txtExplicacionEmp.TabStop = False
        '
        'SplitterExplicacion
        '
        Me.SplitterExplicacion.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SplitterExplicacion.Location = New System.Drawing.Point(3, 187)
        Me.SplitterExplicacion.MinExtra = 1
        Me.SplitterExplicacion.MinSize = 1
        Me.SplitterExplicacion.Name = "SplitterExplicacion"
        Me.SplitterExplicacion.Size = New System.Drawing.Size(684, 3)
        Me.SplitterExplicacion.TabIndex = 11
        Me.SplitterExplicacion.TabStop = False
        '
        'txtExplicacionCB
        '
        Me.txtExplicacionCB.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtExplicacionCB.Location = New System.Drawing.Point(3, 190)
        Me.txtExplicacionCB.MaxLength = 3800
        Me.txtExplicacionCB.Multiline = True
        Me.txtExplicacionCB.Name = "txtExplicacionCB"
        Me.txtExplicacionCB.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtExplicacionCB.Size = New System.Drawing.Size(684, 67)
        Me.txtExplicacionCB.TabIndex = 1
        '
        'tbPagina3
        '
        Me.tbPagina3.Controls.Add(Me.grpAyuda)
        Me.tbPagina3.Location = New System.Drawing.Point(4, 22)
        Me.tbPagina3.Name = "tbPagina3"
        Me.tbPagina3.Size = New System.Drawing.Size(690, 260)
        Me.tbPagina3.TabIndex = 2
        Me.tbPagina3.Text = "Ayuda del Test"
        Me.tbPagina3.Visible = False
        '
        'grpAyuda
        '
        Me.grpAyuda.Controls.Add(Me.txtAyuda)
        Me.grpAyuda.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpAyuda.Location = New System.Drawing.Point(0, 0)
        Me.grpAyuda.Name = "grpAyuda"
        Me.grpAyuda.Size = New System.Drawing.Size(690, 260)
        Me.grpAyuda.TabIndex = 2
        Me.grpAyuda.TabStop = False
        Me.grpAyuda.Text = "Ayuda"
        '
        'txtAyuda
        '
        Me.txtAyuda.ColorFondoControl = System.Drawing.SystemColors.Control
        Me.txtAyuda.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAyuda.Estado = Galvelor.GARRATRA.Controles.Estados.Deshabilitado
        Me.txtAyuda.Location = New System.Drawing.Point(3, 17)
        Me.txtAyuda.MostrarErrorProvider = False
        Me.txtAyuda.Multilinea = True
        Me.txtAyuda.Name = "txtAyuda"
        Me.txtAyuda.ReadOnly = True
        Me.txtAyuda.Size = New System.Drawing.Size(684, 240)
        Me.txtAyuda.TabIndex = 0
        Me.txtAyuda.TabStop = False
        '
        'panelSuperior
        '
        Me.panelSuperior.BackColor = System.Drawing.SystemColors.Control
        Me.panelSuperior.Controls.Add(Me.panelResumenEvaluacion)
        Me.panelSuperior.Controls.Add(Me.SplitterDerecha)
        Me.panelSuperior.Controls.Add(Me.panelCalculoBotones)
        Me.panelSuperior.Controls.Add(Me.SplitterIzquierda)
        Me.panelSuperior.Controls.Add(Me.gbSituacion)
        Me.panelSuperior.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelSuperior.Location = New System.Drawing.Point(0, 0)
        Me.panelSuperior.Name = "panelSuperior"
        Me.panelSuperior.Size = New System.Drawing.Size(698, 113)
        Me.panelSuperior.TabIndex = 3
        '
        'panelResumenEvaluacion
        '
        Me.panelResumenEvaluacion.Controls.Add(Me.panelDetalleConjuntos)
        Me.panelResumenEvaluacion.Controls.Add(Me.PanelLabels)
        Me.panelResumenEvaluacion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelResumenEvaluacion.Location = New System.Drawing.Point(152, 0)
        Me.panelResumenEvaluacion.Name = "panelResumenEvaluacion"
        Me.panelResumenEvaluacion.Size = New System.Drawing.Size(236, 113)
        Me.panelResumenEvaluacion.TabIndex = 4
        '
        'panelDetalleConjuntos
        '
        Me.panelDetalleConjuntos.AutoScroll = True
        Me.panelDetalleConjuntos.BackColor = System.Drawing.SystemColors.Control
        Me.panelDetalleConjuntos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelDetalleConjuntos.Location = New System.Drawing.Point(0, 16)
        Me.panelDetalleConjuntos.Name = "panelDetalleConjuntos"
        Me.panelDetalleConjuntos.Size = New System.Drawing.Size(236, 97)
        Me.panelDetalleConjuntos.TabIndex = 0
        '
        'PanelLabels
        '
        Me.PanelLabels.BackColor = System.Drawing.SystemColors.Control
        Me.PanelLabels.Controls.Add(Me.lblAnterior)
        Me.PanelLabels.Controls.Add(Me.lblActual)
        Me.PanelLabels.Controls.Add(Me.lblNoEval)
        Me.PanelLabels.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelLabels.Location = New System.Drawing.Point(0, 0)
        Me.PanelLabels.Name = "PanelLabels"
        Me.PanelLabels.Size = New System.Drawing.Size(236, 16)
        Me.PanelLabels.TabIndex = 4
        '
        'lblAnterior
        '
        Me.lblAnterior.AutoSize = True
        Me.lblAnterior.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblAnterior.Location = New System.Drawing.Point(106, 0)
        Me.lblAnterior.Name = "lblAnterior"
        Me.lblAnterior.Size = New System.Drawing.Size(46, 13)
        Me.lblAnterior.TabIndex = 1
        Me.lblAnterior.Text = "Anterior"
        Me.lblAnterior.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblActual
        '
        Me.lblActual.AutoSize = True
        Me.lblActual.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblActual.Location = New System.Drawing.Point(152, 0)
        Me.lblActual.Name = "lblActual"
        Me.lblActual.Size = New System.Drawing.Size(37, 13)
        Me.lblActual.TabIndex = 2
        Me.lblActual.Text = "Actual"
        Me.lblActual.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNoEval
        '
        Me.lblNoEval.AutoSize = True
        Me.lblNoEval.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblNoEval.Location = New System.Drawing.Point(189, 0)
        Me.lblNoEval.Name = "lblNoEval"
        Me.lblNoEval.Size = New System.Drawing.Size(47, 13)
        Me.lblNoEval.TabIndex = 3
        Me.lblNoEval.Text = "No eval."
        Me.lblNoEval.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SplitterDerecha
        '
        Me.SplitterDerecha.Dock = System.Windows.Forms.DockStyle.Right
        Me.SplitterDerecha.Location = New System.Drawing.Point(388, 0)
        Me.SplitterDerecha.Name = "SplitterDerecha"
        Me.SplitterDerecha.Size = New System.Drawing.Size(6, 113)
        Me.SplitterDerecha.TabIndex = 5
        Me.SplitterDerecha.TabStop = False
        '
        'panelCalculoBotones
        '
        Me.panelCalculoBotones.BackColor = System.Drawing.SystemColors.Control
        Me.panelCalculoBotones.Controls.Add(Me.txtCalculoParteDerecha)
        Me.panelCalculoBotones.Controls.Add(Me.txtCalculoParteIzquierda)
        Me.panelCalculoBotones.Controls.Add(Me.pnBotones)
        Me.panelCalculoBotones.Dock = System.Windows.Forms.DockStyle.Right
        Me.panelCalculoBotones.Location = New System.Drawing.Point(394, 0)
        Me.panelCalculoBotones.Name = "panelCalculoBotones"
        Me.panelCalculoBotones.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.panelCalculoBotones.Size = New System.Drawing.Size(304, 113)
        Me.panelCalculoBotones.TabIndex = 3
        '
        'txtCalculoParteDerecha
        '
        Me.txtCalculoParteDerecha.Alineacion = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCalculoParteDerecha.ColorFondoControl = System.Drawing.SystemColors.Control
        Me.txtCalculoParteDerecha.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCalculoParteDerecha.Estado = Galvelor.GARRATRA.Controles.Estados.Deshabilitado
        Me.txtCalculoParteDerecha.Location = New System.Drawing.Point(0, 25)
        Me.txtCalculoParteDerecha.MostrarErrorProvider = False
        Me.txtCalculoParteDerecha.Name = "txtCalculoParteDerecha"
        Me.txtCalculoParteDerecha.NombreCampo = "Cálculo de la parte derecha"
        Me.txtCalculoParteDerecha.Padding = New System.Windows.Forms.Padding(4, 4, 0, 0)
        Me.txtCalculoParteDerecha.PosicionLabel = Galvelor.GARRATRA.Controles.TextBoxes.TextoBase.Posicion.Izquierda
        Me.txtCalculoParteDerecha.ReadOnly = True
        Me.txtCalculoParteDerecha.Size = New System.Drawing.Size(300, 25)
        Me.txtCalculoParteDerecha.TabIndex = 7
        Me.txtCalculoParteDerecha.TabStop = False
        Me.txtCalculoParteDerecha.Titulo = "Parte derecha:"
        '
        'txtCalculoParteIzquierda
        '
        Me.txtCalculoParteIzquierda.Alineacion = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCalculoParteIzquierda.ColorFondoControl = System.Drawing.SystemColors.Control
        Me.txtCalculoParteIzquierda.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCalculoParteIzquierda.Estado = Galvelor.GARRATRA.Controles.Estados.Deshabilitado
        Me.txtCalculoParteIzquierda.Location = New System.Drawing.Point(0, 0)
        Me.txtCalculoParteIzquierda.MostrarErrorProvider = False
        Me.txtCalculoParteIzquierda.Name = "txtCalculoParteIzquierda"
        Me.txtCalculoParteIzquierda.NombreCampo = "Cálculo de la parte izquierda"
        Me.txtCalculoParteIzquierda.Padding = New System.Windows.Forms.Padding(4, 4, 0, 0)
        Me.txtCalculoParteIzquierda.PosicionLabel = Galvelor.GARRATRA.Controles.TextBoxes.TextoBase.Posicion.Izquierda
        Me.txtCalculoParteIzquierda.ReadOnly = True
        Me.txtCalculoParteIzquierda.Size = New System.Drawing.Size(300, 25)
        Me.txtCalculoParteIzquierda.TabIndex = 6
        Me.txtCalculoParteIzquierda.TabStop = False
        Me.txtCalculoParteIzquierda.Titulo = "Parte izquierda:"
        '
        'pnBotones
        '
        Me.pnBotones.BackColor = System.Drawing.SystemColors.Control
        Me.pnBotones.Controls.Add(Me.btProbar)
        Me.pnBotones.Controls.Add(Me.btRestaurar)
        Me.pnBotones.Controls.Add(Me.btAceptar)
        Me.pnBotones.Controls.Add(Me.btCancelar)
        Me.pnBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnBotones.Location = New System.Drawing.Point(0, 73)
        Me.pnBotones.Name = "pnBotones"
        Me.pnBotones.Size = New System.Drawing.Size(300, 40)
        Me.pnBotones.TabIndex = 2
        '
        'btProbar
        '
        Me.btProbar.AutoSize = True
        Me.btProbar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btProbar.Location = New System.Drawing.Point(8, 0)
        Me.btProbar.Name = "btProbar"
        Me.btProbar.Padding = New System.Windows.Forms.Padding(0, 8, 8, 8)
        Me.btProbar.Size = New System.Drawing.Size(59, 41)
        Me.btProbar.TabIndex = 10
        Me.btProbar.Text = "&Probar"
        '
        'btRestaurar
        '
        Me.btRestaurar.AutoSize = True
        Me.btRestaurar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btRestaurar.Location = New System.Drawing.Point(67, 0)
        Me.btRestaurar.Name = "btRestaurar"
        Me.btRestaurar.Padding = New System.Windows.Forms.Padding(0, 8, 8, 8)
        Me.btRestaurar.Size = New System.Drawing.Size(75, 41)
        Me.btRestaurar.TabIndex = 11
        Me.btRestaurar.Text = "&Restaurar"
        '
        'btAceptar
        '
        Me.btAceptar.AutoSize = True
        Me.btAceptar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btAceptar.Location = New System.Drawing.Point(142, 0)
        Me.btAceptar.Name = "btAceptar"
        Me.btAceptar.Padding = New System.Windows.Forms.Padding(0, 8, 8, 8)
        Me.btAceptar.Size = New System.Drawing.Size(81, 41)
        Me.btAceptar.TabIndex = 12
        Me.btAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'btCancelar
        '
        Me.btCancelar.AutoSize = True
        Me.btCancelar.CausesValidation = False
        Me.btCancelar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btCancelar.Location = New System.Drawing.Point(223, 0)
        Me.btCancelar.Name = "btCancelar"
        Me.btCancelar.Padding = New System.Windows.Forms.Padding(0, 8, 0, 8)
        Me.btCancelar.Size = New System.Drawing.Size(77, 41)
        Me.btCancelar.TabIndex = 13
        Me.btCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'SplitterIzquierda
        '
        Me.SplitterIzquierda.Location = New System.Drawing.Point(146, 0)
        Me.SplitterIzquierda.Name = "SplitterIzquierda"
        Me.SplitterIzquierda.Size = New System.Drawing.Size(6, 113)
        Me.SplitterIzquierda.TabIndex = 6
        Me.SplitterIzquierda.TabStop = False
        '
        'gbSituacion
        '
        Me.gbSituacion.Controls.Add(Me.lblMotivoNoEvaluada)
        Me.gbSituacion.Controls.Add(Me.PanelBotonesAyuda)
        Me.gbSituacion.Controls.Add(Me.lbSituacion)
        Me.gbSituacion.Dock = System.Windows.Forms.DockStyle.Left
        Me.gbSituacion.Location = New System.Drawing.Point(0, 0)
        Me.gbSituacion.Name = "gbSituacion"
        Me.gbSituacion.Size = New System.Drawing.Size(146, 113)
        Me.gbSituacion.TabIndex = 0
        Me.gbSituacion.TabStop = False
        Me.gbSituacion.Text = "Situación"
        '
        'lblMotivoNoEvaluada
        '
        Me.lblMotivoNoEvaluada.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMotivoNoEvaluada.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMotivoNoEvaluada.Location = New System.Drawing.Point(3, 41)
        Me.lblMotivoNoEvaluada.Name = "lblMotivoNoEvaluada"
        Me.lblMotivoNoEvaluada.Size = New System.Drawing.Size(140, 29)
        Me.lblMotivoNoEvaluada.TabIndex = 1
        Me.lblMotivoNoEvaluada.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelBotonesAyuda
        '
        Me.PanelBotonesAyuda.Controls.Add(Me.btnDepurar)
        Me.PanelBotonesAyuda.Controls.Add(Me.btnAyuda)
        Me.PanelBotonesAyuda.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBotonesAyuda.Location = New System.Drawing.Point(3, 70)
        Me.PanelBotonesAyuda.Name = "PanelBotonesAyuda"
        Me.PanelBotonesAyuda.Size = New System.Drawing.Size(140, 40)
        Me.PanelBotonesAyuda.TabIndex = 0
        '
        'btnDepurar
        '
        Me.btnDepurar.AutoSize = True
        Me.btnDepurar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnDepurar.Location = New System.Drawing.Point(0, 0)
        Me.btnDepurar.Name = "btnDepurar"
        Me.btnDepurar.Padding = New System.Windows.Forms.Padding(8)
        Me.btnDepurar.Size = New System.Drawing.Size(73, 41)
        Me.btnDepurar.TabIndex = 15
        Me.btnDepurar.Text = "&Detalles"
        Me.btnDepurar.Visible = False
        '
        'btnAyuda
        '
        Me.btnAyuda.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAyuda.AutoSize = True
        Me.btnAyuda.ColorFondo = System.Drawing.Color.Empty
        Me.btnAyuda.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAyuda.Imagen = CType(resources.GetObject("btnAyuda.Imagen"), System.Drawing.Image)
        Me.btnAyuda.Location = New System.Drawing.Point(108, 0)
        Me.btnAyuda.Name = "btnAyuda"
        Me.btnAyuda.Padding = New System.Windows.Forms.Padding(0, 8, 8, 8)
        Me.btnAyuda.Size = New System.Drawing.Size(32, 40)
        Me.btnAyuda.TabIndex = 16
        '
        'lbSituacion
        '
        Me.lbSituacion.BackColor = System.Drawing.Color.Red
        Me.lbSituacion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbSituacion.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbSituacion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSituacion.ForeColor = System.Drawing.Color.White
        Me.lbSituacion.Location = New System.Drawing.Point(3, 17)
        Me.lbSituacion.Name = "lbSituacion"
        Me.lbSituacion.Size = New System.Drawing.Size(140, 24)
        Me.lbSituacion.TabIndex = 0
        Me.lbSituacion.Text = "Incumplida"
        Me.lbSituacion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbSituacion.UseMnemonic = False
        '
        'txtFormulaConcepto
        '
        Me.txtFormulaConcepto.ColorFondoControl = System.Drawing.SystemColors.Control
        Me.txtFormulaConcepto.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtFormulaConcepto.Estado = Galvelor.GARRATRA.Controles.Estados.Deshabilitado
        Me.txtFormulaConcepto.Location = New System.Drawing.Point(0, 119)
        Me.txtFormulaConcepto.MostrarErrorProvider = False
        Me.txtFormulaConcepto.Multilinea = True
        Me.txtFormulaConcepto.Name = "txtFormulaConcepto"
        Me.txtFormulaConcepto.ReadOnly = True
        Me.txtFormulaConcepto.Size = New System.Drawing.Size(698, 117)
        Me.txtFormulaConcepto.TabIndex = 5
        Me.txtFormulaConcepto.TabStop = False
        Me.txtFormulaConcepto.Visible = False
        '
        'SplitSuperior
        '
        Me.SplitSuperior.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SplitSuperior.Location = New System.Drawing.Point(0, 286)
        Me.SplitSuperior.MinSize = 100
        Me.SplitSuperior.Name = "SplitSuperior"
        Me.SplitSuperior.Size = New System.Drawing.Size(698, 6)
        Me.SplitSuperior.TabIndex = 6
        Me.SplitSuperior.TabStop = False
        '
        'panelInferior
        '
        Me.panelInferior.Controls.Add(Me.panelSuperior)
        Me.panelInferior.Controls.Add(Me.SplitInferior)
        Me.panelInferior.Controls.Add(Me.txtFormulaConcepto)
        Me.panelInferior.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelInferior.Location = New System.Drawing.Point(0, 292)
        Me.panelInferior.Name = "panelInferior"
        Me.panelInferior.Size = New System.Drawing.Size(698, 236)
        Me.panelInferior.TabIndex = 7
        '
        'SplitInferior
        '
        Me.SplitInferior.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SplitInferior.Location = New System.Drawing.Point(0, 113)
        Me.SplitInferior.MinSize = 88
        Me.SplitInferior.Name = "SplitInferior"
        Me.SplitInferior.Size = New System.Drawing.Size(698, 6)
        Me.SplitInferior.TabIndex = 4
        Me.SplitInferior.TabStop = False
        Me.SplitInferior.Visible = False
        '
        'frmDetalleRegRel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(698, 528)
        Me.Controls.Add(Me.tbDetalleRegla)
        Me.Controls.Add(Me.SplitSuperior)
        Me.Controls.Add(Me.panelInferior)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(697, 240)
        Me.Name = "frmDetalleRegRel"
        Me.Text = "Depuración de relaciones. Código de relación: "
        Me.tbDetalleRegla.ResumeLayout(False)
        Me.tbPagina1.ResumeLayout(False)
        Me.pnlTotalDer.ResumeLayout(False)
        Me.pnlTotalIzq.ResumeLayout(False)
        Me.tbPagina2.ResumeLayout(False)
        Me.grpExplicacion.ResumeLayout(False)
        Me.grpExplicacion.PerformLayout()
        Me.tbPagina3.ResumeLayout(False)
        Me.grpAyuda.ResumeLayout(False)
        Me.panelSuperior.ResumeLayout(False)
        Me.panelResumenEvaluacion.ResumeLayout(False)
        Me.PanelLabels.ResumeLayout(False)
        Me.PanelLabels.PerformLayout()
        Me.panelCalculoBotones.ResumeLayout(False)
        Me.pnBotones.ResumeLayout(False)
        Me.pnBotones.PerformLayout()
        Me.gbSituacion.ResumeLayout(False)
        Me.PanelBotonesAyuda.ResumeLayout(False)
        Me.PanelBotonesAyuda.PerformLayout()
        Me.panelInferior.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbPagina1 As System.Windows.Forms.TabPage
    Friend WithEvents rejillaClavesIzq As Galvelor.GARRATRA.Controles.Rejilla.Rejilla
    Friend WithEvents tbPagina2 As System.Windows.Forms.TabPage
    Friend WithEvents tbPagina3 As System.Windows.Forms.TabPage
    Friend WithEvents panelResumenEvaluacion As System.Windows.Forms.Panel
    Friend WithEvents panelCalculoBotones As System.Windows.Forms.Panel
    Friend WithEvents panelDetalleConjuntos As System.Windows.Forms.Panel
    Friend WithEvents lblMotivoNoEvaluada As System.Windows.Forms.Label
    Friend WithEvents gbSituacion As System.Windows.Forms.GroupBox
    Friend WithEvents btAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents pnBotones As System.Windows.Forms.Panel
    Friend WithEvents btRestaurar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btProbar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents lbSituacion As System.Windows.Forms.Label
    Friend WithEvents txtCalculoParteIzquierda As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents txtCalculoParteDerecha As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents txtFormulaConcepto As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents txtAyuda As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents lblAnterior As System.Windows.Forms.Label
    Friend WithEvents lblActual As System.Windows.Forms.Label
    Friend WithEvents lblNoEval As System.Windows.Forms.Label
    Friend WithEvents PanelLabels As System.Windows.Forms.Panel
    Friend WithEvents grpExplicacion As System.Windows.Forms.GroupBox
    Friend WithEvents grpAyuda As System.Windows.Forms.GroupBox
    Friend WithEvents panelSuperior As System.Windows.Forms.Panel
    Friend WithEvents panelInferior As System.Windows.Forms.Panel
    Friend WithEvents SplitSuperior As System.Windows.Forms.Splitter
    Friend WithEvents SplitInferior As System.Windows.Forms.Splitter
    Friend WithEvents btnAyuda As Galvelor.GARRATRA.Controles.Botones.BotonCheck
    Friend WithEvents btnDepurar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents PanelBotonesAyuda As System.Windows.Forms.Panel
    Friend WithEvents SplitterDerecha As System.Windows.Forms.Splitter
    Friend WithEvents SplitterIzquierda As System.Windows.Forms.Splitter
    Friend WithEvents SplitterExplicacion As System.Windows.Forms.Splitter
    Friend WithEvents txtExplicacionEmp As System.Windows.Forms.TextBox
    Friend WithEvents rejillaClavesDer As Galvelor.GARRATRA.Controles.Rejilla.Rejilla
    Friend WithEvents pnlTotalDer As System.Windows.Forms.Panel
    Friend WithEvents pnlTotalIzq As System.Windows.Forms.Panel
    Friend WithEvents txtTotalIzq As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents txtTotalDer As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents txtExplicacionCB As System.Windows.Forms.TextBox
End Class
