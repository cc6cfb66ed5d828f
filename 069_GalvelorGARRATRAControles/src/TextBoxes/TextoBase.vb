' Builds a labelled text-entry base control: a title label above or to the left of an inner panel,
' with a tooltip and an error icon. One or more data-table columns bind to it:
' EstablecePropiedadesSource reads their nullability and types, LlenarControl copies a row in and
' records original values, and LlenarFila writes back only values that changed and are editable.
' Estado drives editability: setting it, or any Editable* flag, runs OnEstadoChanged, which sets
' ReadOnly and raises EstadoChanged. ValidarCampo checks the required rule and then the optional
' pattern, and the result drives the title asterisk and error icon.
Imports System.ComponentModel
Imports System.Text.RegularExpressions


Namespace TextBoxes
<ToolboxItem(False)> _
Public Class TextoBase

#Region " Constructor "
    Public Sub New()
        MyBase.New()
        ' The font is set before InitializeComponent, so the inner controls created there start
        ' from Util.Fuente.
        Me.Font = Util.Fuente
        ' llamada necesaria por el Diseñador de Windows Forms.
        InitializeComponent()
    End Sub
#End Region

#Region " Campos "
    ''' <summary>
    ''' Starts in Insercion; with EditableEnInsercion True, a new control is editable.
    ''' </summary>
    Private mEstado As Estados = Estados.Insercion
    Private bEditableEnInsercion As Boolean = True
    Private bEditableEnModificacion As Boolean = False
    Private bEditableEnModificacionMultiple As Boolean = False
    Private mAnchoLabel As Integer = 100
    Private mPosicionSuperiorLabel As Posicion = Posicion.Superior
    Private mTipoMensajeError As TipoMensajeError = TipoMensajeError.ErrorProvider
    Private mCampoObligatorio As TipoCampoObligatorio = TipoCampoObligatorio.DeterminadoPorColumna
    ''' <summary>
    ''' Keyed by column name; filled by LlenarControl and Vaciar and read by Modificado.
    ''' </summary>
    Private mValoresOriginales As New Dictionary(Of String, String)
    Private mNombresColumnas As New List(Of String)
    Private mNombreCampo As String = String.Empty
    ''' <summary>
    ''' True until EstablecePropiedadesSource has read the bound columns; only used when
    ''' CampoObligatorio is DeterminadoPorColumna.
    ''' </summary>
    Private mColumnaAllowDBNull As Boolean = True
    Private bReadOnly As Boolean = False
    Private mTitulo As String = String.Empty
    Private bMostrarMarcaObligatorio As Boolean = True
    Private mExpresionRegular As TipoExpresionRegular = TipoExpresionRegular.Ninguna
    Private mExpresionRegularPersonalizada As String = String.Empty
    Private mColorFondoControl As Color = Color.FromKnownColor(System.Drawing.KnownColor.Window)
    Private mColorFondoControlActivo As Color = Color.LemonChiffon
    Private mMostrarTitulo As Boolean = True

#End Region

#Region " Enumerados "
    ''' <summary>
    ''' Arriba, Top and SinDefinir share Superior's value, so Izquierda is the only value that docks
    ''' the label to the left.
    ''' </summary>
    Public Enum Posicion
        Superior
        Izquierda
        Arriba = Superior
        Top = Superior
        SinDefinir = Superior
    End Enum

    Public Enum TipoMensajeError
        Mensaje
        ErrorProvider
        MessageBox = Mensaje
    End Enum

    ''' <summary>
    ''' Obligatorio and SIEMPRE are aliases of Si.
    ''' </summary>
    Public Enum TipoCampoObligatorio
        DeterminadoPorColumna
        Si
        No
        Obligatorio = Si
        SIEMPRE = Si
    End Enum

    Public Enum TipoExpresionRegular
        Ninguna
        Personalizada
        Email
        Telefon
        CodiPostal
        NIF
        NIE
        CIF
    End Enum
#End Region

#Region " Eventos "
    Public Event EstadoChanged As EventHandler
#End Region

#Region " Propiedades "

#Region " Estado "
    <Browsable(True), DefaultValue(GetType(Estados), "Insercion")> _
    Public Overridable Property Estado() As Estados
        Get
            Return mEstado
        End Get
        Set(ByVal value As Estados)
            mEstado = value
            OnEstadoChanged()
        End Set
    End Property

#End Region

#Region " Texto "
    ''' <summary>
    ''' The column name is not used: every column reads and writes the single Text value of the
    ''' control.
    ''' </summary>
    Default Public Overridable Overloads Property Text(ByVal nombreColumna As String) As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property


#End Region

#Region " Editable "

#Region " EditableEnInsercion "
    '''<summary>
    ''' Describe si el control se puede editar en modo 'Inserción'
    '''</summary>
    <Browsable(True), Description("Describe si el control se puede editar en modo 'Inserción'"), DefaultValue(True)> _
    Public Overridable Property EditableEnInsercion() As Boolean
        Get
            Return bEditableEnInsercion
        End Get
        Set(ByVal value As Boolean)
            bEditableEnInsercion = value
            'Llamada al método Estado - Assign
            Me.Estado = Me.Estado
        End Set
    End Property
#End Region

#Region " EditableEnModificacion "
    '''<summary>
    ''' Describe si el control se puede editar en modo 'Modificación'
    '''</summary>
    <Browsable(True), Description("Describe si el control se puede editar en modo 'Modificación'"), DefaultValue(False)> _
    Public Overridable Property EditableEnModificacion() As Boolean
        Get
            Return bEditableEnModificacion
        End Get
        Set(ByVal value As Boolean)
            bEditableEnModificacion = value
            'Llamada al método Estado - Assign
            Me.Estado = Me.Estado
        End Set
    End Property
#End Region

#Region " EditableEnModificacionMultiple "
    '''<summary>
    ''' Describe si el control se puede editar en modo 'Modificación Múltiple'
    '''</summary>
    <Browsable(True), Description("Describe si el control se puede editar en modo 'Modificación Múltiple'"), DefaultValue(False)> _
    Public Overridable Property EditableEnModificacionMultiple() As Boolean
        Get
            Return bEditableEnModificacionMultiple
        End Get
        Set(ByVal value As Boolean)
            bEditableEnModificacionMultiple = value
            'Llamada al método Estado - Assign
            Me.Estado = Me.Estado
        End Set
    End Property
#End Region

#End Region

#Region " NombreColumna y NombresColumnas "
    Public ReadOnly Property NombresColumnas() As List(Of String)
        Get
            Return mNombresColumnas
        End Get
    End Property

    <DefaultValue("")> _
    Public Overridable Property NombreColumna() As String
        Get
            ' With no bound columns this returns an empty string; with several, only the first is
            ' reported.
            If NombresColumnas.Count = 0 Then
                Return String.Empty
            Else
                Return NombresColumnas(0)
            End If
        End Get
        Set(ByVal value As String)
            ' Clears the list first, so setting this replaces any earlier bindings with exactly
            ' one column.
            NombresColumnas.Clear()
            NombresColumnas.Add(value)
        End Set
    End Property
#End Region

#Region " Permite Nulos "
    <Browsable(True), DefaultValue(GetType(TextoBase.TipoCampoObligatorio), "DeterminadoPorColumna")> _
    Public Overridable Property CampoObligatorio() As TextoBase.TipoCampoObligatorio
        Get
            Return mCampoObligatorio
        End Get
        Set(ByVal value As TextoBase.TipoCampoObligatorio)
            mCampoObligatorio = value
            ' Refreshes the title so the asterisk follows the new required setting.
            ActualizaTextoTitulo()
        End Set
    End Property
#End Region

#Region " Titulo "

    <DefaultValue(""), Localizable(True)> _
        Public Overridable Property Titulo() As String
        Get
            Return mTitulo
        End Get
        Set(ByVal Value As String)
            ' NombreCampo follows the title while it is empty or still equals the previous title
            ' without colons. Example: title "Nombre:" sets NombreCampo to "Nombre"; changing the
            ' title to "Apellido:" then finds "Nombre" = "Nombre" and updates it. A NombreCampo
            ' set by hand to something else is kept.
            If (NombreCampo = String.Empty) OrElse (mTitulo.Replace(":", "") = mNombreCampo) Then
                NombreCampo = Value
            End If
            mTitulo = Value
            ActualizaTextoTitulo()
        End Set
    End Property
#End Region

#Region " MostrarTitulo "

    <DefaultValue(True)> _
    Public Overridable Property MostrarTitulo() As Boolean
        Get
            Return mMostrarTitulo
        End Get
        Set(ByVal Value As Boolean)
            mMostrarTitulo = Value
            lblTitulo.Visible = Value
        End Set
    End Property
#End Region

#Region " NombreCampo "
    '''<summary>
    ''' Establece el nombre del campo, que se utiliza para buscarlo por su nombre
    '''</summary>
    <DefaultValue(""), Localizable(True)> _
        Public Overridable Property NombreCampo() As String
        Get
            Return mNombreCampo
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                mNombreCampo = String.Empty
                Exit Property
            End If
            ' Removes one trailing colon, so "Total:" is stored as "Total" and "Total::" as
            ' "Total:".
            If Value.EndsWith(":") Then Value = Value.Substring(0, Value.Length() - 1)
            mNombreCampo = Value
        End Set
    End Property
#End Region

#Region " Expresión regular "

    ''' <summary>
    ''' Expresión regular pre-definida que comprobará el texto.
    ''' </summary>
    <DefaultValue("")> _
    Property ExpresionRegularPersonalizada() As String
        Get
            Return mExpresionRegularPersonalizada
        End Get
        Set(ByVal value As String)
            mExpresionRegularPersonalizada = value
        End Set
    End Property
    ''' <summary>
    ''' Expresión regular pre-definida que se interpreta antes de evaluar.
    ''' </summary>
    <DefaultValue(GetType(TipoExpresionRegular), "Ninguna")> _
    Property ExpresionRegular() As TipoExpresionRegular
        Get
            Return mExpresionRegular
        End Get
        Set(ByVal value As TipoExpresionRegular)
            mExpresionRegular = value
        End Set
    End Property
#End Region

#Region " ReadOnly "
    '''<summary>
    ''' Describe si el control sólo se puede consultar.
    '''</summary>
    <DefaultValue(False), Description("Describe si el control sólo se puede consultar.")> _
        Public Overridable Property [ReadOnly]() As Boolean
        Get
            Return bReadOnly
        End Get
        Set(ByVal value As Boolean)
            bReadOnly = value
            ' A read-only control is also taken out of the tab order.
            TabStop = Not value
        End Set
    End Property
#End Region

    ' Acceso a los valores del campos antes de que estos sean modificados.
    Public Property ValorOriginal(ByVal nombreColumna As String) As String
        Get
            ' The dictionary indexer throws KeyNotFoundException for a column that LlenarControl
            ' or Vaciar has not yet recorded.
            Return mValoresOriginales.Item(nombreColumna)
        End Get
        Set(ByVal value As String)
            ' Adds on first use and overwrites afterwards, so repeated fills never fail on a
            ' duplicate key.
            If Not mValoresOriginales.ContainsKey(nombreColumna) Then
                mValoresOriginales.Add(nombreColumna, value)
            Else
                mValoresOriginales.Item(nombreColumna) = value
            End If
        End Set
    End Property

    <DefaultValue(GetType(Posicion), "Superior")> _
    Public Overridable Property PosicionLabel() As Posicion
        Get
            Return mPosicionSuperiorLabel
        End Get
        Set(ByVal value As Posicion)
            mPosicionSuperiorLabel = value
            ' Docking Top lets the label take the full width. Docking Left uses AnchoLabel as its
            ' width.
            If PosicionLabel = Posicion.Superior Then
                lblTitulo.Dock = DockStyle.Top
            Else
                lblTitulo.Dock = DockStyle.Left
                lblTitulo.Width = mAnchoLabel
            End If
        End Set
    End Property

    <Browsable(True), DefaultValue(GetType(TipoMensajeError), "ErrorProvider")> _
    Public Property TipoMensajeDeError() As TipoMensajeError
        Get
            Return mTipoMensajeError
        End Get
        Set(ByVal value As TipoMensajeError)
            mTipoMensajeError = value
        End Set
    End Property

    <Browsable(True), DefaultValue(100)> _
    Public Property AnchoLabel() As Integer
        Get
            Return mAnchoLabel
        End Get
        Set(ByVal value As Integer)
            mAnchoLabel = value
            ' The width takes effect while docked Left. A Top-docked label is sized to the full
            ' width by its docking.
            lblTitulo.Width = mAnchoLabel
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overrides Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As Font)
            MyBase.Font = value
        End Set
    End Property

    <DefaultValue(GetType(Color), "ControlText")> _
    Public Overridable Property ColorTextoTitulo() As Color
        Get
            Return lblTitulo.ForeColor
        End Get
        Set(ByVal value As Color)
            lblTitulo.ForeColor = value
        End Set
    End Property

    <Localizable(True), AmbientValue(GetType(Font), Nothing)> _
    Public Overridable Property FuenteTextoTitulo() As Font
        Get
            Return lblTitulo.Font
        End Get
        Set(ByVal value As Font)
            lblTitulo.Font = value
        End Set
    End Property

    Private Function ShouldSerializeFuenteTextoTitulo() As Boolean
        ' The designer writes the title font only when it is a different Font object from the
        ' control's own font; ResetFuenteTextoTitulo puts them back to the same object.
        Return Not FuenteTextoTitulo Is Font
    End Function

    Private Sub ResetFuenteTextoTitulo()
        FuenteTextoTitulo = Font
    End Sub

    <DefaultValue(GetType(Color), "Window")> _
    Public Overridable Property ColorFondoControl() As Color
        Get
            Return mColorFondoControl
        End Get
        Set(ByVal Value As Color)
            mColorFondoControl = Value
        End Set
    End Property

    <DefaultValue(GetType(Color), "LemonChiffon")> _
    Public Property ColorFondoControlActivo() As Color
        Get
            Return mColorFondoControlActivo
        End Get
        Set(ByVal Value As Color)
            mColorFondoControlActivo = Value
        End Set
    End Property

    <DefaultValue(GetType(Color), "ControlText")> _
    Public Overridable Property ColorTextoControl() As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal value As Color)
            MyBase.ForeColor = value
        End Set
    End Property

    <Localizable(True), AmbientValue(GetType(Font), Nothing)> _
    Public Overridable Property FuenteTextoControl() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As Font)
            MyBase.Font = value
        End Set
    End Property

    Private Function ShouldSerializeFuenteTextoControl() As Boolean
        Return Not FuenteTextoControl Is Font
    End Function

    Private Sub ResetFuenteTextoControl()
        FuenteTextoControl = Font
    End Sub

#Region " ToolTips "
    <DefaultValue(""), Localizable(True)> _
    Public Property ToolTipTexto() As String
        Get
            Return ToolTip1.GetToolTip(Me)
        End Get
        Set(ByVal value As String)
            ToolTip1.SetToolTip(Me, value)
        End Set
    End Property

    <DefaultValue(""), Localizable(True)> _
    Public Property ToolTipTitulo() As String
        Get
            Return ToolTip1.ToolTipTitle
        End Get
        Set(ByVal value As String)
            ToolTip1.ToolTipTitle = value
        End Set
    End Property

    <DefaultValue(GetType(ToolTipIcon), "None")> _
    Public Property ToolTipIcon() As ToolTipIcon
        Get
            Return ToolTip1.ToolTipIcon
        End Get
        Set(ByVal value As ToolTipIcon)
            ToolTip1.ToolTipIcon = value
        End Set
    End Property
#End Region


    <DefaultValue(True)> _
    Public Property MostrarMarcaObligatorio() As Boolean
        Get
            Return bMostrarMarcaObligatorio
        End Get
        Set(ByVal value As Boolean)
            bMostrarMarcaObligatorio = value
            ActualizaTextoTitulo()
        End Set
    End Property

    <DefaultValue(True)> _
    Public Property MostrarErrorProvider() As Boolean
        Get
            ' Reports True whenever some icon padding is set, which is what the setter's True
            ' branch does.
            Return (ErrProvider.GetIconPadding(PanelContenedor) <> 0)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' The negative padding moves the error icon left into the 18-pixel right padding
                ' of the panel, so it stays within the control's bounds.
                ErrProvider.SetIconPadding(PanelContenedor, -17)
                PanelContenedor.Padding = New Padding(0, 0, 18, 0)
            Else
                ErrProvider.SetIconPadding(PanelContenedor, 0)
                PanelContenedor.Padding = New Padding(0)
            End If
        End Set
    End Property

#Region " ReadOnly "
    ' Devuelve si la columna pasada como parámetro ha sido modificada.
    Friend ReadOnly Property Modificado(ByVal columna As String) As Boolean
        Get
            ' Compares the current text with the recorded original. Fails with
            ' KeyNotFoundException if no original exists for that column.
            Return Not Me.Text(columna).Equals(Me.ValorOriginal(columna))
        End Get
    End Property
#End Region

#Region " Error "
    Public Sub SetError(ByVal texto As String)
        SetErrorProvider(texto)
    End Sub
#End Region

#Region " Titulo "
    Protected ReadOnly Property AlturaTitulo() As Integer
        Get
            ' Guards calls made before InitializeComponent has created the label, returning 0 for
            ' its height.
            If Not lblTitulo Is Nothing Then
                Return lblTitulo.Height
            End If
            Return 0
        End Get
    End Property
#End Region

#Region " ErrorProvider "
    Protected Property AlineacionErrorProvider() As ErrorIconAlignment
        Get
            Return ErrProvider.GetIconAlignment(Me.PanelContenedor)
        End Get
        Set(ByVal value As ErrorIconAlignment)
            ErrProvider.SetIconAlignment(Me.PanelContenedor, value)
        End Set
    End Property
#End Region

#End Region

#Region " Métodos "
    Friend Overridable Sub EstablecePropiedadesSource(ByVal tabla As DataTable)
        ' With no bound columns the field counts as nullable.
        If Me.NombresColumnas.Count = 0 Then
            mColumnaAllowDBNull = True
        Else
            mColumnaAllowDBNull = False
            For Each columna As String In Me.NombresColumnas
                Dim columnaAct As DataColumn = tabla.Columns(columna)
                ' The OR makes the field nullable if any bound column allows DBNull. It is
                ' required only when all of them reject it.
                mColumnaAllowDBNull = columnaAct.AllowDBNull Or mColumnaAllowDBNull
                ' Each name must exist in the table. Numeric, Boolean, String and DateTime types
                ' pass, and any other type, such as a byte array, throws with the column name and
                ' type in the message.
                Select Case columnaAct.DataType.Name
                    Case "Int16", "Int32", "Int64", "Integer", "Long", "Short", "Double", "Single", "Decimal"
                    Case "Boolean", "String", "DateTime"
                    Case Else
                        Throw New ApplicationException(String.Format(My.Resources.Resources.ErrorTextoBaseTipoNoDefinido, columnaAct.ColumnName, columnaAct.DataType.ToString))
                End Select
            Next
        End If
        ' Refreshes the title so the asterisk reflects the nullability just read.
        ActualizaTextoTitulo()
    End Sub

    Protected Friend Function PermiteNulos() As Boolean
        ' Si forces required and No forces optional, whatever the bound columns allow.
        Select Case Me.CampoObligatorio
            Case TipoCampoObligatorio.DeterminadoPorColumna
                Return mColumnaAllowDBNull
            Case TipoCampoObligatorio.Si
                Return False
            Case TipoCampoObligatorio.No
                Return True
        End Select
    End Function

    Protected Overridable Sub ActualizaTextoTitulo()
        ' Does nothing while the title is hidden.
        If Not Me.MostrarTitulo Then Exit Sub
        Dim textoLabel As String = mTitulo
        ' Required fields get a leading asterisk: title "Nombre" with a non-nullable column shows
        ' "*Nombre".
        If MostrarMarcaObligatorio AndAlso Not Me.PermiteNulos() Then
            textoLabel = "*" & textoLabel
        End If
        ' The height is recalculated only when the text actually changes.
        If Not textoLabel = lblTitulo.Text Then
            lblTitulo.Text = textoLabel
            ActualizaAlturaTitulo()
        End If
    End Sub

    Protected Function DameSize(ByVal texto As String) As SizeF
        ' Blank or whitespace-only text measures 0 by 0, which collapses the title label to zero
        ' height.
        If texto.Trim() = "" Then Return New SizeF(0, 0)
        Dim g As Graphics = Me.CreateGraphics()
        ' Measures with the control's Font, not the label's own font, through a temporary Graphics
        ' object disposed right after.
        Dim ret As SizeF = g.MeasureString(texto, Me.Font)
        g.Dispose()
        Return ret
    End Function

    Private Sub ActualizaAlturaTitulo()
        ' Rounds the measured height down; an empty title gives 0.
        Dim altura As Integer = CInt(Math.Floor(Me.DameSize(lblTitulo.Text).Height))
        If Not lblTitulo.Height = altura Then lblTitulo.Height = altura
    End Sub

    Private Function DameExpresionRegular(ByVal tipoExpresion As TipoExpresionRegular) As String
        Select Case tipoExpresion
            ' Ninguna, Telefon and CodiPostal return an empty pattern, and CIF falls through to
            ' the empty return at the end. An empty pattern matches any text, so these types pass
            ' the pattern step.
            Case TipoExpresionRegular.Ninguna
                Return ""
            Case TipoExpresionRegular.Personalizada
                Return ExpresionRegularPersonalizada
            Case TipoExpresionRegular.Email
                ' Requires at least one dot after the @, with a last part of 1–3 digits, 2–3
                ' letters, or one of the listed longer names.
                Return "^[_a-zA-Z0-9-]+(\.[_a-zA-Z0-9-]+)*@[a-zA-Z0-9-]+(\.[a-zA-Z0-9-]+)*\.(([0-9]{1,3})|([a-zA-Z]{2,3})|(aero|coop|info|museum|name))$"
            Case TipoExpresionRegular.Telefon
                Return ""
            Case TipoExpresionRegular.CodiPostal
                Return ""
            Case TipoExpresionRegular.NIF
                ' Eight digits and one letter, such as "12345678Z"; Util.ComprovarNIF then checks
                ' the letter.
                Return "^[0-9]{8}[a-zA-Z]{1}$"
            Case TipoExpresionRegular.NIE
                ' X, Y, Z or T in either case, seven digits and one letter, such as "X1234567L".
                Return "^[xXyYzZtT]{1}[0-9]{7}[a-zA-Z]{1}$"
        End Select
        Return ""
    End Function
#Region " Error "
    Friend Sub SetErrorProvider(ByVal texto As String)
        ' Both the error and its clearing go to the inner panel, so the icon sits beside the edit
        ' area rather than the title.
        ErrProvider.SetError(PanelContenedor, texto)
    End Sub

    Friend Sub ResetError()
        ErrProvider.SetError(PanelContenedor, "")
    End Sub
#End Region

#Region " Estado "
    Public Overridable Function EstaVacio() As Boolean
        If NombresColumnas.Count = 0 Then
            ' With no bound columns emptiness is judged on Text alone. Otherwise the field is
            ' empty if any column's text is empty.
            Return Text.Equals(String.Empty)
        Else
            EstaVacio = False
            For Each columna As String In NombresColumnas
                EstaVacio = EstaVacio Or Text(columna).Equals(String.Empty)
            Next
        End If
    End Function

    ' Comprueba si el control está modificado.
    Public Function EstaModificado() As Boolean
        ' Stops at the first changed column. With no columns bound it returns False.
        For Each columna As String In Me.NombresColumnas
            If Me.Modificado(columna) Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Function EstaEditable() As Boolean
        ' Consulta matches no branch, so a control in that state is never editable.
        Return (Me.Estado = Estados.Insercion AndAlso Me.EditableEnInsercion) OrElse _
            (Me.Estado = Estados.Modificacion AndAlso Me.EditableEnModificacion) OrElse _
            (Me.Estado = Estados.ModificacionMultiple AndAlso Me.EditableEnModificacionMultiple)
    End Function
#End Region

#Region " Llenar el control "
    ' Establece los valores del control
    Friend Sub LlenarControl(ByVal fila As DataRow)
        For Each columna As String In NombresColumnas
            LlenarControl(fila, columna)
        Next
    End Sub
    ' Establece el valor del control de la columna especificada
    Public Sub LlenarControl(ByVal fila As DataRow, ByVal columna As String)
        ' The row value goes through Util.ESN with an empty-string second argument and is trimmed
        ' before being shown.
        Text(columna) = Util.ESN(fila(columna), "").ToString.Trim()
        ' In modification modes the loaded value becomes the original. In insertion the original
        ' is empty, so any text typed later counts as modified.
        If Estado = Estados.Modificacion OrElse Estado = Estados.ModificacionMultiple Then
            ValorOriginal(columna) = Text(columna)
        Else
            ValorOriginal(columna) = String.Empty
        End If
        ' Loading a row clears any previous error icon.
        SetError(String.Empty)
    End Sub
#End Region

#Region " Llenar el DataTable "
    ' Almacena el valor del campo en la fila.
    Friend Sub LlenarFila(ByVal fila As DataRow)
        For Each columna As String In NombresColumnas
            LlenarFila(fila, columna)
        Next
    End Sub
    ' Almacena el valor del campo en la fila.
    Public Sub LlenarFila(ByVal fila As DataRow, ByVal columna As String)
        ' Changes the row only when the text differs from its original and the control is editable
        ' in the current state; read-only columns are skipped.
        If Modificado(columna) AndAlso EstaEditable() Then
            Dim columnaAct As DataColumn = fila.Table.Columns(columna)
            If Not columnaAct.ReadOnly Then
                If Not EstaVacio() Then
                    ' BeginEdit puts the row into edit mode; ending or cancelling that edit is
                    ' left to the caller.
                    fila.BeginEdit()
                    fila.Item(columna) = Text(columna)
                Else
                    ' An empty value is written as DBNull only when the column allows it.
                    ' Otherwise the row keeps its old value.
                    If columnaAct.AllowDBNull Then
                        fila.BeginEdit()
                        fila.Item(columna) = DBNull.Value
                    End If
                End If
            End If
        End If
    End Sub
#End Region

#Region " Vaciar "
    ' Vacia el valor del campo
    Friend Sub Vaciar()
        For Each columna As String In NombresColumnas
            Vaciar(columna)
        Next
    End Sub
    ' Vacia el valor del campo
    Public Sub Vaciar(ByVal columna As String)
        ' Resetting both text and original makes the control report itself as unmodified
        ' afterwards.
        Text(columna) = String.Empty
        ValorOriginal(columna) = String.Empty
        SetError(String.Empty)
    End Sub
#End Region

#Region " Validar "
    Public Overridable Function ValidarCampo(ByRef mensaje As String) As Boolean
        ' Text is trimmed in place only for the TextoCadena and TextoNumerico subclasses, so "  "
        ' becomes empty and fails a required check.
        If TypeOf Me Is TextoCadena OrElse TypeOf Me Is TextoNumerico Then Me.Text = Me.Text.Trim
        ' Multiple modification skips the required check. Example: Estado Insercion,
        ' CampoObligatorio Si and empty text give the "null field" message with NombreCampo and
        ' return False.
        If Me.Estado <> Estados.ModificacionMultiple AndAlso Not PermiteNulos() AndAlso EstaVacio() Then
            mensaje = String.Format(My.Resources.Resources.ErrorTextoBaseCampoNulo, NombreCampo)
            Return False
        Else
            If Me.ExpresionRegular <> TipoExpresionRegular.Ninguna Then
                'evaluamos la expresion Regular contra el texto
                If Not EstaVacio() Then
                    ' The Regex is built on each call from the selected type; with Personalizada
                    ' it uses ExpresionRegularPersonalizada as given.
                    Dim expresion As New Regex(DameExpresionRegular(ExpresionRegular))
                    If Not expresion.IsMatch(Me.Text()) Then
                        mensaje = String.Format(My.Resources.Resources.ErrorTextoBaseExpresionRegular, NombreCampo)
                        Return False
                    Else
                        'Segun el tipo de Expresion Regular, habrá más validaciones que hacer
                        Select Case ExpresionRegular
                            Case TipoExpresionRegular.NIF
                                ' After the pattern matches, NIF, CIF and NIE also go through
                                ' their Util check, and a failure uses the same pattern-error
                                ' message.
                                If Not Util.ComprovarNIF(Me.Text) Then
                                    mensaje = String.Format(My.Resources.Resources.ErrorTextoBaseExpresionRegular, NombreCampo)
                                    Return False
                                End If
                            Case TipoExpresionRegular.CIF
                                If Not Util.ComprovarCIF(Me.Text) Then
                                    mensaje = String.Format(My.Resources.Resources.ErrorTextoBaseExpresionRegular, NombreCampo)
                                    Return False
                                End If
                            Case TipoExpresionRegular.NIE
                                If Not Util.ComprovarNIE(Me.Text) Then
                                    mensaje = String.Format(My.Resources.Resources.ErrorTextoBaseExpresionRegular, NombreCampo)
                                    Return False
                                End If
                        End Select
                    End If
                End If
            End If
            ' On success mensaje is left as the caller passed it.
            Return True
        End If
    End Function
#End Region

#Region " Controles Interiores "
    Private Sub lblTitulo_FontChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lblTitulo.FontChanged
        ' A new label font can change the measured title height.
        ActualizaAlturaTitulo()
    End Sub
    Private Sub lblTitulo_DockChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lblTitulo.DockChanged
        ' These handlers raise the control's SizeChanged whenever the label's docking, size or
        ' visibility, or either padding, changes, so code reacting to the control's size runs
        ' again.
        MyBase.OnSizeChanged(e)
    End Sub
    Private Sub lblTitulo_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lblTitulo.SizeChanged
        MyBase.OnSizeChanged(e)
    End Sub
    Private Sub lblTitulo_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lblTitulo.VisibleChanged
        MyBase.OnSizeChanged(e)
    End Sub
    Private Sub TextoBase_PaddingChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.PaddingChanged
        MyBase.OnSizeChanged(e)
    End Sub
    Private Sub PanelContenedor_PaddingChanged(ByVal sender As Object, ByVal e As EventArgs) Handles PanelContenedor.PaddingChanged
        MyBase.OnSizeChanged(e)
    End Sub
#End Region

#Region " OnEstadoChanged "
    Protected Sub OnEstadoChanged()
        ' Consulta is always read-only. The other states follow their Editable flag, and a state
        ' outside these four leaves ReadOnly as it was.
        Select Case Estado
            Case Estados.Consulta
                [ReadOnly] = True
            Case Estados.Insercion
                [ReadOnly] = Not EditableEnInsercion
            Case Estados.Modificacion
                [ReadOnly] = Not EditableEnModificacion
            Case Estados.ModificacionMultiple
                [ReadOnly] = Not EditableEnModificacionMultiple
        End Select

        ' Raised on every assignment of Estado, even when the value is unchanged.
        RaiseEvent EstadoChanged(Me, New EventArgs)

    End Sub
#End Region


    Protected Shared Function HayCaracteresRaros(ByVal texto As String) As Boolean
        For Each caracter As Char In texto
            Dim car As Integer = AscW(caracter)
            ' Finds control characters 0–31 except tab (9), line feed (10) and carriage return
            ' (13). Example: "a" & ChrW(7) returns True, "a" & vbTab returns False.
            If (car >= 0 And car <= 8) Or (car >= 11 And car <= 12) Or (car >= 14 And car <= 31) Then
                Return True
            End If
        Next
        Return False
    End Function


#End Region

End Class
End Namespace
