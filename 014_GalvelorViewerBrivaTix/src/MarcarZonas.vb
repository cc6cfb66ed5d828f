''' <summary>
''' Zonas marcadas sobre la imagen del PictureBox: cada zona guarda su rectángulo en píxeles de la
''' imagen, un nombre y un color, y se dibuja en el Paint del PictureBox a la escala en que se muestra.
''' </summary>
Public Class MarcarZonas

    Private Class Zona
        Public Rect As Rectangle
        Public Nom As String
        Public Col As Color
    End Class

    Private Shared ReadOnly colores() As Color = {Color.Red, Color.Blue, Color.Green, Color.Orange, Color.Magenta, Color.DarkCyan, Color.Brown, Color.Purple}
    Private WithEvents _pbImage As PictureBox
    Private _zonas As New List(Of Zona)

    Public Sub New(ByVal pbImage As PictureBox)
        _pbImage = pbImage
    End Sub

    ''' <summary>
    ''' Añade la zona seleccionada (zrect, en coordenadas del PictureBox). Devuelve su color y su
    ''' rectángulo en píxeles de la imagen.
    ''' </summary>
    Public Sub insertarRectangle(ByVal zrect As Rectangle, ByRef nom As String, ByRef col As Color, ByRef rect As Rectangle)
        rect = AImagen(zrect)
        col = Afegir(rect, nom)
        _pbImage.Invalidate()
    End Sub

    ''' <summary>
    ''' Añade varias zonas. Con doyDimensionesOrig los rectángulos vienen en píxeles de la imagen;
    ''' si no, en coordenadas del PictureBox.
    ''' </summary>
    Public Function insertarRectangles(ByVal rects As Rectangle(), ByVal noms As String(), ByVal doyDimensionesOrig As Boolean) As Color()
        Dim cols(rects.Length - 1) As Color
        For i As Integer = 0 To rects.Length - 1
            Dim r As Rectangle = rects(i)
            If Not doyDimensionesOrig Then r = AImagen(r)
            Dim nom As String = String.Empty
            If noms IsNot Nothing AndAlso i < noms.Length Then nom = noms(i)
            cols(i) = Afegir(r, nom)
        Next
        _pbImage.Invalidate()
        Return cols
    End Function

    Public Sub insertarRectangles(ByVal rects As Rectangle())
        insertarRectangles(rects, Nothing, True)
    End Sub

    Public Sub eliminarRectangle(ByVal pos As Integer)
        _zonas.RemoveAt(pos)
        _pbImage.Invalidate()
    End Sub

    Public Sub reset()
        _zonas.Clear()
        _pbImage.Invalidate()
    End Sub

    Private Function Afegir(ByVal rect As Rectangle, ByVal nom As String) As Color
        Dim z As New Zona
        z.Rect = rect
        z.Nom = nom
        z.Col = colores(_zonas.Count Mod colores.Length)
        _zonas.Add(z)
        Return z.Col
    End Function

    ''' <summary>Factores imagen / PictureBox (1 si no hay imagen o el PictureBox no tiene tamaño).</summary>
    Private Sub Factores(ByRef fx As Double, ByRef fy As Double)
        fx = 1 : fy = 1
        If _pbImage.Image Is Nothing OrElse _pbImage.Width = 0 OrElse _pbImage.Height = 0 Then Exit Sub
        fx = _pbImage.Image.Width / _pbImage.Width
        fy = _pbImage.Image.Height / _pbImage.Height
    End Sub

    Private Function AImagen(ByVal r As Rectangle) As Rectangle
        Dim fx, fy As Double
        Factores(fx, fy)
        Return New Rectangle(CInt(r.X * fx), CInt(r.Y * fy), CInt(r.Width * fx), CInt(r.Height * fy))
    End Function

    Private Sub pbImage_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles _pbImage.Paint
        If _zonas.Count = 0 OrElse _pbImage.Image Is Nothing Then Exit Sub
        Dim fx, fy As Double
        Factores(fx, fy)
        For Each z As Zona In _zonas
            Dim r As New Rectangle(CInt(z.Rect.X / fx), CInt(z.Rect.Y / fy), CInt(z.Rect.Width / fx), CInt(z.Rect.Height / fy))
            Using p As New Pen(z.Col, 2)
                e.Graphics.DrawRectangle(p, r)
            End Using
            If Not String.IsNullOrEmpty(z.Nom) Then
                Using b As New SolidBrush(z.Col)
                    e.Graphics.DrawString(z.Nom, SystemFonts.DefaultFont, b, r.X + 2, r.Y + 2)
                End Using
            End If
        Next
    End Sub

End Class
