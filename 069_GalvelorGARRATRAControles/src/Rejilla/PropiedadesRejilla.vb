' Exposes the settings of a Rejilla grid control as one expandable group in the designer's
' property grid, so each setting can be edited and serialized as a sub-property. Most properties
' store nothing themselves: their getters read from, and their setters write straight to, the
' owning grid's child controls. Those controls are the DataGridView dtGrid, the title tool strip
' item, the grouping tree ArbolAgr, the status bar and the progress bar, so the instance must be
' built with its Rejilla before any property is touched. A smaller set of values lives in private
' fields and changes no control when set: the fixed filter, several flags, the date format, the
' decimal count and the menu texts. Changes to a Permisos object reach the grid through its
' PermisoCambiado event, whose handler shows or hides buttons, menu items and grid abilities.
Imports System.ComponentModel
Imports System.Resources

Namespace Rejilla

    ''' <summary>
    ''' ExpandableObjectConverter lets the property grid show this object as a collapsible node
    ''' whose children are these public properties, with ToString supplying the node's collapsed
    ''' text.
    ''' </summary>
    <TypeConverter(GetType(ExpandableObjectConverter))> Public NotInheritable Class PropiedadesRejilla

        ''' <summary>
        ''' Owning grid, which every delegating property dereferences; it is set once in the
        ''' constructor and never replaced.
        ''' </summary>
        Dim _rejilla As Rejilla
        ''' <summary>
        ''' Starts at the generic date-format resource, the same value that
        ''' ShouldSerializeFormatoFechas and ResetFormatoFechas treat as the default.
        ''' </summary>
        Dim _formatoFechas As String = My.Resources.FormatoDeFechaGenerico
        ''' <summary>
        ''' These two fields are held only here; NumeroDecimales and NumerosPuntuados expose them
        ''' and set nothing on the grid.
        ''' </summary>
        Dim _numeroDecimales As Int32 = 0
        Dim _numerosPuntuados As Boolean = False

        ''' <summary>
        ''' VB runs field initializers after MyBase.New() and before the remaining statements, so
        ''' most of these assignments repeat the initial values. Only _filtroFijo has no
        ''' initializer, and setting it to "" here matches its DefaultValue("").
        ''' </summary>
        Sub New(ByVal _rej As Rejilla)
            MyBase.New()
            _rejilla = _rej
            _filtroFijo = ""
            _visibleBarraEstado = True
            _visibleTituloRejilla = True
            _dobleClickHabilitado = True
            _menuVerTodasVisible = True
            _menuEsconderTodasVisible = True
            _menuModificarNombreColumnasVisible = True
        End Sub

        ''' <summary>
        ''' Text shown for the collapsed node in the property grid.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return "Propiedades de la rejilla"
        End Function

        ''' <summary>
        ''' Hidden from the property grid and never written by the designer, so permissions are set
        ''' only in code at run time.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public Property Permisos() As Permisos
            Get
                ' The PermisoCambiado handler is attached here, when the getter creates the
                ' instance, and in the setter for an assigned instance.
                If mPermisos Is Nothing Then
                    mPermisos = New Permisos
                    AddHandler mPermisos.PermisoCambiado, AddressOf Permisos_PermisoCambiado
                End If
                Return mPermisos
            End Get
            Set(ByVal value As Permisos)
                ' Detaching from the previous instance stops a replaced Permisos from still
                ' toggling this grid's controls. Assigning Nothing is allowed, and the next read
                ' then creates a fresh instance with a handler attached.
                If mPermisos IsNot Nothing Then RemoveHandler mPermisos.PermisoCambiado, AddressOf Permisos_PermisoCambiado
                mPermisos = value
                If mPermisos IsNot Nothing Then AddHandler mPermisos.PermisoCambiado, AddressOf Permisos_PermisoCambiado
            End Set
        End Property
        Private mPermisos As Permisos

#Region "Propiedades Titulo, Imagen "

        ''' <summary>
        ''' Nothing is stored here; the text lives in the title tool strip item, so the getter
        ''' always reflects what that item shows.
        ''' </summary>
        <DefaultValue("")> _
        Public Property TituloRejilla() As String
            Get
                TituloRejilla = _rejilla.ToolStripTitulo.Text
            End Get
            Set(ByVal Value As String)
                _rejilla.ToolStripTitulo.Text = Value
            End Set
        End Property

        ''' <summary>
        ''' Same delegation as TituloRejilla, applied to the title item's image.
        ''' </summary>
        <DefaultValue(GetType(Image), "Nothing")> _
        Public Property Imagen() As Image
            Get
                Imagen = _rejilla.ToolStripTitulo.Image
            End Get
            Set(ByVal Value As Image)
                _rejilla.ToolStripTitulo.Image = Value
            End Set
        End Property

#End Region

#Region "DimensionesRejilla Automaticas"

        ''' <summary>
        ''' Row index -1 asks the DataGridView for the header cell of the first visible column. With
        ''' cutOverflow False the full rectangle comes back even if the cell is partly scrolled out,
        ''' so the result is the drawn column-header height.
        ''' </summary>
        Public ReadOnly Property AlturaCabecera() As Int32
            Get
                'Me debe devolver la altura de la rejilla de cabecera
                Return _rejilla.dtGrid.GetCellDisplayRectangle(_rejilla.dtGrid.FirstDisplayedScrollingColumnIndex, -1, False).Height
            End Get
        End Property

        Public ReadOnly Property AlturaFila() As Int32
            Get
                ' With no rows FirstDisplayedScrollingRowIndex is -1, so this same call returns
                ' the header cell and the result equals AlturaCabecera rather than a row height.
                Return _rejilla.dtGrid.GetCellDisplayRectangle(_rejilla.dtGrid.FirstDisplayedScrollingColumnIndex, _rejilla.dtGrid.FirstDisplayedScrollingRowIndex, False).Height
            End Get
        End Property

#End Region

#Region "DimensionesRejillaManuales"

        ''' <summary>
        ''' AmbientValue marks the value meaning "taken from another source"; the real default test
        ''' is ShouldSerializeAnchoArbol, which compares against the resource width.
        ''' </summary>
        <Localizable(True), AmbientValue(GetType(Int32), "130")> _
        Public Property AnchoArbol() As Int32
            Get
                Return _rejilla.ArbolAgr.Width
            End Get
            Set(ByVal Value As Int32)
                _rejilla.ArbolAgr.Width = Value
            End Set
        End Property

        ''' <summary>
        ''' The designer finds this method by name. The tree width is written to designer code, and
        ''' shown in bold, only when it differs from the integer parsed from AnchoDeArbolGenerico;
        ''' CInt throws if that resource text is not numeric.
        ''' </summary>
        Private Function ShouldSerializeAnchoArbol() As Boolean
            If CInt(My.Resources.AnchoDeArbolGenerico) = AnchoArbol Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Backs the property grid's Reset command by putting the tree back to the resource width.
        ''' </summary>
        Private Sub ResetAnchoArbol()
            AnchoArbol = CInt(My.Resources.AnchoDeArbolGenerico)
        End Sub

#End Region

#Region "Texto a los N paneles de la barra de estado"

        ''' <summary>
        ''' Default indexed property, so callers can write props(1) = "text" for the second status
        ''' panel. Only indices 0, 1 and 2 map to panels; any other index reads as "" and is ignored
        ''' on write.
        ''' </summary>
        <Browsable(False)> Default Public Property BarraEstadoText(ByVal indice As Int32) As String
            Get
                Select Case indice
                    Case 0
                        Return _rejilla.statusPanel1.Text
                    Case 1
                        Return _rejilla.statusPanel2.Text
                    Case 2
                        Return _rejilla.statusPanel3.Text
                    Case Else
                        Return ""
                End Select
            End Get
            Set(ByVal Value As String)
                Select Case indice
                    Case 0
                        _rejilla.statusPanel1.Text = Value
                        ' The text is mirrored into the tooltip, so hovering shows the whole
                        ' string even when the panel is too narrow to display it.
                        _rejilla.statusPanel1.ToolTipText = Value
                    Case 1
                        _rejilla.statusPanel2.Text = Value
                        _rejilla.statusPanel2.ToolTipText = Value
                    Case 2
                        _rejilla.statusPanel3.Text = Value
                        _rejilla.statusPanel3.ToolTipText = Value
                End Select
                ' Update repaints the status bar synchronously, so the new text appears while the
                ' UI thread is still busy. It runs even for out-of-range indices.
                _rejilla.stBarraEstado.Update()
            End Set
        End Property

#End Region

#Region "BarraDeProgreso"

        ''' <summary>
        ''' Zero doubles as "no progress": it hides the bar, and any other value shows it. With
        ''' Maximum 100, setting 40 shows the bar at 40 of 100, and setting 0 afterwards resets and
        ''' hides it. Values outside Minimum..Maximum raise ArgumentOutOfRangeException from the
        ''' progress bar.
        ''' </summary>
        <DefaultValue(0)> Public Property BarraProgresoValor() As Int32
            Get
                Return _rejilla.stBarraProgreso.Value
            End Get
            Set(ByVal Value As Int32)
                If Value = 0 Then
                    _rejilla.stBarraProgreso.Value = 0
                    _rejilla.stBarraProgreso.Visible = False
                Else
                    _rejilla.stBarraProgreso.Value = Value
                    _rejilla.stBarraProgreso.Visible = True
                End If
            End Set
        End Property

        ''' <summary>
        ''' Changing the maximum neither shows nor hides the bar; only BarraProgresoValor does that.
        ''' </summary>
        <DefaultValue(100)> Public Property BarraProgresoMaximo() As Int32
            Get
                Return _rejilla.stBarraProgreso.Maximum
            End Get
            Set(ByVal Value As Int32)
                _rejilla.stBarraProgreso.Maximum = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Every assignment, even of the same text, calls AplicarFiltro(True) on the grid, so
        ''' repeated sets reapply the filter each time.
        ''' </summary>
        <DefaultValue("")> Public Property FiltroFijo() As String
            Get
                Return _filtroFijo
            End Get
            Set(ByVal Value As String)
                _filtroFijo = Value
                _rejilla.AplicarFiltro(True)
            End Set
        End Property
        ''' <summary>
        ''' Has no initializer; the constructor gives it "".
        ''' </summary>
        Private _filtroFijo As String

        <DefaultValue(True)> Public Property PermitirCambiarAlturaCelda() As Boolean
            Get
                Return _rejilla.dtGrid.AllowUserToResizeRows
            End Get
            Set(ByVal Value As Boolean)
                _rejilla.dtGrid.AllowUserToResizeRows = Value
            End Set
        End Property

        ''' <summary>
        ''' Maps a Boolean onto SelectionMode. Only FullRowSelect reads as True, so modes such as
        ''' RowHeaderSelect also read False, and writing False always picks CellSelect, replacing
        ''' any other mode.
        ''' </summary>
        <DefaultValue(True)> Public Property SeleccionarFilaEntera() As Boolean
            Get
                If _rejilla.dtGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    _rejilla.dtGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                Else
                    _rejilla.dtGrid.SelectionMode = DataGridViewSelectionMode.CellSelect
                End If
            End Set
        End Property

        ''' <summary>
        ''' Only enables dropping on the DataGridView; this class handles no drag events.
        ''' </summary>
        <DefaultValue(False)> Public Property PermitirArrastrarFila() As Boolean
            Get
                Return _rejilla.dtGrid.AllowDrop
            End Get
            Set(ByVal Value As Boolean)
                _rejilla.dtGrid.AllowDrop = Value
            End Set
        End Property

        ''' <summary>
        ''' Friend and held in a field, so it changes no control. The MoverColumnas permission
        ''' writes it from Permisos_PermisoCambiado.
        ''' </summary>
        <DefaultValue(True)> Friend Property PermitirMoverColumna() As Boolean
            Get
                Return _permitirMoverColumna
            End Get
            Set(ByVal Value As Boolean)
                _permitirMoverColumna = Value
            End Set
        End Property
        Private _permitirMoverColumna As Boolean = True

        ''' <summary>
        ''' Only stored; setting it changes no control in this class.
        ''' </summary>
        <DefaultValue(True)> Public Property DobleClickHabilitado() As Boolean
            Get
                Return _dobleClickHabilitado
            End Get
            Set(ByVal Value As Boolean)
                _dobleClickHabilitado = Value
            End Set
        End Property
        Private _dobleClickHabilitado As Boolean = True

        <DefaultValue(True)> Public Property SeleccionMultiple() As Boolean
            Get
                Return _rejilla.dtGrid.MultiSelect
            End Get
            Set(ByVal Value As Boolean)
                _rejilla.dtGrid.MultiSelect = Value
            End Set
        End Property

#Region "Propiedades del arbol"

        <Browsable(True), DefaultValue("Todas")> Public Property NombreRaizArbolAgrupacion() As String
            Get
                Return _rejilla.ArbolAgr.NombreRaiz
            End Get
            Set(ByVal Value As String)
                _rejilla.ArbolAgr.NombreRaiz = Value
            End Set
        End Property

        ''' <summary>
        ''' Shows or hides the grouping tree directly, whereas the Agrupaciones permission affects
        ''' only its button and its drop target.
        ''' </summary>
        <DefaultValue(False)> Public Property VisibleArbol() As Boolean
            Get
                Return _rejilla.ArbolAgr.Visible
            End Get
            Set(ByVal Value As Boolean)
                _rejilla.ArbolAgr.Visible = Value
            End Set
        End Property

#End Region

#Region "Propiedades de la barra superior "

        ''' <summary>
        ''' The requested value is kept in a field because a control's Visible getter reports False
        ''' while its parent is hidden. Reading the control instead would make the designer see and
        ''' serialize False before the form is shown.
        ''' </summary>
        <DefaultValue(True)> Public Property VisibleBarraEstado() As Boolean
            Get
                Return _visibleBarraEstado
            End Get
            Set(ByVal Value As Boolean)
                _visibleBarraEstado = Value
                _rejilla.stBarraEstado.Visible = _visibleBarraEstado
            End Set
        End Property
        Private _visibleBarraEstado As Boolean = True

        ''' <summary>
        ''' Same pattern for the title bar: the field remembers the request, and BarraPrincipal is
        ''' shown or hidden to match.
        ''' </summary>
        <DefaultValue(True)> Public Property TituloVisible() As Boolean
            Get
                Return _visibleTituloRejilla
            End Get
            Set(ByVal Value As Boolean)
                _visibleTituloRejilla = Value
                _rejilla.BarraPrincipal.Visible = Value
            End Set
        End Property
        Private _visibleTituloRejilla As Boolean = True

#End Region

#Region "Propiedades cabecera filas"

        <DefaultValue(True)> Public Property VisibleCabeceraFilas() As Boolean
            Get
                Return _rejilla.dtGrid.RowHeadersVisible
            End Get
            Set(ByVal Value As Boolean)
                _rejilla.dtGrid.RowHeadersVisible = Value
            End Set
        End Property

        <DefaultValue(True)> Public Property VisibleCabeceraColumnas() As Boolean
            Get
                Return _rejilla.dtGrid.ColumnHeadersVisible
            End Get
            Set(ByVal Value As Boolean)
                _rejilla.dtGrid.ColumnHeadersVisible = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Only stored; nothing in this class uses it for painting.
        ''' </summary>
        <DefaultValue(True)> Public Property OscurecerColumnaActual() As Boolean
            Get
                Return _oscurecerColumnaActual
            End Get

            Set(ByVal Value As Boolean)
                _oscurecerColumnaActual = Value
            End Set
        End Property
        Private _oscurecerColumnaActual As Boolean = True

#Region "Colores de la rejilla"

        ''' <summary>
        ''' The color properties edit the DataGridView styles directly, so nothing is cached.
        ''' DefaultValue only decides when the designer writes and bolds a value; it does not set
        ''' the starting color.
        ''' </summary>
        <DefaultValue(GetType(Color), "Window")> Public Property ColorFondo() As Color
            Get
                Return _rejilla.dtGrid.DefaultCellStyle.BackColor
            End Get
            Set(ByVal Value As Color)
                _rejilla.dtGrid.DefaultCellStyle.BackColor = Value
            End Set
        End Property

        ''' <summary>
        ''' The alternating-row style applies to odd-indexed rows and overrides ColorFondo there.
        ''' </summary>
        <DefaultValue(GetType(Color), "235, 235, 241")> Public Property ColorAlternado() As Color
            Get
                Return _rejilla.dtGrid.AlternatingRowsDefaultCellStyle.BackColor
            End Get
            Set(ByVal Value As Color)
                _rejilla.dtGrid.AlternatingRowsDefaultCellStyle.BackColor = Value
            End Set
        End Property

        <DefaultValue(GetType(Color), "Control")> Public Property ColorFondoCabecera() As Color
            Get
                Return _rejilla.dtGrid.ColumnHeadersDefaultCellStyle.BackColor
            End Get
            Set(ByVal Value As Color)
                _rejilla.dtGrid.ColumnHeadersDefaultCellStyle.BackColor = Value
            End Set
        End Property

        ''' <summary>
        ''' RefreshProperties.All makes the property grid re-read every property after this one
        ''' changes.
        ''' </summary>
        <DefaultValue(GetType(Color), "200,232,250"), RefreshProperties(RefreshProperties.All)> Public Property ColorFondoSeleccion() As Color
            Get
                Return _rejilla.dtGrid.DefaultCellStyle.SelectionBackColor
            End Get
            Set(ByVal Value As Color)
                _rejilla.dtGrid.DefaultCellStyle.SelectionBackColor = Value
            End Set
        End Property

        <DefaultValue(GetType(Color), "Control")> Public Property ColorLineaRejilla() As Color
            Get
                Return _rejilla.dtGrid.GridColor
            End Get
            Set(ByVal Value As Color)
                _rejilla.dtGrid.GridColor = Value
            End Set
        End Property

        <DefaultValue(GetType(Color), "ControlText")> Public Property ColorTexto() As Color
            Get
                Return _rejilla.dtGrid.DefaultCellStyle.ForeColor
            End Get
            Set(ByVal Value As Color)
                _rejilla.dtGrid.DefaultCellStyle.ForeColor = Value
            End Set
        End Property

        <DefaultValue(GetType(Color), "WindowText")> Public Property ColorTextoCabecera() As Color
            Get
                Return _rejilla.dtGrid.ColumnHeadersDefaultCellStyle.ForeColor
            End Get
            Set(ByVal Value As Color)
                _rejilla.dtGrid.ColumnHeadersDefaultCellStyle.ForeColor = Value
            End Set
        End Property

        <DefaultValue(GetType(Color), "ControlText")> Public Property ColorTextoSeleccion() As Color
            Get
                Return _rejilla.dtGrid.DefaultCellStyle.SelectionForeColor
            End Get
            Set(ByVal Value As Color)
                _rejilla.dtGrid.DefaultCellStyle.SelectionForeColor = Value
            End Set
        End Property

        ''' <summary>
        ''' Applies to the title item only, not to the rest of the title bar.
        ''' </summary>
        <DefaultValue(GetType(Color), "White")> Public Property ColorTextoTitulo() As Color
            Get
                Return _rejilla.ToolStripTitulo.ForeColor
            End Get
            Set(ByVal Value As Color)
                _rejilla.ToolStripTitulo.ForeColor = Value
            End Set
        End Property

#End Region

#Region "EstilosBorders"

        <DefaultValue(GetType(DataGridViewCellBorderStyle), "Single")> Public Property EstiloLineaRejilla() As DataGridViewCellBorderStyle
            Get
                Return _rejilla.dtGrid.CellBorderStyle
            End Get
            Set(ByVal Value As DataGridViewCellBorderStyle)
                _rejilla.dtGrid.CellBorderStyle = Value
            End Set
        End Property

#End Region

#Region "Estilos de texto"

        ''' <summary>
        ''' Nothing means "follow the control": the setter swaps it for the Rejilla's own Font, so
        ''' this path never leaves the header style without a font.
        ''' </summary>
        <Localizable(True), AmbientValue(GetType(Font), Nothing)> Public Property FuenteTextoCabecera() As Font
            Get
                Return _rejilla.dtGrid.ColumnHeadersDefaultCellStyle.Font
            End Get
            Set(ByVal Value As Font)
                If Value Is Nothing Then
                    Value = _rejilla.Font
                End If

                _rejilla.dtGrid.ColumnHeadersDefaultCellStyle.Font = Value
            End Set
        End Property

        ''' <summary>
        ''' Serialization is skipped when Util.FuentesIguales reports that the header font matches
        ''' the Rejilla font, so a font that only repeats that default is not written.
        ''' </summary>
        Private Function ShouldSerializeFuenteTextoCabecera() As Boolean
            If Util.FuentesIguales(FuenteTextoCabecera, _rejilla.Font) = True Then
                Return False
            Else
                Return True
            End If
        End Function

        Private Sub ResetFuenteTextoCabecera()
            FuenteTextoCabecera = _rejilla.Font
        End Sub

        ''' <summary>
        ''' Unlike the header font, this sets the DataGridView's own Font, which its cells inherit
        ''' unless a cell style names a font.
        ''' </summary>
        <Localizable(True), AmbientValue(GetType(Font), Nothing)> Public Property FuenteTextoGrid() As Font
            Get
                Return _rejilla.dtGrid.Font
            End Get
            Set(ByVal Value As Font)
                If Value Is Nothing Then
                    Value = _rejilla.Font
                End If

                _rejilla.dtGrid.Font = Value
            End Set
        End Property

        Private Function ShouldSerializeFuenteTextoGrid() As Boolean
            ' This test compares by reference. It returns False only when the grid holds the very
            ' same Font object as the Rejilla, as after ResetFuenteTextoGrid or a Nothing
            ' assignment; an equal but separate Font is still serialized.
            If FuenteTextoGrid Is _rejilla.Font Then
                Return False
            Else
                Return True
            End If
        End Function

        Private Sub ResetFuenteTextoGrid()
            FuenteTextoGrid = _rejilla.Font
        End Sub

        ''' <summary>
        ''' A Nothing assignment falls back to Util.FuenteMayor(2, True), the same font that
        ''' ShouldSerializeFuenteTextoTitulo and ResetFuenteTextoTitulo treat as the default.
        ''' </summary>
        <Localizable(True), AmbientValue(GetType(Font), Nothing)> Public Property FuenteTextoTitulo() As Font
            Get
                Return _rejilla.ToolStripTitulo.Font
            End Get
            Set(ByVal Value As Font)
                If Value Is Nothing Then
                    Value = Util.FuenteMayor(2, True)
                End If

                _rejilla.ToolStripTitulo.Font = Value
            End Set
        End Property

        Private Function ShouldSerializeFuenteTextoTitulo() As Boolean
            ' Compared through Util.FuentesIguales against a freshly obtained Util.FuenteMayor(2,
            ' True) result, not by reference.
            If Util.FuentesIguales(FuenteTextoTitulo, Util.FuenteMayor(2, True)) = True Then
                Return False
            Else
                Return True
            End If
        End Function

        Private Sub ResetFuenteTextoTitulo()
            FuenteTextoTitulo = Util.FuenteMayor(2, True)
        End Sub

#End Region

#Region "Formateos"

        ''' <summary>
        ''' Held only here; the generic resource format serves as both the initial value and the
        ''' ShouldSerialize/Reset default.
        ''' </summary>
        <Localizable(True), AmbientValue(GetType(String), Nothing)> Public Property FormatoFechas() As String
            Get
                Return _formatoFechas
            End Get
            Set(ByVal Value As String)
                _formatoFechas = Value
            End Set
        End Property

        Private Function ShouldSerializeFormatoFechas() As Boolean
            If My.Resources.FormatoDeFechaGenerico = FormatoFechas Then
                Return False
            Else
                Return True
            End If
        End Function

        Private Sub ResetFormatoFechas()
            FormatoFechas = My.Resources.FormatoDeFechaGenerico
        End Sub

        <DefaultValue(0)> Public Property NumeroDecimales() As Int32
            Get
                Return _numeroDecimales
            End Get
            Set(ByVal Value As Int32)
                _numeroDecimales = Value
            End Set
        End Property

        <DefaultValue(False)> Public Property NumerosPuntuados() As Boolean
            Get
                Return _numerosPuntuados
            End Get
            Set(ByVal Value As Boolean)
                _numerosPuntuados = Value
            End Set
        End Property

#End Region

#Region "MenuBotonDerecho"

        ''' <summary>
        ''' The three menu-visibility flags are only stored; this class shows or hides no menu item
        ''' from them.
        ''' </summary>
        <Browsable(True), DefaultValue(True)> Public Property MenuVerTodasVisible() As Boolean
            Get
                Return _menuVerTodasVisible
            End Get
            Set(ByVal Value As Boolean)
                _menuVerTodasVisible = Value
            End Set
        End Property
        Private _menuVerTodasVisible As Boolean = True

        <Browsable(True), DefaultValue(True)> Public Property MenuEsconderTodasVisible() As Boolean
            Get
                Return _menuEsconderTodasVisible
            End Get
            Set(ByVal Value As Boolean)
                _menuEsconderTodasVisible = Value
            End Set
        End Property
        Private _menuEsconderTodasVisible As Boolean = True

        <Browsable(True), DefaultValue(True)> Public Property MenuModificarNombreColumnasVisible() As Boolean
            Get
                Return _menuModificarNombreColumnasVisible
            End Get
            Set(ByVal Value As Boolean)
                _menuModificarNombreColumnasVisible = Value
            End Set
        End Property
        Private _menuModificarNombreColumnasVisible As Boolean = True

        ''' <summary>
        ''' Menu captions are plain strings held here, and the field initializers load their
        ''' starting text from resources.
        ''' </summary>
        <Browsable(True), DefaultValue("Ver barra de estado")> Public Property MenuVerBarraEstado() As String
            Get
                Return _menuVerBarraEstado
            End Get
            Set(ByVal Value As String)
                _menuVerBarraEstado = Value
            End Set
        End Property
        Private _menuVerBarraEstado As String = My.Resources.InfoRejillaVerBarraEstado

        <Browsable(True), DefaultValue("Ver título de la rejilla")> Public Property MenuVerTituloRejilla() As String
            Get
                Return _menuVerTituloRejilla
            End Get
            Set(ByVal Value As String)
                _menuVerTituloRejilla = Value
            End Set
        End Property
        Private _menuVerTituloRejilla As String = My.Resources.InfoRejillaVerTitulo

#End Region

#Region "Permisos"

        ''' <summary>
        ''' Runs for each PermisoCambiado raised by the current Permisos instance, where e.Permiso
        ''' names the permission and e.Valor gives its new state. Most cases copy e.Valor straight
        ''' into the Visible or Allow flag of the matching control.
        ''' </summary>
        Private Sub Permisos_PermisoCambiado(ByVal sender As Object, ByVal e As Permisos.PermisoCambiadoEventArgs)

            Select Case e.Permiso
                ' Grouping needs both the toolbar button and the tree's drop target, so one
                ' permission toggles both.
                Case Permisos.EnumPermisos.Agrupaciones
                    _rejilla.btnAgrupacion.Visible = e.Valor
                    _rejilla.ArbolAgr.AllowDrop = e.Valor

                Case Permisos.EnumPermisos.Buscar
                    _rejilla.btnBuscar.Visible = e.Valor
                    _rejilla.txtBuscar.Visible = e.Valor

                Case Permisos.EnumPermisos.CargarConfiguracionPorDefecto
                    _rejilla.MnCargarConfPorDefecto.Visible = e.Valor

                Case Permisos.EnumPermisos.CargarConfiguracionDesdeFichero
                    _rejilla.MnCargarConfFichero.Visible = e.Valor

                Case Permisos.EnumPermisos.GuardarConfiguracionAFichero
                    _rejilla.MnGuardarConfFichero.Visible = e.Valor

                Case Permisos.EnumPermisos.GuardarConfiguracionPorDefecto
                    _rejilla.MnGuardarConfPorDefecto.Visible = e.Valor

                Case Permisos.EnumPermisos.RestablecerConfiguracion
                    _rejilla.MnRestablecerConf.Visible = e.Valor

                Case Permisos.EnumPermisos.Imprimir
                    _rejilla.btnImprimir.Visible = e.Valor

                ' These three permissions share one toolbar button.
                Case Permisos.EnumPermisos.OrdenacionColumna, _
                     Permisos.EnumPermisos.ModificarNombreColumnas, _
                     Permisos.EnumPermisos.VisibilidadColumnas

                    ' The button is hidden only when all three read False. For example,
                    ' OrdenacionColumna False, ModificarNombreColumnas True and
                    ' VisibilidadColumnas False keeps it visible. The values are read back from
                    ' Permisos instead of e.Valor because two of the three did not change in this
                    ' event.
                    If Me.Permisos(Permisos.EnumPermisos.VisibilidadColumnas) = False AndAlso _
                        Me.Permisos(Permisos.EnumPermisos.ModificarNombreColumnas) = False AndAlso _
                         Me.Permisos(Permisos.EnumPermisos.OrdenacionColumna) = False Then

                        _rejilla.btnColumnas.Visible = False
                    Else
                        _rejilla.btnColumnas.Visible = True
                    End If

                    ' Only sorting is pushed down to every column returned by DameColumnas; the
                    ' renaming and visibility permissions affect just the button here.
                    If e.Permiso = Permisos.EnumPermisos.OrdenacionColumna Then
                        For Each Columna As IColumna In _rejilla.DameColumnas()
                            Columna.PermitirOrdenacion = Me.Permisos(Permisos.EnumPermisos.OrdenacionColumna)
                        Next
                    End If

                Case Permisos.EnumPermisos.Refrescar
                    _rejilla.btnRefrescar.Visible = e.Valor

                Case Permisos.EnumPermisos.MostrarAyuda
                    _rejilla.btnAyuda.Visible = e.Valor

                ' Column moving has no control flag to toggle here, so it goes through the Friend
                ' property.
                Case Permisos.EnumPermisos.MoverColumnas
                    Me.PermitirMoverColumna = e.Valor

                Case Permisos.EnumPermisos.AnchoColumnas
                    _rejilla.dtGrid.AllowUserToResizeColumns = e.Valor

                ' Turning the user filter off also empties FiltroUsuario and clears
                ' FiltrosAntiguos, so no user filter text stays stored once its button is hidden.
                Case Permisos.EnumPermisos.FiltroUsuario
                    _rejilla.btnFiltro.Visible = e.Valor
                    If e.Valor = False Then
                        _rejilla.FiltroUsuario = ""
                        _rejilla.FiltrosAntiguos.Clear()
                    End If

                ' This permission has no effect in this handler.
                Case Permisos.EnumPermisos.GuardarConfiguracionPropia

            End Select

        End Sub
#End Region
    End Class

End Namespace
