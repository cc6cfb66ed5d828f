''' <summary>
''' Corner geometry of the floating crop zone: the corners as Points and the moves, rotation and
''' resizes that translateH/V, rotate and ampliaH/V apply (and roll back with the opposite value).
''' </summary>
Partial Public Class FloatCropZone

    ''' <summary>The four corners p1..p4, rounded to whole pixels.</summary>
    Public Function getPunts() As Point()
        Return New Point() {Point.Round(p1), Point.Round(p2), Point.Round(p3), Point.Round(p4)}
    End Function

    Private Function translateH2(ByVal val As Integer) As Point()
        p1.X += val : p2.X += val : p3.X += val : p4.X += val
        Return getPunts()
    End Function

    Private Function translateV2(ByVal val As Integer) As Point()
        p1.Y += val : p2.Y += val : p3.Y += val : p4.Y += val
        Return getPunts()
    End Function

    ''' <summary>Turns the corners val degrees around the centre of the zone.</summary>
    Private Function rotate2(ByVal val As Double) As Point()
        Dim cx As Single = (p1.X + p3.X) / 2
        Dim cy As Single = (p1.Y + p3.Y) / 2
        Dim cos As Double = Math.Cos(val * Math.PI / 180)
        Dim sin As Double = Math.Sin(val * Math.PI / 180)
        p1 = Gira(p1, cx, cy, cos, sin)
        p2 = Gira(p2, cx, cy, cos, sin)
        p3 = Gira(p3, cx, cy, cos, sin)
        p4 = Gira(p4, cx, cy, cos, sin)
        Return getPunts()
    End Function

    Private Shared Function Gira(ByVal p As PointF, ByVal cx As Single, ByVal cy As Single, ByVal cos As Double, ByVal sin As Double) As PointF
        Return New PointF(CSng(cx + (p.X - cx) * cos - (p.Y - cy) * sin), CSng(cy + (p.X - cx) * sin + (p.Y - cy) * cos))
    End Function

    ''' <summary>Lengthens the p1→p2 side by val pixels (p2 and p3 move).</summary>
    Private Function ampliaH2(ByVal val As Integer) As Point()
        Dim u As PointF = Unitari(p1, p2)
        p2 = New PointF(p2.X + u.X * val, p2.Y + u.Y * val)
        p3 = New PointF(p3.X + u.X * val, p3.Y + u.Y * val)
        Return getPunts()
    End Function

    ''' <summary>Lengthens the p1→p4 side by val pixels (p4 and p3 move).</summary>
    Private Function ampliaV2(ByVal val As Integer) As Point()
        Dim u As PointF = Unitari(p1, p4)
        p4 = New PointF(p4.X + u.X * val, p4.Y + u.Y * val)
        p3 = New PointF(p3.X + u.X * val, p3.Y + u.Y * val)
        Return getPunts()
    End Function

    Private Shared Function Unitari(ByVal a As PointF, ByVal b As PointF) As PointF
        Dim l As Double = Math.Sqrt((b.X - a.X) ^ 2 + (b.Y - a.Y) ^ 2)
        If l = 0 Then Return PointF.Empty
        Return New PointF(CSng((b.X - a.X) / l), CSng((b.Y - a.Y) / l))
    End Function

End Class
