' A composite input control that wraps an inner combo box (Combo) and a text box (txtTextBox) on
' top of TextoBase, showing the combo while editable and the text box while read-only. Callers
' fill it either with a DataTable (wrapped in a DataView so Filtro and Orden can act on it), a
' BindingSource, or dictionaries through EstablecerItems. Text exposes the selected value, not the
' caption, and ValidarCampo checks that value. Focus, key and text events of the inner controls
' are forwarded through the base class, and SelectedItemChanged is raised from the combo's index
' changes unless the control is read-only.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Galvelor.GARRATRA.Controles.Seleccion
Imports System.Data
Imports System.Collections.Generic

Namespace TextBoxes
<ToolboxItem(True)> _
Partial Public Class TextoComboBox
    Inherits TextoBase

#Region "Eventos publicados"
    ''' <summary>
    ''' Raised from Combo_SelectedIndexChanged only while the control is not read-only, with the
    ''' parent form's cursor switched to a wait cursor for the duration when HabilitarWaitCursor is
    ''' on.
    ''' </summary>
    Public Event SelectedItemChanged As EventHandler
#End Region

#Region "Variables miembro"
    ''' <summary>
    ''' Zero means no explicit width: AnchoSelector then follows the combo's current width.
    ''' </summary>
    Private _anchoSelector As Integer = 0
#End Region

#Region "Constructores / Destructores"

    Public Sub New()
        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()
    End Sub

#End Region

#Region "Propiedades"

#Region "Aspecto del cuadro de texto"

    ''' <summary>
    ''' Ancho del selector
    ''' </summary>
    <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Public Property AnchoSelector() As Integer
        Get
            ' Example: combo 120 wide and nothing stored returns 120; after the combo grows to 150
            ' it returns 150, whereas a stored 200 stays 200 regardless of the combo.
            If _anchoSelector = 0 Then
                Return Me.Combo.Width()
            Else
                Return _anchoSelector
            End If
        End Get
        Set(ByVal value As Integer)

            ' Setting the combo's current width stores 0 instead, so the value keeps tracking
            ' later resizes and is not written by the designer.
            If value = Me.Combo.Width Then
                _anchoSelector = 0
            Else
                _anchoSelector = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing is serialized when the stored width is 0 or equals the combo's width, matching the
    ''' setter's rule.
    ''' </summary>
    Private Function ShouldSerializeAnchoSelector() As Boolean
        Return (_anchoSelector <> Me.Combo.Width()) AndAlso (_anchoSelector <> 0)
    End Function

    <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub ResetAnchoSelector()
        ' Back to 0, so AnchoSelector again reports the combo's width.
        _anchoSelector = 0
    End Sub

    ''' <summary>
    ''' Permite cambiar el estado ReadOnly del control
    ''' </summary>
    <DefaultValue(False), _
    Description("Describe si el control sólo se puede consultar")> _
    Public Overrides Property [ReadOnly]() As Boolean
        Get
            Return MyBase.ReadOnly()
        End Get
        Set(ByVal value As Boolean)
            ' The text box's colour is reset before switching mode, so a leftover focus colour is
            ' not carried into the other view.
            Call txtTextBox.ResetBackColor()
            MyBase.ReadOnly = value
            ' The two inner controls swap: the combo is enabled and visible only when editable,
            ' the text box visible only when read-only; Text keeps the text box's content in step
            ' with Combo.Text.
            Combo.Enabled = Not value
            Combo.Visible = Not value
            txtTextBox.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Siempre está a fixed 3d
    ''' </summary>
    <DefaultValue(GetType(BorderStyle), "Fixed3D")> _
    Public Shadows Property BorderStyle() As BorderStyle
        Get
            ' Guards the case where txtTextBox has not been created yet, reporting the declared
            ' default instead; only the text box's border is changed, not the combo's.
            If txtTextBox Is Nothing Then
                Return BorderStyle.Fixed3D
            Else
                Return txtTextBox.BorderStyle
            End If

        End Get
        Set(ByVal value As BorderStyle)
            If txtTextBox IsNot Nothing Then
                txtTextBox.BorderStyle = value
            End If
        End Set
    End Property


#End Region

#Region "Código del control"
    ''' <summary>
    ''' Devuelve la longitud máxima en caracteres que puede tener el campo
    ''' </summary>
    <DefaultValue(0), _
    Description("Describe el número máximo de caracteres que puede contener el control")> _
    Public Shadows Property LongitudMaxima() As Integer
        Get
            ' The limit lives on the combo itself; 0 means no limit, which ValidarCampo also
            ' honours.
            Return Me.Combo.MaxLength
        End Get
        Set(ByVal value As Integer)
            Me.Combo.MaxLength = value
        End Set
    End Property

    ''' <summary>
    ''' Tipo de combobox
    ''' </summary>
    <DefaultValue(GetType(ComboBoxStyle), "DropDownList"), _
    Description("Describe el tipo de combobox")> _
    Public Property DropDownStyle() As ComboBoxStyle
        Get
            Return Me.Combo.DropDownStyle
        End Get
        Set(ByVal value As ComboBoxStyle)
            Me.Combo.DropDownStyle = value
        End Set
    End Property

    ''' <summary>
    ''' Es la tabla que contiene los datos asociados al control
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property DataSource() As System.Data.DataTable
        Get
            ' Only a source set through the DataSource property is a DataView; a BindingSource or
            ' no source gives Nothing here.
            If TypeOf Combo.DataSource Is DataView Then
                Return CType(Combo.DataSource, DataView).Table
            Else
                Return Nothing
            End If

        End Get
        Set(ByVal tabla As System.Data.DataTable)
            ' Each change of source, member, filter or sort in this control is bracketed by
            ' turning Combo.EventoSelectedItemChangedHabilitado off and back on.
            Combo.EventoSelectedItemChangedHabilitado = False
            If tabla IsNot Nothing Then
                ' A new DataView is created over the table so Filtro and Orden can change
                ' RowFilter and Sort without touching the table's own default view.
                Combo.DataSource = New DataView(tabla)
            Else
                Combo.DataSource = Nothing
            End If

            Combo.EventoSelectedItemChangedHabilitado = True
        End Set
    End Property

    ''' <summary>
    ''' Mutually exclusive with DataSource: whichever was assigned last replaces Combo.DataSource,
    ''' and the other getter then returns Nothing.
    ''' </summary>
    <DefaultValue(GetType(BindingSource), "Nothing")> _
    Public Overloads Property BindingSource() As BindingSource
        Get
            If TypeOf Combo.DataSource Is BindingSource Then
                Return DirectCast(Combo.DataSource, BindingSource)
            Else
                Return Nothing
            End If

        End Get
        Set(ByVal data As BindingSource)
            Combo.EventoSelectedItemChangedHabilitado = False
            If data IsNot Nothing Then
                Combo.DataSource = data
            Else
                Combo.DataSource = Nothing
            End If

            Combo.EventoSelectedItemChangedHabilitado = True
        End Set
    End Property

    ''' <summary>
    ''' Indica el campo que se mostrará en el combobox
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property DisplayMember() As String
        Get
            Return Me.Combo.DisplayMember
        End Get
        Set(ByVal value As String)
            Combo.EventoSelectedItemChangedHabilitado = False
            Combo.DisplayMember = value
            Combo.EventoSelectedItemChangedHabilitado = True
        End Set
    End Property

    ''' <summary>
    ''' Indica el campo que se usará como valor del combo
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property ValueMember() As String
        Get
            Return Me.Combo.ValueMember
        End Get
        Set(ByVal value As String)
            Combo.EventoSelectedItemChangedHabilitado = False
            Combo.ValueMember = value
            Combo.EventoSelectedItemChangedHabilitado = True
        End Set
    End Property

    ''' <summary>
    ''' Los elementos que contiene el combobox
    ''' </summary>
    <Browsable(True), _
       Editor("System.Windows.Forms.Design.StringCollectionEditor, System.Design", GetType(System.Drawing.Design.UITypeEditor)), _
       DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Items() As Windows.Forms.ComboBox.ObjectCollection
        Get
            ' The combo's own collection is returned, so designer-edited items and EstablecerItems
            ' write to the same list.
            Return Me.Combo.Items
        End Get
    End Property

    ''' <summary>
    ''' Permite cambiar el color de fondo del control
    ''' </summary>
    <DefaultValue(GetType(Color), "Window")> _
    Public Overrides Property ColorFondoControl() As Color
        Get
            ' The stored colour comes from the base; the setter also paints both inner controls so
            ' the focus handlers can restore it.
            Return MyBase.ColorFondoControl
        End Get
        Set(ByVal value As Color)
            MyBase.ColorFondoControl = value
            Me.Combo.BackColor = value
            Me.txtTextBox.BackColor = value
        End Set
    End Property


    ''' <summary>
    ''' Permite cambiar el color de texto del control
    ''' </summary>
    <DefaultValue(GetType(Color), "WindowText")> _
    Public Overrides Property ColorTextoControl() As Color
        Get
            ' Read from the combo rather than from the base, since the setter writes only to the
            ' inner controls.
            Return Me.Combo.ForeColor
        End Get
        Set(ByVal value As Color)
            Me.Combo.ForeColor = value
            Me.txtTextBox.ForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' Puede cambiar la fuente del control
    ''' </summary>
    <Localizable(True), AmbientValue(GetType(Font), Nothing)> _
    Public Overrides Property FuenteTextoControl() As Font
        Get
            Return Me.Combo.Font
        End Get
        Set(ByVal Fuente As Font)
            Me.Combo.Font = Fuente
            Me.txtTextBox.Font = Fuente
        End Set
    End Property

    ''' <summary>
    ''' Serialized only when the font object is a different instance from this control's own Font.
    ''' </summary>
    Private Overloads Function ShouldSerializeFuenteTextoControl() As Boolean
        Return FuenteTextoControl IsNot Font
    End Function

    <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Overloads Sub ResetFuenteTextoControl()
        ' Resetting reapplies this control's Font to both inner controls.
        FuenteTextoControl = Font
    End Sub
#End Region

#Region "Estado del control"
    ''' <summary>
    ''' Índice del elemento seleccionado del combobox
    ''' </summary>
    <DefaultValue(-1), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False)> _
    Public Shadows Property SelectedIndex() As Integer
        Get
            Return Me.Combo.SelectedIndex()
        End Get
        Set(ByVal value As Integer)
            ' Assigning an index outside the item range is left to the combo to reject.
            Me.Combo.SelectedIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Devuelve el valor seleccionado del combobox
    ''' </summary>
    <DefaultValue(GetType(Object), "Nothing")> _
    Public Shadows Property SelectedValue() As Object
        Get
            Return Me.Combo.SelectedValue
        End Get
        Set(ByVal value As Object)
            Me.Combo.SelectedValue = value
        End Set
    End Property

    ''' <summary>
    ''' Filtro que está aplicado al datasource
    ''' </summary>
    <Browsable(False), DefaultValue("")> _
    Public Property Filtro() As String
        Get
            ' Filtering and sorting only work for a DataTable source; with a BindingSource or item
            ' list the getters return an empty string and the setters do nothing.
            If TypeOf Combo.DataSource Is DataView Then
                Return CType(Combo.DataSource, DataView).RowFilter
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            If TypeOf Combo.DataSource Is DataView Then
                Combo.EventoSelectedItemChangedHabilitado = False
                CType(Combo.DataSource, DataView).RowFilter = value
                Combo.EventoSelectedItemChangedHabilitado = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Orden que está aplicado a los ítems buscando a través del datasource
    ''' </summary>
    <Browsable(False), DefaultValue("")> _
    Public Property Orden() As String
        Get
            If TypeOf Combo.DataSource Is DataView Then
                Return CType(Combo.DataSource, DataView).Sort
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            If TypeOf Combo.DataSource Is Data.DataView Then
                Combo.EventoSelectedItemChangedHabilitado = False
                ' After re-sorting, the combo is asked to refresh its UltimoValor before the flag
                ' is turned back on.
                CType(Combo.DataSource, DataView).Sort = value
                Combo.ActualizaUltimoValor()
                Combo.EventoSelectedItemChangedHabilitado = True
            End If
        End Set
    End Property

    <DefaultValue("")> _
    Public ReadOnly Property UltimoValor() As String
        Get
            Return Combo.UltimoValor
        End Get
    End Property

    <DefaultValue(True)> _
    Public Property PermitirEventoMouseWheel() As Boolean
        Get
            Return Combo.PermitirEventoMouseWheel
        End Get
        Set(ByVal value As Boolean)
            Combo.PermitirEventoMouseWheel = value
        End Set
    End Property

    <DefaultValue(True)> _
    Public Property HabilitarWaitCursor() As Boolean
        Get
            Return Combo.HabilitarWaitCursor
        End Get
        Set(ByVal value As Boolean)
            Combo.HabilitarWaitCursor = value
        End Set
    End Property

#End Region

#End Region

#Region "Métodos"

    ''' <summary>
    ''' Both inner controls share these handlers, so either one taking focus paints both with the
    ''' active colour; read-only controls keep their colour.
    ''' </summary>
    Private Sub Texto_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo.GotFocus, txtTextBox.GotFocus
        If Not Me.ReadOnly Then
            Combo.BackColor = ColorFondoControlActivo
            txtTextBox.BackColor = ColorFondoControlActivo
            ' AnchoSelector already returns the combo's width when no explicit width is stored, so
            ' the dropdown is at least that value in the common case.
            If AnchoSelector = 0 Then
                Combo.DropDownWidth = Me.Combo.Width
            Else
                Combo.DropDownWidth = AnchoSelector
            End If
        End If
        MyBase.OnGotFocus(e)
    End Sub

    Private Sub Texto_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo.LostFocus, txtTextBox.LostFocus
        If Not Me.ReadOnly Then
            ' ResetBackColor is tried first; the colour is only set explicitly when the reset does
            ' not land on ColorFondoControl.
            Combo.ResetBackColor()
            txtTextBox.ResetBackColor()
            If Not Combo.BackColor.Equals(ColorFondoControl) Then
                Combo.BackColor = ColorFondoControl
            End If
            If Not txtTextBox.BackColor.Equals(ColorFondoControl) Then
                txtTextBox.BackColor = ColorFondoControl
            End If
        End If
        MyBase.OnLostFocus(e)
    End Sub


    ''' <summary>
    ''' The key and text handlers below re-raise the combo's events through the base On methods so
    ''' handlers attached to this control receive them.
    ''' </summary>
    Private Sub Combo_KeyPressed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Combo.KeyPress
        MyBase.OnKeyPress(e)

    End Sub

    Private Sub Combo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Combo.KeyDown
        MyBase.OnKeyDown(e)
    End Sub

    Private Sub Combo_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Combo.KeyUp
        MyBase.OnKeyUp(e)
    End Sub

    Private Sub Combo_TextoChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo.TextChanged
        MyBase.OnTextChanged(e)
    End Sub

    Private Sub TextoBase_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo.SizeChanged, MyBase.SizeChanged
        ' Example: combo height 21, padding 3 top and 3 bottom, title above and shown with
        ' AlturaTitulo 13 gives 21+3+3+13 = 40.
        Dim altura As Integer = Combo.Height + Padding.Top + Padding.Bottom
        If PosicionLabel = Posicion.Arriba AndAlso Me.MostrarTitulo Then
            altura += AlturaTitulo
        End If
        ' Height is only assigned when it differs; setting Height raises SizeChanged into this
        ' same handler, and the second pass finds the height unchanged and stops.
        If altura <> Height Then
            Height = altura
        End If

    End Sub

    Private Sub Combo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo.SelectedIndexChanged
        ' Kept outside the Try so the Finally block can restore the previous cursor even when a
        ' SelectedItemChanged handler throws.
        Dim cursorAnterior As Cursor = Nothing
        Try
            If HabilitarWaitCursor AndAlso Me.ParentForm IsNot Nothing Then
                cursorAnterior = Me.ParentForm.Cursor()
                Me.ParentForm.Cursor = Cursors.WaitCursor
            End If
            If Not Me.ReadOnly Then
                RaiseEvent SelectedItemChanged(Me, e)
            End If
        Catch ex As Exception
            Throw
        Finally
            ' The same two conditions are rechecked here, so the cursor is restored only when it
            ' was actually replaced above.
            If HabilitarWaitCursor AndAlso Me.ParentForm IsNot Nothing Then
                Me.ParentForm.Cursor = cursorAnterior
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Devuelve el valor que se debería mostrar en el control
    ''' </summary>
    <Browsable(True), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Overrides Property Text() As String
        Get
            ' The branch order is the priority: no selection gives the typed text, then a
            ' DataTable source gives SelectedValue, then a BindingSource, then free-text DropDown
            ' style, then the items list.
            If Me.Combo.SelectedIndex = -1 Then
                Return Combo.Text
            ElseIf Not Me.DataSource Is Nothing Then
                ' With a DataTable source the value column is returned through Util.ESN with an
                ' empty-string fallback argument, not the displayed caption.
                Return Util.ESN(Combo.SelectedValue, "").ToString
            ElseIf Not BindingSource Is Nothing Then
                Return SelectedValue.ToString
            ElseIf Combo.DropDownStyle = ComboBoxStyle.DropDown Then
                Return Combo.Text
            ElseIf Combo.Items.Count > 0 Then
                If Not Combo.SelectedItem Is Nothing Then
                    ' For dictionary-filled items the key is returned; example: selecting the pair
                    ' (3, "Tres") yields "3".
                    If TypeOf Combo.SelectedItem Is KeyValuePair(Of Decimal, String) Then
                        Return CType(Combo.SelectedItem, KeyValuePair(Of Decimal, String)).Key.ToString
                    ElseIf TypeOf Combo.SelectedItem Is KeyValuePair(Of Integer, String) Then
                        Return CType(Combo.SelectedItem, KeyValuePair(Of Integer, String)).Key.ToString
                    Else
                        Return Combo.SelectedItem.ToString
                    End If
                Else
                    Return Combo.Text
                End If
            Else
                Return Combo.Text
            End If
        End Get
        Set(ByVal value As String)
            ' An empty string clears the selection through Combo.EstablecerNulo instead of
            ' searching the items.
            If value = "" Then
                Combo.EstablecerNulo()
            ElseIf Not Me.Combo.DataSource Is Nothing Then
                Combo.SelectedValue = value
            ElseIf Not BindingSource Is Nothing Then
                Combo.SelectedValue = value
            ElseIf Combo.DropDownStyle = ComboBoxStyle.DropDown Then
                Combo.Text = value
            ElseIf Combo.Items.Count > 0 Then
                If TypeOf Combo.Items(0) Is KeyValuePair(Of Decimal, String) Then
                    Dim kvp As KeyValuePair(Of Decimal, String)

                    ' Keys are compared as strings with the given value; the loop does not stop at
                    ' the first match, so if several keys print the same the last one is selected,
                    ' and no match leaves the previous selection as it was.
                    For Each kvp2 As KeyValuePair(Of Decimal, String) In Combo.Items
                        kvp = kvp2
                        If kvp.Key.ToString = value Then
                            Combo.SelectedItem = kvp
                        End If
                    Next
                ElseIf TypeOf Combo.Items(0) Is KeyValuePair(Of Integer, String) Then
                    Dim kvp As KeyValuePair(Of Integer, String)

                    For Each kvp2 As KeyValuePair(Of Integer, String) In Combo.Items
                        kvp = kvp2
                        If kvp.Key.ToString = value Then
                            Combo.SelectedItem = kvp
                        End If
                    Next
                Else
                    ' Plain items are matched by the string itself, so only items that are strings
                    ' equal to the value can be selected.
                    Combo.SelectedItem = value
                End If
            Else
                Combo.Text = value
            End If
            ' Keeps the read-only text box showing the combo's caption, which is what ReadOnly
            ' makes visible.
            txtTextBox.Text = Combo.Text
        End Set
    End Property

    ''' <summary>
    ''' La descripción del ítem seleccionado
    ''' </summary>
    Public ReadOnly Property DisplayedText() As String
        Get
            ' Without a DisplayMember the caption is the combo's text; the DataRowView cast below
            ' is only reached with a DataTable source, whose items are rows of the DataView.
            If Me.DisplayMember = "" Then
                Return Combo.Text
            ElseIf Me.ValueMember <> "" AndAlso _
                Me.DisplayMember <> "" AndAlso _
                Not Me.DataSource Is Nothing AndAlso _
                Combo.SelectedItem IsNot Nothing Then
                Return CType(Combo.SelectedItem, DataRowView)(Combo.DisplayMember).ToString()
            Else
                Return Combo.Text
            End If
        End Get
    End Property

    ''' <summary>
    ''' Muestra el tooltip
    ''' </summary>
    Private Sub Combo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo.MouseHover, txtTextBox.MouseHover
        ' The tooltip is anchored to whichever inner control raised the hover.
        If ToolTipTexto <> "" Then
            ToolTip1.Show(ToolTipTexto, CType(sender, Control))
        End If

    End Sub

    ''' <summary>
    ''' Replaces the item list with the dictionary's pairs; the combo displays each pair's Value and
    ''' the Text property returns its Key.
    ''' </summary>
    Public Sub EstablecerItems(ByVal descripciones As Dictionary(Of Decimal, String))
        'Esto no se puede poner al poner el datasource, aunque va bien así por velocidad,
        'porque introduce automáticamente los valores para el value y el display,
        'así que aquí en el método habrá que ponerlos, sin hacer casting del combobox
        'porque se va a variar el resultado del get selecteditem.

        Me.Combo.ValueMember = "Key"
        Me.Combo.DisplayMember = "Value"
        ' The previous selection is captured before clearing and reassigned afterwards; a boxed
        ' KeyValuePair compares by its fields, so a pair with the same key and value in the new
        ' dictionary is reselected.
        Dim seleccionado As Object = Me.Combo.SelectedItem
        Me.Combo.Items.Clear()
        For Each kvp As KeyValuePair(Of Decimal, String) In descripciones
            Me.Combo.Items.Add(kvp)
        Next
        Me.Combo.SelectedItem = seleccionado
    End Sub

    ''' <summary>
    ''' Same as the Decimal overload, for integer keys.
    ''' </summary>
    Public Sub EstablecerItems(ByVal descripciones As Dictionary(Of Integer, String))
        Me.Combo.ValueMember = "Key"
        Me.Combo.DisplayMember = "Value"
        Dim seleccionado As Object = Me.Combo.SelectedItem
        Me.Combo.Items.Clear()
        For Each kvp As KeyValuePair(Of Integer, String) In descripciones
            Me.Combo.Items.Add(kvp)
        Next
        Me.Combo.SelectedItem = seleccionado
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure: base validation, then length, then
    ''' character check, each filling mensaje for the caller.
    ''' </summary>
    Public Overrides Function ValidarCampo(ByRef mensaje As String) As Boolean

        If Not MyBase.ValidarCampo(mensaje) Then
            Return False
        ElseIf Me.LongitudMaxima > 0 AndAlso Me.Text.Length > Me.LongitudMaxima Then
            mensaje = String.Format(My.Resources.ErrorTextoBaseLongitudMaxima, NombreCampo, CStr(LongitudMaxima), CStr(Text.Length))
            Return False
        ElseIf HayCaracteresRaros(Me.Text) Then
            mensaje = String.Format(My.Resources.ErrorTextoBaseCaracteresNoValidos, NombreCampo)
            Return False
        Else
            Return True
        End If

    End Function

#End Region

End Class
End Namespace
