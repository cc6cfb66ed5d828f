Namespace Wizard
    ''' <summary>
    ''' A selected page with style Finish enables the wizard's Finalizar button.
    ''' </summary>
    Public Enum WizardPageStyle
        Standard
        Finish
    End Enum

    ''' <summary>
    ''' Página de un Wizard: un panel que pinta arriba su título, su descripción y la imagen de
    ''' cabecera del asistente.
    ''' </summary>
    Public Class WizardPage
        Inherits Panel

        ''' <summary>
        ''' This is the height in pixels of the white header band. The separator line is drawn at
        ''' this y.
        ''' </summary>
        Private Const KAlturaCabecera As Integer = 64
        Private mTitle As String = ""
        Private mDescription As String = ""
        Private mStyle As WizardPageStyle = WizardPageStyle.Standard

        Public Sub New()
            ' ResizeRedraw repaints the whole header when the width changes. Double buffering
            ' avoids flicker while painting.
            Me.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Property Title() As String
            Get
                Return mTitle
            End Get
            Set(ByVal value As String)
                mTitle = value
                Invalidate()
            End Set
        End Property

        Public Property Description() As String
            Get
                Return mDescription
            End Get
            Set(ByVal value As String)
                mDescription = value
                Invalidate()
            End Set
        End Property

        Public Property Style() As WizardPageStyle
            Get
                Return mStyle
            End Get
            Set(ByVal value As WizardPageStyle)
                mStyle = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' An image is scaled to at most 56 px high while keeping its aspect ratio. For example, a
        ''' 100x200 image gives alto = 56 and anchoImg = 28, so it is drawn at Width-32 and the text
        ''' width shrinks by 32. Math.Max avoids dividing by zero for a zero-height image.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim cabecera As New Rectangle(0, 0, Me.Width, KAlturaCabecera)
            e.Graphics.FillRectangle(Brushes.White, cabecera)
            e.Graphics.DrawLine(SystemPens.ControlDark, 0, KAlturaCabecera, Me.Width, KAlturaCabecera)
            Dim ancho As Integer = Me.Width - 16
            ' The image is drawn only when the direct parent is a Wizard, which is what
            ' WizardPageCollection.InsertItem sets up.
            Dim asistente As Wizard = TryCast(Me.Parent, Wizard)
            If asistente IsNot Nothing AndAlso asistente.HeaderImage IsNot Nothing Then
                Dim img As Image = asistente.HeaderImage
                Dim alto As Integer = Math.Min(img.Height, KAlturaCabecera - 8)
                Dim anchoImg As Integer = CInt(img.Width * alto / Math.Max(img.Height, 1))
                e.Graphics.DrawImage(img, Me.Width - anchoImg - 4, 4, anchoImg, alto)
                ancho -= anchoImg + 4
            End If
            Using negrita As New Font(Me.Font, FontStyle.Bold)
                e.Graphics.DrawString(mTitle, negrita, Brushes.Black, New RectangleF(8, 6, ancho, 18))
            End Using
            ' The description is indented 16 px below the 18 px title line and is clipped to the
            ' rest of the header, 36 px high.
            e.Graphics.DrawString(mDescription, Me.Font, Brushes.Black, New RectangleF(16, 26, ancho - 8, KAlturaCabecera - 28))
        End Sub
    End Class
End Namespace
