Namespace Rejilla
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.ComponentModel.ToolboxItem(True)> _
Partial Public Class Rejilla
    Inherits System.Windows.Forms.UserControl
    Implements Galvelor.GARRATRA.Controles.Persistencia.IPersistente
    Implements IDatosTabla
    Implements IControlDatosHijo

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Splittr As System.Windows.Forms.Splitter
    Friend WithEvents dtGrid As Galvelor.GARRATRA.Controles.Rejilla.DataGrid.DragDropGrid
    Friend WithEvents ArbolAgr As Galvelor.GARRATRA.Controles.Rejilla.Agrupaciones.ArbolAgrupacion
    Friend WithEvents BarraPrincipal As System.Windows.Forms.ToolStrip
    Friend WithEvents txtBuscar As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnColumnas As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents btnImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRefrescar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ctxMenuRejilla As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tlCopiarCelda As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlCopiarFila As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlCopiarRejilla As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlCopiarColumna As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlCopiarFilas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnBuscar As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents MnBuscarEnLaColumnaActiva As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnBuscarEnTodaLaRejilla As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnSeparador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnDeArribaAAbajo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnDeAbajoAArriba As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnSeparador2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnSeaExactamente As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnContenga As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnEmpieceCon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnAcabeCon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnConfiguracion As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents MnCargarConfPorDefecto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnCargarConfFichero As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnRestablecerConf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnSeparadorConf As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnGuardarConfFichero As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnGuardarConfPorDefecto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAgrupacion As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents btnFiltro As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents statusPanel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stBarraProgreso As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents statusPanel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents statusPanel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stBarraEstado As System.Windows.Forms.StatusStrip
    Friend WithEvents BarraAgrupaciones As System.Windows.Forms.ToolStrip
    Friend WithEvents btnAyuda As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripTitulo As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabelEspaiInicial As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tlSeparadorAjustarAlturaFilas As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlAjustarAlturaFilas As System.Windows.Forms.ToolStripMenuItem

    Private mPersistente As Galvelor.GARRATRA.Controles.Persistencia.clsPersistente
    Private mPropiedades As PropiedadesRejilla
    Private bPintarManual As Boolean
    Private mArrastrarFila As Boolean
    Private mPuntoArrastre As System.Drawing.Point
    Private iFilasPendientesASeleccionar As System.Data.DataRow()
    Private iIndicePendienteASeleccionar As Integer
    Private bDeseleccionarElResto As Boolean
    Private indiceColumnaActualAPintar As Integer
    Private mUltimaBusqueda As String
    Private mUltimaBusquedaFecha As System.DateTime
    Private mFiltroUsuario As String
    Private mTipoAgrupacion As TipoAgrupacion
    Private mModoVisualizacion As ModoDeVisualizacion
    Private mRelacionPadre As String
    Private mTipoGestion As IControlDatosHijo.EnumTipoGestion
    Private _binding As System.Windows.Forms.BindingSource
    Private m_columnas As IColumna()
    Private _dataSource As System.Data.DataSet
    Private _nombreTabla As String
    Private blackBrush As System.Drawing.SolidBrush
    Private darkGreyBrush As System.Drawing.SolidBrush
    Private blackPen As System.Drawing.Pen
    Private filmBorder As System.Drawing.Pen
    Private filmFill As System.Drawing.SolidBrush
    Private mouseOverBrush As System.Drawing.SolidBrush
    Private m_draggedColumn As Galvelor.GARRATRA.Controles.Rejilla.DataGrid.DraggedDataGridColumn
    Private m_mouseOverColumnRect As System.Drawing.Rectangle
    Private HScrollBar As System.Windows.Forms.ScrollBar
    Private VScrollBar As System.Windows.Forms.ScrollBar

    Public Event DatosCambiados As System.Windows.Forms.DataGridViewBindingCompleteEventHandler
    Public Event SeleccionChanged As System.EventHandler
    Public Event BotonRefrescarClick As System.ComponentModel.CancelEventHandler
    Public Event FilaIndiceChanged As System.EventHandler
    Public Event CeldaActualChanged As System.EventHandler
    Public Event NodoArbolChanged As System.EventHandler
    Public Event DragDropRejilla As System.EventHandler(Of DragRejillaEventArgs)
    Public Event DragEnterRejilla As System.EventHandler(Of System.Windows.Forms.DragEventArgs)
    Public Shadows Event DoubleClick As System.EventHandler(Of DobleClickEventArgs)
    Public Event CeldaInicioEdicionEvent As System.Windows.Forms.DataGridViewCellCancelEventHandler
    Public Event CeldaFinEdicionEvent As System.Windows.Forms.DataGridViewCellEventHandler
    Public Event CeldaValidandoEvent As System.Windows.Forms.DataGridViewCellValidatingEventHandler
    Public Event PintarCeldaEvent As System.EventHandler(Of PintarCeldaEventArgs)
    Public Event AsignandoDataSource As System.EventHandler(Of DataSourceEventArgs)
    Public Event DataSourceAsignado As System.EventHandler(Of DataSourceEventArgs)
    Public Event FilaPadreAsignada As System.EventHandler Implements IControlDatosHijo.FilaPadreAsignada
    Public Event ConfiguracionRejillaAplicada As System.EventHandler
    Public Event PermisosAplicados As System.EventHandler
    Public Event FormateandoCelda As System.Windows.Forms.DataGridViewCellFormattingEventHandler

End Class
End Namespace
