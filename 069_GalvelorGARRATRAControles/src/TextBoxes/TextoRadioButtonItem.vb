' A non-visual component that wraps one private RadioButton subclass and exposes its text, check,
' enabled and visible state, plus a separate Valor string that the button does not hold. The inner
' button paints itself and handles checking manually. AutoCheck is off, and a mouse press or the
' Space or Enter key unchecks sibling radio buttons in the same parent, then checks this one. The
' wrapper re-raises the button's CheckedChanged, GotFocus and LostFocus with itself as sender.
' Friend members let the owning control reach the button, its height, and its read-only and bold
' settings.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace TextBoxes
<ToolboxItem(False), DesignTimeVisible(False)> _
Public Class TextoRadioButtonItem
    Inherits Component

    ''' <summary>
    ''' Created along with the item, so each item owns one button; WithEvents enables the Handles
    ''' clauses below.
    ''' </summary>
    Dim WithEvents RButton As New RadioBotonClass
    Private _valor As String = ""
    <Localizable(True)> _
    <System.ComponentModel.DefaultValue("")> _
    Public Property Text() As String
        Get
            Return Me.RButton.Text
        End Get
        Set(ByVal Value As String)
            Me.RButton.Text = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Public Property Valor() As String
        Get
            Return _valor
        End Get
        Set(ByVal Value As String)
            _valor = Value
        End Set
    End Property


    ''' <summary>
    ''' Setting Checked directly does not clear siblings; only Checkear does that.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> _
    Public Property [Checked]() As Boolean
        Get
            Return Me.RButton.Checked
        End Get
        Set(ByVal Value As Boolean)
            Me.RButton.Checked = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True)> _
    Public Property Enabled() As Boolean
        Get
            Return Me.RButton.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.RButton.Enabled = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True)> _
    Public Property Visible() As Boolean
        Get
            Return Me.RButton.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.RButton.Visible = Value
        End Set
    End Property

    Friend ReadOnly Property RadioBoton() As RadioButton
        Get
            Return RButton
        End Get
    End Property

    Private Class RadioBotonClass
        Inherits System.Windows.Forms.RadioButton

        ''' <summary>
        ''' With AutoCheck off, the base class never toggles Checked on click; Checkear does it
        ''' instead.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.AutoCheck = False
        End Sub

        'Si se desactiva la negrito en el estado
        ' checked, no se cambia el diseño
        Dim bCheckedNegrita As Boolean = True
        ''' <summary>
        ''' Bold variant of Util.Fuente, used for checked text while CheckedNegrita is set.
        ''' </summary>
        Private FuenteNegrita As Font = New Font(Util.Fuente, FontStyle.Bold)

        Friend Property CheckedNegrita() As Boolean
            Get
                Return bCheckedNegrita
            End Get
            Set(ByVal Value As Boolean)
                bCheckedNegrita = Value
            End Set
        End Property

        ''' <summary>
        ''' Empty override, so the base click handling and the Click event are both skipped.
        ''' </summary>
        Protected Overloads Overrides Sub OnClick(ByVal e As System.EventArgs)

        End Sub

        ''' <summary>
        ''' Only forwards when the button becomes checked, so the item's CheckedChanged never fires
        ''' for an uncheck.
        ''' </summary>
        Protected Overloads Overrides Sub OnCheckedChanged(ByVal e As System.EventArgs)
            If Me.Checked Then MyBase.OnCheckedChanged(e)
        End Sub

        Protected Overloads Overrides Sub OnMouseDown(ByVal mevent As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseDown(mevent)
            Checkear()
        End Sub

        Protected Overloads Overrides Sub OnKeyDown(ByVal kevent As System.Windows.Forms.KeyEventArgs)
            MyBase.OnKeyDown(kevent)
            If kevent.KeyCode = Keys.Space Or kevent.KeyCode = Keys.Enter Then
                Checkear()
            End If
        End Sub

        ''' <summary>
        ''' Draws everything itself after the background, without base painting. It places a 14x14
        ''' glyph vertically centred: Height 20 gives Y = 3, and Y is clamped to 0 below 14. The
        ''' text starts at x = 16, bold when checked with CheckedNegrita, gray when disabled. A
        ''' dotted focus frame goes around the measured text.
        ''' </summary>
        Protected Overloads Overrides Sub OnPaint(ByVal pevent As System.Windows.Forms.PaintEventArgs)
            MyBase.OnPaintBackground(pevent)
            Dim bstate As ButtonState

            If Me.Enabled Then
                If Me.Checked Then
                    bstate = Windows.Forms.ButtonState.Checked
                Else
                    bstate = Windows.Forms.ButtonState.Normal
                End If
            Else
                If Me.Checked Then
                    bstate = ButtonState.Checked Or ButtonState.Inactive
                Else
                    bstate = ButtonState.Inactive
                End If
            End If


            Dim rec As New Rectangle(2, 2, 14, 14)
            rec.Y = Me.Height \ 2 - 7
            If rec.Y < 0 Then rec.Y = 0


            ControlPaint.DrawRadioButton(pevent.Graphics, rec, bstate)
            ' Dibujar el texto
            Dim fuenteTexto As Font
            If Me.Checked And CheckedNegrita Then
                fuenteTexto = FuenteNegrita
            Else
                fuenteTexto = Font
            End If


            rec = ClientRectangle
            Dim br As SolidBrush
            If Me.Enabled Then
                br = New SolidBrush(ForeColor)
            Else
                br = New SolidBrush(Color.Gray)
            End If
            Dim sz As SizeF = pevent.Graphics.MeasureString(Me.Text, fuenteTexto, _
                                                                      New SizeF(rec.Width - 16, rec.Height))
            ' Centres the text vertically: with Height 20 and a measured height of 13, yy =
            ' floor(3.5) = 3.
            Dim yy As Integer = CInt(Math.Floor((rec.Height - sz.Height) / 2))
            Dim sf As New StringFormat
            pevent.Graphics.DrawString(Me.Text, fuenteTexto, br, New RectangleF(16, yy, sz.Width, rec.Height), sf)
            br.Dispose()
            sf.Dispose()
            ' Dibujar el foco con puntitos
            If Me.Focused AndAlso Me.Enabled Then
                Dim p As New Pen(Color.Black, 1)
                p.DashStyle = Drawing2D.DashStyle.Dot
                rec = New Rectangle(16, yy, CInt(sz.Width), CInt(sz.Height))
                pevent.Graphics.DrawRectangle(p, rec)
                p.Dispose()
            End If

        End Sub

        ''' <summary>
        ''' Unchecks every other RadioButton in the same parent, then checks this one, giving single
        ''' selection across siblings.
        ''' </summary>
        Private Sub Checkear()
            Dim c As Control
            If Me.Parent IsNot Nothing Then
                For Each c In Me.Parent.Controls
                    If TypeOf c Is RadioButton AndAlso c IsNot Me Then
                        Dim r As RadioButton = CType(c, RadioButton)
                        If r.Checked Then r.Checked = False
                    End If
                Next
            End If
            If Not Checked Then Checked = True

        End Sub
    End Class

    ''' <summary>
    ''' Read-only is stored as Enabled = False, so it shares state with Enabled and paints in gray;
    ''' TabStop is dropped too.
    ''' </summary>
    <Description("Describe si el control sólo se puede consultar."), _
        System.ComponentModel.DefaultValue(False)> _
    Friend Property [ReadOnly]() As Boolean
        Get
            Return Not Me.RButton.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.RButton.Enabled = Not Value
            Me.RButton.TabStop = Not Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(20)> _
    Friend Property Altura() As Integer
        Get
            Return RButton.Height
        End Get
        Set(ByVal Value As Integer)
            RButton.Height = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True)> _
    Friend Property CheckedNegrita() As Boolean
        Get
            Return RButton.CheckedNegrita
        End Get
        Set(ByVal Value As Boolean)
            RButton.CheckedNegrita = Value
        End Set
    End Property

    ''' <summary>
    ''' Calls Focus and then Select on the inner button.
    ''' </summary>
    Public Sub Focus()
        RButton.Focus()
        RButton.Select()
    End Sub

    ''' <summary>
    ''' Docking to the top stacks the buttons in their parent; the 20 height matches the Altura
    ''' default.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        RButton.Dock = DockStyle.Top
        RButton.Font = Galvelor.GARRATRA.Controles.Util.Fuente
        RButton.Name = "TextoRadioButtonItem"
        'Todos los items de Texto RadioButtons son del mismo Height
        RButton.Height = 20

    End Sub

    ''' <summary>
    ''' Each of these is re-raised from the inner button with the item as sender.
    ''' </summary>
    Public Event CheckedChanged As EventHandler
    Public Event GotFocus As EventHandler
    Public Event LostFocus As EventHandler

    Private Sub RButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
                        Handles RButton.CheckedChanged
        RaiseEvent CheckedChanged(Me, e)
    End Sub

    Private Sub RButton_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
                            Handles RButton.GotFocus
        RaiseEvent GotFocus(Me, e)
    End Sub

    Private Sub RButton_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
                                Handles RButton.LostFocus
        RaiseEvent LostFocus(Me, e)
    End Sub

End Class
End Namespace
