<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAsistente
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

    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents pnlDatosTablas As System.Windows.Forms.Panel
    Friend WithEvents pnlTablaParticipantes As System.Windows.Forms.Panel
    Friend WithEvents pnlTablaTodas As System.Windows.Forms.Panel
    Friend WithEvents pnlGrafo As System.Windows.Forms.Panel
    Friend WithEvents pnlBotones As System.Windows.Forms.Panel
    Friend WithEvents pnlTablaParticipadas As System.Windows.Forms.Panel
    Friend WithEvents pnlBotonesParticipantes As System.Windows.Forms.Panel
    Friend WithEvents btnModParticipante As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnBajaParticipante As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnAltaTR As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents tablaTodas As System.Windows.Forms.DataGridView
    Friend WithEvents graphControl As Microsoft.Msagl.GraphViewerGdi.GViewer
    Friend WithEvents btnAltaEmp As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents tablaParticipadas As System.Windows.Forms.DataGridView
    Friend WithEvents tablaParticipantes As System.Windows.Forms.DataGridView
    Friend WithEvents lblTituloRejillaParticipadas As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblTituloRejillaTodas As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblParticipantes As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAsistente))
        Me.pnlDatosTablas = New System.Windows.Forms.Panel()
        Me.pnlTablaTodas = New System.Windows.Forms.Panel()
        Me.tablaTodas = New System.Windows.Forms.DataGridView()
        Me.lblTituloRejillaTodas = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.pnlTablaParticipadas = New System.Windows.Forms.Panel()
        Me.tablaParticipadas = New System.Windows.Forms.DataGridView()
        Me.lblTituloRejillaParticipadas = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.pnlCombo = New System.Windows.Forms.Panel()
        Me.cmbTipoTabla = New System.Windows.Forms.ComboBox()
        Me.chkVotoDistintoCapital = New System.Windows.Forms.CheckBox()
        Me.pnlTablaParticipantes = New System.Windows.Forms.Panel()
        Me.tablaParticipantes = New System.Windows.Forms.DataGridView()
        Me.pnlBotonesParticipantes = New System.Windows.Forms.Panel()
        Me.btnBajaParticipante = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnModParticipante = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnAltaEmp = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnAltaTR = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.lblParticipantes = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.pnlGrafo = New System.Windows.Forms.Panel()
        Me.graphControl = New Microsoft.Msagl.GraphViewerGdi.GViewer()
        Me.pnlBotones = New System.Windows.Forms.Panel()
        Me.splMain = New System.Windows.Forms.SplitContainer()
        Me.splDatos = New System.Windows.Forms.SplitContainer()
        Me.splTablasyErrores = New System.Windows.Forms.SplitContainer()
        Me.pnlErroresValidacion = New System.Windows.Forms.Panel()
        Me.tablaErrores = New System.Windows.Forms.DataGridView()
        Me.lblTituloRejillaErrores = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.pnlDatosTablas.SuspendLayout()
        Me.pnlTablaTodas.SuspendLayout()
        CType(Me.tablaTodas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTablaParticipadas.SuspendLayout()
        CType(Me.tablaParticipadas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCombo.SuspendLayout()
        Me.pnlTablaParticipantes.SuspendLayout()
        CType(Me.tablaParticipantes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBotonesParticipantes.SuspendLayout()
        Me.pnlGrafo.SuspendLayout()
        Me.pnlBotones.SuspendLayout()
        CType(Me.splMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        CType(Me.splDatos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splDatos.Panel1.SuspendLayout()
        Me.splDatos.Panel2.SuspendLayout()
        Me.splDatos.SuspendLayout()
        CType(Me.splTablasyErrores, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splTablasyErrores.Panel1.SuspendLayout()
        Me.splTablasyErrores.Panel2.SuspendLayout()
        Me.splTablasyErrores.SuspendLayout()
        Me.pnlErroresValidacion.SuspendLayout()
        CType(Me.tablaErrores, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlDatosTablas
        '
        Me.pnlDatosTablas.Controls.Add(Me.pnlTablaTodas)
        Me.pnlDatosTablas.Controls.Add(Me.pnlTablaParticipadas)
        Me.pnlDatosTablas.Controls.Add(Me.pnlCombo)
        Me.pnlDatosTablas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDatosTablas.Location = New System.Drawing.Point(0, 0)
        Me.pnlDatosTablas.Name = "pnlDatosTablas"
        Me.pnlDatosTablas.Size = New System.Drawing.Size(560, 484)
        Me.pnlDatosTablas.TabIndex = 0
        '
        'pnlTablaTodas
        '
        Me.pnlTablaTodas.Controls.Add(Me.tablaTodas)
        Me.pnlTablaTodas.Controls.Add(Me.lblTituloRejillaTodas)
        Me.pnlTablaTodas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTablaTodas.Location = New System.Drawing.Point(0, 54)
        Me.pnlTablaTodas.Name = "pnlTablaTodas"
        Me.pnlTablaTodas.Padding = New System.Windows.Forms.Padding(4)
        Me.pnlTablaTodas.Size = New System.Drawing.Size(560, 430)
        Me.pnlTablaTodas.TabIndex = 1
        '
        'tablaTodas
        '
        Me.tablaTodas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tablaTodas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tablaTodas.Location = New System.Drawing.Point(4, 32)
        Me.tablaTodas.Name = "tablaTodas"
        Me.tablaTodas.Size = New System.Drawing.Size(552, 394)
        Me.tablaTodas.TabIndex = 0
        '
        'lblTituloRejillaTodas
        '
        Me.lblTituloRejillaTodas.AplicarGradiente = True
        Me.lblTituloRejillaTodas.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTituloRejillaTodas.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTituloRejillaTodas.ForeColor = System.Drawing.Color.White
        Me.lblTituloRejillaTodas.Location = New System.Drawing.Point(4, 4)
        Me.lblTituloRejillaTodas.Name = "lblTituloRejillaTodas"
        Me.lblTituloRejillaTodas.Size = New System.Drawing.Size(552, 28)
        Me.lblTituloRejillaTodas.TabIndex = 2
        Me.lblTituloRejillaTodas.Text = "Tabla de participaciones:"
        Me.lblTituloRejillaTodas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlTablaParticipadas
        '
        Me.pnlTablaParticipadas.Controls.Add(Me.tablaParticipadas)
        Me.pnlTablaParticipadas.Controls.Add(Me.lblTituloRejillaParticipadas)
        Me.pnlTablaParticipadas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTablaParticipadas.Location = New System.Drawing.Point(0, 54)
        Me.pnlTablaParticipadas.Name = "pnlTablaParticipadas"
        Me.pnlTablaParticipadas.Size = New System.Drawing.Size(560, 430)
        Me.pnlTablaParticipadas.TabIndex = 3
        '
        'tablaParticipadas
        '
        Me.tablaParticipadas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tablaParticipadas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tablaParticipadas.Location = New System.Drawing.Point(0, 21)
        Me.tablaParticipadas.Name = "tablaParticipadas"
        Me.tablaParticipadas.Size = New System.Drawing.Size(560, 409)
        Me.tablaParticipadas.TabIndex = 2
        '
        'lblTituloRejillaParticipadas
        '
        Me.lblTituloRejillaParticipadas.AplicarGradiente = True
        Me.lblTituloRejillaParticipadas.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTituloRejillaParticipadas.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTituloRejillaParticipadas.ForeColor = System.Drawing.Color.White
        Me.lblTituloRejillaParticipadas.Location = New System.Drawing.Point(0, 0)
        Me.lblTituloRejillaParticipadas.Name = "lblTituloRejillaParticipadas"
        Me.lblTituloRejillaParticipadas.Size = New System.Drawing.Size(560, 21)
        Me.lblTituloRejillaParticipadas.TabIndex = 1
        Me.lblTituloRejillaParticipadas.Text = "Empresas Participadas:"
        Me.lblTituloRejillaParticipadas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlCombo
        '
        Me.pnlCombo.Controls.Add(Me.cmbTipoTabla)
        Me.pnlCombo.Controls.Add(Me.chkVotoDistintoCapital)
        Me.pnlCombo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCombo.Location = New System.Drawing.Point(0, 0)
        Me.pnlCombo.Name = "pnlCombo"
        Me.pnlCombo.Padding = New System.Windows.Forms.Padding(4)
        Me.pnlCombo.Size = New System.Drawing.Size(560, 54)
        Me.pnlCombo.TabIndex = 5
        '
        'cmbTipoTabla
        '
        Me.cmbTipoTabla.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmbTipoTabla.FormattingEnabled = True
        Me.cmbTipoTabla.Location = New System.Drawing.Point(4, 21)
        Me.cmbTipoTabla.Name = "cmbTipoTabla"
        Me.cmbTipoTabla.Size = New System.Drawing.Size(552, 21)
        Me.cmbTipoTabla.TabIndex = 4
        '
        'chkVotoDistintoCapital
        '
        Me.chkVotoDistintoCapital.AutoSize = True
        Me.chkVotoDistintoCapital.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkVotoDistintoCapital.Location = New System.Drawing.Point(4, 4)
        Me.chkVotoDistintoCapital.Name = "chkVotoDistintoCapital"
        Me.chkVotoDistintoCapital.Size = New System.Drawing.Size(552, 17)
        Me.chkVotoDistintoCapital.TabIndex = 5
        Me.chkVotoDistintoCapital.Text = "La Participación directa en el capital no coincide con la participación directa en el voto"
        Me.chkVotoDistintoCapital.UseVisualStyleBackColor = True
        '
        'pnlTablaParticipantes
        '
        Me.pnlTablaParticipantes.Controls.Add(Me.tablaParticipantes)
        Me.pnlTablaParticipantes.Controls.Add(Me.pnlBotonesParticipantes)
        Me.pnlTablaParticipantes.Controls.Add(Me.lblParticipantes)
        Me.pnlTablaParticipantes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTablaParticipantes.Location = New System.Drawing.Point(4, 4)
        Me.pnlTablaParticipantes.Name = "pnlTablaParticipantes"
        Me.pnlTablaParticipantes.Size = New System.Drawing.Size(552, 178)
        Me.pnlTablaParticipantes.TabIndex = 0
        '
        'tablaParticipantes
        '
        Me.tablaParticipantes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tablaParticipantes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tablaParticipantes.Location = New System.Drawing.Point(0, 21)
        Me.tablaParticipantes.Name = "tablaParticipantes"
        Me.tablaParticipantes.Size = New System.Drawing.Size(552, 122)
        Me.tablaParticipantes.TabIndex = 5
        '
        'pnlBotonesParticipantes
        '
        Me.pnlBotonesParticipantes.Controls.Add(Me.btnBajaParticipante)
        Me.pnlBotonesParticipantes.Controls.Add(Me.btnModParticipante)
        Me.pnlBotonesParticipantes.Controls.Add(Me.btnAltaEmp)
        Me.pnlBotonesParticipantes.Controls.Add(Me.btnAltaTR)
        Me.pnlBotonesParticipantes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotonesParticipantes.Location = New System.Drawing.Point(0, 143)
        Me.pnlBotonesParticipantes.Name = "pnlBotonesParticipantes"
        Me.pnlBotonesParticipantes.Padding = New System.Windows.Forms.Padding(0, 4, 0, 4)
        Me.pnlBotonesParticipantes.Size = New System.Drawing.Size(552, 35)
        Me.pnlBotonesParticipantes.TabIndex = 2
        '
        'btnBajaParticipante
        '
        Me.btnBajaParticipante.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnBajaParticipante.Location = New System.Drawing.Point(328, 4)
        Me.btnBajaParticipante.Name = "btnBajaParticipante"
        Me.btnBajaParticipante.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.btnBajaParticipante.Size = New System.Drawing.Size(98, 27)
        Me.btnBajaParticipante.TabIndex = 1
        Me.btnBajaParticipante.Text = "Eliminar"
        Me.btnBajaParticipante.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Eliminar
        '
        'btnModParticipante
        '
        Me.btnModParticipante.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnModParticipante.Location = New System.Drawing.Point(223, 4)
        Me.btnModParticipante.Name = "btnModParticipante"
        Me.btnModParticipante.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.btnModParticipante.Size = New System.Drawing.Size(105, 27)
        Me.btnModParticipante.TabIndex = 2
        Me.btnModParticipante.Text = "Modificar"
        Me.btnModParticipante.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Modificar
        '
        'btnAltaEmp
        '
        Me.btnAltaEmp.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnAltaEmp.Location = New System.Drawing.Point(102, 4)
        Me.btnAltaEmp.Name = "btnAltaEmp"
        Me.btnAltaEmp.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.btnAltaEmp.Size = New System.Drawing.Size(121, 27)
        Me.btnAltaEmp.TabIndex = 3
        Me.btnAltaEmp.Text = "Añadir Empresa"
        Me.btnAltaEmp.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Nuevo
        '
        'btnAltaTR
        '
        Me.btnAltaTR.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnAltaTR.Location = New System.Drawing.Point(0, 4)
        Me.btnAltaTR.Name = "btnAltaTR"
        Me.btnAltaTR.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.btnAltaTR.Size = New System.Drawing.Size(102, 27)
        Me.btnAltaTR.TabIndex = 0
        Me.btnAltaTR.Text = "Añadir TR"
        Me.btnAltaTR.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Nuevo
        '
        'lblParticipantes
        '
        Me.lblParticipantes.AplicarGradiente = True
        Me.lblParticipantes.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblParticipantes.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParticipantes.ForeColor = System.Drawing.Color.White
        Me.lblParticipantes.Location = New System.Drawing.Point(0, 0)
        Me.lblParticipantes.Name = "lblParticipantes"
        Me.lblParticipantes.Size = New System.Drawing.Size(552, 21)
        Me.lblParticipantes.TabIndex = 1
        Me.lblParticipantes.Text = "Participantes:"
        Me.lblParticipantes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCancelar
        '
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCancelar.Location = New System.Drawing.Point(1765, 8)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 4
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAceptar.Location = New System.Drawing.Point(1684, 8)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.btnAceptar.Size = New System.Drawing.Size(81, 25)
        Me.btnAceptar.TabIndex = 1
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'pnlGrafo
        '
        Me.pnlGrafo.Controls.Add(Me.graphControl)
        Me.pnlGrafo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlGrafo.Location = New System.Drawing.Point(0, 0)
        Me.pnlGrafo.Name = "pnlGrafo"
        Me.pnlGrafo.Padding = New System.Windows.Forms.Padding(4)
        Me.pnlGrafo.Size = New System.Drawing.Size(1288, 807)
        Me.pnlGrafo.TabIndex = 2
        '
        'graphControl
        '
        Me.graphControl.ArrowheadLength = 10.0R
        Me.graphControl.AsyncLayout = False
        Me.graphControl.AutoScroll = True
        Me.graphControl.BackwardEnabled = False
        Me.graphControl.BuildHitTree = True
        Me.graphControl.CurrentLayoutMethod = Microsoft.Msagl.GraphViewerGdi.LayoutMethod.SugiyamaScheme
        Me.graphControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.graphControl.EdgeInsertButtonVisible = True
        Me.graphControl.FileName = ""
        Me.graphControl.ForwardEnabled = False
        Me.graphControl.Graph = Nothing
        Me.graphControl.InsertingEdge = False
        Me.graphControl.LayoutAlgorithmSettingsButtonVisible = True
        Me.graphControl.LayoutEditingEnabled = True
        Me.graphControl.Location = New System.Drawing.Point(4, 4)
        Me.graphControl.LooseOffsetForRouting = 0.25R
        Me.graphControl.MouseHitDistance = 0.05R
        Me.graphControl.Name = "graphControl"
        Me.graphControl.NavigationVisible = True
        Me.graphControl.NeedToCalculateLayout = True
        Me.graphControl.OffsetForRelaxingInRouting = 0.6R
        Me.graphControl.PaddingForEdgeRouting = 8.0R
        Me.graphControl.PanButtonPressed = False
        Me.graphControl.SaveAsImageEnabled = True
        Me.graphControl.SaveAsMsaglEnabled = True
        Me.graphControl.SaveButtonVisible = True
        Me.graphControl.SaveGraphButtonVisible = True
        Me.graphControl.SaveInVectorFormatEnabled = True
        Me.graphControl.Size = New System.Drawing.Size(1280, 799)
        Me.graphControl.TabIndex = 5
        Me.graphControl.TightOffsetForRouting = 0.125R
        Me.graphControl.ToolBarIsVisible = True
        Me.graphControl.Transform = CType(resources.GetObject("graphControl.Transform"), Microsoft.Msagl.Core.Geometry.Curves.PlaneTransformation)
        Me.graphControl.UndoRedoButtonsVisible = True
        Me.graphControl.WindowZoomButtonPressed = False
        Me.graphControl.ZoomF = 1.0R
        Me.graphControl.ZoomWindowThreshold = 0.05R
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(4, 811)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Padding = New System.Windows.Forms.Padding(8)
        Me.pnlBotones.Size = New System.Drawing.Size(1850, 46)
        Me.pnlBotones.TabIndex = 3
        '
        'splMain
        '
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.Location = New System.Drawing.Point(4, 4)
        Me.splMain.Name = "splMain"
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.splMain.Panel1.Controls.Add(Me.splDatos)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.splMain.Panel2.Controls.Add(Me.pnlGrafo)
        Me.splMain.Size = New System.Drawing.Size(1850, 807)
        Me.splMain.SplitterDistance = 560
        Me.splMain.SplitterWidth = 2
        Me.splMain.TabIndex = 5
        '
        'splDatos
        '
        Me.splDatos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splDatos.Location = New System.Drawing.Point(0, 0)
        Me.splDatos.Name = "splDatos"
        Me.splDatos.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splDatos.Panel1
        '
        Me.splDatos.Panel1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.splDatos.Panel1.Controls.Add(Me.pnlTablaParticipantes)
        Me.splDatos.Panel1.Padding = New System.Windows.Forms.Padding(4)
        '
        'splDatos.Panel2
        '
        Me.splDatos.Panel2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.splDatos.Panel2.Controls.Add(Me.splTablasyErrores)
        Me.splDatos.Size = New System.Drawing.Size(560, 807)
        Me.splDatos.SplitterDistance = 186
        Me.splDatos.TabIndex = 0
        '
        'splTablasyErrores
        '
        Me.splTablasyErrores.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splTablasyErrores.Location = New System.Drawing.Point(0, 0)
        Me.splTablasyErrores.Name = "splTablasyErrores"
        Me.splTablasyErrores.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splTablasyErrores.Panel1
        '
        Me.splTablasyErrores.Panel1.Controls.Add(Me.pnlDatosTablas)
        '
        'splTablasyErrores.Panel2
        '
        Me.splTablasyErrores.Panel2.Controls.Add(Me.pnlErroresValidacion)
        Me.splTablasyErrores.Size = New System.Drawing.Size(560, 617)
        Me.splTablasyErrores.SplitterDistance = 484
        Me.splTablasyErrores.TabIndex = 2
        '
        'pnlErroresValidacion
        '
        Me.pnlErroresValidacion.Controls.Add(Me.tablaErrores)
        Me.pnlErroresValidacion.Controls.Add(Me.lblTituloRejillaErrores)
        Me.pnlErroresValidacion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlErroresValidacion.Location = New System.Drawing.Point(0, 0)
        Me.pnlErroresValidacion.Name = "pnlErroresValidacion"
        Me.pnlErroresValidacion.Size = New System.Drawing.Size(560, 129)
        Me.pnlErroresValidacion.TabIndex = 1
        '
        'tablaErrores
        '
        Me.tablaErrores.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tablaErrores.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tablaErrores.Location = New System.Drawing.Point(0, 23)
        Me.tablaErrores.Name = "tablaErrores"
        Me.tablaErrores.Size = New System.Drawing.Size(560, 106)
        Me.tablaErrores.TabIndex = 4
        '
        'lblTituloRejillaErrores
        '
        Me.lblTituloRejillaErrores.AplicarGradiente = True
        Me.lblTituloRejillaErrores.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTituloRejillaErrores.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTituloRejillaErrores.ForeColor = System.Drawing.Color.White
        Me.lblTituloRejillaErrores.Location = New System.Drawing.Point(0, 0)
        Me.lblTituloRejillaErrores.Name = "lblTituloRejillaErrores"
        Me.lblTituloRejillaErrores.Size = New System.Drawing.Size(560, 23)
        Me.lblTituloRejillaErrores.TabIndex = 3
        Me.lblTituloRejillaErrores.Text = "Errores de validación:"
        Me.lblTituloRejillaErrores.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmAsistente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1858, 861)
        Me.Controls.Add(Me.splMain)
        Me.Controls.Add(Me.pnlBotones)
        Me.Name = "frmAsistente"
        Me.Padding = New System.Windows.Forms.Padding(4)
        Me.Text = "Asistente cumplimentación titulares reales"
        Me.pnlDatosTablas.ResumeLayout(False)
        Me.pnlTablaTodas.ResumeLayout(False)
        CType(Me.tablaTodas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTablaParticipadas.ResumeLayout(False)
        CType(Me.tablaParticipadas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCombo.ResumeLayout(False)
        Me.pnlCombo.PerformLayout()
        Me.pnlTablaParticipantes.ResumeLayout(False)
        CType(Me.tablaParticipantes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBotonesParticipantes.ResumeLayout(False)
        Me.pnlGrafo.ResumeLayout(False)
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        CType(Me.splMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splMain.ResumeLayout(False)
        Me.splDatos.Panel1.ResumeLayout(False)
        Me.splDatos.Panel2.ResumeLayout(False)
        CType(Me.splDatos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splDatos.ResumeLayout(False)
        Me.splTablasyErrores.Panel1.ResumeLayout(False)
        Me.splTablasyErrores.Panel2.ResumeLayout(False)
        CType(Me.splTablasyErrores, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splTablasyErrores.ResumeLayout(False)
        Me.pnlErroresValidacion.ResumeLayout(False)
        CType(Me.tablaErrores, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents splMain As SplitContainer
    Friend WithEvents pnlCombo As Panel
    Friend WithEvents cmbTipoTabla As ComboBox
    Friend WithEvents splDatos As SplitContainer
    Friend WithEvents pnlErroresValidacion As Panel
    Friend WithEvents tablaErrores As DataGridView
    Friend WithEvents lblTituloRejillaErrores As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents splTablasyErrores As SplitContainer
    Friend WithEvents chkVotoDistintoCapital As CheckBox
End Class
