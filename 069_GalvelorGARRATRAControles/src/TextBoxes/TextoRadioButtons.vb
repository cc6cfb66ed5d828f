' A form field control that shows a set of radio buttons and reports the checked one's value as
' its Text. Items come either from the designer-saved Items collection or are built from a
' DataTable once DataSource, ValueMember and DisplayMember are all set and name existing columns.
' Each item added through AgregarItem copies the control's current bold, read-only, height and
' color settings. It is then placed in the inherited container panel, and its check changes are
' re-raised as this control's CheckedChanged. The control's height is recomputed from padding, an
' optional caption above the buttons and a fixed height per item.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data
Imports System.ComponentModel

Namespace TextBoxes
<ToolboxItem(True)> _
Public Class TextoRadioButtons
    Inherits TextoBase

    ''' <summary>
    ''' Raised with this control as sender, not the item, for each check change of any item.
    ''' </summary>
    Public Event CheckedChanged As EventHandler

    Private _tabla As DataTable
    Private _valueMember As String
    Private _displayMember As String
    ''' <summary>
    ''' Height in pixels given to every item; ActualizarAltura adds it once per item.
    ''' </summary>
    Private mAlturaRadioButton As Integer
    Private mItems As TextoRadioButtonCollection
    Private bCheckedNegrita As Boolean

    Public Sub New()

        MyBase.New()

        Me.InitializeComponent()

        ' The collection is given this control as its owner.
        mItems = New TextoRadioButtonCollection(Me)
        mAlturaRadioButton = 20
        _tabla = Nothing
        _valueMember = ""
        _displayMember = ""
        bCheckedNegrita = True
        AlineacionErrorProvider = System.Windows.Forms.ErrorIconAlignment.MiddleRight

    End Sub

#Region " Propiedades "

    <DefaultValue(20)> _
    Public Property AlturaRadioButton() As Integer
        Get
            Return mAlturaRadioButton
        End Get
        Set(ByVal value As Integer)
            mAlturaRadioButton = value
            ActualizarAltura()
        End Set
    End Property

    <Browsable(True), _
    DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Property Items() As TextoRadioButtonCollection
        Get
            Return mItems
        End Get
        Set(ByVal value As TextoRadioButtonCollection)
            ' Replacing the collection does not restyle or re-add the items here.
            mItems = value
        End Set
    End Property
   
    <Browsable(False), _
    DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
   Public Property DataSource() As DataTable
        Get
            Return _tabla
        End Get
        Set(ByVal value As DataTable)
            _tabla = value
            ' All three binding setters rebuild the buttons, but CrearRadioButtons exits until all
            ' three are valid, so they can be set in any order.
            CrearRadioButtons()
        End Set
    End Property
    <Browsable(False), _
    DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
   Public Property DisplayMember() As String
        Get
            Return _displayMember
        End Get
        Set(ByVal value As String)
            _displayMember = value
            CrearRadioButtons()
        End Set
    End Property
   
    <Browsable(False), _
    DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ValueMember() As String
        Get
            Return _valueMember
        End Get
        Set(ByVal value As String)
            _valueMember = value
            CrearRadioButtons()
        End Set
    End Property

    Public Overrides Property [ReadOnly]() As Boolean
        Get
            Return MyBase.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            MyBase.ReadOnly = value
            ' Only reaches items already present; items added later get the value in AgregarItem.
            For Each RadioBoton As TextoRadioButtonItem In Items
                RadioBoton.ReadOnly = value
            Next

        End Set
    End Property

    Public Overrides Property ColorTextoControl() As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal Valor As Color)
            MyBase.ForeColor = Valor
            For Each RadioBoton As TextoRadioButtonItem In Items
                RadioBoton.RadioBoton.ForeColor = Valor
            Next

        End Set
    End Property

    Public Overrides Property Text() As String
        Get
            ' Returns the first checked item's value, or an empty string when none is checked.
            For Each item As TextoRadioButtonItem In Items
                If item.Checked Then
                    Return item.Valor.ToString
                End If
            Next
            Return ""
        End Get
        Set(ByVal value As String)
            For Each item As TextoRadioButtonItem In Items
                ' Every item whose value differs is unchecked, so a value matching no item leaves
                ' nothing checked.
                If item.Valor = value Then
                    item.Checked = True
                Else
                    item.Checked = False
                End If
            Next

        End Set
    End Property
    <DefaultValue(True)> _
   Public Property CheckedNegrita() As Boolean
        Get
            Return bCheckedNegrita
        End Get
        Set(ByVal value As Boolean)
            bCheckedNegrita = value
            For Each RadioBoton As TextoRadioButtonItem In Items
                RadioBoton.CheckedNegrita = value
            Next

        End Set
    End Property
#End Region

    Friend ReadOnly Property PanelRadioButtons() As Panel
        Get
            Return Me.PanelContenedor
        End Get
    End Property

    Friend Sub AgregarItem(ByVal item As TextoRadioButtonItem)
        ' Copies the current settings so items added before or after a property change look alike.
        item.CheckedNegrita = Me.CheckedNegrita
        item.ReadOnly = Me.ReadOnly
        item.Altura = Me.AlturaRadioButton
        item.RadioBoton.ForeColor = Me.ColorTextoControl
        AddHandler item.CheckedChanged, AddressOf RadioButton_CheckedChanged
        Me.PanelContenedor.Controls.Add(item.RadioBoton)
        item.RadioBoton.BringToFront()
        Me.Invalidate()
    End Sub

    Private Sub CrearRadioButtons()
        ' An incomplete or mismatched binding leaves the existing items untouched.
        If _tabla Is Nothing OrElse _valueMember = "" OrElse _displayMember = "" OrElse Not _tabla.Columns.Contains(_valueMember) OrElse Not _tabla.Columns.Contains(_displayMember) Then Exit Sub
        ' Removing from the end keeps the remaining indexes valid while the list shrinks.
        For i As Integer = Items.Count - 1 To 0 Step -1
            Items.RemoveAt(i)
        Next
        ' One item per row, in row order, showing the display column and holding the value column
        ' as text.
        For Each row As DataRow In _tabla.Rows
            Dim item As New TextoRadioButtonItem
            item.Text = row(_displayMember).ToString
            item.Valor = row(_valueMember).ToString
            Items.Add(item)
        Next
        ActualizarAltura()
    End Sub

    Private Sub ActualizarAltura()
        ' Example: padding 3 top and 3 bottom, a 15-pixel caption above, three items at 20 gives 3
        ' + 3 + 15 + 60 = 81.
        Dim iAltura As Integer = Me.Padding.Top + Me.Padding.Bottom
        ' The caption only adds height when it is shown above the buttons.
        If Me.PosicionLabel = TextoBase.Posicion.Superior AndAlso MostrarTitulo Then iAltura += Me.AlturaTitulo
        For Each item As TextoRadioButtonItem In Items
            item.Altura = AlturaRadioButton
            iAltura += AlturaRadioButton
        Next
        Me.Height = iAltura
    End Sub

    Private Sub RadioButton_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent CheckedChanged(Me, e)
    End Sub

    Public Overrides Function ValidarCampo(ByRef mensaje As String) As Boolean
        If Not MyBase.ValidarCampo(mensaje) Then Return False
        ' After base validation passes, an empty selection fails only when the field does not
        ' allow nulls, and the message names the field.
        If Not Items.HayAlgunoChecked() AndAlso Not PermiteNulos() Then
            mensaje = String.Format(My.Resources.ErrorTextoRadioSinSeleccion, NombreCampo)
            Return False
        End If
        Return True
    End Function


End Class
End Namespace
