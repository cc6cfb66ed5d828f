Namespace Rejilla
Partial Friend Class frmPersonalizarColumnas
#Region " Código generado por el Diseñador de Windows Forms "

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Private WithEvents cmdAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents cmdCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents PanelBotones As System.Windows.Forms.Panel
    Private WithEvents cmdRestablecer As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents cmdBajarOrden As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents cmdSubirOrden As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents btnNormalizar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents imgList As System.Windows.Forms.ImageList
    Private WithEvents dsColumnas As Galvelor.GARRATRA.Controles.Rejilla.DSTColumnas
    Private WithEvents dsViewColumnas As System.Data.DataView
    Friend WithEvents IdentificadorDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrdenDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CabeceraDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescripcionDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HabilitarVisibleDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents VisibleDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Private WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents Congelada As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents AnchoDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonalizarColumnas))
        Me.dsViewColumnas = New System.Data.DataView
        Me.dsColumnas = New Galvelor.GARRATRA.Controles.Rejilla.DSTColumnas
        Me.PanelBotones = New System.Windows.Forms.Panel
        Me.cmdBajarOrden = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.imgList = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdSubirOrden = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnNormalizar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.cmdAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.cmdCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.cmdRestablecer = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.Grid = New System.Windows.Forms.DataGridView
        Me.IdentificadorDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OrdenDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CabeceraDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DescripcionDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HabilitarVisibleDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.VisibleDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Congelada = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.AnchoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.dsViewColumnas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dsColumnas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBotones.SuspendLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dsViewColumnas
        '
        Me.dsViewColumnas.AllowDelete = False
        Me.dsViewColumnas.AllowNew = False
        Me.dsViewColumnas.Sort = "Orden"
        Me.dsViewColumnas.Table = Me.dsColumnas.COLUMNAS
        '
        'dsColumnas
        '
        Me.dsColumnas.DataSetName = "Columnas"
        Me.dsColumnas.Locale = New System.Globalization.CultureInfo("es")
        Me.dsColumnas.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'PanelBotones
        '
        Me.PanelBotones.Controls.Add(Me.cmdBajarOrden)
        Me.PanelBotones.Controls.Add(Me.cmdSubirOrden)
        Me.PanelBotones.Controls.Add(Me.btnNormalizar)
        Me.PanelBotones.Controls.Add(Me.cmdAceptar)
        Me.PanelBotones.Controls.Add(Me.cmdCancelar)
        Me.PanelBotones.Controls.Add(Me.cmdRestablecer)
        resources.ApplyResources(Me.PanelBotones, "PanelBotones")
        Me.PanelBotones.Name = "PanelBotones"
        '
        'cmdBajarOrden
        '
        resources.ApplyResources(Me.cmdBajarOrden, "cmdBajarOrden")
        Me.cmdBajarOrden.ImageIndex = 2
        Me.cmdBajarOrden.ImageList = Me.imgList
        Me.cmdBajarOrden.Name = "cmdBajarOrden"
        '
        'imgList
        '
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList.TransparentColor = System.Drawing.Color.Transparent
        Me.imgList.Images.SetKeyName(0, "BotonRestablecer.ico")
        Me.imgList.Images.SetKeyName(1, "FlechaArriba.ico")
        Me.imgList.Images.SetKeyName(2, "FlechaAbajo.ico")
        Me.imgList.Images.SetKeyName(3, "Mayuscula.ico")
        '
        'cmdSubirOrden
        '
        resources.ApplyResources(Me.cmdSubirOrden, "cmdSubirOrden")
        Me.cmdSubirOrden.ImageIndex = 1
        Me.cmdSubirOrden.ImageList = Me.imgList
        Me.cmdSubirOrden.Name = "cmdSubirOrden"
        '
        'btnNormalizar
        '
        resources.ApplyResources(Me.btnNormalizar, "btnNormalizar")
        Me.btnNormalizar.ImageIndex = 3
        Me.btnNormalizar.ImageList = Me.imgList
        Me.btnNormalizar.Name = "btnNormalizar"
        '
        'cmdAceptar
        '
        resources.ApplyResources(Me.cmdAceptar, "cmdAceptar")
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'cmdCancelar
        '
        resources.ApplyResources(Me.cmdCancelar, "cmdCancelar")
        Me.cmdCancelar.CausesValidation = False
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'cmdRestablecer
        '
        resources.ApplyResources(Me.cmdRestablecer, "cmdRestablecer")
        Me.cmdRestablecer.ImageList = Me.imgList
        Me.cmdRestablecer.Name = "cmdRestablecer"
        '
        'Grid
        '
        Me.Grid.AutoGenerateColumns = False
        Me.Grid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IdentificadorDataGridViewTextBoxColumn, Me.OrdenDataGridViewTextBoxColumn, Me.CabeceraDataGridViewTextBoxColumn, Me.DescripcionDataGridViewTextBoxColumn, Me.HabilitarVisibleDataGridViewCheckBoxColumn, Me.VisibleDataGridViewCheckBoxColumn, Me.Congelada, Me.AnchoDataGridViewTextBoxColumn})
        Me.Grid.DataSource = Me.dsViewColumnas
        resources.ApplyResources(Me.Grid, "Grid")
        Me.Grid.MultiSelect = False
        Me.Grid.Name = "Grid"
        '
        'IdentificadorDataGridViewTextBoxColumn
        '
        Me.IdentificadorDataGridViewTextBoxColumn.DataPropertyName = "Identificador"
        resources.ApplyResources(Me.IdentificadorDataGridViewTextBoxColumn, "IdentificadorDataGridViewTextBoxColumn")
        Me.IdentificadorDataGridViewTextBoxColumn.Name = "IdentificadorDataGridViewTextBoxColumn"
        Me.IdentificadorDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'OrdenDataGridViewTextBoxColumn
        '
        Me.OrdenDataGridViewTextBoxColumn.DataPropertyName = "Orden"
        resources.ApplyResources(Me.OrdenDataGridViewTextBoxColumn, "OrdenDataGridViewTextBoxColumn")
        Me.OrdenDataGridViewTextBoxColumn.Name = "OrdenDataGridViewTextBoxColumn"
        Me.OrdenDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'CabeceraDataGridViewTextBoxColumn
        '
        Me.CabeceraDataGridViewTextBoxColumn.DataPropertyName = "Cabecera"
        resources.ApplyResources(Me.CabeceraDataGridViewTextBoxColumn, "CabeceraDataGridViewTextBoxColumn")
        Me.CabeceraDataGridViewTextBoxColumn.Name = "CabeceraDataGridViewTextBoxColumn"
        Me.CabeceraDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DescripcionDataGridViewTextBoxColumn
        '
        Me.DescripcionDataGridViewTextBoxColumn.DataPropertyName = "Descripcion"
        resources.ApplyResources(Me.DescripcionDataGridViewTextBoxColumn, "DescripcionDataGridViewTextBoxColumn")
        Me.DescripcionDataGridViewTextBoxColumn.Name = "DescripcionDataGridViewTextBoxColumn"
        Me.DescripcionDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'HabilitarVisibleDataGridViewCheckBoxColumn
        '
        Me.HabilitarVisibleDataGridViewCheckBoxColumn.DataPropertyName = "HabilitarVisible"
        resources.ApplyResources(Me.HabilitarVisibleDataGridViewCheckBoxColumn, "HabilitarVisibleDataGridViewCheckBoxColumn")
        Me.HabilitarVisibleDataGridViewCheckBoxColumn.Name = "HabilitarVisibleDataGridViewCheckBoxColumn"
        '
        'VisibleDataGridViewCheckBoxColumn
        '
        Me.VisibleDataGridViewCheckBoxColumn.DataPropertyName = "Visible"
        resources.ApplyResources(Me.VisibleDataGridViewCheckBoxColumn, "VisibleDataGridViewCheckBoxColumn")
        Me.VisibleDataGridViewCheckBoxColumn.Name = "VisibleDataGridViewCheckBoxColumn"
        '
        'Congelada
        '
        Me.Congelada.DataPropertyName = "Congelada"
        resources.ApplyResources(Me.Congelada, "Congelada")
        Me.Congelada.Name = "Congelada"
        '
        'AnchoDataGridViewTextBoxColumn
        '
        Me.AnchoDataGridViewTextBoxColumn.DataPropertyName = "Ancho"
        resources.ApplyResources(Me.AnchoDataGridViewTextBoxColumn, "AnchoDataGridViewTextBoxColumn")
        Me.AnchoDataGridViewTextBoxColumn.Name = "AnchoDataGridViewTextBoxColumn"
        Me.AnchoDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'frmPersonalizarColumnas
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.PanelBotones)
        Me.DeshabilitarCruz = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPersonalizarColumnas"
        CType(Me.dsViewColumnas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dsColumnas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBotones.ResumeLayout(False)
        Me.PanelBotones.PerformLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
End Namespace
