Namespace TextBoxes
<System.ComponentModel.ToolboxItem(True)> _
Public Class TextoLinkBox
    Inherits TextoBase

#Region "Eventos"
    ''' <summary>
    ''' CambioManual is True when the value changes through search, insert, edit or unlink, and
    ''' False when it is set through Text(nombreColumna).
    ''' </summary>
    Public Class ValorCambiadoEventArgs
        Inherits EventArgs

        Private mCambioManual As Boolean

        Public Sub New(ByVal _cambioManual As Boolean)
            mCambioManual = _cambioManual
        End Sub

        ''' <summary>Indica si el cambio del valor ha sido manual(<c>true</c>) o no <c>false</c>)</summary>
        ''' <remarks>El cambio del valor es realizado por el usuario a través del control en tiempo de ejecución,  si no es manual indica que el valor del control ha sido modificado mediante código</remarks>
        Public Property CambioManual() As Boolean
            Get
                Return mCambioManual
            End Get
            Set(ByVal value As Boolean)
                mCambioManual = value
            End Set
        End Property
    End Class

    ''' <summary>Evento que se desencadena cuando cambia el valor del control</summary>
    ''' <remarks>Ver la clase ValorCambiadoEventArgs para detectar si el cambio ha sido en tiempo de ejecución o mediante código</remarks>
    Public Event ValorCambiado As EventHandler(Of ValorCambiadoEventArgs)
#End Region

#Region "Declaraciones Privadas"
    Private objLink As ILinkBox
    Private bVisibleMantenimiento As Boolean
    Private bVisibleSeleccionar As Boolean
    Private bVisibleDesasignar As Boolean
    Private bModificacionEnReadOnly As Boolean
    Private mColorFondoAsignadoCorrecto As Color
    Private mColorFondoAsignadoErroneo As Color
    Private mDataSource As DataTable
    Private mValores As Dictionary(Of String, String)
#End Region

#Region "Constructores"
    ''' <summary>
    ''' Constructor de la clase TextoLinkBox
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()

        'Asigna las imagenes a los botones
        btnDesasignar.Imagen = My.Resources.BotonEliminar.ToBitmap
        btnMantenimiento.Imagen = My.Resources.BotonConsultar.ToBitmap
        btnSeleccionar.Imagen = My.Resources.BotonBuscar.ToBitmap

        'Inicialización de propiedades
        objLink = Nothing
        bVisibleMantenimiento = True
        bVisibleSeleccionar = True
        bVisibleDesasignar = True
        bModificacionEnReadOnly = True
        mColorFondoAsignadoCorrecto = Util.ColorVerdePalido()
        mColorFondoAsignadoErroneo = Util.ColorRojoPalido()
        mValores = New Dictionary(Of String, String)
    End Sub
#End Region

#Region "Propiedades Públicas"
    ''' <summary>
    ''' Implementa la interfaz ILinkBox que gestiona la relación entre controles
    ''' </summary>   
    <System.ComponentModel.DefaultValue(GetType(ILinkBox), Nothing)> _
    Public Property ObjetoLink() As ILinkBox
        Set(ByVal valor As ILinkBox)
            objLink = valor
        End Set
        Get
            ' Outside the designer a missing ObjetoLink is an error. Every search, insert, edit
            ' and unlink goes through it, so it must be set before the control is used at run
            ' time.
            If Not Me.DesignMode Then
                If objLink Is Nothing Then
                    Throw New Exception(String.Format(My.Resources.ErrorTextoLinkBoxSinObjetoLink, Me.Name))
                End If
            End If
            Return objLink
        End Get
    End Property

    ''' <summary>Indica si se pueden modificar los datos padre en modo lectura (ReadOnly = True)</summary>
    <System.ComponentModel.DefaultValue(True)> _
    Public Property ModificacionEnReadOnly() As Boolean
        Get
            Return bModificacionEnReadOnly
        End Get
        Set(ByVal value As Boolean)
            bModificacionEnReadOnly = value
        End Set
    End Property

    ''' <summary>
    ''' Asigna o recupera el texto que contiene el control TextoLinkBox
    ''' </summary>
    Public Overrides Property [Text](ByVal nombreColumna As String) As String
        Set(ByVal value As String)
            ' Stores one key column of the link. The displayed text is cleared first, so that if
            ' the key is incomplete or the row is not found, no stale code stays visible. The
            ' change is reported with CambioManual = False.
            If Not mValores.ContainsKey(nombreColumna) Then
                mValores.Add(nombreColumna, value)
            Else
                mValores(nombreColumna) = value
            End If
            ' RefrescarValores rewrites the code from the found row, so the text is only left
            ' empty when there is no complete link.
            txtTexto.Text = ""
            RefrescarValores(False)
        End Set
        Get
            If mValores.ContainsKey(nombreColumna) Then
                Return mValores.Item(nombreColumna)
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Asigna o recibe el texto interno del control TextoLinkBox 
    ''' </summary>
    <System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property [Text]() As String
        Set(ByVal value As String)
            txtTexto.Text = value
        End Set
        Get
            Return txtTexto.Text
        End Get
    End Property

    ''' <summary>
    ''' Método que indica si LinkBox contiene valores
    ''' </summary>
    Public Function HayValores() As Boolean
        ' An empty dictionary, or any column holding "", counts as "no link". A partial key is
        ' never treated as assigned.
        If mValores.Count = 0 Then
            Return False
        End If
        For Each Valor As KeyValuePair(Of String, String) In mValores
            If Valor.Value = "" Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Asigna o recibe el nombre de columna del DataTable asociado al control TextoLinkBox
    ''' </summary>
    <System.ComponentModel.ReadOnly(True), System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue("")> _
    Public Overrides Property NombreColumna() As String
        Set(ByVal value As String)
            Throw New Exception(My.Resources.ErrorTextoLinkBoxNombreColumna)
        End Set
        Get
            Throw New Exception(My.Resources.ErrorTextoLinkBoxNombreColumna)
        End Get
    End Property

    ''' <summary>Asigna el datasource que utiliza el organizador</summary>
    <System.ComponentModel.DefaultValue(GetType(DataTable), "Nothing")> _
    Public Property DataSource() As DataTable
        Get
            Return mDataSource
        End Get
        Set(ByVal value As DataTable)
            mDataSource = value
        End Set
    End Property

    ''' <summary>Indica si el botón de añadir ha de ser visible o no</summary>
    <System.ComponentModel.DefaultValue(True)> _
    Public Property VisibleMantenimiento() As Boolean
        Get
            Return bVisibleMantenimiento
        End Get
        Set(ByVal value As Boolean)
            bVisibleMantenimiento = value
            ' The button is refreshed for the current mode; while read-only it is only shown when
            ' there is a link.
            RefrescarBotonMantenimiento()
        End Set
    End Property

    ''' <summary>Indica si el botón de buscar ha de ser visible o no</summary>
    <System.ComponentModel.DefaultValue(True)> _
    Public Property VisibleSeleccionar() As Boolean
        Get
            Return bVisibleSeleccionar
        End Get
        Set(ByVal value As Boolean)
            bVisibleSeleccionar = value
            If (Not Me.ReadOnly) Then btnSeleccionar.Visible = value
        End Set
    End Property

    ''' <summary>Indica si el botón de borrar ha de ser visible o no</summary>
    <System.ComponentModel.DefaultValue(True)> _
    Public Property VisibleDesasignar() As Boolean
        Get
            Return bVisibleDesasignar
        End Get
        Set(ByVal value As Boolean)
            bVisibleDesasignar = value
            If (Not Me.ReadOnly) Then btnDesasignar.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Indica si el control puede permitir la modificación de su contenido
    ''' </summary>
    <System.ComponentModel.Description("Describe si el control sólo se puede consultar"), System.ComponentModel.DefaultValue(False)> _
    Public Overrides Property [ReadOnly]() As Boolean
        Get
            Return MyBase.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            ' The background is reset before switching mode because PintarFondo does nothing while
            ' read-only. Without this, a green or red colour would stay on a read-only box.
            txtTexto.ResetBackColor()
            MyBase.ReadOnly = value
            txtTexto.ReadOnly = value
            ' Turning read-only off re-applies the stored visibility flags, which the Visible*
            ' setters cannot apply while read-only.
            btnDesasignar.Visible = Not value AndAlso VisibleDesasignar
            btnSeleccionar.Visible = Not value AndAlso VisibleSeleccionar
            RefrescarBotonMantenimiento()
        End Set
    End Property

    ''' <summary>Obtiene o establece el número máximo de caracteres que puede contener el control</summary>
    <System.ComponentModel.Description("Describe el número máximo de caracteres que puede contener el control"), System.ComponentModel.DefaultValue(32767)> _
    Public Property LongitudMaxima() As Integer
        Get
            Return Me.txtTexto.MaxLength
        End Get
        Set(ByVal value As Integer)
            Me.txtTexto.MaxLength = value
        End Set
    End Property

#Region "Selección de Texto"
    <System.ComponentModel.DefaultValue(0), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable Property SelectionStart() As Integer
        Get
            Return Me.txtTexto.SelectionStart
        End Get
        Set(ByVal value As Integer)
            Me.txtTexto.SelectionStart = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable Property SelectionLength() As Integer
        Get
            Return Me.txtTexto.SelectionLength
        End Get
        Set(ByVal value As Integer)
            Me.txtTexto.SelectionLength = value
        End Set
    End Property
#End Region

#Region "Color de fondo"

    ''' <summary>Obtiene o establece el color de fondo de control cuando no esta activo</summary>
    <System.ComponentModel.DefaultValue(GetType(Color), "Window")> _
    Public Overrides Property ColorFondoControl() As System.Drawing.Color
        Get
            Return MyBase.ColorFondoControl
        End Get
        Set(ByVal value As System.Drawing.Color)
            MyBase.ColorFondoControl = value
            txtTexto.BackColor = value
        End Set
    End Property

    ''' <summary>Obtiene o establece el color del texto del control</summary>
    <System.ComponentModel.DefaultValue(GetType(Color), "WindowText")> _
    Public Overrides Property ColorTextoControl() As Color
        Get
            Return txtTexto.ForeColor
        End Get
        Set(ByVal value As Color)
            txtTexto.ForeColor = value
        End Set
    End Property

    ''' <summary>Obtiene o establece el color de fondo de control en el modo asignado (valido y sin estar activo)</summary>
    <System.ComponentModel.DefaultValue(GetType(Color), "220,255,220")> _
    Public Property ColorFondoAsignadoCorrecto() As Color
        Get
            Return mColorFondoAsignadoCorrecto
        End Get
        Set(ByVal value As Color)
            mColorFondoAsignadoCorrecto = value
        End Set
    End Property

    ''' <summary>Obtiene o establece el color de fondo de control en el modo erróneo (no valido y sin estar activo)</summary>
    <System.ComponentModel.DefaultValue(GetType(Color), "255,220,220")> _
    Public Property ColorFondoAsignadoErroneo() As Color
        Get
            Return mColorFondoAsignadoErroneo
        End Get
        Set(ByVal value As Color)
            mColorFondoAsignadoErroneo = value
        End Set
    End Property

#End Region

#Region "Tipo de letra"
    ''' <summary>Obtiene o establece el tipo de fuente usada por el control</summary>
    <System.ComponentModel.Localizable(True), _
     System.ComponentModel.AmbientValue(GetType(Font), Nothing)> _
    Public Overrides Property FuenteTextoControl() As Font
        Get
            Return txtTexto.Font
        End Get
        Set(ByVal value As Font)
            Me.txtTexto.Font = value
        End Set
    End Property

    ''' <summary>Necesario para el diseñador</summary>
    Private Function ShouldSerializeFuenteTextoControl() As Boolean
        ' This is a reference comparison: the font is serialized only when it is a different
        ' object from the control's own Font.
        Return Me.FuenteTextoControl IsNot Me.Font
    End Function

    ''' <summary>Necesario para el diseñador</summary>
    Private Sub ResetFuenteTextoControl()
        Me.FuenteTextoControl = Me.Font
    End Sub
#End Region
#End Region

#Region "Manejadores de Eventos del TextBox"
    ''' <summary>
    ''' Manejador que desencadena el evento GotFocus del control
    ''' </summary>
    Private Sub txtTexto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTexto.GotFocus
        PintarFondo()

        'Desencadenamos el evento GotFocus
        MyBase.OnGotFocus(e)
    End Sub

    ''' <summary>
    ''' Manejador que desencadena el evento validating del control
    ''' </summary>
    Private Sub TextoLinkBox_Validating(ByVal sender As Object, ByVal e As ComponentModel.CancelEventArgs) Handles Me.Validating
        ' With no parent form there is no cursor to restore, and no validation is done.
        If Me.ParentForm IsNot Nothing Then
            Dim oldCursor As Cursor = Me.ParentForm.Cursor
            Try
                Me.ParentForm.Cursor = Cursors.WaitCursor
                ' On leaving the control: empty text removes the link. Otherwise the search runs
                ' again when there is no link, when the linked row is missing, or when the typed
                ' code no longer matches the linked row's code. An unchanged code keeps the
                ' current link without a lookup.
                If Not Me.ReadOnly Then
                    If txtTexto.Text = "" Then
                        Desasignar()
                    ElseIf HayValores() Then
                        Dim fila As DataRow = BuscarFilaEnTabla(mValores, DataSource)
                        If fila Is Nothing Then
                            Buscar()
                        ElseIf ObjetoLink.ExtraerCodigo(fila) <> txtTexto.Text Then ' Si ha cambiado el texto buscamos la fila correspondiente a esta clave
                            Buscar()
                        End If
                    Else
                        Buscar()
                    End If
                End If

            Catch ex As Exception
                GestorMensajes.Mensaje.MostrarError(ex, Me.ParentForm)
            Finally
                Me.ParentForm.Cursor = oldCursor
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Manejador que desencadena el evento KeyDown del control
    ''' </summary>
    Private Sub txtTexto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTexto.KeyDown
        Dim oldCursor As Cursor = Me.ParentForm.Cursor
        Me.ParentForm.Cursor = Cursors.WaitCursor
        Try
            If e.KeyCode = Keys.Enter AndAlso Not Me.ReadOnly Then
                Buscar()
            ElseIf e.KeyCode = Keys.B AndAlso e.Alt AndAlso btnSeleccionar.Visible Then
                Buscar()
            ElseIf e.KeyCode = Keys.I AndAlso e.Alt AndAlso btnMantenimiento.Visible Then
                btnInsertar_Click(btnMantenimiento, EventArgs.Empty)
            ElseIf e.KeyCode = Keys.E AndAlso e.Alt AndAlso btnDesasignar.Visible Then
                Desasignar()
            End If
            ' Desencadenamos el evento KeyDown
            MyBase.OnKeyDown(e)

            Me.Invalidate()
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)
        Finally
            Me.ParentForm.Cursor = oldCursor
        End Try
    End Sub

    ''' <summary>
    ''' Manejador que desencadena el evento KeyUp del control
    ''' </summary>
    Private Sub txtTexto_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTexto.KeyUp
        MyBase.OnKeyUp(e)
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Manejador que desencadena el evento KeyPress del control
    ''' </summary>
    Private Sub txtTexto_KeyPressed(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTexto.KeyPress
        ' Desencadenamos el evento KeyPress
        MyBase.OnKeyPress(e)
    End Sub

    ''' <summary>
    ''' Manejador que desencadena el evento TextoChanged
    ''' </summary>
    Private Sub txtTexto_TextoChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTexto.TextChanged
        'Desencadenamos el evento TextChanged
        MyBase.OnTextChanged(e)
    End Sub

    ''' <summary>
    ''' Manejador que desencadena el evento LostFocus
    ''' </summary>
    Private Sub txtTexto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTexto.LostFocus
        PintarFondo()

        'Desencadenamos el evento LostFocus
        MyBase.OnLostFocus(e)
    End Sub

    ''' <summary>
    ''' Manejador que redimensiona el control
    ''' </summary>
    Private Sub TextoLinkBox_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Minimum height needed to show the text box. For example, text box 20, padding 3 + 3 and
        ' a title of 15 shown above give 41. A smaller height is raised to it; larger heights are
        ' kept.
        Dim h As Integer = Me.txtTexto.Height + Me.Padding.Top + Me.Padding.Bottom
        If (PosicionLabel = TextoBase.Posicion.Arriba) AndAlso Me.MostrarTitulo Then h += AlturaTitulo
        If h > Height Then Height = h
    End Sub

    Private Sub txtTexto_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTexto.SizeChanged
        Me.PanelTop.Height = txtTexto.Height
        ' Each button width is its height plus horizontal padding, so the icon area stays square.
        ' For example, height 20 with padding 2 + 2 gives a width of 24.
        Me.btnMantenimiento.Width = Me.btnMantenimiento.Height + Me.btnMantenimiento.Padding.Left + Me.btnMantenimiento.Padding.Right
        Me.btnSeleccionar.Width = Me.btnSeleccionar.Height + Me.btnSeleccionar.Padding.Left + Me.btnSeleccionar.Padding.Right
        Me.btnDesasignar.Width = Me.btnDesasignar.Height + Me.btnDesasignar.Padding.Left + Me.btnDesasignar.Padding.Right
    End Sub

    Private Sub txtTexto_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTexto.MouseHover
        If ToolTipTexto <> "" Then
            ToolTip1.Show(ToolTipTexto, Me.txtTexto)
        End If
    End Sub

    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDesasignar.Click
        Desasignar()
    End Sub

    Private Sub btnSeleccionar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeleccionar.Click
        Buscar()
    End Sub

    Private Sub btnInsertar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMantenimiento.Click
        ' Read-only with no link does nothing, matching the hidden button in
        ' RefrescarBotonMantenimiento.
        If Me.ReadOnly Then
            If HayValores() Then
                If ModificacionEnReadOnly Then
                    Modificar()
                Else
                    Consultar()
                End If
            End If
        Else
            If HayValores() Then
                Modificar()
            Else
                Insertar()
            End If
        End If
    End Sub
#End Region

#Region "Métodos Públicos"
    ''' <summary>
    ''' Desencadena el proceso de validación del campo a controlar
    ''' </summary>
    Public Overrides Function ValidarCampo(ByRef mensaje As String) As Boolean
        Dim bResult As Boolean = MyBase.ValidarCampo(mensaje)
        If Not bResult Then
            Return False
        End If
        Return True
    End Function
#End Region

#Region "Métode Privados"
    Private Function BuscarFilaEnTabla(ByVal filaExterna As DataRow, ByVal tabla As DataTable) As DataRow
        Dim valoresClave(0 To tabla.PrimaryKey.Length - 1) As Object
        For i As Integer = 0 To valoresClave.Length - 1
            valoresClave(i) = filaExterna.Item(tabla.PrimaryKey(i).ColumnName)
        Next
        Return tabla.Rows.Find(valoresClave)
    End Function

    ''' <summary>
    ''' Values are laid into the key array in the dictionary's enumeration order, so this relies on
    ''' mValores having been filled in the same column order as tabla.PrimaryKey. Rows.Find throws
    ''' if the table has no primary key, and fails if the counts differ.
    ''' </summary>
    Private Function BuscarFilaEnTabla(ByVal valores As Dictionary(Of String, String), ByVal tabla As DataTable) As DataRow
        Dim valoresClave(0 To tabla.PrimaryKey.Length - 1) As Object
        Dim i As Integer = 0
        For Each valor As String In valores.Values
            valoresClave(i) = valor
            i = i + 1
        Next
        Return tabla.Rows.Find(valoresClave)
    End Function

    ''' <summary>
    ''' Representa y refresca el contenido del LinkBox 
    ''' </summary>
    ''' <param name="CambioManual">Indica si el cambio ha sido por código o por interface visual</param>
    Private Sub RefrescarValores(ByVal CambioManual As Boolean)
        If HayValores() Then
            Dim fila As DataRow = BuscarFilaEnTabla(mValores, DataSource)
            If fila IsNot Nothing Then
                Me.txtTexto.Text = ObjetoLink.ExtraerCodigo(fila)
                Me.lblInfoRelacionada.Text = ObjetoLink.ExtraerDescripcion(fila)
            Else
                Me.txtTexto.Text = ""
                Me.lblInfoRelacionada.Text = My.Resources.InfoLinkBoxItemPadreNoEncontrado
            End If
        Else
            Me.lblInfoRelacionada.Text = ""
        End If
        RefrescarBotonMantenimiento()
        PintarFondo()

        ' Raised on every refresh, even when the key values are the same as before.
        RaiseEvent ValorCambiado(Me, New ValorCambiadoEventArgs(CambioManual))
    End Sub

    Private Sub RefrescarBotonMantenimiento()
        ' Editable: the button is shown per VisibleMantenimiento and edits an existing link or
        ' inserts a new one. Read-only: it is hidden when there is no link; otherwise it edits or
        ' only views, depending on ModificacionEnReadOnly.
        If Not Me.ReadOnly Then
            btnMantenimiento.Visible = VisibleMantenimiento
            If HayValores() Then
                btnMantenimiento.TipoBoton = Botones.Boton.TipologiaBoton.Modificar
                btnMantenimiento.ToolTipTexto = My.Resources.InfoLinkBoxModificar
            Else
                btnMantenimiento.TipoBoton = Botones.Boton.TipologiaBoton.Insertar
                btnMantenimiento.ToolTipTexto = My.Resources.InfoLinkBoxInsertar
            End If
        Else
            If Not HayValores() Then
                btnMantenimiento.Visible = False
            Else
                btnMantenimiento.Visible = VisibleMantenimiento
                If ModificacionEnReadOnly Then
                    btnMantenimiento.TipoBoton = Botones.Boton.TipologiaBoton.Modificar
                    btnMantenimiento.ToolTipTexto = My.Resources.InfoLinkBoxModificar
                Else
                    btnMantenimiento.TipoBoton = Botones.Boton.TipologiaBoton.Consultar
                    btnMantenimiento.ToolTipTexto = My.Resources.InfoLinkBoxConsultar
                End If
            End If
        End If
    End Sub

#Region "Pintar Fondo"
    Private Sub PintarFondo()
        ' Colour order: focused takes the active colour. Otherwise, empty text takes the normal
        ' colour, a complete link takes ColorFondoAsignadoCorrecto, and text without a link takes
        ' ColorFondoAsignadoErroneo.
        If Me.ReadOnly Then Exit Sub
        If txtTexto.Focused Then
            txtTexto.BackColor = ColorFondoControlActivo
        Else
            If txtTexto.Text = "" Then
                ' ResetBackColor restores the TextBox default; ColorFondoControl is applied only
                ' when it differs from that default.
                txtTexto.ResetBackColor()
                If Not txtTexto.BackColor.Equals(ColorFondoControl) Then
                    txtTexto.BackColor = ColorFondoControl
                End If
            Else
                If HayValores() Then
                    txtTexto.BackColor = ColorFondoAsignadoCorrecto
                Else
                    txtTexto.BackColor = ColorFondoAsignadoErroneo
                End If
            End If
        End If
    End Sub
#End Region

#Region "Operaciones de selección/inserción"
    ''' <summary>Busca un registro en la tabla a partir del texto</summary>
    ''' <remarks>Si lo encuentra, asigna los valores y refresca los textos. En caso contrario, el control es limpiado,
    ''' salvo el codigo que el usuario haya ya introducido</remarks>
    Private Sub Buscar()
        Dim fila As DataRow = ObjetoLink.ObtenerFilaDesdeCodigo(txtTexto.Text, DataSource)
        ' If no row is found, the links are cleared but the typed code is kept. RefrescarValores
        ' then blanks the description, and PintarFondo shows ColorFondoAsignadoErroneo because the
        ' text is not empty and there are no values.
        If fila Is Nothing Then
            mValores.Clear()
        Else
            Dim padreDestino As DataRow
            ' A row from another table, such as a search form's own copy, is brought into
            ' DataSource together with its parents. This way the stored key points to a row that
            ' exists locally.
            If fila.Table IsNot DataSource Then
                ' Hay que crear la fila en la tabla destino y sus padres
                padreDestino = CopiarFilaYPadres(fila, DataSource)
            Else
                padreDestino = fila
            End If
            ' NombresColumnas is matched to DataSource.PrimaryKey by position. It must list the
            ' key columns in key order and have no more entries than the key; extra names raise an
            ' index error.
            Dim i As Integer = 0
            For Each Nombre As String In Me.NombresColumnas
                mValores(Nombre) = padreDestino.Item(DataSource.PrimaryKey(i).ColumnName).ToString
                i += 1
            Next
        End If
        RefrescarValores(True)
    End Sub

    ''' <summary>Desasigna el valor</summary>
    Private Sub Desasignar()
        ' ObjetoLink is told first, then the key values and the text are cleared, so
        ' RefrescarValores reports an empty link.
        ObjetoLink.Desasignar()
        mValores.Clear()
        txtTexto.Text = ""
        RefrescarValores(True)
    End Sub

    ''' <summary>Inserta un nuevo valor</summary>
    Private Sub Insertar()
        Dim fila As DataRow = ObjetoLink.ObtenerFilaInsertada
        If fila IsNot Nothing Then
            Dim padreDestino As DataRow
            If fila.Table IsNot DataSource Then
                ' Hay que crear la fila en la tabla destino y sus padres
                padreDestino = CopiarFilaYPadres(fila, DataSource)
            Else
                padreDestino = fila
            End If
            Dim i As Integer = 0
            For Each Nombre As String In Me.NombresColumnas
                mValores(Nombre) = padreDestino.Item(DataSource.PrimaryKey(i).ColumnName).ToString
                i += 1
            Next
            RefrescarValores(True)
        End If
    End Sub

    ''' <summary>Modifica un valor existente de la tabla padre</summary>
    Private Sub Modificar()
        ' The current link's row is looked up in DataSource. The row the editor returns may come
        ' from another table and is copied in, as in Buscar.
        Dim fila As DataRow = BuscarFilaEnTabla(mValores, DataSource)
        Dim filaMod As DataRow = ObjetoLink.ObtenerFilaModificada(fila)
        If filaMod IsNot Nothing Then
            Dim padreDestino As DataRow
            If filaMod.Table IsNot DataSource Then
                ' Hay que crear la fila en la tabla destino y sus padres
                padreDestino = CopiarFilaYPadres(filaMod, DataSource)
            Else
                padreDestino = filaMod
            End If
            Dim i As Integer = 0
            For Each Nombre As String In Me.NombresColumnas
                mValores(Nombre) = padreDestino.Item(DataSource.PrimaryKey(i).ColumnName).ToString
                i += 1
            Next
            RefrescarValores(True)
        End If
    End Sub

    ''' <summary>Consulta el valor en el maestro</summary>
    Private Sub Consultar()
        Dim fila As DataRow = BuscarFilaEnTabla(mValores, DataSource)
        ObjetoLink.ConsultarFila(fila)
    End Sub


    ''' <summary>Copia una fila externa y sus padres a la tabla destino</summary>
    ''' <param name="filaExterna">Fila externa con sus padres a copiar en la tabla destino</param>
    ''' <param name="tablaDestino">Tabla destino</param>
    ''' <returns>Un registro de la tabla destino</returns>
    ''' <remarks>Puede que la fila se tenga que insertar o tan solo refrescar con nuevos valores</remarks>
    Private Function CopiarFilaYPadres(ByVal filaExterna As DataRow, ByVal tablaDestino As DataTable) As DataRow
        ' Parent rows are copied first, walking every parent relation of the destination table.
        ' This way, when the row itself is added, its parents already exist and any enforced
        ' foreign-key constraint is met. The relation name is looked up on the external row, so
        ' its table must define a relation with the same name.
        For Each relacion As DataRelation In tablaDestino.ParentRelations
            Dim filaPadreExterna As DataRow = filaExterna.GetParentRow(relacion.RelationName)
            If filaPadreExterna IsNot Nothing Then
                CopiarFilaYPadres(filaPadreExterna, relacion.ParentTable)
            End If
        Next
        ' The destination table's key column names are used to read the external row, so the
        ' external row must have columns with those names.
        Dim filaDestino As DataRow = BuscarFilaEnTabla(filaExterna, tablaDestino)
        If filaDestino Is Nothing Then
            ' La fila destino correspondiente no existe, se ha de crear
            filaDestino = tablaDestino.NewRow
            Util.CopiarFila(filaExterna, filaDestino)
            tablaDestino.Rows.Add(filaDestino)
            ' AcceptChanges leaves the copied row Unchanged, so it does not count as a pending
            ' insert or update when the destination DataSet is saved.
            filaDestino.AcceptChanges()
        ElseIf Not Util.FilasIguales(filaDestino, filaExterna) Then
            ' La fila destino existe y tiene valores diferentes, se ha de actualizar
            Util.CopiarFila(filaExterna, filaDestino)
            filaDestino.AcceptChanges()
        End If
        Return filaDestino
    End Function
#End Region
#End Region

End Class
End Namespace
