Imports System.ComponentModel
Imports Galvelor.GARRATRA.Controles.TextBoxes
Imports Galvelor.GARRATRA.Controles.Botones
Imports Galvelor.GARRATRA.Controles.Rejilla
Imports Galvelor.GARRATRA.Controles.GestorMensajes

Imports Galvelor.GARRATRA.Controles.Formulario

Imports System.Xml

Namespace RejillaDetalle

<Designer(GetType(RejillaGrupoDesigner)), _
ToolboxItem(True)> _
Partial Public Class RejillaGrupo
    Implements Galvelor.GARRATRA.Controles.Persistencia.IPersistente
    Implements Galvelor.GARRATRA.Controles.IDatosTabla
    Implements Galvelor.GARRATRA.Controles.IControlDatosHijo
    Implements Galvelor.GARRATRA.Controles.IPadreable


    Public Class FilaEventArgs
        Inherits System.EventArgs
        Private mFila As DataRow
        Public Sub New(ByVal _fila As DataRow)
            mFila = _fila
        End Sub

        ''' <summary>
        ''' The setter lets handlers hand a row back. MenuDuplicarDesde reads Fila after
        ''' ObteniendoFilaPatron to get the pattern row.
        ''' </summary>
        Public Property Fila() As DataRow
            Get
                Return mFila
            End Get
            Set(ByVal value As DataRow)
                mFila = value
            End Set
        End Property
    End Class

    Public Class DataSourceEventArgs
        Inherits System.EventArgs
        Private mDataSource As DataSet
        Public Sub New(ByVal _dataSource As DataSet)
            mDataSource = _dataSource
        End Sub

        Public ReadOnly Property DataSource() As DataSet
            Get
                Return mDataSource
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Estado de la Base de Datos
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum ModoDeAcceso
        Consulta
        Actualizacion
    End Enum

    ''' <summary>
    ''' Modo de visualizacion del control
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum ModoDeVisualizacion
        RejillaDetalle
        SoloRejilla
        SoloDetalle
        DetalleACapas
    End Enum

    Public Class ValidacionEventArgs
        Inherits System.EventArgs
        Private mFilasOriginales As DataRow()
        Private mListaErrores As SortedList(Of Control, String)

        Friend Sub New(ByVal _filasOriginales As DataRow(), ByVal listaErrores As SortedList(Of Control, String))
            mFilasOriginales = _filasOriginales
            mListaErrores = listaErrores
        End Sub

        Public ReadOnly Property FilasOriginales() As DataRow()
            Get
                Return mFilasOriginales
            End Get
        End Property

        ''' <summary>
        ''' Establecer el error asociado a un control de la rejilla-detalle
        ''' </summary>
        ''' <param name="ctl">Control con error</param>
        ''' <param name="mensaje">Mensaje de error</param>
        ''' <remarks></remarks>
        Public Sub SetError(ByVal ctl As Control, ByVal mensaje As String)
            ' SortedList.Add throws when the control is already in the list, or when its tab index
            ' text equals that of another key.
            mListaErrores.Add(ctl, mensaje)
        End Sub

        ''' <summary>
        ''' Retorna si se han establecido errores (con el metodo SetError)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function HayErrores() As Boolean
            ' A list that is Nothing counts as having no errors.
            If mListaErrores Is Nothing = True Then
                Return False
            ElseIf mListaErrores.Count = 0 Then
                Return False
            Else
                Return True
            End If
        End Function
    End Class

    ''' <summary>
    ''' Argumentos del evento TituloFormDetalle
    ''' </summary>
    ''' <remarks></remarks>
    Public Class TituloFormDetalleEventArgs
        Inherits System.EventArgs
        Private _titulo As String
        Private _fila As DataRow

        Public Sub New(ByVal fila As DataRow)
            _fila = fila
            ' EstablecerTitulo replaces this empty title with the form's text before raising the
            ' event, so handlers start from the current title.
            _titulo = ""
        End Sub

        ''' <summary>
        ''' Titulo del formulario
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Titulo() As String
            Get
                Return _titulo
            End Get
            Set(ByVal value As String)
                _titulo = value
            End Set
        End Property

        ''' <summary>
        ''' Fila utilizada para dar valores al formulario
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Fila() As DataRow
            Get
                Return _fila
            End Get
        End Property
    End Class

    Public Class FilaMultipleEventArgs
        Inherits System.EventArgs
        Private mFilaAModificar As DataRow
        Private mFilaFusionadaOriginal As DataRow
        Private mFilaFusionadaFinal As DataRow

        Public Sub New(ByVal _filaAModificar As DataRow, ByVal _filaFusionadaOriginal As DataRow, ByVal _filaFusionadaFinal As DataRow)
            mFilaAModificar = _filaAModificar
            mFilaFusionadaOriginal = _filaFusionadaOriginal
            mFilaFusionadaFinal = _filaFusionadaFinal
        End Sub

        Public Property FilaAModificar() As DataRow
            Get
                Return mFilaAModificar
            End Get
            Set(ByVal value As DataRow)
                mFilaAModificar = value
            End Set
        End Property

        Public Property FilaFusionadaOriginal() As DataRow
            Get
                Return mFilaFusionadaOriginal
            End Get
            Set(ByVal value As DataRow)
                mFilaFusionadaOriginal = value
            End Set
        End Property

        Public Property FilaFusionadaFinal() As DataRow
            Get
                Return mFilaFusionadaFinal
            End Get
            Set(ByVal value As DataRow)
                mFilaFusionadaFinal = value
            End Set
        End Property
    End Class

    Public Class RelacionPadreEventArgs
        Inherits System.EventArgs
        Private mRelacionPadre As String
        Private mDataSource As DataSet
        Private mTablaInicial As String

        Public Sub New(ByVal nombreRelacionPadre As String, ByVal ds As DataSet, ByVal _tablaInicial As String)
            mRelacionPadre = nombreRelacionPadre
            mDataSource = ds
            mTablaInicial = _tablaInicial
        End Sub

        ''' <summary>
        ''' DataSet original
        ''' Podriamos modificarlo en el evento
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DataSource() As DataSet
            Get
                Return mDataSource
            End Get
            Set(ByVal value As DataSet)
                mDataSource = value
            End Set
        End Property

        Public Property RelacionPadre() As String
            Get
                Return mRelacionPadre
            End Get
            Set(ByVal value As String)
                mRelacionPadre = value
            End Set
        End Property

        ''' <summary>
        ''' Nombre de la tabla hija del primer nivel de la cadena de relaciones padre
        ''' Podriamos modificarlo en el evento
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TablaInicial() As String
            Get
                Return mTablaInicial
            End Get
            Set(ByVal value As String)
                mTablaInicial = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Camparador para ordenar por tabIndex
    ''' </summary>
    ''' <remarks></remarks>
    Private Class ComparadorTabIndex
        Implements IComparer(Of Control)
        Public Function Compare(ByVal x As Control, ByVal y As Control) As Integer Implements IComparer(Of Control).Compare
            ' Tab index values are compared as text by String.Compare, not as numbers.
            Return String.Compare(Galvelor.GARRATRA.Controles.RejillaDetalle.PanelDetalle.DameTabIndex(x), Galvelor.GARRATRA.Controles.RejillaDetalle.PanelDetalle.DameTabIndex(y))
        End Function
    End Class

    ''' <summary>
    ''' Argumentos del evento ValidandoEliminacion
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ValidandoEliminacionEventArgs
        Inherits System.EventArgs

        Private _filas As DataRow()
        Private _cancel As Boolean
        Private _realizarPregunta As Boolean

        Public Sub New(ByVal filas As DataRow())
            _filas = filas
            ' By default the deletion goes ahead and the user is asked to confirm it.
            _cancel = False
            _realizarPregunta = True
        End Sub

        ''' <summary>
        ''' Filas que se van a eliminar
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property FilasAEliminar() As DataRow()
            Get
                Return _filas
            End Get
        End Property

        ''' <summary>
        ''' Indica si la eliminacion debe cancelarse o no, por defecto False
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Cancelar() As Boolean
            Get
                Return _cancel
            End Get
            Set(ByVal value As Boolean)
                _cancel = value
            End Set
        End Property

        ''' <summary>
        ''' Realizar la pregunta de confirmacion de borrado. Por defecto True
        ''' </summary>
        ''' <remarks></remarks>
        Public Property RealizarPregunta() As Boolean
            Get
                Return _realizarPregunta
            End Get
            Set(ByVal value As Boolean)
                _realizarPregunta = value
            End Set
        End Property
    End Class

    Private mPersistente As Controles.Persistencia.clsPersistente

    Private mModo As ModoDeAcceso
    Private mModoVisualizacion As ModoDeVisualizacion
    Private bMostrarBotonesNavegacion As Boolean
    Private btnDetalle As ToolStripButton
    Private bPermitirInsercionMultiple As Boolean
    Private mCampoUsuarioModificacion As String 'campo de usuario que modifica el registro
    Private mCampoFechaModificacion As String   'campo de fecha de modificacion del registro
    Private mCampoFechaModificacionCliente As String   'campo de fecha de modificacion del registro en local
    Private mUsuarioActual As String    'usuario que esta modificando el registro


    Public Event BotonRefrescarClick As EventHandler
    ''' <summary>
    ''' Este evento se lanza cuando se va a realizar el commit en la base de datos
    ''' lo lanzamos para que los padres tabla-tabla puedan salvar sus datos
    ''' </summary>
    ''' <remarks></remarks>
    Public Event GuardandoDatos As EventHandler

    ''' <summary>
    ''' Todo grupo detalle usa una tabla de la configuracion del formulario para dar valor a
    ''' las etiquetas del formulario por defecto.
    ''' Se exige que el nombre del control detalle sea igual ke el nombre de la tabla a la que esta ligado,
    ''' con el prefijo 'frmDetalle':
    ''' Nombre del control: frmDetalleTipoPuesto
    ''' </summary>
    ''' <remarks></remarks>
    Public Event TituloFormDetalle As EventHandler(Of TituloFormDetalleEventArgs)
    ''' <summary>
    ''' Lanzado antes de establecer la nueva fuente de datos
    ''' </summary>
    ''' <remarks></remarks>
    Public Event AsignandoDataSource As EventHandler(Of DataSourceEventArgs)
    ''' <summary>
    ''' Lanzado despues de establecer la nueva fuente de datos
    ''' </summary>
    ''' <remarks></remarks>
    Public Event DataSourceAsignado As EventHandler(Of DataSourceEventArgs)
    ''' <summary>
    ''' Nuevo estado establecido
    ''' </summary>
    ''' <remarks></remarks>
    Public Event NuevoEstadoEstablecido As EventHandler
    Public Event ModoAccesoCambiado As EventHandler
    ''' <summary>
    ''' Evento lanzado antes de llenar los controles del detalle con la fila.
    ''' </summary>
    ''' <remarks></remarks>
    Public Event LlenandoControles As EventHandler(Of FilaEventArgs)
    Public Event ControlesLlenados As EventHandler(Of FilaEventArgs)
    ''' <summary>
    ''' Raised after validation passes. Setting Cancel makes Guardar return False before any row is
    ''' touched.
    ''' </summary>
    Public Shadows Event PedirConfirmacion As System.ComponentModel.CancelEventHandler

    Public Event LlenandoFila As EventHandler(Of FilaEventArgs)
    Public Event FilaLlenada As EventHandler(Of FilaEventArgs)
    Public Event AgregandoFila As EventHandler(Of FilaEventArgs)
    Public Event FilaAgregada As EventHandler(Of FilaEventArgs)

    Public Event FilaMultipleLlenada As EventHandler(Of FilaMultipleEventArgs)
    Public Event LlenandoFilaMultiple As EventHandler(Of FilaMultipleEventArgs)


    ''' <summary>
    ''' Control y mensaje de error
    ''' </summary>
    ''' <remarks></remarks>
    Public Event ControlesValidados As EventHandler(Of ValidacionEventArgs)
    Public Event ValidandoEliminacion As EventHandler(Of ValidandoEliminacionEventArgs)
    ''' <summary>
    ''' El filas padre de la rejilla ha sido modificada
    ''' </summary>
    ''' <remarks></remarks>
    Public Event FilaPadreAsignada As EventHandler Implements IControlDatosHijo.FilaPadreAsignada
    ''' <summary>
    ''' Evento lanzado con la fila ficita creada
    ''' </summary>
    ''' <remarks></remarks>
    Public Event FilaFicticiaCreada As EventHandler(Of FilaEventArgs)

    Public Event PrimerControlSeleccionado As EventHandler

    Public Shadows Event DragDropRejillaEvent As EventHandler(Of Rejilla.Rejilla.DragRejillaEventArgs)
    Public Shadows Event DragEnterRejillaEvent As DragEventHandler

    ''' <summary>
    ''' Handlers must set Fila; if it stays Nothing the duplicate-from command does nothing.
    ''' </summary>
    Public Event ObteniendoFilaPatron As EventHandler(Of FilaEventArgs)

    Public Event SplitterMovida As EventHandler

    Public Shadows Event PintarCeldaEvent As EventHandler(Of Rejilla.Rejilla.PintarCeldaEventArgs)
    Public Shadows Event FormateandoCelda As DataGridViewCellFormattingEventHandler

    Public Shadows Event CompletarMenuContextualEvent As EventHandler(Of Rejilla.Rejilla.CompletarMenuContextualCeldasEventArgs)


#Region " PanelDetalle "
    ''' <summary>
    ''' Panel con los botones de insercion, modificacion, eliminacion, ...
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property PanelBotones() As Controles.RejillaDetalle.PanelBotones
        Get
            Return Me.pnBotones
        End Get
    End Property

    ''' <summary>
    ''' Panel con el detalle
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property PanelDetalle() As Controles.RejillaDetalle.PanelDetalle
        Get
            Return Me.pnDetalle
        End Get
    End Property

    ''' <summary>
    ''' Panel de navegacion con los botones izquierda, derecha, etc..
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property PanelNavegacion() As Controles.RejillaDetalle.PanelNavegacion
        Get
            Return Me.pnNavegacion
        End Get
    End Property
#End Region

#Region " Propiedades "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        mModo = ModoDeAcceso.Actualizacion
        mModoVisualizacion = ModoDeVisualizacion.RejillaDetalle
        bMostrarBotonesNavegacion = True
        Me.Font = Util.Fuente

        ' The design-time size is captured right after InitializeComponent, before any saved
        ' layout is applied. Double-clicking the splitter restores this height.
        mTamañoPanelDetalleEnDiseño = Me.PanelDetalleContenedor.Size

        mCampoFechaModificacion = ""
        mCampoFechaModificacionCliente = ""
        mCampoUsuarioModificacion = ""
        mUsuarioActual = ""

        mTipoGestion = IControlDatosHijo.EnumTipoGestion.Modificacion
        mGestionTabla = New clsGestionTabla(Me)
        AddHandler Me.mGestionTabla.FilaPadreAsignada, AddressOf Me.RejillaGrupo_FilaPadreAsignada


        'Por defecto el panel de detalle estara visible
        btnDetalle = New ToolStripButton(My.Resources.btnBotonDetalle, _
                            My.Resources.BotonDetalle.ToBitmap(), _
                            New EventHandler(AddressOf MostrarDetalleClick))
        ' The detail toggle always sits in the overflow menu of the grid bar. Checked means the
        ' detail panel is visible.
        btnDetalle.Overflow = ToolStripItemOverflow.Always
        btnDetalle.Checked = True
        bPermitirInsercionMultiple = True

        Rejilla.BarraPrincipal.Items.Add(btnDetalle)

        Me.btnIzquierda.Imagen = My.Resources.FlechaIzquierda.ToBitmap
        Me.btnDerecha.Imagen = My.Resources.FlechaDerecha.ToBitmap


        bPermitirInsertar = True
        bPermitirModificar = True
        bPermitirEliminar = True
        bPermitirDuplicar = True
        Me.bHabilitadoDobleClick = True


        'ojo
        Me.btnNavEliminar.BringToFront()
        Me.btnNavInsertar.BringToFront()
        Me.btnNavModificar.BringToFront()
    End Sub

    ''' <summary>
    ''' Modo de visualizacion del control
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(GetType(ModoDeVisualizacion), "RejillaDetalle")> _
    Public Property ModoVisualizacion() As ModoDeVisualizacion
        Get
            Return mModoVisualizacion
        End Get
        Set(ByVal value As ModoDeVisualizacion)
            mModoVisualizacion = value
            ActualizarModoVisualizacion()
        End Set
    End Property

    ''' <summary>
    ''' Modo de visualizacion de la rejilla, por defecto ampliado
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue(GetType(Rejilla.Rejilla.ModoDeVisualizacion), "Ampliado")> _
    Public Property ModoVisualizacionRejilla() As Rejilla.Rejilla.ModoDeVisualizacion
        Get
            Return Me.Rejilla.ModoVisualizacion
        End Get
        Set(ByVal value As Rejilla.Rejilla.ModoDeVisualizacion)
            Me.Rejilla.ModoVisualizacion = value
        End Set
    End Property

    ''' <summary>
    ''' Si es visible mostraremos los botones de navegacion
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(True)> _
    Public Property MostrarBotonesNavegacion() As Boolean
        Get
            Return Me.bMostrarBotonesNavegacion
        End Get
        Set(ByVal value As Boolean)
            ' Only the arrows and the counter are hidden. The navigation panel's edit buttons are
            ' not affected.
            bMostrarBotonesNavegacion = value
            btnIzquierda.Visible = value
            btnDerecha.Visible = value
            lblNavegacion.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' Mostrar los errores de los controles en la rejilla.
    ''' Si la propiedad mostrar en error detalle es False, nunca sera visible en la rejlla.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(True)> _
    Public Property MostrarErroresDeFila() As Boolean
        Get
            Return Me.Rejilla.MostrarErroresDeFila
        End Get
        Set(ByVal value As Boolean)
            Me.Rejilla.MostrarErroresDeFila = value
        End Set
    End Property


#Region " PropiedadesRejilla "

    ''' <summary>
    ''' Titulo de la rejilla
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue(""), Localizable(True)> _
    Public Overridable Property TituloRejilla() As String
        Get
            Return Me.Rejilla.Propiedades.TituloRejilla
        End Get
        Set(ByVal value As String)
            Me.Rejilla.Propiedades.TituloRejilla = value
        End Set
    End Property

    <DefaultValue(""), Localizable(True)> _
    Public Property TituloDetalle() As String
        Get
            Return PanelDetalle.TituloDetalle
        End Get
        Set(ByVal value As String)
            PanelDetalle.TituloDetalle = value
        End Set
    End Property

    ''' <summary>
    ''' Datos para la rejilla
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property DataSource() As DataSet Implements IDatosTabla.DataSource
        Get
            Return Rejilla.DataSource
        End Get
        Set(ByVal value As DataSet)
            ' Assigning the same DataSet again does nothing. Detail controls get source properties
            ' before the grid sees the new source.
            If value Is Rejilla.DataSource = False Then
                ' Source properties need both the DataSet and DataMember. Whichever of the two is
                ' set last triggers EstablecePropiedadesSource.
                If value Is Nothing = False AndAlso Me.DataMember <> "" AndAlso value.Tables.Contains(Me.DataMember) = True Then
                    Me.PanelDetalle.EstablecePropiedadesSource(value, Me.DataMember, Me.PanelDetalle)
                End If
                Rejilla.DataSource = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' identificador del datasource a utilizar por el componente, habitualmente la tabla.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property DataMember() As String Implements IDatosTabla.DataMember
        Get
            Return Rejilla.DataMember
        End Get
        Set(ByVal value As String)
            If Not Me.DataSource Is Nothing Then
                ' Empty names and tables not present in the DataSet are passed to the grid without
                ' preparing the detail controls.
                If value <> "" AndAlso Me.DataSource.Tables.Contains(value) Then
                    'establecemos las propiedades del source en los controles ctl
                    Me.PanelDetalle.EstablecePropiedadesSource(Me.DataSource, value, Me.PanelDetalle)
                End If
            End If
            Rejilla.DataMember = value
        End Set
    End Property

    ''' <summary>
    ''' identificador de la relacion con el padre.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue("")> _
    Public Property RelacionPadre() As String Implements IDatosTabla.RelacionPadre
        Get
            Return Rejilla.RelacionPadre
        End Get
        Set(ByVal value As String)
            Rejilla.RelacionPadre = value
        End Set
    End Property

    ''' <summary>
    ''' Establece el tipo de gestion a utilizar, Padre_Hija o Padre_Hija_Hijas_De_Hija
    ''' </summary>
    ''' <remarks></remarks>
    Private mGestionTabla As Controles.clsGestionTabla
    Friend ReadOnly Property GestionTabla() As Controles.clsGestionTabla Implements IControlDatosHijo.GestionTabla
        Get
            Return mGestionTabla
        End Get
    End Property

    Private mTipoGestion As IControlDatosHijo.EnumTipoGestion

    <DefaultValue(GetType(IControlDatosHijo.EnumTipoGestion), "Modificacion")> _
    Public Property TipoGestion() As IControlDatosHijo.EnumTipoGestion Implements IControlDatosHijo.TipoGestion
        Get
            Return mTipoGestion
        End Get
        Set(ByVal Value As IControlDatosHijo.EnumTipoGestion)
            mTipoGestion = Value
        End Set
    End Property

    <DefaultValue(False)> _
    Public Property PermitirArrastrarFila() As Boolean
        Get
            Return Rejilla.Propiedades.PermitirArrastrarFila
        End Get
        Set(ByVal value As Boolean)
            Rejilla.Propiedades.PermitirArrastrarFila = value
        End Set
    End Property

#End Region

#Region " PropiedadesBotones "
    Private bPermitirInsertar As Boolean
    <DefaultValue(True)> _
    Public Property PermitirInsertar() As Boolean
        Get
            Return bPermitirInsertar
        End Get
        Set(ByVal value As Boolean)
            ' Visibility is set here without looking at ModoAcceso. ModoAcceso reapplies these
            ' flags when it is set to Actualizacion.
            bPermitirInsertar = value
            btnInsertar.Visible = value
            btnNavInsertar.Visible = value
        End Set
    End Property

    Private bPermitirModificar As Boolean
    <DefaultValue(True)> _
    Public Property PermitirModificar() As Boolean
        Get
            Return bPermitirModificar
        End Get
        Set(ByVal value As Boolean)
            bPermitirModificar = value
            btnModificar.Visible = value
            btnNavModificar.Visible = value
        End Set
    End Property

    Private bPermitirEliminar As Boolean
    <DefaultValue(True)> _
    Public Property PermitirEliminar() As Boolean
        Get
            Return bPermitirEliminar
        End Get
        Set(ByVal value As Boolean)
            bPermitirEliminar = value
            btnEliminar.Visible = value
            btnNavEliminar.Visible = value
        End Set
    End Property

    Private bPermitirDuplicar As Boolean
    <DefaultValue(True)> _
    Public Property PermitirDuplicar() As Boolean
        Get
            Return bPermitirDuplicar
        End Get
        Set(ByVal value As Boolean)
            bPermitirDuplicar = value
            btnDuplicar.Visible = value
        End Set
    End Property

    <DefaultValue(True)> _
    Public Property PermitirDuplicarDesde() As Boolean
        Get
            Return Me.btnDuplicar.MostrarBotonDesplegable
        End Get
        Set(ByVal value As Boolean)
            Me.btnDuplicar.MostrarBotonDesplegable = value
        End Set
    End Property

    ''' <summary>
    ''' Nombre del boton de insertar del toolbar y panel de botones.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue("")> _
     Public Property NombreInsertar() As String
        Get
            Return btnInsertar.Text
        End Get
        Set(ByVal value As String)
            btnInsertar.Text = value
            btnNavInsertar.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Nombre del boton de modificar del toolbar y panel de botones.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue("")> _
    Public Property NombreModificar() As String
        Get
            Return btnModificar.Text
        End Get
        Set(ByVal value As String)
            btnModificar.Text = value
            btnNavModificar.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Nombre del boton de eliminar del toolbar y panel de botones.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue("")> _
   Public Property NombreEliminar() As String
        Get
            Return btnEliminar.Text
        End Get
        Set(ByVal value As String)
            btnEliminar.Text = value
            btnNavEliminar.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Nombre del boton de duplicar del panel de botones.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue("")> _
  Public Property NombreDuplicar() As String
        Get
            Return btnDuplicar.Text
        End Get
        Set(ByVal value As String)
            btnDuplicar.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Modo de acceso: Consulta o Actualizacion,
    ''' por defecto Actualizacion
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue(1), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property ModoAcceso() As ModoDeAcceso
        Get
            Return mModo
        End Get
        Set(ByVal value As ModoDeAcceso)
            Me.mModo = value
            Select Case value
                Case ModoDeAcceso.Consulta
                    ' Consulta hides every editing button. The navigation arrows stay visible.
                    Me.btnInsertar.Visible = False
                    Me.btnModificar.Visible = False
                    Me.btnEliminar.Visible = False
                    Me.btnDuplicar.Visible = False
                    Me.btnNavInsertar.Visible = False
                    Me.btnNavModificar.Visible = False
                    Me.btnNavEliminar.Visible = False
                Case ModoDeAcceso.Actualizacion
                    ' Restores visibility from the Permitir flags, so switching back never shows a
                    ' button that is not allowed.
                    Me.btnInsertar.Visible = PermitirInsertar
                    Me.btnModificar.Visible = PermitirModificar
                    Me.btnEliminar.Visible = PermitirEliminar
                    Me.btnDuplicar.Visible = PermitirDuplicar
                    Me.btnNavInsertar.Visible = PermitirInsertar
                    Me.btnNavModificar.Visible = PermitirModificar
                    Me.btnNavEliminar.Visible = PermitirEliminar
            End Select
            ' Raised on every assignment, even when the mode does not change.
            RaiseEvent ModoAccesoCambiado(Me, New EventArgs)
        End Set
    End Property


    <DefaultValue(True)> _
    Public Property HabilitadoInsertar() As Boolean
        Get
            Return btnInsertar.Enabled
        End Get
        Set(ByVal value As Boolean)
            ' Only the panel button is affected; the navigation panel's button keeps its own
            ' Enabled state.
            btnInsertar.Enabled = value
        End Set
    End Property

    <DefaultValue(True)> _
    Public Property HabilitadoModificar() As Boolean
        Get
            Return btnModificar.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnModificar.Enabled = value
        End Set
    End Property

    <DefaultValue(True)> _
    Public Property HabilitadoEliminar() As Boolean
        Get
            Return btnEliminar.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnEliminar.Enabled = value
        End Set
    End Property

    <DefaultValue(True)> _
       Public Property HabilitadoDuplicarDesde() As Boolean
        Get
            Return Me.MnDuplicarDesde.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.MnDuplicarDesde.Enabled = value
        End Set
    End Property


    <DefaultValue(True)> _
  Public Property HabilitadoDuplicar() As Boolean
        Get
            Return btnDuplicar.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnDuplicar.Enabled = value
        End Set
    End Property

    Private bHabilitadoDobleClick As Boolean
    <DefaultValue(True)> _
    Public Property HabilitadoDobleClick() As Boolean
        Get
            Return bHabilitadoDobleClick
        End Get
        Set(ByVal value As Boolean)
            bHabilitadoDobleClick = value
        End Set
    End Property


#End Region


    <DefaultValue(True)> _
    Public Property PermitirSeleccionMultiple() As Boolean
        Get
            Return Rejilla.Propiedades.SeleccionMultiple
        End Get
        Set(ByVal value As Boolean)
            Rejilla.Propiedades.SeleccionMultiple = value
        End Set
    End Property
    <DefaultValue(True)> _
     Public Property PermitirInsercionMultiple() As Boolean
        Get
            Return bPermitirInsercionMultiple
        End Get
        Set(ByVal value As Boolean)
            bPermitirInsercionMultiple = value
        End Set
    End Property
    ''' <summary>
    ''' Permisos para el control rejilla
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Permisos() As Permisos
        Get
            Return Rejilla.Propiedades.Permisos
        End Get
    End Property

    <DefaultValue(GetType(Drawing.Color), "Control")> _
    Public Property ColorSpliter() As Drawing.Color
        Get
            Return splDetalle.BackColor
        End Get
        Set(ByVal value As Drawing.Color)
            splDetalle.BackColor = value
        End Set
    End Property

    <DefaultValue(False)> _
    Public Property PintarManual() As Boolean
        Get
            Return Rejilla.PintarManual
        End Get
        Set(ByVal value As Boolean)
            Rejilla.PintarManual = value
        End Set
    End Property

    Public Overrides Property Font() As Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As Drawing.Font)
            MyBase.Font = value
        End Set
    End Property
    Private Function ShouldSerializeFont() As Boolean
        ' The font is only written by the designer when it differs from Util.Fuente, which the
        ' constructor sets.
        If Util.FuentesIguales(Me.Font, Util.Fuente) = True Then
            Return False
        Else
            Return True
        End If
    End Function


    ''' <summary>
    ''' Establece el filtro de la rejilla, 
    ''' si se establece nulo o vacio se deja sin filtrar la rejilla
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue("")> _
    Public Property Filtro() As String Implements IDatosTabla.Filtro
        Get
            Return Rejilla.Filtro
        End Get
        Set(ByVal value As String)
            Me.Rejilla.Filtro = value
        End Set
    End Property

    ''' <summary>
    ''' Fila padre para establecer el filtro precedente
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property FilaPadre() As DataRow
        Get
            Return Me.GestionTabla.FilaPadre
        End Get
    End Property

    ''' <summary>
    ''' Retorna las filas seleccionadas en la rejilla
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
    Public ReadOnly Property FilasSeleccionadas() As DataRow()
        Get
            ' In detail-only mode the selection is the current row alone, or an empty array, never
            ' Nothing.
            If Me.ModoVisualizacion = ModoDeVisualizacion.SoloDetalle Then
                'La fila de la rejilla
                If Rejilla.FilaActual Is Nothing Then
                    Return New DataRow() {}
                Else
                    Return New DataRow() {Rejilla.FilaActual}
                End If
            Else
                Return Rejilla.FilasSeleccionadas
            End If
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property FilasVisibles() As DataRow()
        Get
            Return Rejilla.FilasVisibles
        End Get
    End Property

    ''' <summary>
    ''' Obtener la fila visible por el indice
    ''' </summary>
    ''' <param name="index"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Fila(ByVal index As Integer) As DataRow
        Return Rejilla.Fila(index)
    End Function

    ''' <summary>
    ''' Retorna la fila seleccionada en la rejilla
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
    Public ReadOnly Property FilaSeleccionada() As DataRow
        Get
            If Me.ModoVisualizacion = ModoDeVisualizacion.SoloDetalle Then
                'La fila de la rejilla
                Return Rejilla.FilaActual
            Else
                Return Rejilla.FilaSeleccionada
            End If
        End Get
    End Property

    <DefaultValue(150)> _
    Public Property AltoPanelDetalle() As Integer
        Get
            Return PanelDetalleContenedor.Height
        End Get
        Set(ByVal value As Integer)
            PanelDetalleContenedor.Height = value
        End Set
    End Property

    Private mTamañoPanelDetalleEnDiseño As Size
    <Browsable(False)> _
    Public Property TamañoPanelDetalleEnDiseño() As Size
        Get
            Return mTamañoPanelDetalleEnDiseño
        End Get
        Set(ByVal value As Size)
            mTamañoPanelDetalleEnDiseño = value
        End Set
    End Property

    ''' <summary>
    ''' Si es visible mostraremos los botones Modificar,Eliminar, Insertar en formato Ampliado
    ''' Si es invisible en formato contraido.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(True)> _
       Public Property MostrarBotonesAmpliados() As Boolean
        Get
            Return Me.PanelBotones.MostrarBotonesAmpliados
        End Get
        Set(ByVal value As Boolean)
            Me.PanelBotones.MostrarBotonesAmpliados = value
        End Set
    End Property

    ''' <summary>
    ''' Campo de la tabla que se rellenara con la fecha al modificar la fila
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue("")> _
    Public Property CampoFechaModificacion() As String
        Get
            Return mCampoFechaModificacion
        End Get
        Set(ByVal value As String)
            mCampoFechaModificacion = value
        End Set
    End Property

    ''' <summary>
    ''' Campo de la tabla que se rellenara con la fecha (en el cliente) al modificar la fila
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue("")> _
    Public Property CampoFechaModificacionCliente() As String
        Get
            Return mCampoFechaModificacionCliente
        End Get
        Set(ByVal value As String)
            mCampoFechaModificacionCliente = value
        End Set
    End Property

    <DefaultValue("")> _
    Public Property CampoUsuarioModificacion() As String
        Get
            Return mCampoUsuarioModificacion
        End Get
        Set(ByVal value As String)
            mCampoUsuarioModificacion = value
        End Set
    End Property

    <DefaultValue("")> _
    Public Property UsuarioActual() As String
        Get
            Return mUsuarioActual
        End Get
        Set(ByVal value As String)
            mUsuarioActual = value
        End Set
    End Property

#End Region

#Region " Funciones Rejilla Detalle "
    ''' <summary>
    ''' Función para consultar una línea
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub FuncConsultar(ByVal fila As DataRow)
        FuncConsultar(fila, True)
    End Sub

    ''' <summary>
    ''' Consultar una fila del la rejilla detalle
    ''' </summary>
    ''' <param name="fila"></param>
    ''' <param name="mantenerPersistencia">Indica si se mantiene la persistencia del formulario que llama a la funcion</param>
    ''' <remarks></remarks>
    Public Sub FuncConsultar(ByVal fila As DataRow, ByVal mantenerPersistencia As Boolean)
        'Si hay fila actual la mostramos en modo consulta
        If Rejilla.FilaActual Is Nothing = False Then
            Dim tmpForm As New FormDetalle()
            'establecemos la propiedad name del formulario para que se pueda persistir
            tmpForm.Name = "frmDetalle" & Me.DataMember

            ' Both branches take the same two steps. Only the order differs: with True,
            ' persistence loads before the form knows this control.
            If mantenerPersistencia = True Then
                tmpForm.CargarPersistencia(Me.Persistencia.AgentePersistencia)
                tmpForm.RejillaGrupo = Me 'asignamos al formulario quien es su padre
            Else
                tmpForm.RejillaGrupo = Me 'asignamos al formulario quien es su padre
                tmpForm.CargarPersistencia(Me.Persistencia.AgentePersistencia)
            End If

            EstablecerTitulo(tmpForm, fila)
            EstablecerEstado(Estados.Consulta)
            ' The row passed in is shown, but the form only opens when the grid has a current row.
            LlenarControles(fila)

            Try
                tmpForm.Mostrar(Nothing)
            Finally
                ' The form's link to this control is cleared even if Mostrar throws.
                tmpForm.RejillaGrupo = Nothing
                tmpForm.Dispose()
            End Try

            tmpForm = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Funcion para insertar una nueva línea.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <param name="filaPatron">Fila padre utilizada para establecer valores por defecto</param>
    ''' <param name="filaInsertada">Fila insertada en la rejilla y entidad</param>
    ''' <returns>DialogResult.OK si se inserto una fila.</returns>
    Public Function FuncInsertar(ByVal filaPatron As DataRow, ByRef filaInsertada As DataRow) As DialogResult
        Return FuncInsertar(filaPatron, filaInsertada, True)
    End Function

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="filaPatron"></param>
    ''' <param name="filaInsertada"></param>
    ''' <param name="mantenerPersistencia">Indica si se mantiene la persistencia del formulario que llama a la funcion</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FuncInsertar(ByVal filaPatron As DataRow, ByRef filaInsertada As DataRow, ByVal mantenerPersistencia As Boolean) As DialogResult
        Dim Resultado As DialogResult
        Dim tmpForm As New FormDetalle()

        'establecemos la propiedad name del formulario para que se pueda persistir
        tmpForm.Name = "frmDetalle" & Me.DataMember

        Try
            If mantenerPersistencia = True Then
                tmpForm.CargarPersistencia(Me.Persistencia.AgentePersistencia)
                tmpForm.RejillaGrupo = Me 'asignamos al formulario quien es su padre
            Else
                tmpForm.RejillaGrupo = Me 'asignamos al formulario quien es su padre
                tmpForm.CargarPersistencia(Me.Persistencia.AgentePersistencia)
            End If

            EstablecerTitulo(tmpForm, filaPatron)
            EstablecerEstado(Estados.Insercion)
            LlenarControles(filaPatron)

            ' If anything above throws, Resultado keeps its default value, which is not OK, and
            ' the grid row is reloaded below.
            Resultado = tmpForm.Mostrar(Nothing)
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        Finally
            tmpForm.RejillaGrupo = Nothing
        End Try

        If Resultado = DialogResult.OK Then
            ' mFilaInsertada is set by AgregarFila during Guardar. Guardar clears it when there
            ' were no changes to save.
            filaInsertada = mFilaInsertada
            Me.Rejilla.ForzarSeleccionFila(mFilaInsertada)
        Else
            filaInsertada = Nothing
            ' On cancel the detail panel goes back to the grid's current row, replacing the
            ' pattern values.
            LlenarControles(Me.Rejilla.FilaActual)
        End If

        tmpForm.Dispose()
        tmpForm = Nothing
        Return Resultado
    End Function

    ''' <summary>
    ''' Funcion para modificar una o varias lineas.
    ''' Tambien se modificaran filas eliminadas, evj para deshacer borrados.
    ''' </summary>
    ''' <param name="filas"></param>
    ''' <remarks></remarks>
    Public Function FuncModificar(ByVal filas As DataRow()) As DialogResult
        Return FuncModificar(filas, True)
    End Function

    ''' <summary>
    ''' Funcion para modificar una o varias lineas.
    ''' Tambien se modificaran filas eliminadas, evj para deshacer borrados.
    ''' </summary>
    ''' <param name="filas"></param>
    ''' <param name="mantenerPersistencia">Indica si se mantiene la persistencia del formulario que llama a la funcion</param>
    ''' <remarks></remarks>
    Public Function FuncModificar(ByVal filas As DataRow(), ByVal mantenerPersistencia As Boolean) As DialogResult
        ' Several rows are only accepted when multiple selection is allowed. An empty array is
        ' always rejected.
        If filas.Length > 1 AndAlso Me.PermitirSeleccionMultiple = False Then
            Mensaje.MostrarExclamacion(My.Resources.ErrorRejillaDetalleModificarSoloUno, Me.ParentForm)
            Return Windows.Forms.DialogResult.Cancel
        ElseIf filas.Length = 0 Then
            Mensaje.MostrarExclamacion(My.Resources.ErrorRejillaDetalleModificarNinguno, Nothing)
            Return Windows.Forms.DialogResult.Cancel
        End If

        Dim Resultado As DialogResult
        Dim tmpForm As New FormDetalle()

        'establecemos la propiedad name del formulario para que se pueda persistir
        tmpForm.Name = "frmDetalle" & Me.DataMember

        Try
            If mantenerPersistencia = True Then
                tmpForm.CargarPersistencia(Me.Persistencia.AgentePersistencia)
                tmpForm.RejillaGrupo = Me 'asignamos al formulario quien es su padre
            Else
                tmpForm.RejillaGrupo = Me 'asignamos al formulario quien es su padre
                tmpForm.CargarPersistencia(Me.Persistencia.AgentePersistencia)
            End If



            'Seleccionado multiples filas seleccionadas
            If filas.Length = 1 Then
                EstablecerEstado(Estados.Modificacion)
                mFilaModificable = filas(0)
            Else
                EstablecerEstado(Estados.ModificacionMultiple)
                mFilasSeleccionadas = filas
                ' For several rows the form edits one merged row. mFilasSeleccionadas keeps the
                ' real rows for Guardar and Validar.
                mFilaModificable = Util.FusionarFilasMultiples(mFilasSeleccionadas, Me.DataSource.Tables(Me.DataMember))

            End If

            EstablecerTitulo(tmpForm, mFilaModificable)
            LlenarControles(mFilaModificable)


            Resultado = tmpForm.Mostrar(Nothing)
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        Finally
            tmpForm.RejillaGrupo = Nothing
        End Try

        'Si estamos modificando el detalle de la rejilla nos aseguramos de que el binding se actualice
        If Me.ModoVisualizacion = ModoDeVisualizacion.SoloDetalle Then
            LlenarControles(mFilaModificable)
        Else
            Me.Rejilla.SeleccionarFilas(filas)
        End If

        tmpForm.Dispose()
        tmpForm = Nothing
        Return Resultado
    End Function

    ''' <summary>
    ''' Funcion para borrar una linea. Devuelve la(s) fila(s) borrada(s)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub FuncEliminar()
        Dim indice As Integer
        Dim args As New ValidandoEliminacionEventArgs(Me.FilasSeleccionadas)

        ' With no rows, ValidandoEliminacion is not raised and nothing is deleted.
        If args.FilasAEliminar.Length = 0 Then
            args.Cancelar = True
            Mensaje.MostrarExclamacion(My.Resources.ErrorRejillaDetalleEliminarNinguno, Me.ParentForm)
        Else
            ' Handlers may set Cancelar to stop the deletion or RealizarPregunta to False to skip
            ' the question.
            RaiseEvent ValidandoEliminacion(Me, args)
        End If

        'El formulario que origina el borrado.
        'Puede establecer si se ha de borrar o no la fila
        If args.Cancelar = False Then
            If args.RealizarPregunta = True Then
                Dim msg As String
                If args.FilasAEliminar.Length = 1 Then
                    msg = My.Resources.PregRejillaDetalleEliminarUno
                Else
                    msg = String.Format(My.Resources.ErrorRejillaDetalleEliminarMultiple, args.FilasAEliminar.Length.ToString)
                End If

                ' The default answer is No, so accepting the dialog without choosing does not
                ' delete.
                If Mensaje.MostrarPregunta(msg, My.Resources.InfoMensajeAtencion, Mensaje.Respuesta.No, False, Me.ParentForm) = Mensaje.Respuesta.Si Then
                    args.Cancelar = False
                Else
                    args.Cancelar = True
                End If
            End If

            If args.Cancelar = False Then
                ' ParentForm is used directly here, so the control must be hosted on a form when
                ' rows are deleted.
                Dim currCursor As Cursor = Me.ParentForm.Cursor
                Try
                    Me.ParentForm.Cursor = Cursors.WaitCursor
                    indice = Me.Rejilla.IndiceActualEnVista
                    Me.Rejilla.Propiedades.BarraProgresoMaximo = args.FilasAEliminar.Length
                    Me.Rejilla.Propiedades.BarraProgresoValor = 0
                    For Each fila As DataRow In args.FilasAEliminar
                        ' Delete marks rows as Deleted; rows that were only Added leave the table
                        ' at once.
                        fila.Delete()
                        Me.Rejilla.Propiedades.BarraProgresoValor += 1
                    Next

                    'lanzamos el evento de salvar datos
                    RaiseEvent GuardandoDatos(Me, New EventArgs())
                Catch ex As Exception
                    ' RejectChanges on the table undoes every pending change of this table, not
                    ' only the deletions, and the exception is rethrown.
                    Me.Rejilla.DataSource.Tables(Me.Rejilla.DataMember).RejectChanges()
                    Throw
                Finally
                    Me.Rejilla.Propiedades.BarraProgresoValor = 0
                    Me.ParentForm.Cursor = currCursor

                    If ModoVisualizacion <> ModoDeVisualizacion.SoloRejilla Then
                        LlenarControles(Nothing)
                    End If

                    'ponemos el foro en el siguiente elemento a borrado
                    If indice > Me.Rejilla.NumeroFilasEnVista - 1 Then
                        indice = Me.Rejilla.NumeroFilasEnVista - 1
                    End If

                    Me.Rejilla.ForzarSeleccionFila(indice)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hacer el doble click en una fila la rejilla detalle
    ''' - Modificar si es posible
    ''' - Consulta
    ''' </summary>
    ''' <param name="fila"></param>
    ''' <remarks></remarks>
    Public Sub FuncDobleClick(ByVal fila As DataRow)
        If Me.HabilitadoDobleClick = True Then
            ' Modifying needs the permission, a visible button and an enabled button. Otherwise
            ' the row opens read-only.
            If Me.PermitirModificar = True AndAlso _
                Me.btnModificar.Visible = True AndAlso Me.HabilitadoModificar = True Then
                Dim filas(0) As DataRow
                filas(0) = fila
                FuncModificar(filas)
            Else
                FuncConsultar(fila)
            End If
        End If
        ' OnDoubleClick is raised even when double-click handling is disabled.
        Me.OnDoubleClick(New EventArgs())
    End Sub

    ''' <summary>
    ''' Seleccionar la fila en la rejilla
    ''' </summary>
    ''' <param name="fila"></param>
    ''' <param name="DeseleccionarElResto"></param>
    ''' <remarks></remarks>
    Public Sub SeleccionarFila(ByVal fila As DataRow, ByVal DeseleccionarElResto As Boolean)
        Me.Rejilla.SeleccionarFila(fila, DeseleccionarElResto)
    End Sub

    ''' <summary>
    ''' Seleccionar las filas en la rejilla
    ''' </summary>
    ''' <param name="filas"></param>
    ''' <param name="DeseleccionarElResto"></param>
    ''' <remarks></remarks>
    Public Sub SeleccionarFilas(ByVal filas As DataRow(), ByVal DeseleccionarElResto As Boolean)
        Me.Rejilla.SeleccionarFilas(filas, DeseleccionarElResto)
    End Sub

#End Region
#Region " Metodos Control y Checks "
#Region " Metodos Control Destino "

    ''' <summary>
    ''' Llenar los controles desde la fila de la rejilla
    ''' </summary>
    ''' <param name="fila"></param>
    ''' <remarks></remarks>
    Friend Sub LlenarControles(ByVal fila As DataRow)
        ' LlenandoControles fires before the panel is filled and ControlesLlenados after. A row
        ' that is Nothing empties the controls.
        RaiseEvent LlenandoControles(Me, New FilaEventArgs(fila))

        'Llenamos los controles del panel
        LlenarValorControl(fila, Me.PanelDetalle)

        RaiseEvent ControlesLlenados(Me, New FilaEventArgs(fila))
    End Sub

    ''' <summary>
    ''' Establecer el texto libre del detalle como el valor de la fila de la rejilla.
    ''' </summary>
    ''' <param name="fila">Fila seleccionada en la rejilla</param>
    ''' <param name="ctl"></param>
    ''' <remarks></remarks>
    Private Sub LlenarValorControl(ByVal fila As DataRow, ByVal ctl As Control)
        Dim txtCtl As TextBoxes.TextoBase

        ' Recursion stops at TextoBase and IControlDatosHijo controls, so controls nested inside
        ' them are never visited here.
        If TypeOf ctl Is TextBoxes.TextoBase Then
            txtCtl = ctl
            If fila Is Nothing = False Then
                txtCtl.LlenarControl(fila)
            Else
                txtCtl.Vaciar()
            End If
        ElseIf TypeOf ctl Is IControlDatosHijo Then
            Dim ctlDatosHijo As IControlDatosHijo = ctl

            'Si el control tiene una relacion padre establecemos la fila padre
            If ctlDatosHijo.GestionTabla.DameRelacionPrincipal <> "" Then
                'Establecemos las propiedades en el control Hijo
                ctlDatosHijo.GestionTabla.FilaPadre = Nothing
                Dim nuevoSource As DataSet

                ' In multi-row editing there is no single parent row, so the child control is left
                ' without data.
                If Me.PanelDetalle.Estado = Estados.ModificacionMultiple Then
                    ctlDatosHijo.GestionTabla.DataSource = Nothing
                ElseIf Me.PanelDetalle.Estado = Estados.Consulta OrElse ctlDatosHijo.TipoGestion = IControlDatosHijo.EnumTipoGestion.Consulta Then
                    'Establecer la fila padre de la hija.
                    ctlDatosHijo.GestionTabla.FilaPadre = fila
                    ' Consulta shares the parent's DataSet instead of a copy. The source is only
                    ' reassigned when it is a different instance.
                    If Me.DataSource Is ctlDatosHijo.GestionTabla.DataSource = False Then
                        ctlDatosHijo.GestionTabla.DataSource = Me.DataSource
                    End If

                    'Establecemos el filtro
                    If fila Is Nothing Then
                        ' With no row, the filter "1=0" matches nothing, so the child shows an
                        ' empty list.
                        ctlDatosHijo.GestionTabla.EstablecerFiltro("1=0")
                    Else
                        ctlDatosHijo.GestionTabla.EstablecerFiltroPK()
                    End If
                Else

                    ' Clone copies the schema and relations but no rows. The child control then
                    ' edits this separate copy instead of the shared DataSet.
                    nuevoSource = Me.DataSource.Clone

                    'Inicializamos el nuevo DataSet sin relaciones
                    For Each tablaTmp As DataTable In nuevoSource.Tables
                        ' Clone also copies each table's ExtendedProperties. Clearing them means
                        ' the copy starts without them.
                        tablaTmp.ExtendedProperties.Clear()
                    Next

                    'Pasamos las propiedades una vez preparado el listado de tablas del padre-hija
                    If ctlDatosHijo.TipoGestion = IControlDatosHijo.EnumTipoGestion.Modificacion Then
                        ctlDatosHijo.GestionTabla.AgregarTablasPadreHija(Me.DataSource, nuevoSource)

                        Dim newFilaPadre As DataRow

                        ' On insert the real parent row does not exist yet. A placeholder row is
                        ' created in the copy so child rows have something to hang from.
                        If Me.PanelDetalle.Estado = Estados.Insercion Then
                            'Creamos una nueva fila.
                            newFilaPadre = UtilsRjG.CrearFilaFicticia(nuevoSource, Me.DataMember)
                            RaiseEvent FilaFicticiaCreada(Me, New FilaEventArgs(newFilaPadre))

                            'establecemos la nueva fila en las tablas hijas
                            ctlDatosHijo.GestionTabla.FilaPadre = newFilaPadre
                        Else
                            'Agregamos la fila padre y padres de padres
                            ctlDatosHijo.GestionTabla.FilaPadre = UtilsRjG.AgregarFilaYPadres(nuevoSource, fila)
                        End If

                        ' With no row there are no existing child rows to copy, so the copy holds
                        ' only the parent side.
                        If fila Is Nothing = False Then
                            ctlDatosHijo.GestionTabla.AgregarFilasHija(Me.DataSource, nuevoSource, fila, ctlDatosHijo.GestionTabla.FilaPadre, True)
                        End If

                    Else

                        ' Same steps as the Modificacion branch. The difference is that rows of
                        ' the parent tables are copied with the children.
                        If Me.PanelDetalle.Estado = Estados.Insercion Then
                            '1.Creamos una fila ficticia junto con los padres.
                            Dim newFilaPadre As DataRow = UtilsRjG.CrearFilaFicticia(nuevoSource, Me.DataMember)
                            RaiseEvent FilaFicticiaCreada(Me, New FilaEventArgs(newFilaPadre))

                            'establecemos la nueva fila en las tablas hijas
                            ctlDatosHijo.GestionTabla.FilaPadre = newFilaPadre
                        Else
                            '1.Agregamos la fila padres
                            ctlDatosHijo.GestionTabla.FilaPadre = UtilsRjG.AgregarFilaYPadres(nuevoSource, fila)
                        End If

                        'Si la fila es nothing no hacemos nada
                        If fila Is Nothing = False Then
                            '1.agregamos las filas hijas de las tablas padre (con su hija)
                            ctlDatosHijo.GestionTabla.AgregarFilasHijaYPadres(Me.DataSource, nuevoSource, fila, ctlDatosHijo.GestionTabla.FilaPadre, True)
                        End If
                    End If

                    'agregamos el nuevo control
                    UtilsRjG.AgregarSincronizacionTablasPadreHija(Me, nuevoSource, ctlDatosHijo)
                    'Establecemos el nuevo data source
                    ctlDatosHijo.GestionTabla.DataSource = nuevoSource
                    ' Set after the new DataSource, so the filter applies to the copy and not to
                    ' the previous source.
                    ctlDatosHijo.GestionTabla.EstablecerFiltroPK()
                End If
            End If
        Else
            'Iteramos sobre todos los controles
            For Each ctlTmp As Control In ctl.Controls
                LlenarValorControl(fila, ctlTmp)
            Next
        End If
    End Sub


#End Region

    Private Sub RejillaGrupo_FilaPadreAsignada(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent FilaPadreAsignada(Me, e)
    End Sub
#Region " Metodos Control Origen "
    ''' <summary>
    ''' Asignar los valores de los controles a la fila de la rejilla.
    ''' </summary>
    ''' <param name="control"></param>
    ''' <remarks></remarks>
    Private Sub LlenarFila(ByVal control As Control, ByVal fila As DataRow)
        For Each ctlTmp As Control In control.Controls
            If TypeOf ctlTmp Is TextBoxes.TextoBase Then
                CType(ctlTmp, TextBoxes.TextoBase).LlenarFila(fila)
            ElseIf TypeOf ctlTmp Is IControlDatosHijo Then
                ' Child data is written back only in Modificacion. On insert
                ' AgregarFilasHijaControl copies it after the row is added. In multi-row editing
                ' the child has no data at all.
                If Me.PanelDetalle.Estado = Estados.Modificacion Then
                    Dim ctlDatosHijo As IControlDatosHijo = ctlTmp

                    'Si no tiene relacion padre no tenemos que cambiar el data source
                    'No hacemos nada.
                    If ctlDatosHijo.GestionTabla.DameRelacionPrincipal <> "" Then
                        'Establecer la fila padre de la hija.
                        If ctlDatosHijo.TipoGestion <> IControlDatosHijo.EnumTipoGestion.Consulta Then
                            'Actualizamos los datos de los controles
                            If TypeOf ctlTmp Is FilaGrupo Then
                                CType(ctlTmp, FilaGrupo).LlenarFila(fila)
                            End If

                            'Añadimos los elementos borrados para despues persitirlos
                            ctlDatosHijo.GestionTabla.ActualizarFilasHijaDeleted(ctlDatosHijo.GestionTabla.DataSource, Me.DataSource)

                            ' Deleted rows are pushed back before added and modified ones, and
                            ' both go from the child's copy into this DataSet.
                            ctlDatosHijo.GestionTabla.ActualizarFilasHijaAddedModified(ctlDatosHijo.GestionTabla.DataSource, Me.DataSource)
                        End If
                    End If
                End If
            Else
                If ctlTmp.Controls.Count > 0 Then
                    LlenarFila(ctlTmp, fila)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' rellena el/los campos fecha modificacion / fecha modificacion local, si se han establecido
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LlenarFilaFecha(ByVal fila As DataRow)
        'rellenamos el valor del campo fecha
        If Me.PanelDetalle.Estado = Estados.Insercion Then
            If CampoFechaModificacion <> "" Then
                ' On insert only one date field is filled. The server field gets
                ' DateTime.MinValue, and the client field is used only when no server field is
                ' named.
                fila(CampoFechaModificacion) = DateTime.MinValue
            ElseIf CampoFechaModificacionCliente <> "" Then
                fila(CampoFechaModificacionCliente) = DateTime.Now
            End If
        ElseIf Me.PanelDetalle.Estado = Estados.Modificacion OrElse _
                Me.PanelDetalle.Estado = Estados.ModificacionMultiple Then
            ' On modify only the client date is stamped, and only when no server field is named
            ' and the row is Modified or Detached. A row the user did not change keeps its date.
            If CampoFechaModificacion = "" AndAlso CampoFechaModificacionCliente <> "" Then
                If CampoFechaModificacionCliente <> "" Then
                    If fila.RowState = DataRowState.Modified OrElse fila.RowState = DataRowState.Detached Then
                        fila(CampoFechaModificacionCliente) = DateTime.Now
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub LlenarFilaUsuario(ByVal fila As DataRow)
        Select Case Me.PanelDetalle.Estado
            Case Estados.Insercion
                ' On insert the user field is filled whenever it is named. UsuarioActual wins over
                ' My.User.Name when it is not empty.
                If CampoUsuarioModificacion = "" Then
                    'No hay campo
                Else
                    'el valor que le damos al campo usuario es el valor que nos indico el programador 
                    'o el usuario conectado al applicationServer

                    If Me.UsuarioActual = "" Then
                        'le asignamos el valor del usuario del applicationserver
                        fila(CampoUsuarioModificacion) = My.User.Name
                    Else
                        'le asignamos el valor que nos dio el programador 
                        fila(CampoUsuarioModificacion) = Me.UsuarioActual
                    End If
                End If
            ' Unlike the date, the user is only stamped on a Modified row; Detached rows are
            ' skipped.
            Case Estados.Modificacion, Estados.ModificacionMultiple
                'si el registro se ha modificado 
                If fila.RowState = DataRowState.Modified Then
                    'si nos han indicado que tenemos que rellenar el campo usuario rellenamos
                    If CampoUsuarioModificacion <> "" Then
                        If Me.UsuarioActual = "" Then
                            'asignamos el valor del user del app server al campo
                            fila(CampoUsuarioModificacion) = My.User.Name
                        Else
                            'asignamos el valor del usuario que nos han facilitado 
                            fila(CampoUsuarioModificacion) = Me.UsuarioActual
                        End If
                    End If
                End If
        End Select
    End Sub


    Private mFilaInsertada As DataRow

    ''' <summary>
    ''' Agregar al DataSource la fila creada en el formulario
    ''' - Añadir los pares si se trata de una tabla padre-tabla hija
    ''' </summary>
    ''' <param name="fila">Fila a agregar</param>
    ''' <remarks></remarks>
    Private Function AgregarFila(ByVal fila As DataRow) As Boolean
        RaiseEvent AgregandoFila(Me, New FilaEventArgs(fila))

        'Agregar la fila en el DataSet, sin repetir la PK
        If Me.DataSource.Tables(Me.DataMember).PrimaryKey.Length = 0 Then
            Me.DataSource.Tables(Me.DataMember).Rows.Add(fila)
        Else
            If Me.DataSource.Tables(Me.DataMember).Rows.Find(Util.ObtenerKeys(fila)) Is Nothing = False Then
                ' A duplicate key leaves the table unchanged. Guardar then returns False and the
                ' form stays open with the entered values.
                Mensaje.MostrarExclamacion(String.Format(My.Resources.ErrorGrupoDetalleRegistroRepetido, Me.TituloDetalle) & vbCrLf & Util.IdentificadorFila(Me.PanelDetalle, fila), Me.ParentForm)
                Return False
            Else
                Me.DataSource.Tables(Me.DataMember).Rows.Add(fila)
            End If
        End If

        ' Set only after a successful Add. FuncInsertar returns this row when the dialog ends with
        ' OK.
        mFilaInsertada = fila
        AgregarFilasHijaControl(fila, PanelDetalle)
        RaiseEvent FilaAgregada(Me, New FilaEventArgs(fila))
        Return True
    End Function

    Private Sub AgregarFilasHijaControl(ByVal fila As DataRow, ByVal ctl As Control)
        If TypeOf ctl Is IControlDatosHijo Then
            If TypeOf ctl Is FilaGrupo Then
                CType(ctl, FilaGrupo).AgregarFilaControl(fila)
            End If

            Dim ctlDatosHijo As IControlDatosHijo = ctl

            'Establecer la fila padre de la hija.
            If ctlDatosHijo.GestionTabla.DameRelacionPrincipal <> "" AndAlso ctlDatosHijo.TipoGestion <> IControlDatosHijo.EnumTipoGestion.Consulta Then

                'Si la tabla hija solo es padre-hija, hay que copiar la fila recien insertada en el datasource del control hijo.
                ctlDatosHijo.GestionTabla.AgregarFilasHijaYPadres(ctlDatosHijo.GestionTabla.DataSource, Me.DataSource, ctlDatosHijo.GestionTabla.FilaPadre, fila, False)
            End If
        Else
            For Each ctlTmp As Control In ctl.Controls
                AgregarFilasHijaControl(fila, ctlTmp)
            Next
        End If
    End Sub

#End Region
#End Region

#Region " Otras Funciones "
    ''' <summary>
    ''' Seleccionar el primer tab y el detalle
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub SeleccionarPrimerTab()
        Me.PanelDetalle.SeleccionarPrimerTab()
    End Sub

    Friend Sub SeleccionarPrimerControl()
        ' The event is raised after focus has moved to the first control.
        Me.PanelDetalle.SeleccionarPrimerControl(Me.PanelDetalle)
        RaiseEvent PrimerControlSeleccionado(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Establecer el estado del PanelDetalle y el estado de la rejilla de controles.
    ''' Habilitados/deshabilitados
    ''' </summary>
    ''' <param name="estado"></param>
    ''' <remarks></remarks>
    Friend Sub EstablecerEstado(ByVal estado As Estados)
        ' Listeners of NuevoEstadoEstablecido see the panel already in the new state.
        Me.PanelDetalle.EstablecerEstado(estado)
        RaiseEvent NuevoEstadoEstablecido(Me, New EventArgs())
    End Sub


#End Region

#Region " Ejecución y permmisos "
    ''' <summary>
    ''' Actualizar los combos por ejemplo
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub ResetBinding()
        Me.Rejilla.ResetBinding()
    End Sub

    ''' <summary>
    ''' Salvar al fila en la base de datos
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function Guardar() As Boolean
        ' Errors are kept sorted by the tab index text through String.Compare. Two controls whose
        ' tab index text compares equal count as the same key, and Add throws on the second one.
        Dim errores As New SortedList(Of Control, String)(New ComparadorTabIndex)
        Dim newFila As DataRow
        'validamos los datos
        Validar(errores)

        If errores.Count > 0 Then
            'Error en los datos.
            TrataErrores(errores)
            Return False
        End If

        'permitimos comprobar en el exterior si se pueden guardar los datos
        Dim e As New CancelEventArgs(False)
        RaiseEvent PedirConfirmacion(Me, e)
        If e.Cancel = True Then Return False

        ' Runs before the row is filled, after validation and confirmation have passed. A failed
        ' validation or a cancel returns with nothing undone.
        UtilsRjG.DesvincularExtendedPropertiesYHandlers(Me)

        'Todos los datos estan corretos: fila de la rejilla a insertar(newfila) o actualizar(mfilaModificable)
        Select Case Me.PanelDetalle.Estado
            Case Estados.Insercion
                ' NewRow gives a detached row. It only joins the table in AgregarFila, after the
                ' relation, dates and user are filled.
                newFila = Me.DataSource.Tables(Me.DataMember).NewRow
            Case Else
                newFila = mFilaModificable
        End Select

        ' Binding events stay off while the row is filled. The Finally restores them even on the
        ' early Return False from AgregarFila and when an exception is rethrown.
        Me.Rejilla.EventosBindingSource = False
        Try
            RaiseEvent LlenandoFila(Me, New FilaEventArgs(newFila))
            LlenarFila(Me.PanelDetalle, newFila)

            'Asignar a la nueva fila la relacion padre del RelationGroup al que pertenece la rejilla detalle
            If Me.PanelDetalle.Estado = Estados.Insercion AndAlso Me.RelacionPadre <> "" Then
                ' Copies the parent key into the new row column by column. Example: parent columns
                ' (A, B) and child columns (X, Y) give X = FilaPadre(A) and Y = FilaPadre(B).
                ' FilaPadre must be set whenever RelacionPadre is not empty.
                Dim dataRelationTemp As DataRelation = Me.DataSource.Tables(Me.DataMember).ParentRelations(Me.RelacionPadre)
                For ind As Integer = 0 To dataRelationTemp.ChildColumns.Length - 1
                    newFila(dataRelationTemp.ChildColumns(ind).ColumnName) = Me.FilaPadre(dataRelationTemp.ParentColumns(ind).ColumnName)
                Next
            End If

            ' EndEdit runs before the date and user stamps, so a row that was edited already
            ' reports RowState Modified when those checks run.
            newFila.EndEdit()
            RaiseEvent FilaLlenada(Me, New FilaEventArgs(newFila))

            LlenarFilaFecha(newFila)
            LlenarFilaUsuario(newFila)

            Select Case Me.PanelDetalle.Estado
                Case Estados.Insercion
                    If AgregarFila(newFila) = False Then
                        Return False
                    End If

                Case Estados.ModificacionMultiple
                    'para el caso de modificación múltiple eliminaremos el valor de la fila añadida
                    mFilaInsertada = Nothing
                    ' In multi-row editing, newFila is the merged row and is never added to the
                    ' table. Its values are spread over the selected rows instead.
                    LlenarFilasMultiples(newFila)

                Case Else
                    'No hacer nada.
            End Select


            'Si hay cambios en el datasource los mostramos
            If Me.DataSource.HasChanges Then
                ' An insert always leaves the table with changes. Modifications that changed
                ' nothing skip the save and clear mFilaInsertada.
                Try
                    'lanzamos el evento de salvar datos
                    RaiseEvent GuardandoDatos(Me, New EventArgs())
                Catch ex As Exception
                    'error
                    mFilaInsertada = Nothing
                    ' RejectChanges affects the whole DataSet, so every pending change is undone,
                    ' including ones made before this save.
                    Me.DataSource.RejectChanges()
                    Throw
                End Try
            Else
                'si no hay cambios en el datasource ponemos a nothing la filaInsertada
                mFilaInsertada = Nothing
            End If
        Catch
            Throw
        Finally
            Me.Rejilla.EventosBindingSource = True
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Validar los controles del detalle
    ''' </summary>
    ''' <param name="listaErrores"></param>
    ''' <remarks></remarks>
    Private Sub Validar(ByVal listaErrores As SortedList(Of Control, String))
        ValidaCamposFormularioControl(Me.PanelDetalle, listaErrores)

        Select Case Me.PanelDetalle.Estado
            Case Estados.Insercion
                ' FilasOriginales is Nothing on insert, one row on single modify and the selected
                ' rows on multi modify. In other states the event is not raised.
                RaiseEvent ControlesValidados(Me, New ValidacionEventArgs(Nothing, listaErrores))
            Case Estados.Modificacion
                Dim filas As DataRow() = {mFilaModificable}
                RaiseEvent ControlesValidados(Me, New ValidacionEventArgs(filas, listaErrores))
            Case Estados.ModificacionMultiple
                'Hasta ahora solo validamos los controles existentes para todas las filas seleccionadas
                RaiseEvent ControlesValidados(Me, New ValidacionEventArgs(mFilasSeleccionadas, listaErrores))
        End Select
    End Sub

    ''' <summary>
    ''' solo validamos los texbox vàlidables, hay que mirar los controles contenidos en el resto de contenedores
    ''' como el panel tabs
    ''' </summary>
    ''' <param name="control"></param>
    ''' <param name="listaErrores"></param>
    ''' <remarks></remarks>
    Private Sub ValidaCamposFormularioControl(ByVal control As Control, ByVal listaErrores As SortedList(Of Control, String))
        For Each ctlTmp As Control In control.Controls
            If TypeOf ctlTmp Is TextBoxes.TextoBase Then
                Dim ctlTmpTexto As TextBoxes.TextoBase = ctlTmp

                If ctlTmpTexto.EstaEditable Then
                    ' The previous error is cleared before validating, so a field that is now
                    ' valid loses its old error.
                    ctlTmpTexto.ResetError()
                    Dim msg As String = ""
                    If ctlTmpTexto.ValidarCampo(msg) = False Then
                        listaErrores.Add(ctlTmp, msg)
                    End If
                End If
            ElseIf TypeOf ctlTmp Is FilaGrupo Then
                'Si es un control de fila llamamos a su mentodo de validacion
                CType(ctlTmp, FilaGrupo).Validar(listaErrores)
            ElseIf TypeOf ctlTmp Is IControlDatosHijo Then
            Else
                If ctlTmp.Controls.Count > 0 Then
                    ValidaCamposFormularioControl(ctlTmp, listaErrores)
                End If
            End If
        Next
    End Sub

    Private mFilaModificable As DataRow
    Private mFilasSeleccionadas As DataRow()

    ''' <summary>
    ''' Llenar los datos en la fila modificable desde la fila fusionada final
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LlenarFilasMultiples(ByVal fila As DataRow)
        'Obtenemos la fila fusionada original.
        Dim filaFusionadaOriginal As DataRow = Util.FusionarFilasMultiples(mFilasSeleccionadas, Me.DataSource.Tables(Me.DataMember))

        'Recorremos todas las filas a modificar
        For Each filaAModificar As DataRow In mFilasSeleccionadas
            RaiseEvent LlenandoFilaMultiple(Me, New FilaMultipleEventArgs(filaAModificar, filaFusionadaOriginal, fila))
            LlenarFilaMultiple(fila, filaFusionadaOriginal, filaAModificar)
            RaiseEvent FilaMultipleLlenada(Me, New FilaMultipleEventArgs(filaAModificar, filaFusionadaOriginal, fila))
            ' The user field is checked per real row. Each row is only stamped if
            ' LlenarFilaMultiple left it Modified.
            LlenarFilaUsuario(filaAModificar)
        Next

    End Sub

    ''' <summary>
    ''' Llenar la fila a modificar con la información de la fila final.
    ''' Si los valores son iguales en todas las fusiones de filas que dan como resultado la original
    ''' siempre utilizamos el valor actual en la fila a modificar
    ''' </summary>
    ''' <param name="filaFusionadaFinal">Fila fusión final tras la modificación en el formulario hijo</param>
    ''' <param name="filaFusionadaOriginal">Fila fusionada inicial, con los valores antes de hacer cambios y establecida al mostrar la fila</param>
    ''' <param name="filaAModificar">Fila que queremos modificar con los nuevos valores <paramref name="filaFusionadaFinal">establecidos por el usuario</paramref></param>
    ''' <remarks></remarks>
    Private Sub LlenarFilaMultiple(ByVal filaFusionadaFinal As DataRow, ByVal filaFusionadaOriginal As DataRow, _
                                   ByVal filaAModificar As DataRow)
        ' Applies each column to one of the selected rows. Both values are compared as text
        ' through Util.ESN(..., "").ToString(), and auto-increment columns are never touched.
        ' There are three outcomes. If both values are empty, the row keeps its own value. If the
        ' original had a value and the final is empty, the row is cleared. If the two values
        ' differ, the row takes the final value. Example: original "10" and final "12" gives every
        ' row 12; original "10" and final "10" leaves each row as it was.
        For Each campo As DataColumn In Me.DataSource.Tables(Me.DataMember).Columns
            If campo.AutoIncrement = False Then
                'existe valor en el final o en el original
                If Util.ESN(filaFusionadaFinal(campo.ColumnName), "").ToString() <> "" OrElse _
                   (Util.ESN(filaFusionadaOriginal(campo.ColumnName), "").ToString() <> "") Then

                    'el valor original tiene valor y el final no, hay que poner el distinto a null 
                    ' o blaco para evitar el default
                    If Util.ESN(filaFusionadaFinal(campo.ColumnName), "").ToString() = "" AndAlso _
                        (Util.ESN(filaFusionadaOriginal(campo.ColumnName), "").ToString() <> "") Then
                        'la columna admite nulls ponemos dbnull
                        If campo.AllowDBNull = True Then
                            ' The user cleared a field that showed a value. Nullable columns get
                            ' DBNull; non-nullable columns get an empty string, which must be
                            ' assignable to that column's type.
                            filaAModificar(campo.ColumnName) = DBNull.Value
                        Else
                            filaAModificar(campo.ColumnName) = ""
                        End If


                    ElseIf Util.ESN(filaFusionadaFinal(campo.ColumnName), "").ToString() <> Util.ESN(filaFusionadaOriginal(campo.ColumnName), "").ToString() Then

                        ' Only values the user actually changed in the form are written, so fields
                        ' left as shown keep each row's own value.
                        filaAModificar(campo.ColumnName) = filaFusionadaFinal(campo.ColumnName)
                    End If
                End If

            End If
        Next
    End Sub



    ''' <summary>
    ''' Los errores vienen ordenados por tabIndex;
    '''   Si es controlTextBox desimos su error en el tipo de mensaje establecido: ErrorProvider/MessageBox
    '''   Si no lanzamos mensaje error en modo MessageBox
    ''' </summary>
    ''' <param name="lista"></param>
    ''' <remarks></remarks>
    Private Sub TrataErrores(ByVal lista As SortedList(Of Control, String))
        Dim firstCtl As Control = Nothing
        For Each elem As KeyValuePair(Of Control, String) In lista
            ' The first entry in tab index order decides which tab page is activated, even when
            ' the loop stops early.
            If firstCtl Is Nothing Then
                firstCtl = elem.Key
            End If

            If TypeOf elem.Key Is TextBoxes.TextoBase Then
                Dim txt As TextBoxes.TextoBase = elem.Key
                Select Case txt.TipoMensajeDeError
                    Case TextBoxes.TextoBase.TipoMensajeError.MessageBox
                        ' A message box shows only the first error of this kind and ends the loop.
                        ' Later controls get no message and no error icon.
                        Mensaje.MostrarExclamacion(elem.Value.ToString, Me.ParentForm)
                        'si se muestra en messagebox detenemos el bucle, solo mostramos el primero, no ponemos icono error
                        Exit For
                    Case TextBoxes.TextoBase.TipoMensajeError.ErrorProvider
                        ' ErrorProvider errors do not stop the loop, so each such control gets its
                        ' own icon.
                        txt.SetError(elem.Value.ToString)
                End Select
            Else
                'Si el control  no es de tipo texto 
                Mensaje.MostrarExclamacion(elem.Value.ToString, Me.ParentForm)
            End If
        Next

        'Activamos la pestaña que contiene el control con el primer error
        If Not firstCtl Is Nothing Then
            Me.PanelDetalle.ActivarTabPage(firstCtl)
        End If
    End Sub

    ''' <summary>
    ''' Establecer el titulo del frmDetalle
    ''' </summary>
    ''' <param name="frm"></param>
    ''' <param name="fila"></param>
    ''' <remarks></remarks>
    Private Sub EstablecerTitulo(ByVal frm As Formulario.Formulario, ByVal fila As DataRow)
        Dim args As New TituloFormDetalleEventArgs(fila)
        args.Titulo = frm.Text
        RaiseEvent TituloFormDetalle(Me, args)
        ' The title is only assigned when a handler changed it.
        If args.Titulo <> frm.Text Then
            frm.Text = args.Titulo
        End If
    End Sub
#End Region
#Region " GARRATRATools "

    Public Function EstablecerInfoIniCargaDatos() As DateTime
        'Inidicamos que estamos cargando datos
        Me.Rejilla.Propiedades(0) = My.Resources.InfoCargandoDatos
        ' The start time is returned so the caller can pass it to EstablecerInfoFinCargaDatos.
        Return Now
    End Function

    Public Sub EstablecerInfoFinCargaDatos(ByVal fechaInicial As DateTime)
        ' The elapsed time is shown in seconds with two decimals. Example: 1234 ms shows as 1.23.
        Me.Rejilla.Propiedades(0) = String.Format(My.Resources.InfoDatosCagadosTiempo, Math.Round(DateTime.Now.Subtract(fechaInicial).TotalMilliseconds / 1000, 2).ToString(), DateAndTime.Now.ToLongTimeString())
    End Sub
#End Region

#Region " Rejilla Propiedades y metodos Directos"
    ''' <summary>
    ''' Obtener la columna de la rejilla por su nombre
    ''' </summary>
    ''' <param name="nombreColumna"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DameColumna(ByVal nombreColumna As String) As IColumna
        Return Me.Rejilla.DameColumna(nombreColumna)
    End Function

    ''' <summary>
    ''' Agregar los dominios
    ''' </summary>
    ''' <param name="columna"></param>
    ''' <param name="tabla"></param>
    ''' <param name="displayMember"></param>
    ''' <param name="valueMember"></param>
    ''' <remarks></remarks>
    Public Sub AgregarDominio(ByVal columna As String, _
                              ByVal tabla As DataTable, _
                              ByVal displayMember As String, _
                              ByVal valueMember As String)
        Me.Rejilla.AgregarDominio(columna, tabla, displayMember, valueMember)
    End Sub

    ''' <summary>
    ''' Agregar los dominios
    ''' </summary>
    ''' <param name="columna"></param>
    ''' <param name="descripciones"></param>
    ''' <remarks></remarks>
    Public Sub AgregarDominio(ByVal columna As String, ByVal descripciones As Dictionary(Of Decimal, String))
        Me.Rejilla.AgregarDominio(columna, descripciones)
    End Sub


    ''' <summary>
    ''' Agregar los dominios, descripcion es el valor corto de la caja, no se muestra en la rejilla
    ''' </summary>
    ''' <param name="columna"></param>
    ''' <param name="descripciones"></param>
    ''' <remarks></remarks>
    Public Sub AgregarDominio(ByVal columna As String, ByVal descripciones As Dictionary(Of Integer, String))
        Me.Rejilla.AgregarDominio(columna, descripciones)
    End Sub

    Public Sub AgregarDominioImagenes(ByVal nombreColumna As String, _
                                      ByVal losValoresSonIconos As Boolean)
        Me.Rejilla.AgregarDominioImagenes(nombreColumna, losValoresSonIconos)
    End Sub

    Public Overridable Sub EstableceImagenRejilla(ByVal imagen As Image)
        Me.Rejilla.Propiedades.Imagen = imagen
    End Sub

#End Region

#Region " Interface IPersistente "
    ''' <summary>
    ''' Objeto que implementa la interface persistente
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False)> _
    ReadOnly Property Persistencia() As Controles.Persistencia.clsPersistente Implements Controles.Persistencia.IPersistente.Persistencia
        Get
            ' Created on first use and reused afterwards.
            If mPersistente Is Nothing = True Then
                mPersistente = New Controles.Persistencia.clsPersistente(Me)
            End If
            Return mPersistente
        End Get
    End Property

    ''' <summary>
    ''' Cargar la configuracion
    ''' </summary>
    ''' <param name="config"></param>
    ''' <remarks></remarks>
    Public Sub AplicarConfig(ByVal config As System.Xml.XmlDocument) Implements Controles.Persistencia.IPersistente.AplicarConfig
        Dim tmpConfig As New Controles.Persistencia.ConfiguracionXML.XMLConfig(config)
        Dim altoPanelDetalle As Integer
        'Alto del panel de detalle
        altoPanelDetalle = CInt(tmpConfig.Buscar("PanelHeight", "150"))
        'Mostrar el detalle
        PanelDetalleContenedor.Height = altoPanelDetalle
        ' In detail-only mode the detail is the only view, so its saved visibility is not applied.
        If Me.ModoVisualizacion <> ModoDeVisualizacion.SoloDetalle Then
            Dim mostrarDetalle As Boolean = CBool(tmpConfig.Buscar("MostrarDetalle", "True"))
            ' MostrarDetalleClick toggles the panel, so it is only called when the saved state
            ' differs from the current one.
            If mostrarDetalle = True AndAlso Me.btnDetalle.Checked = False Then
                MostrarDetalleClick(Me.btnDetalle, New EventArgs)
            ElseIf mostrarDetalle = False AndAlso Me.btnDetalle.Checked = True Then
                MostrarDetalleClick(Me.btnDetalle, New EventArgs)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Indica si esta o no modificado, dependiendo de la config indicada
    ''' </summary>
    ''' <param name="config"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Modificado(ByVal config As System.Xml.XmlDocument) As Boolean Implements Controles.Persistencia.IPersistente.Modificado
        Dim tmpConfig As New Controles.Persistencia.ConfiguracionXML.XMLConfig(config)

        ' Compared as text in the same format ObtenerConfig writes, for example "True" and "150".
        ' The keys must match the ones used in AplicarConfig and ObtenerConfig.
        Return tmpConfig.Modificado("PanelHeight", PanelDetalleContenedor.Height.ToString) OrElse _
                tmpConfig.Modificado("MostrarDetalle", btnDetalle.Checked.ToString)
    End Function

    ''' <summary>
    ''' Obtiene la config de este Persistente
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ObtenerConfig() As System.Xml.XmlDocument Implements Controles.Persistencia.IPersistente.ObtenerConfig
        Dim tmpConfig As New Controles.Persistencia.ConfiguracionXML.XMLConfig

        'Configuramos el alto del panel detalle
        tmpConfig.Insertar("PanelHeight", PanelDetalleContenedor.Height.ToString)
        'grabamos la información de mostrar detalle.
        tmpConfig.Insertar("MostrarDetalle", btnDetalle.Checked.ToString)

        Return tmpConfig.DocumentoXML
    End Function
#End Region

#Region " Manejadores de Eventos "
    Private Sub RejillaGrupo_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Me.PanelBotones.ActualizaVisibilidad()
    End Sub

    Private Sub RejillaGrupo_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' A minimized form is skipped so the detail height is not cut by the shrink. Example:
        ' Height 400, buttons 30 and splitter 4 leave 366; a detail of 380 becomes CInt(200) =
        ' 200.
        If Not Me.ParentForm Is Nothing AndAlso _
            Me.ParentForm.WindowState <> FormWindowState.Minimized AndAlso _
                Me.ModoVisualizacion = ModoDeVisualizacion.RejillaDetalle AndAlso _
                Me.PanelDetalleContenedor.Height > Me.Height - Me.pnBotones.Height - Me.splDetalle.Height Then
            ' CInt rounds halves to even: a Height of 367 gives 183.5, which becomes 184.
            Me.PanelDetalleContenedor.Height = CInt(Me.Height / 2)
        End If
    End Sub

    Private Sub pnBotones_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnBotones.SizeChanged
        If Me.pnBotones.Height = 0 Then
            ' With no button panel the grid gets an 8 pixel margin on all sides. Otherwise the
            ' bottom margin is 0 so the grid meets the buttons.
            Me.Rejilla.Padding = New Padding(8)
        Else
            Me.Rejilla.Padding = New Padding(8, 8, 8, 0)
        End If
    End Sub

    Private Sub Boton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEliminar.Click, _
                                                                        btnIzquierda.Click, _
                                                                        btnDerecha.Click, _
                                                                        btnModificar.Click, _
                                                                        btnInsertar.Click, _
                                                                        btnDuplicar.Click, _
                                                                        btnNavEliminar.Click, _
                                                                        btnNavModificar.Click, _
                                                                        btnNavInsertar.Click

        If sender Is btnInsertar OrElse sender Is btnNavInsertar Then
            Dim newFila As DataRow = Nothing
            FuncInsertar(Nothing, newFila)
        ElseIf sender Is btnModificar OrElse sender Is btnNavModificar Then
            FuncModificar(Me.FilasSeleccionadas)
        ElseIf sender Is btnEliminar OrElse sender Is btnNavEliminar Then
            FuncEliminar()
        ElseIf sender Is btnDuplicar Then
            Dim filas As DataRow() = Me.FilasSeleccionadas
            ' Duplicating uses the single selected row as the pattern for a new insert.
            If filas.Length = 1 Then
                Dim newFila As DataRow = Nothing
                FuncInsertar(filas(0), newFila)
            ElseIf filas.Length > 1 Then
                Mensaje.MostrarExclamacion(My.Resources.ErrorRejillaDetalleDuplicarMultiple, Me.ParentForm)
            ElseIf filas.Length = 0 Then
                Mensaje.MostrarExclamacion(My.Resources.ErrorRejillaDetalleDuplicarNinguno, Me.ParentForm)
            End If
        ElseIf sender Is btnDerecha Then
            ' The index is not bounded here. In detail-only mode the arrows are disabled at the
            ' ends by ActualizarPanelNavegacion.
            Me.Rejilla.ForzarSeleccionFila(Me.Rejilla.IndiceActualEnVista + 1)
        ElseIf sender Is btnIzquierda Then
            Me.Rejilla.ForzarSeleccionFila(Me.Rejilla.IndiceActualEnVista - 1)
        End If

        If Me.ParentForm Is Nothing = False Then
            Me.ParentForm.Update()
            Me.ParentForm.Cursor = Me.ParentForm.Cursor
        End If
    End Sub

    ''' <summary>
    ''' Grabar la fila actualmente seleccionada en la vista
    ''' Funciona como un acceso directo para su insercion
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuDuplicarDesde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnDuplicarDesde.Click
        Dim CurrentCursor As Cursor = Me.ParentForm.Cursor
        Try
            Me.ParentForm.Cursor = Cursors.WaitCursor
            Dim filaPadre As DataRow = Nothing
            Dim args As New FilaEventArgs(filaPadre)
            RaiseEvent ObteniendoFilaPatron(Me, args)

            ' If the handler supplies no row, nothing is inserted and no message is shown.
            If args.Fila Is Nothing = False Then
                Dim newFila As DataRow = Nothing
                FuncInsertar(args.Fila, newFila)
            End If
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me.ParentForm)
        Finally
            Me.ParentForm.Cursor = CurrentCursor
        End Try
    End Sub

    Private Sub Rejilla_AsignandoDataSource(ByVal sender As Object, ByVal e As Rejilla.Rejilla.DataSourceEventArgs) Handles Rejilla.AsignandoDataSource
        RaiseEvent AsignandoDataSource(Me, New DataSourceEventArgs(e.DataSource))
    End Sub

    Private Sub Rejilla_DataSourceAsignado(ByVal sender As Object, ByVal e As Rejilla.Rejilla.DataSourceEventArgs) Handles Rejilla.DataSourceAsignado
        ' A cleared source empties the detail controls before listeners are told.
        If e.DataSource Is Nothing Then
            LlenarControles(Nothing)
        End If

        RaiseEvent DataSourceAsignado(Me, New DataSourceEventArgs(e.DataSource))
    End Sub

    ''' <summary>
    ''' Este evento se lanza cuando se pulsa el boton de refresco
    ''' Se aprovecha este evento para actualizar el padre
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Rejilla_BotonRefrescarClick(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Rejilla.BotonRefrescarClick
        'lanzamos el evento de refresco
        RaiseEvent BotonRefrescarClick(Me, New EventArgs())
    End Sub

    Private Sub Rejilla_PintarCeldaEvent(ByVal sender As Object, ByVal e As Rejilla.Rejilla.PintarCeldaEventArgs) Handles Rejilla.PintarCeldaEvent
        RaiseEvent PintarCeldaEvent(Me, e)
    End Sub

    Private Sub Rejilla_FormateandoCelda(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles Rejilla.FormateandoCelda
        RaiseEvent FormateandoCelda(Me, e)
    End Sub

    Private Sub Rejilla_FilaIndiceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rejilla.FilaIndiceChanged
        ' The detail is only reloaded in Consulta, so moving in the grid never overwrites values
        ' being edited.
        If Me.ModoVisualizacion <> ModoDeVisualizacion.SoloRejilla AndAlso _
            Me.btnDetalle.Checked = True _
            AndAlso Me.PanelDetalle.Estado = Estados.Consulta Then
            'cargamos los datos de la fila actual en el detalle
            Dim fila As DataRow = Me.Rejilla.FilaActual
            Try
                'Suspendemos el panel evita el repintado de los controles
                Me.PanelDetalle.SuspendLayout()
                LlenarControles(fila)
            Catch
                Throw
            Finally
                ' The layout is resumed even when LlenarControles throws.
                Me.PanelDetalle.ResumeLayout()
            End Try
        End If

        If ModoVisualizacion = ModoDeVisualizacion.SoloDetalle Then
            ActualizarPanelNavegacion()
        End If
    End Sub

#Region " Eventos Splitter "
    ''' <summary>
    ''' Manejador del evento splitter
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SplitterDetalle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles splDetalle.DoubleClick
        Try
            If ModoVisualizacion = ModoDeVisualizacion.RejillaDetalle Then
                ' Restores the height captured in the constructor, and only when grid and detail
                ' are shown together.
                PanelDetalleContenedor.Height = TamañoPanelDetalleEnDiseño.Height
            End If
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        End Try
    End Sub

    Private Sub SplitterDetalle_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles splDetalle.SplitterMoved
        RaiseEvent SplitterMovida(Me, New EventArgs())
    End Sub
#End Region

#Region " Eventos Drag-Drop "
    Private Sub Rejilla_DragDropRejilla(ByVal sender As Object, ByVal e As Galvelor.GARRATRA.Controles.Rejilla.Rejilla.DragRejillaEventArgs) Handles Rejilla.DragDropRejilla
        RaiseEvent DragDropRejillaEvent(Me, e)
    End Sub

    Private Sub Rejilla_DragEnterRejilla(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Rejilla.DragEnterRejilla
        RaiseEvent DragEnterRejillaEvent(Me, e)
    End Sub

    Private Sub Rejilla_DoubleClick(ByVal sender As Object, ByVal e As Rejilla.Rejilla.DobleClickEventArgs) Handles Rejilla.DoubleClick
        FuncDobleClick(e.FilaSeleccionada)
    End Sub
#End Region

#Region " Eventos Panel Boton "
    Private Sub MostrarDetalleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Splitter, panel and the button's check state always change together. ObtenerConfig saves
        ' the check state.
        If btnDetalle.Checked = False Then
            splDetalle.Visible = True
            PanelDetalleContenedor.Visible = True
            btnDetalle.Checked = True
        Else
            splDetalle.Visible = False
            PanelDetalleContenedor.Visible = False
            btnDetalle.Checked = False
        End If
    End Sub
#End Region
#End Region

    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()
        Try
            ' The state, button visibility and view mode are reapplied once the control is laid
            ' out. Errors are shown to the user instead of thrown.
            EstablecerEstado(Me.pnDetalle.Estado)
            Me.pnBotones.ActualizaVisibilidad()
            ActualizarModoVisualizacion()
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        End Try
    End Sub

#Region " Menu contextual "

    Private Sub Rejilla_CompletarMenuContextualCeldasEvent(ByVal Sender As Object, _
                ByVal e As Rejilla.Rejilla.CompletarMenuContextualCeldasEventArgs) Handles Rejilla.CompletarMenuContextualCeldas
        ' The separator is added first so the Count - 1 checks below always find an item.
        e.MenuContextual.Items.Add(New ToolStripSeparator)

        'Añadimos los botones verticales con permiso
        For Each ctl As Control In Me.pnBotones.Controls
            ' Right-docked buttons come first, then the rest. Only buttons that are enabled and
            ' visible are listed.
            If ctl.Enabled = True AndAlso ctl.Visible = True _
                AndAlso ctl.Dock = DockStyle.Right AndAlso TypeOf ctl Is Controles.Botones.Boton Then
                Dim boton As Controles.Botones.Boton = ctl
                Dim elem As New ToolStripMenuItem(boton.DameTextoBoton, boton.BotonInterno.Image, _
                            AddressOf ClickBotonMenuContextual)
                ' The "tl" prefix plus the button name is how ClickBotonMenuContextual finds the
                ' button again.
                elem.Name = "tl" & ctl.Name
                e.MenuContextual.Items.Add(elem)
            End If
        Next

        ' A separator between the two groups is only added when the first group added items.
        If TypeOf e.MenuContextual.Items(e.MenuContextual.Items.Count - 1) IsNot ToolStripSeparator Then
            e.MenuContextual.Items.Add(New ToolStripSeparator)
        End If

        'Añadimos el resto de botones con permiso
        For Each ctl As Control In Me.pnBotones.Controls
            If ctl.Enabled = True AndAlso ctl.Visible = True _
                AndAlso ctl.Dock <> DockStyle.Right AndAlso TypeOf ctl Is Controles.Botones.Boton Then
                Dim boton As Controles.Botones.Boton = ctl
                Dim elem As New ToolStripMenuItem(boton.DameTextoBoton, boton.BotonInterno.Image, _
                            AddressOf ClickBotonMenuContextual)
                elem.Name = "tl" & ctl.Name
                e.MenuContextual.Items.Add(elem)
            End If
        Next

        ' A trailing separator is removed. With no buttons at all, the menu ends the way it
        ' started.
        If TypeOf e.MenuContextual.Items(e.MenuContextual.Items.Count - 1) Is ToolStripSeparator Then
            e.MenuContextual.Items.RemoveAt(e.MenuContextual.Items.Count - 1)
        End If

        RaiseEvent CompletarMenuContextualEvent(Me, e)
    End Sub

    Private Sub ClickBotonMenuContextual(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strNombre As String = CType(sender, ToolStripItem).Name
        For Each ctl As Control In Me.pnBotones.Controls
            ' Every button whose prefixed name matches the item is clicked.
            If "tl" & ctl.Name = strNombre AndAlso TypeOf ctl Is Controles.Botones.Boton Then
                CType(ctl, Controles.Botones.Boton).PerformClick()
            End If
        Next
    End Sub

#End Region

#Region " Panel Navegacion y Detalle "


    Private Sub Rejilla_SeleccionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rejilla.SeleccionChanged
        Try
            If Me.ModoVisualizacion = ModoDeVisualizacion.SoloDetalle Then
                ActualizarPanelNavegacion()
            End If
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me.ParentForm)
        End Try
    End Sub


    Friend Sub ActualizarModoVisualizacion()
        Select Case ModoVisualizacion
            Case ModoDeVisualizacion.RejillaDetalle
                btnDetalle.Visible = True
                pnRejilla.Visible = True
                pnNavegacion.Visible = False
                ' The splitter and detail follow the toggle button, so a hidden detail stays
                ' hidden when the mode is reapplied.
                splDetalle.Visible = btnDetalle.Checked
                PanelDetalleContenedor.Visible = btnDetalle.Checked
                PanelDetalleContenedor.Dock = DockStyle.Bottom
                ' A detail taller than 90% of the control is cut to half. Example: Height 300 and
                ' detail 280 give 150.
                If PanelDetalleContenedor.Height > Me.Height * 0.9 Then
                    PanelDetalleContenedor.Height = Me.Height * 0.5
                End If
                ' BringToFront sets the z-order, and WinForms docks from the back of the z-order
                ' to the front. The last control brought to front takes the space the others
                ' leave.
                PanelDetalleContenedor.BringToFront()
                splDetalle.BringToFront()
                pnRejilla.BringToFront()
            Case ModoDeVisualizacion.SoloRejilla
                btnDetalle.Visible = False
                pnRejilla.Visible = True
                splDetalle.Visible = False
                pnNavegacion.Visible = False
                PanelDetalleContenedor.Visible = False
                PanelDetalleContenedor.Dock = DockStyle.Bottom
                pnRejilla.BringToFront()
            Case ModoDeVisualizacion.SoloDetalle
                btnDetalle.Visible = False
                pnRejilla.Visible = False
                splDetalle.Visible = False
                pnNavegacion.Visible = True
                PanelDetalleContenedor.Visible = True
                PanelDetalleContenedor.Dock = DockStyle.Fill
                pnNavegacion.BringToFront()
                PanelDetalleContenedor.BringToFront()
                ActualizarPanelNavegacion()

        End Select
    End Sub

    Private Sub ActualizarPanelNavegacion()
        If MostrarBotonesNavegacion = True Then
            If Rejilla.DataSource Is Nothing = False Then
                ' The counter is 1-based: index 2 of 10 rows shows "3/10" after the detail title.
                lblNavegacion.Text = TituloDetalle & " " & (Me.Rejilla.IndiceActualEnVista + 1).ToString & "/" & Me.Rejilla.NumeroFilasEnVista.ToString

                lblNavegacion.Font = Util.Fuente
                ' With one row or none both arrows are off. Otherwise only the arrow at an end is
                ' disabled.
                If Me.Rejilla.NumeroFilasEnVista > 1 Then
                    If Me.Rejilla.IndiceActualEnVista = 0 Then
                        btnIzquierda.Enabled = False
                        btnDerecha.Enabled = True
                    ElseIf (Me.Rejilla.IndiceActualEnVista + 1) = Me.Rejilla.NumeroFilasEnVista Then
                        btnIzquierda.Enabled = True
                        btnDerecha.Enabled = False
                    Else
                        btnIzquierda.Enabled = True
                        btnDerecha.Enabled = True
                    End If
                Else
                    btnIzquierda.Enabled = False
                    btnDerecha.Enabled = False
                End If

                ' Modify and delete need at least one row in view.
                If Me.Rejilla.NumeroFilasEnVista > 0 Then
                    btnNavModificar.Enabled = True
                    btnNavEliminar.Enabled = True
                Else
                    btnNavModificar.Enabled = False
                    btnNavEliminar.Enabled = False
                End If

            Else
                ' Without a DataSource every navigation button is disabled. When
                ' MostrarBotonesNavegacion is False the buttons keep their last state.
                btnIzquierda.Enabled = False
                btnDerecha.Enabled = False
                btnNavModificar.Enabled = False
                btnNavEliminar.Enabled = False
            End If
        End If
    End Sub

#End Region

#Region " input   Interface IControlDatosHijo "
    Public Function DameControlesDatosHijos() As System.Collections.Generic.List(Of IControlDatosHijo) Implements IPadreable.DameControlesDatosHijos
        Dim lista As New System.Collections.Generic.List(Of IControlDatosHijo)
        DameControlesDatosHijos(Me.PanelDetalle, lista)
        Return lista
    End Function
    ''' <summary>
    ''' Iteramos los controles buscando los IControlDatosHijo
    ''' </summary>
    ''' <param name="contenedor"></param>
    ''' <param name="lista"></param>
    ''' <remarks></remarks>
    Private Sub DameControlesDatosHijos(ByVal contenedor As Windows.Forms.Control, ByVal lista As System.Collections.Generic.List(Of IControlDatosHijo))
        For Each control As Control In contenedor.Controls
            ' Search stops at each child data control, so only the outermost ones are returned.
            If TypeOf control Is IControlDatosHijo Then
                lista.Add(CType(control, IControlDatosHijo))
            Else
                If control.Controls.Count > 0 Then
                    DameControlesDatosHijos(control, lista)
                End If
            End If
        Next
    End Sub
#End Region

End Class
End Namespace
