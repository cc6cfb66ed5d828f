' Wraps an inner text box, ctlTexto, and exposes its settings through properties that read and
' write it directly. When the box is multiline and TransformarChr13Multilinea is on, Text is
' exchanged as a string whose lines are separated by line feeds (Chr(10)). The inner box's focus,
' key and text-change events are re-raised on this control through the base On* methods. While the
' box is editable, focus swaps its background between ColorFondoControlActivo and
' ColorFondoControl. Data binding copies a string column's MaxLength into LongitudMaxima, and
' ValidarCampo adds length and character checks on top of the base validation.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace TextBoxes
Public Class TextoCadena

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Set after InitializeComponent so that a new control starts with the same value that the
        ' DefaultValue(True) attribute declares.
        mTransformarChr13Multilinea = True
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

#Region " PROPIEDADES BÁSICAS "
    <Browsable(True)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property Text() As String
        Get
            If Not ctlTexto.Multiline Then
                Return ctlTexto.Text
            Else
                ' The box's Lines are joined with line feeds, then the one trailing feed added
                ' after the last line is removed. For example, Lines {"a","b"} builds
                ' "a"+LF+"b"+LF, and the result is "a"+LF+"b".
                If TransformarChr13Multilinea Then
                    Dim lstrTexto As String = ""
                    For Each lstrLinea As String In ctlTexto.Lines
                        lstrTexto += lstrLinea + Chr(10)
                    Next
                    If lstrTexto.EndsWith(Chr(10)) Then lstrTexto = lstrTexto.Remove(lstrTexto.Length - 1, 1)
                    Return lstrTexto
                Else
                    Return ctlTexto.Text
                End If
            End If
        End Get
        Set(ByVal value As String)
            If Not ctlTexto.Multiline Then
                ctlTexto.Text = value
            Else
                If TransformarChr13Multilinea Then
                    ' Each line-feed-separated piece becomes one line, and the text box joins the
                    ' lines with its own line breaks. A carriage return that comes just before a
                    ' line feed stays at the end of its piece.
                    ctlTexto.Lines = value.Split(Chr(10).ToString().ToCharArray())
                Else
                    ctlTexto.Text = value
                End If
            End If
        End Set
    End Property

    Private mTransformarChr13Multilinea As Boolean
    <DefaultValue(True)> _
    Public Property TransformarChr13Multilinea() As Boolean
        Get
            Return mTransformarChr13Multilinea
        End Get
        Set(ByVal value As Boolean)
            mTransformarChr13Multilinea = value
        End Set
    End Property

    <DefaultValue(False)> _
    <Localizable(True)> _
    <Description("Describe si el control puede contener más de una linea")> _
    Public Property Multilinea() As Boolean
        Get
            Return ctlTexto.Multiline
        End Get
        Set(ByVal value As Boolean)
            ctlTexto.Multiline = value
            ' Scroll bars are shown only in multiline mode.
            If value Then
                ctlTexto.ScrollBars = ScrollBars.Both
            Else
                ctlTexto.ScrollBars = ScrollBars.None
            End If
            ' Raising the size event makes TextoCadena_SizeChanged apply the height rule for the
            ' new mode right away.
            MyBase.OnSizeChanged(New EventArgs)
        End Set
    End Property

    <DefaultValue(False)> _
    <Description("Describe si el control sólo se puede consultar")> _
    Public Overrides Property [ReadOnly]() As Boolean
        Get
            Return MyBase.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            ' The back colour is reset first, so that a colour left from focus highlighting does
            ' not stay after the read-only state changes.
            ctlTexto.ResetBackColor()
            MyBase.ReadOnly = value
            ctlTexto.ReadOnly = value
        End Set
    End Property

    <DefaultValue(32767)> _
    <Description("Describe el número máximo de caracteres que puede contener el control")> _
    Public Property LongitudMaxima() As Integer
        Get
            Return ctlTexto.MaxLength
        End Get
        Set(ByVal value As Integer)
            ctlTexto.MaxLength = value
        End Set
    End Property

    <DefaultValue(GetType(HorizontalAlignment), "Left")> _
    <Description("Define la alineación del texto dentro del control")> _
    Public Overridable Property Alineacion() As HorizontalAlignment
        Get
            Return ctlTexto.TextAlign
        End Get
        Set(ByVal value As HorizontalAlignment)
            ctlTexto.TextAlign = value
        End Set
    End Property

    <DefaultValue(GetType(AutoCompleteMode), "None")> _
    Public Property AutoCompletado() As AutoCompleteMode
        Get
            Return ctlTexto.AutoCompleteMode
        End Get
        Set(ByVal value As AutoCompleteMode)
            ' Any mode other than None takes its suggestions from AutoCompletadoSource. None also
            ' clears the source.
            If value <> AutoCompleteMode.None Then
                ctlTexto.AutoCompleteSource = AutoCompleteSource.CustomSource
            Else
                ctlTexto.AutoCompleteSource = AutoCompleteSource.None
            End If
            ctlTexto.AutoCompleteMode = value
        End Set
    End Property

    <DefaultValue(GetType(AutoCompleteStringCollection), "Nothing")> _
    Public Property AutoCompletadoSource() As AutoCompleteStringCollection
        Get
            Return ctlTexto.AutoCompleteCustomSource
        End Get
        Set(ByVal value As AutoCompleteStringCollection)
            ctlTexto.AutoCompleteCustomSource = value
        End Set
    End Property

    <DefaultValue(True)> _
    Public Overridable Property WordWrap() As Boolean
        Get
            Return ctlTexto.WordWrap
        End Get
        Set(ByVal value As Boolean)
            ctlTexto.WordWrap = value
        End Set
    End Property

    <DefaultValue(GetType(BorderStyle), "Fixed3D")> _
    Public Property BorderStyle() As BorderStyle
        Get
            Return ctlTexto.BorderStyle
        End Get
        Set(ByVal value As BorderStyle)
            ctlTexto.BorderStyle = value
        End Set
    End Property

    <DefaultValue(GetType(CharacterCasing), "Normal")> _
    Public Property CharacterCasing() As CharacterCasing
        Get
            Return ctlTexto.CharacterCasing
        End Get
        Set(ByVal value As CharacterCasing)
            ctlTexto.CharacterCasing = value
        End Set
    End Property

    <DefaultValue(0)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable Property SelectionStart() As Integer
        Get
            Return ctlTexto.SelectionStart
        End Get
        Set(ByVal value As Integer)
            ctlTexto.SelectionStart = value
        End Set
    End Property

    <DefaultValue(0)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable Property SelectionLength() As Integer
        Get
            Return ctlTexto.SelectionLength
        End Get
        Set(ByVal value As Integer)
            ctlTexto.SelectionLength = value
        End Set
    End Property

    <DefaultValue(GetType(Color), "Window")> _
    Public Overrides Property ColorFondoControl() As Color
        Get
            Return MyBase.ColorFondoControl
        End Get
        Set(ByVal value As Color)
            ' The value is kept in the base as well as on the inner box, because the LostFocus
            ' handler restores the background from this property.
            MyBase.ColorFondoControl = value
            ctlTexto.BackColor = value
        End Set
    End Property

    <DefaultValue(GetType(Color), "WindowText")> _
    Public Overrides Property ColorTextoControl() As Color
        Get
            ' The text colour is read from and written to the inner box only. The base value is
            ' not used.
            Return ctlTexto.ForeColor
        End Get
        Set(ByVal value As Color)
            ctlTexto.ForeColor = value
        End Set
    End Property

    <Localizable(True)> _
<AmbientValue(GetType(Font), Nothing)> _
    Public Overrides Property FuenteTextoControl() As System.Drawing.Font
        Get
            Return ctlTexto.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            ctlTexto.Font = value
        End Set
    End Property
    ''' <summary>
    ''' The font is serialized only when the inner box's Font object is a different object from this
    ''' control's Font. A reset makes the two the same object again.
    ''' </summary>
    Private Function ShouldSerializeFuenteTextoControl() As Boolean
        Return FuenteTextoControl IsNot Font
    End Function
    Private Sub ResetFuenteTextoControl()
        FuenteTextoControl = Font
    End Sub

    <DefaultValue(GetType(Char), vbNullChar)> _
    Public Property PasswordChar() As Char
        Get
            Return ctlTexto.PasswordChar
        End Get
        Set(ByVal value As Char)
            ctlTexto.PasswordChar = value
        End Set
    End Property

    Private Sub ctlTexto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlTexto.GotFocus
        ' The highlight colour is applied only when the box can be edited.
        If Not ctlTexto.ReadOnly Then ctlTexto.BackColor = ColorFondoControlActivo
        MyBase.OnGotFocus(e)
    End Sub
    Private Sub ctlTexto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlTexto.LostFocus
        If Not ctlTexto.ReadOnly Then
            ' The back colour is reset to its default first. ColorFondoControl is then assigned
            ' only if it differs from that default.
            ctlTexto.ResetBackColor()
            If Not ctlTexto.BackColor.Equals(ColorFondoControl) Then ctlTexto.BackColor = ColorFondoControl
        End If
        MyBase.OnLostFocus(e)
    End Sub
    Private Sub ctlTexto_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ctlTexto.KeyDown
        ' Key events typed into the inner box are forwarded, so handlers attached to this control
        ' receive them.
        MyBase.OnKeyDown(e)
    End Sub
    Private Sub ctlTexto_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ctlTexto.KeyUp
        MyBase.OnKeyUp(e)
    End Sub
    Private Sub ctlTexto_KeyPressed(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ctlTexto.KeyPress
        MyBase.OnKeyPress(e)
    End Sub
    Private Sub ctlTexto_TextoChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlTexto.TextChanged
        MyBase.OnTextChanged(e)
    End Sub

    Private Sub TextoCadena_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If Not Multilinea Then
            ' The needed height is the inner box's height plus the vertical padding, plus the
            ' title height when a title is shown above. For example, a box 20 high with padding 3
            ' and 3 and a top title 13 high needs 39.
            Dim lntAlturaNecesaria As Integer = ctlTexto.Height + Padding.Top + Padding.Bottom
            If PosicionLabel = TextoBase.Posicion.Top AndAlso MostrarTitulo Then
                lntAlturaNecesaria += AlturaTitulo
            End If
            ' La altura la fija el acoplamiento a la izquierda, a la derecha o de relleno: si no, ambos se disputan el control.
            If lntAlturaNecesaria <> Height AndAlso Dock <> DockStyle.Left AndAlso Dock <> DockStyle.Right AndAlso Dock <> DockStyle.Fill Then
                Height = lntAlturaNecesaria
            End If
        Else
            ' In multiline mode the height can grow freely but is never allowed below the title
            ' height.
            If Height < AlturaTitulo Then
                Height = AlturaTitulo
            End If
        End If
    End Sub


#End Region

#Region "INFO AVAZADA DESIGN"
    Private Sub ctlTexto_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlTexto.MouseHover
        ' The tooltip is shown only when there is tooltip text.
        If ToolTipTexto <> "" Then ToolTip1.Show(ToolTipTexto, ctlTexto)
    End Sub
#End Region

#Region "METODOS DE VALIDACIÓN, CARGA Y GUARDADO"
    ''' <summary>
    ''' After the base setup, only a String column whose name is NombreColumna is handled. A
    ''' positive MaxLength becomes LongitudMaxima. A column without a positive length keeps the
    ''' current limit, and it raises an error unless Estado is Inicializado.
    ''' </summary>
    Friend Overrides Sub EstablecePropiedadesSource(ByVal tabla As System.Data.DataTable)
        MyBase.EstablecePropiedadesSource(tabla)
        If tabla.Columns.Contains(NombreColumna) Then
            Dim columna As System.Data.DataColumn = tabla.Columns(NombreColumna)
            If columna.DataType.Name = "String" Then
                If columna.MaxLength > 0 Then
                    LongitudMaxima = columna.MaxLength
                Else
                    If Estado <> Estados.Inicializado Then
                        Throw New ApplicationException(String.Format(My.Resources.ErrorTextoBaseLongitudNoDefinida, NombreColumna))
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The checks run in order, and the first one that fails fills mensaje and returns False. The
    ''' length check is skipped when LongitudMaxima is 0 or less. For example, a limit of 10 with 12
    ''' characters reports 10 and 12. The length comes from the Text property, so each multiline
    ''' line break counts as one character.
    ''' </summary>
    Public Overrides Function ValidarCampo(ByRef mensaje As String) As Boolean
        If Not MyBase.ValidarCampo(mensaje) Then
            Return False
        ElseIf LongitudMaxima > 0 AndAlso Text.Length > LongitudMaxima Then
            mensaje = String.Format(My.Resources.ErrorTextoBaseLongitudMaxima, NombreCampo, LongitudMaxima.ToString, Text.Length.ToString)
            Return False
        ElseIf HayCaracteresRaros(Text) Then
            mensaje = String.Format(My.Resources.ErrorTextoBaseCaracteresNoValidos, NombreCampo)
            Return False
        Else
            Return True
        End If
    End Function

#End Region 'METODOS DE VALIDACIÓN, CARGA Y GUARDADO

End Class
End Namespace
