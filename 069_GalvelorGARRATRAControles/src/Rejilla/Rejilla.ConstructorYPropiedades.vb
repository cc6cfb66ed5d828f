Imports System.Windows.Forms.VisualStyles
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Imports Galvelor.GARRATRA.Controles.Persistencia

Namespace Rejilla
    ''' <summary>
    ''' Control Rejilla
    ''' Creación:               01/01/2008
    ''' Última actualización:   27/10/08
    ''' </summary>
    Partial Public Class Rejilla
        Inherits System.Windows.Forms.UserControl
        Implements Galvelor.GARRATRA.Controles.Persistencia.IPersistente
        Implements IDatosTabla
        Implements IControlDatosHijo




        ''' <summary>
        ''' InitializeComponent must run first, because the rest of the constructor sets properties
        ''' on designer-created controls.
        ''' </summary>
        Public Sub New()

            ' Llamada necesaria para el diseñador.
            InitializeComponent()

            ' Inicializamos las variables
            m_columnas = New IColumna() {}
            _nombreTabla = ""
            _dataSource = Nothing
            mArrastrarFila = False
            bPintarManual = False
            mPuntoArrastre = New Point()
            mUltimaBusqueda = ""
            ' This starts at construction time, so the first search is compared against when the
            ' control was created.
            mUltimaBusquedaFecha = Now
            ' Repaints the whole control on every resize instead of only the newly exposed area.
            Me.ResizeRedraw = True
            mFiltroUsuario = ""
            mTipoAgrupacion = TipoAgrupacion.PorArbol
            mModoVisualizacion = ModoDeVisualizacion.Ampliado
            mRelacionPadre = ""
            ' This matches the DefaultValue declared on TipoGestion, so the designer does not
            ' serialize the initial state.
            mTipoGestion = IControlDatosHijo.EnumTipoGestion.SoloConsulta

            ' Instanciamos el GestorDeTablas
            mGestionTabla = New clsGestionTabla(Me)

            ' Engancho el evento del gestor de tablas
            AddHandler mGestionTabla.FilaPadreAsignada, AddressOf Rejilla_FilaPadreAsignada


            ' Menús de la barra de herramientas
            Me.BarraPrincipal.Enabled = False

            ' ARBOL DE AGRUPACIONES
            ArbolAgr.BackColor = Color.White
            ' Child nodes are indented 15 pixels per level.
            ArbolAgr.Indent = 15
            ' Keeps the selected grouping node highlighted when the tree loses focus.
            ArbolAgr.HideSelection = False
            ArbolAgr.ShowNodeToolTips = True

            ' No rows are waiting to be selected. An index of -1 means there is no pending
            ' selection.
            iFilasPendientesASeleccionar = Nothing
            iIndicePendienteASeleccionar = -1
            ' -1 means no column is currently being painted.
            indiceColumnaActualAPintar = -1
            ' By default, a pending selection clears the other selected rows.
            bDeseleccionarElResto = True

            ' Estilos al odg
            AplicarEstilosInicio()

            ' Imagenes de la barra de herramientas
            btnBuscar.Image = My.Resources.FuncBuscar.ToBitmap
            ' The resources are icons, so each is converted with ToBitmap before being assigned as
            ' a toolbar image.
            btnColumnas.Image = My.Resources.FuncColumnas.ToBitmap
            btnAgrupacion.Image = My.Resources.FuncAgrupacion.ToBitmap
            btnFiltro.Image = My.Resources.FuncFiltro.ToBitmap
            btnImprimir.Image = My.Resources.FuncImprimir.ToBitmap
            btnConfiguracion.Image = My.Resources.FuncConfiguracion.ToBitmap
            btnRefrescar.Image = My.Resources.FuncRefrescar.ToBitmap
            btnAyuda.Image = My.Resources.BotonAyuda.ToBitmap

            MnCargarConfPorDefecto.Image = My.Resources.FuncCargarConfDefecto.ToBitmap
            MnCargarConfFichero.Image = My.Resources.FuncCargarConfFichero.ToBitmap
            MnRestablecerConf.Image = My.Resources.FuncRestablecerConf.ToBitmap
            MnGuardarConfPorDefecto.Image = My.Resources.FuncGuardarConfDefecto.ToBitmap
            MnGuardarConfFichero.Image = My.Resources.FuncGuardarConfFichero.ToBitmap

            tlCopiarCelda.Image = My.Resources.IconoCopiarCelda.ToBitmap
            tlCopiarFila.Image = My.Resources.IconoCopiarFila.ToBitmap
            tlCopiarFilas.Image = My.Resources.IconoCopiarFilas.ToBitmap
            tlCopiarRejilla.Image = My.Resources.IconoCopiar.ToBitmap
            tlCopiarColumna.Image = My.Resources.IconoCopiarColumna.ToBitmap


            ' Colores
            blackBrush = New SolidBrush(Color.FromArgb(255, 0, 0, 0))
            ' An alpha of 150 out of 255 makes this brush semi-transparent, and filmFill (100) and
            ' mouseOverBrush (100) are lighter still.
            darkGreyBrush = New SolidBrush(Color.FromArgb(150, 50, 50, 50))
            ' The pen is built from blackBrush, so that brush must already exist. The width is 2
            ' pixels.
            blackPen = New Pen(blackBrush, 2)
            filmBorder = New Pen(New SolidBrush(Color.FromArgb(255, 200, 200, 230)), 2)
            filmFill = New SolidBrush(Color.FromArgb(100, 200, 200, 255))
            mouseOverBrush = New SolidBrush(Color.FromArgb(100, 100, 100, 100))

            ' Nothing means no column is being dragged.
            m_draggedColumn = Nothing
            ' Rectangle.Empty means there is no hover highlight to paint.
            m_mouseOverColumnRect = Rectangle.Empty
        End Sub

#Region ".: Propiedades :."

        ''' <summary>
        ''' Nombre del control
        ''' </summary>
        Public Shadows Property Name() As String
            Get
                Return MyBase.Name
            End Get
            Set(ByVal value As String)

                ' Any rename empties the grid through VaciarRejilla. Because the property is
                ' Shadows, a rename made through a Control or UserControl reference skips this
                ' setter and leaves the grid bound.
                MyBase.Name = value

                ' Vaciamos la Rejilla, si es que está enlazada con algo
                VaciarRejilla()

            End Set
        End Property

        ''' <summary>
        ''' DefaultValue only affects designer serialization. The starting value is whatever dtGrid
        ''' has.
        ''' </summary>
        <DefaultValue(True)> _
        Public Shadows Property [ReadOnly]() As Boolean
            Get
                Return dtGrid.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                ' Setting False also switches to EditOnEnter. Setting True does not restore the
                ' previous EditMode, so the grid stays in EditOnEnter after a later edit.
                dtGrid.ReadOnly = value

                If value = False Then
                    'Cuando la rejilla no es de solo lectura yo quiero que el modo de edicion
                    'sea EditOnEnter (comportamiento por defecto de Excel)
                    dtGrid.EditMode = DataGridViewEditMode.EditOnEnter
                End If
            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
        Public Overridable Property Propiedades() As PropiedadesRejilla
            Get
                ' Created lazily with this control as owner. Assigning Nothing makes the next Get
                ' build a fresh instance.
                If mPropiedades Is Nothing Then mPropiedades = New PropiedadesRejilla(Me)
                Return mPropiedades
            End Get
            Set(ByVal value As PropiedadesRejilla)
                mPropiedades = value
            End Set
        End Property

        ''' <summary>
        ''' Setting Nothing while the grid is still bound calls Persistencia.Guardar before the
        ''' field changes, so the layout of the outgoing data is saved. Every assignment, including
        ''' the same value again, reloads through CargarDatos.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DefaultValue(GetType(System.Data.DataSet), "Nothing")> _
        Property DataSource() As DataSet Implements IDatosTabla.DataSource
            Get
                Return _dataSource
            End Get
            Set(ByVal value As DataSet)

                ' Comprobamos si hay cambios pdtes de guardar
                If value Is Nothing AndAlso dtGrid.DataSource IsNot Nothing Then Me.Persistencia.Guardar()

                ' Asignación de las variables
                _dataSource = value

                ' Se enlaza con un (o ningún) DataSet
                CargarDatos()

            End Set
        End Property

        ''' <summary>
        ''' An empty name on a bound grid saves persistence first, as DataSource does. Each setter
        ''' calls CargarDatos on its own, so setting DataSource and then DataMember loads twice.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Property DataMember() As String Implements IDatosTabla.DataMember
            Get
                Return _nombreTabla
            End Get
            Set(ByVal value As String)

                ' Comprobamos si hay cambios pdtes de guardar
                If value = "" AndAlso dtGrid.DataSource IsNot Nothing Then Me.Persistencia.Guardar()

                ' Asignación de las variables
                _nombreTabla = value

                ' Se enlaza con una (o ninguna) tabla
                CargarDatos()

            End Set
        End Property

        ''' <summary>
        ''' Indica cual es la relación que hay con el padre seleccionado
        ''' </summary>
        ''' <remarks>
        ''' los formatos posibles son:
        ''' TABLA|CAMPO
        ''' TABLA|CAMPO$TABLA|CAMPO
        ''' &&
        ''' ||
        ''' </remarks>
        <DefaultValue("")> _
        Property RelacionPadre() As String Implements IDatosTabla.RelacionPadre
            Get
                Return mRelacionPadre
            End Get
            Set(ByVal value As String)
                mRelacionPadre = value
            End Set
        End Property

        <DefaultValue("")> _
        Property Filtro() As String Implements IDatosTabla.Filtro
            Get
                ' Reading or writing the filter goes through Propiedades, so it creates
                ' PropiedadesRejilla if none exists yet.
                Return Propiedades.FiltroFijo
            End Get
            Set(ByVal value As String)
                Propiedades.FiltroFijo = value
            End Set
        End Property

        ''' <summary>
        ''' The constructor attaches the handler for FilaPadreAsignada to this object, so replacing
        ''' it would drop that handler.
        ''' </summary>
        Friend ReadOnly Property GestionTabla() As clsGestionTabla Implements IControlDatosHijo.GestionTabla
            Get
                Return mGestionTabla
            End Get
        End Property

        <DefaultValue(GetType(IControlDatosHijo.EnumTipoGestion), "SoloConsulta")> _
        Property TipoGestion() As IControlDatosHijo.EnumTipoGestion Implements IControlDatosHijo.TipoGestion
            Get
                Return mTipoGestion
            End Get
            Set(ByVal value As IControlDatosHijo.EnumTipoGestion)
                mTipoGestion = value
            End Set
        End Property

        <DefaultValue(True)> _
        Public Property MostrarErroresDeFila() As Boolean
            Get
                Return dtGrid.ShowRowErrors
            End Get
            Set(ByVal value As Boolean)
                dtGrid.ShowRowErrors = value
            End Set
        End Property

        <DefaultValue(False)> _
        Public Property PintarManual() As Boolean
            Get
                Return bPintarManual
            End Get
            Set(ByVal value As Boolean)
                bPintarManual = value
            End Set
        End Property

#Region ".: Selección :."
        ''' <summary>
        ''' Devuelve la fila seleccionada
        ''' </summary>
        <Browsable(False)> _
        Public ReadOnly Property FilaActual() As DataRow
            Get
                ' VistaItem can return Nothing while the binding is being processed, so callers must
                ' expect Nothing even when the index is valid.
                If dtGrid.DataSource IsNot Nothing AndAlso Me.IndiceActualEnVista >= 0 Then

                    Dim drv As DataRowView = Me.VistaItem(Me.IndiceActualEnVista)

                    ' Restricción para que no de error al estar procesando el Binding (metodo SeleccionarFila)
                    If drv IsNot Nothing Then
                        Return drv.Row
                    Else
                        Return Nothing
                    End If
                Else
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' Devuelve la columnda seleccionada
        ''' </summary>
        <Browsable(False)> _
        Public ReadOnly Property ColumnaActual() As IColumna
            Get
                ' A negative X means there is no current cell. The column is looked up by
                ' DataPropertyName, not by grid column name.
                If dtGrid.DataSource Is Nothing OrElse dtGrid.CurrentCellAddress.X < 0 Then
                    Return Nothing
                Else
                    Return DameColumna(dtGrid.Columns(dtGrid.CurrentCellAddress.X).DataPropertyName)
                End If
            End Get
        End Property

        ''' <summary>
        ''' Devuelve la fila seleccionada, en caso de que alguna esté seleccionada
        ''' </summary>
        <Browsable(False)> _
        Public ReadOnly Property FilaSeleccionada() As DataRow
            Get
                ' Unlike FilaActual, this returns a row only when the current row is also
                ' selected. The cast assumes the grid is bound to DataRowView items.
                If dtGrid.DataSource IsNot Nothing AndAlso dtGrid.CurrentRow IsNot Nothing AndAlso dtGrid.CurrentRow.Selected Then
                    Return CType(dtGrid.CurrentRow.DataBoundItem, DataRowView).Row
                Else
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' Devuelve la última fila padre que ha seleccionado
        ''' </summary>
        <Browsable(False)> _
        Public ReadOnly Property FilaPadre() As DataRow
            Get
                ' Delegates to GestionTabla, so it reflects the last parent row the table manager
                ' received.
                Return GestionTabla.FilaPadre
            End Get
        End Property

        ''' <summary>
        ''' The index is a grid row index, not a position in the view. It must address a bound row,
        ''' because the new-row placeholder has no DataBoundItem.
        ''' </summary>
        Public Function Fila(ByVal index As Integer) As DataRow
            Return CType(dtGrid.Rows(index).DataBoundItem, DataRowView).Row
        End Function

        ''' <summary>
        ''' Cantidad de filas que hay
        ''' </summary>
        <Browsable(False)> _
        Public ReadOnly Property NumeroFilasEnVista() As Integer
            Get
                ' Returns 0 before any binding exists. Otherwise it counts the rows the
                ' BindingSource exposes after filtering.
                If _binding Is Nothing Then Return 0
                Return _binding.Count
            End Get
        End Property

#End Region

#End Region


#Region ".: Variables :."

        ''' <summary>
        ''' Cadena para los dominios
        ''' </summary>
        Private dominios As DataGridViewColumn() = New DataGridViewColumn() {}

        Private mIndexArrastre As Integer

        ''' <summary>
        ''' Filtro que está inmediatamente seleccionado por el usuario en el desplegable de filtros
        ''' </summary>
        Private mFiltroCapturadoDelCombo As String

#Region ".: Variables GestionTabla y PadreHijo :."

        ''' <summary>
        ''' Objeto encargado de gestionar los datos enlazados a la rejilla
        ''' </summary>
        Friend WithEvents mGestionTabla As clsGestionTabla
#End Region

        Private txtRichTextboxAux As System.Windows.Forms.RichTextBox = New System.Windows.Forms.RichTextBox

#End Region


#Region ".: Colores :."

#End Region





    End Class

End Namespace
