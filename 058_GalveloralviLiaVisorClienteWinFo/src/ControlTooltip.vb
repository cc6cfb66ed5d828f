' Shows a small text popup placed next to a given rectangle inside a parent control, and a mouse
' click closes it. The constructor stores the text and a 12-pixel Arial font, then measures the
' wrapped text and sizes, places and attaches the control. The Paint handler draws with the same
' centred, word-trimmed format, so the drawn text fits the measured size.
Imports System.Drawing.Drawing2D
Public Class ControlTooltip
#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New(ByVal localitzacioControlAsociat As Rectangle, ByVal parent As Control, ByVal texte As String)
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()
        _texte = texte
        _font = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
        CanviaLocalitzacio(localitzacioControlAsociat, parent)
    End Sub

    Private _texte As String
    Private _font As Font
    Private Sub CanviaLocalitzacio(ByVal localitzacioControlAsociat As Rectangle, ByVal parent As Control)
        ' The wrap width follows the associated rectangle but stays between 200 and 400 pixels: a
        ' width of 150 gives 200, and a width of 600 gives 400.
        Dim ample As Int32 = Math.Min(localitzacioControlAsociat.Width, 400)
        If ample < 200 Then ample = 200
        Dim fr As SizeF
        Using gr As System.Drawing.Graphics = Me.CreateGraphics, sf As StringFormat = ObtenirStringFormat()
            fr = gr.MeasureString(_texte, _font, ample, sf)
        End Using
        Dim r As New Rectangle(localitzacioControlAsociat.Left, localitzacioControlAsociat.Bottom + 10, Convert.ToInt32(fr.Width), Convert.ToInt32(fr.Height))
        ' Adds a 2-pixel margin on each side, which moves the corner 2 up and left and grows each
        ' dimension by 4.
        r.Inflate(2, 2)
        ' Example: with parent.Right 500 and r.Right 480, 480 is above 460, so X moves left by 10
        ' and the right edge lands at 470.
        If r.Right > parent.Right - 40 Then r.X = r.X - (r.Right - parent.Right + 30)
        If r.Bottom > parent.Bottom - 40 Then r.Y = localitzacioControlAsociat.Y - 30
        If r.IntersectsWith(localitzacioControlAsociat) Then r.Y = localitzacioControlAsociat.Y - 10 - r.Height
        parent.SuspendLayout()
        Me.Location = r.Location
        Me.Size = r.Size
        Me.Parent = parent
        parent.ResumeLayout(False)

    End Sub

    Private Sub ControlTooltip_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Me.Dispose()
    End Sub

    Private Sub ControlTooltip_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim gr As System.Drawing.Graphics = e.Graphics
        Try
            Using br As New SolidBrush(Color.Black), sf As StringFormat = ObtenirStringFormat()
                gr.DrawString(_texte, _font, br, _
                            New RectangleF(0, 0, Me.Width, Me.Height), sf)
            End Using
        Catch ex As Exception
            ' A drawing failure hides the popup instead of letting the exception leave Paint.
            Me.Visible = False
        End Try
    End Sub

    Private Function ObtenirStringFormat() As StringFormat
        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.Trimming = StringTrimming.Word
        Return sf
    End Function

#End Region

End Class
