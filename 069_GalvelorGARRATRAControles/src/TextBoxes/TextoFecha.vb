' A date entry field that pairs a masked text box (txtMaskFecha) with a date picker (ctlFecha).
' FormatoAño picks a dd/mm/yy or dd/mm/yyyy mask, and Formatear produces text that fits that same
' mask. Setting Text parses a date and pushes it into both controls. Picker changes flow back into
' the masked box unless bEstableciendoTexto shows the change came from the Text setter. Focus, key
' and text events of the inner box are passed on to the base control, and ValidarCampo rejects
' only non-empty text that is not a complete, parseable date.
Namespace TextBoxes
<System.ComponentModel.ToolboxItem(True)> _
Public Class TextoFecha
    Inherits TextoBase

    ''' <summary>
    ''' Raised only while the Text setter assigns the picker's Value, so ctlFecha_TextChanged skips
    ''' its own reformatting of the masked box.
    ''' </summary>
    Private bEstableciendoTexto As Boolean

    Public Sub New()
        InitializeComponent()
        Me.bEstableciendoTexto = False
        Me.ctlFecha.Format = System.Windows.Forms.DateTimePickerFormat.Short
        ' Assigned through the property rather than the field so the mask is set during
        ' construction.
        Me.FormatoAño = TextoFecha.EnumFormatoAño.SegunConfiguracionRegional
        Me.bEditarSoloDesplegable = False
    End Sub

#Region "Propiedades"
    Private bFormatoAño As EnumFormatoAño
    Public Enum EnumFormatoAño
        DosDigitos
        CuatroDigitos
        SegunConfiguracionRegional
        ''' <summary>
        ''' Cuatro and Anyo share CuatroDigitos' underlying value, so every Select Case treats them
        ''' exactly like CuatroDigitos.
        ''' </summary>
        Cuatro = CuatroDigitos
        Anyo = CuatroDigitos
    End Enum
    <System.ComponentModel.DefaultValue(GetType(TextoFecha.EnumFormatoAño), "SegunConfiguracionRegional")> _
    Public Property FormatoAño() As TextoFecha.EnumFormatoAño
        Get
            Return Me.bFormatoAño
        End Get
        Set(ByVal Value As TextoFecha.EnumFormatoAño)
            Me.bFormatoAño = Value
            Try
                ' Each "0" in a MaskedTextBox mask requires a digit, so the two-digit year mask
                ' takes 6 digits and the four-digit one takes 8.
                Select Case Me.bFormatoAño
                    Case TextoFecha.EnumFormatoAño.DosDigitos
                        Me.txtMaskFecha.Mask = "00/00/00"

                    Case TextoFecha.EnumFormatoAño.CuatroDigitos
                        Me.txtMaskFecha.Mask = "00/00/0000"

                    Case TextoFecha.EnumFormatoAño.SegunConfiguracionRegional
                        ' The test is case-insensitive on the end of the culture's short pattern,
                        ' e.g. "dd/MM/yyyy" gives the four-digit mask and "d/M/yy" the two-digit
                        ' one. Formatear repeats the same test so formatted text fits this mask.
                        If My.Application.Culture.DateTimeFormat.ShortDatePattern.ToUpper.EndsWith("YYYY") Then
                            Me.txtMaskFecha.Mask = "00/00/0000"
                        Else
                            Me.txtMaskFecha.Mask = "00/00/00"
                        End If

                End Select

            Catch ex As Exception
                ' Any failure while reading the culture falls back to the four-digit mask.
                Me.txtMaskFecha.Mask = "00/00/0000"
            End Try
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overrides Property Text() As String
        Get
            ' Returns the displayed masked text, which may be incomplete or not a real date; check
            ' EsFechaValida before converting it.
            Return Me.txtMaskFecha.Text
        End Get
        Set(ByVal Value As String)
            ' Parsing uses the current culture; e.g. "5/3/2021" in a day-first culture becomes
            ' "05/03/2021" in four-digit mode or "05/03/21" in two-digit mode.
            If IsDate(Value) Then
                Dim dtFecha As Date = CType(Value, Date)
                Me.txtMaskFecha.Text = Me.Formatear(dtFecha)
                Me.bEstableciendoTexto = True
                ' DateTimePicker rejects a Value outside MinDate..MaxDate, so out-of-range dates
                ' clear both controls instead.
                If dtFecha >= Me.ctlFecha.MinDate AndAlso dtFecha <= Me.ctlFecha.MaxDate Then
                    Me.ctlFecha.Value = dtFecha
                Else
                    Me.ctlFecha.ResetText()
                    Me.txtMaskFecha.Text = ""
                End If
                Me.bEstableciendoTexto = False
            Else
                'Esto se hace para evitar el error de tipos inválidos o fuera de rango en algún momento
                Me.ctlFecha.ResetText()
                Me.txtMaskFecha.Text = ""
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Description("Describe si el control sólo se puede consultar")> _
    Public Overrides Property [ReadOnly]() As Boolean
        Get
            Return MyBase.ReadOnly
        End Get
        Set(ByVal Value As Boolean)
            ' Clears any focus highlight before the read-only state changes.
            Me.txtMaskFecha.ResetBackColor()

            MyBase.ReadOnly = Value
            ' Hiding the picker when read-only removes the only way to choose a date from the
            ' calendar.
            Me.ctlFecha.Visible = Not Value
            If Value = False Then
                ' Even when editable, EditarSoloDesplegable locks typing so dates can only come
                ' from the picker.
                If Me.EditarSoloDesplegable Then
                    Me.txtMaskFecha.ReadOnly = True
                Else
                    Me.txtMaskFecha.ReadOnly = False
                End If
            Else
                Me.txtMaskFecha.ReadOnly = Value
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(System.Drawing.Color), "Window")> _
    Public Overrides Property ColorFondoControl() As System.Drawing.Color
        Get
            Return MyBase.ColorFondoControl
        End Get
        Set(ByVal Value As System.Drawing.Color)
            MyBase.ColorFondoControl = Value
            Me.txtMaskFecha.BackColor = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(GetType(System.Drawing.Color), "WindowText")> _
    Public Overrides Property ColorTextoControl() As System.Drawing.Color
        Get
            ' Colour lives only on the inner box, with no copy kept in the base control.
            Return Me.txtMaskFecha.ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            Me.txtMaskFecha.ForeColor = Value
        End Set
    End Property

    <System.ComponentModel.Localizable(True)> _
    <System.ComponentModel.AmbientValue(GetType(System.Drawing.Font), Nothing)> _
    Public Overrides Property FuenteTextoControl() As System.Drawing.Font
        Get
            Return Me.txtMaskFecha.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            Me.txtMaskFecha.Font = Value
        End Set
    End Property
    ''' <summary>
    ''' Designer convention: serialized only when the font is a different Font instance from the
    ''' control's own (reference comparison, not value equality).
    ''' </summary>
    Private Function ShouldSerializeFuenteTextoControl() As Boolean
        Return Not FuenteTextoControl Is Font
    End Function
    Private Sub ResetFuenteTextoControl()
        FuenteTextoControl = Font
    End Sub

    Private bEditarSoloDesplegable As Boolean
    <System.ComponentModel.DefaultValue(False)> _
    Public Property EditarSoloDesplegable() As Boolean
        Get
            Return Me.bEditarSoloDesplegable
        End Get
        Set(ByVal Value As Boolean)
            Me.bEditarSoloDesplegable = Value
            ' Reassigning ReadOnly to itself reruns its setter so the inner box's read-only state
            ' follows the new value.
            Me.ReadOnly = Me.ReadOnly
        End Set
    End Property

#End Region

#Region "Eventos heredados"

    Private Sub txtMaskFecha_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaskFecha.GotFocus
        ' Highlights only when typing is actually possible.
        If Me.ReadOnly = False AndAlso Me.EditarSoloDesplegable = False Then
            Me.txtMaskFecha.BackColor = Me.ColorFondoControlActivo
        End If
        MyBase.OnGotFocus(e)
    End Sub
    Private Sub txtMaskFecha_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaskFecha.LostFocus
        If Me.ReadOnly = False AndAlso Me.EditarSoloDesplegable = False Then
            Me.txtMaskFecha.ResetBackColor()
            ' After ResetBackColor, reapplies the configured background if it differs from the
            ' default.
            If Not Me.txtMaskFecha.BackColor.Equals(Me.ColorFondoControl) Then Me.txtMaskFecha.BackColor = Me.ColorFondoControl
        End If
        MyBase.OnLostFocus(e)
    End Sub

    ''' <summary>
    ''' Forwarding to the base On* methods raises these events on this composite control, so
    ''' consumers see the inner box's keystrokes.
    ''' </summary>
    Private Sub txtMaskFecha_KeyPressed(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaskFecha.KeyPress
        MyBase.OnKeyPress(e)
    End Sub
    Private Sub txtMaskFecha_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaskFecha.KeyDown
        MyBase.OnKeyDown(e)
    End Sub
    Private Sub txtMaskFecha_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaskFecha.KeyUp
        MyBase.OnKeyUp(e)
    End Sub

    Private Sub txtMaskFecha_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaskFecha.TextChanged
        MyBase.OnTextChanged(e)
    End Sub

#End Region

#Region "Eventos Nuevos"

    Public Event CierreCalendarioEvent As System.EventHandler
    Private Sub ctlFecha_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlFecha.CloseUp
        ' The sender is this control rather than the inner picker.
        RaiseEvent CierreCalendarioEvent(Me, e)
    End Sub

#End Region

#Region "Eventos Formulario"

    Private Sub ctlFecha_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlFecha.TextChanged
        ' A date picked in the calendar is copied formatted into the masked box; this is skipped
        ' while the Text setter is running.
        If Not Me.bEstableciendoTexto Then
            Me.txtMaskFecha.Text = Me.Formatear(Me.ctlFecha.Value)
        End If
    End Sub

    Private Sub TextoBase_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged, ctlFecha.SizeChanged
        ' Height is fixed by content, e.g. a 20 px box, 2+2 padding and a 15 px title on top give
        ' 39 px.
        Dim Altura As Integer = Me.txtMaskFecha.Height + Me.Padding.Top + Me.Padding.Bottom
        If Me.PosicionLabel = TextoBase.Posicion.Top AndAlso Me.MostrarTitulo Then
            Altura += Me.AlturaTitulo
        End If
        ' Setting Height raises SizeChanged again; on that second pass the heights match, so the
        ' recursion stops.
        If Altura <> Me.Height Then Me.Height = Altura
    End Sub

    Private Sub txtMaskFecha_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaskFecha.MouseHover, ctlFecha.MouseHover
        ' The tooltip is anchored to whichever inner control is hovered.
        If Me.ToolTipTexto <> "" Then ToolTip1.Show(Me.ToolTipTexto, CType(sender, System.Windows.Forms.Control))
    End Sub

#End Region

    Public Overrides Function EstaVacio() As Boolean
        ' LastAssignedPosition is -1 when no mask slot holds input, so a box showing only the "/"
        ' literals counts as empty.
        Return (Me.txtMaskFecha.MaskedTextProvider.LastAssignedPosition = -1)
    End Function

    Public Function EsFechaValida() As Boolean
        ' Needs every digit slot filled and a parseable result; "31/02/2021" is complete but fails
        ' IsDate.
        Return (Me.txtMaskFecha.MaskCompleted AndAlso IsDate(Me.Text))
    End Function

    Public Overrides Function ValidarCampo(ByRef Mensaje As String) As Boolean
        ' The base rules run first; the date check applies only to non-empty text.
        If MyBase.ValidarCampo(Mensaje) = False Then Return False
        If Me.EstaVacio = False AndAlso Me.EsFechaValida = False Then
            Mensaje = String.Format(My.Resources.ErrorTextoFechaFormatoIncorrecto, Me.NombreCampo)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Zero-pads day and month to two digits; Substring(2) drops the first two year characters, so
    ''' 2021 gives "21", while four-digit modes append 2021 as "2021".
    ''' </summary>
    Private Function Formatear(ByVal fecha As Date) As String
        Dim strRet As String = Format(fecha.Day, "00")
        strRet &= "/"
        strRet &= Format(fecha.Month, "00")
        strRet &= "/"
        Select Case Me.FormatoAño
            Case TextoFecha.EnumFormatoAño.DosDigitos
                strRet &= fecha.Year.ToString.Substring(2)
            Case TextoFecha.EnumFormatoAño.CuatroDigitos
                strRet &= fecha.Year
            Case TextoFecha.EnumFormatoAño.SegunConfiguracionRegional
                If My.Application.Culture.DateTimeFormat.ShortDatePattern.ToUpper.EndsWith("YYYY") Then
                    strRet &= fecha.Year
                Else
                    strRet &= fecha.Year.ToString.Substring(2)
                End If
        End Select
        Return strRet
    End Function

End Class
End Namespace
