' Keeps a crop rectangle that can be rotated, drawn over a PictureBox and stored as four corners
' p1..p4 in the box's current pixel size, and lets the user build, move, resize and read it. The
' mouse handlers build it in stages. A first drag sets the edge p1→p2 while estado is Empty, and
' release moves estado to TwoPoints. A second drag sets the depth at right angles to that edge,
' and release orders the corners and enters FourPoints, where aQuinaPartDelRectEstic routes each
' drag to a move or an edge resize. Each visible change draws the current shape again with XOR
' lines to erase it, then changes the corners, then draws the new shape. getAngleRectangle and
' setAngleRectangle convert between box coordinates and an angle plus a rectangle in image pixels.
Imports Galvelor.Viewer.IInterfaces

Partial Public Class FloatCropZone
    Private p1, p2, p3, p4 As PointF 'Són les coordenades tenint en compte que la imatge de "imagen" té exactament  dimensionsX * dimensionsY
    ''' <summary>
    ''' Stage of the rectangle. Empty means no edge is committed yet, even while a first drag is
    ''' showing p1→p2. TwoPoints means p1→p2 is fixed and the depth is pending. FourPoints means a
    ''' full rectangle that draws with the grid.
    ''' </summary>
    Public estado As StateFloatCrop = StateFloatCrop.Empty
    ''' <summary>
    ''' Zone of the rectangle under the pointer at mouseDown. mouseMove and mouseUp read it for the
    ''' rest of the drag.
    ''' </summary>
    Private estatEditar As zonaDelRectangleCrop

    Private vectorUltimaMod As Point 'Deltax,deltay des que es va començar a moure el rectangle
    ''' <summary>
    ''' Size of the box that p1..p4 are measured in. It is the divisor when points are rescaled on
    ''' resize and converted to image pixels, so it is only updated for a non-zero size.
    ''' </summary>
    Private dimensionsX As Integer
    Private dimensionsY As Integer
    ''' <summary>
    ''' Inclusive limits for every corner after translateH, translateV, rotate, ampliaH and ampliaV.
    ''' While they stay 0, any corner with a positive coordinate counts as out of range and the
    ''' change is reversed.
    ''' </summary>
    Private _MaxWidth, _MaxHeight As Integer
    ''' <summary>
    ''' When False, resetPoints, ampliaH, ampliaV and drag creation do nothing, and
    ''' aQuinaPartDelRectEstic reports edges as Dins, so an edge drag moves the rectangle instead of
    ''' resizing it.
    ''' </summary>
    Private cropRedimensionable As Boolean = True
    ''' <summary>
    ''' Recreated by every Dibuixa_Borra_Rectangle call. LiniaXOR compares a Graphics with this
    ''' object by reference to choose between reversible screen lines and plain drawing.
    ''' </summary>
    Private m_oDrawingSurface As Graphics
    ''' <summary>
    ''' WithEvents so that SizeChanged_pbImage can rescale the corners when the box is resized.
    ''' </summary>
    Private WithEvents _pbImage As PictureBox
    ''' <summary>
    ''' One-shot flag. When True, the next Dibuixa_Borra_Rectangle skips the dark fill outside the
    ''' crop, and that call resets it to False. Most calls here set it just before drawing, because
    ''' the fill is not XOR and would not erase on a second draw.
    ''' </summary>
    Private bExcluirArea As Boolean = False
    ''' <summary>
    ''' Rescales the corners from the old box size to the new one. Example: with the width going
    ''' from 400 to 800, p1.X = 100 becomes 100 * 800 / 400 = 200. sender is read late-bound, so it
    ''' must expose width and height.
    ''' </summary>
    Private Sub SizeChanged_pbImage(ByVal sender As Object, ByVal e As System.EventArgs) Handles _pbImage.SizeChanged
        ' A zero size is skipped. Storing it would make dimensionsX or dimensionsY a zero divisor
        ' in the next rescale and in getAngleRectangle.
        If sender.height <> 0 AndAlso sender.width <> 0 Then
            ' p1 empty means there is no shape yet. p3 empty means only the first edge exists, so
            ' p3 and p4 stay empty rather than being scaled.
            If Not p1.IsEmpty Then
                p1.X = p1.X * sender.width / dimensionsX
                p1.Y = p1.Y * sender.height / dimensionsY
                p2.X = p2.X * sender.width / dimensionsX
                p2.Y = p2.Y * sender.height / dimensionsY
                If Not p3.IsEmpty Then

                    p3.X = p3.X * sender.width / dimensionsX
                    p3.Y = p3.Y * sender.height / dimensionsY
                    p4.X = p4.X * sender.width / dimensionsX
                    p4.Y = p4.Y * sender.height / dimensionsY
                End If
            End If
            ' The new size is stored after scaling, because the ratios above need the old size as
            ' their divisor.
            dimensionsX = sender.width
            dimensionsY = sender.height
        End If
    End Sub

    ''' <summary>
    ''' Upper limit for corner X in the transforms, and for the pointer X during a left or right
    ''' edge drag.
    ''' </summary>
    Public Property MaxWidth() As Integer
        Get
            Return _MaxWidth
        End Get
        Set(ByVal value As Integer)
            _MaxWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Upper limit for corner Y in the transforms.
    ''' </summary>
    Public Property MaxHeight() As Integer
        Get
            Return _MaxHeight
        End Get
        Set(ByVal value As Integer)
            _MaxHeight = value
        End Set
    End Property

    ''' <summary>
    ''' Takes the box's size as the coordinate space for p1..p4 and attaches the SizeChanged handler
    ''' through the WithEvents field.
    ''' </summary>
    Public Sub New(ByRef pbImage As PictureBox)
        _pbImage = pbImage
        m_oDrawingSurface = pbImage.CreateGraphics()
        dimensionsX = pbImage.Width
        dimensionsY = pbImage.Height
    End Sub

    ''' <summary>
    ''' Erases any shape on screen and returns to Empty. It does nothing when resizing is disabled,
    ''' so a fixed crop survives.
    ''' </summary>
    Public Sub resetPoints()
        If cropRedimensionable Then
            If Not estado = StateFloatCrop.Empty Then
                ' This call does not set bExcluirArea first, so unless the flag is already set,
                ' the dark fill outside the current crop is also painted.
                Dibuixa_Borra_Rectangle(getPunts())
            End If
            ' Point.Empty becomes a PointF at (0,0), which IsEmpty tests, and the rest of this
            ' class reads that as "corner not set".
            p1 = Point.Empty
            p2 = Point.Empty
            p3 = Point.Empty
            p4 = Point.Empty
            estado = StateFloatCrop.Empty
        End If
    End Sub

    ''' <summary>
    ''' Stores the edge during the first drag but leaves estado Empty. The next move then takes the
    ''' same branch in DrawZoomWindow2, and mouseUp's Empty case commits it.
    ''' </summary>
    Private Sub temporal2FirstPoints(ByRef p1 As Point, ByRef p2 As Point)
        Me.p1 = p1
        Me.p2 = p2
        p3 = Point.Empty
        p4 = Point.Empty
        estado = StateFloatCrop.Empty
    End Sub

    ''' <summary>
    ''' Sets the depth corner during the second drag. p4 is p3 moved by the vector p2→p1, which
    ''' closes a parallelogram. Example: p1=(0,0), p2=(90,0), p3=(90,60) gives p4=(0,60).
    ''' </summary>
    Private Sub temporal4FirstPoints(ByRef p3 As Point)
        Me.p3 = p3
        p4.X = p3.X + (p1.X - p2.X)
        p4.Y = p3.Y + (p1.Y - p2.Y)
    End Sub

    ''' <summary>
    ''' Commits p1→p2 as the fixed edge and clears p3 and p4, so the next left drag shapes the
    ''' depth.
    ''' </summary>
    Private Sub insert2FirstPoints(ByRef p1 As Point, ByRef p2 As Point)
        Me.p1 = p1
        Me.p2 = p2
        p3 = Point.Empty
        p4 = Point.Empty
        estado = StateFloatCrop.TwoPoints
    End Sub

    ''' <summary>
    ''' Returns the corner beside p2 whose distance from the line p1→p2 matches the pointer's, on
    ''' the pointer's side. Example: p1=(0,0), p2=(100,0), mouse (50,40) gives normal (0,100),
    ''' distance 40, ratio 0.4 and result (100,40).
    ''' </summary>
    Private Function generatePoint3(ByVal posMouse As Point) As Point
        Dim l1, l2 As Double
        Dim p3 As Point
        Dim p1_p2 As Point
        Dim factor As Integer = 1
        Dim percentatge As Double
        Dim p1_p3 As Point
        ' The edge vector. Turning it a quarter turn below gives a normal of the same length, so
        ' dividing by that length turns a distance into a fraction of the edge.
        p1_p2.X = p2.X - p1.X
        p1_p2.Y = p2.Y - p1.Y
        'per si es l'escala 100% se creuen i el program peta, mes endevant han de ser almenys 1 pixel
        If p1_p2.X = 0 And p1_p2.Y = 0 Then
            ' With p1 equal to p2 the normal has zero length and l1 would divide by zero, so the
            ' degenerate corner p2 is returned.
            Return New Point(p2.X, p2.Y)

        End If
        ' Rotates (dx,dy) to (-dy,dx). This is at right angles to p1→p2 and exactly as long.
        p1_p3.X = -p1_p2.Y
        p1_p3.Y = p1_p2.X
        'Si mouse està per damunt de la recta que uneix p1 a p2 llavors perpendicular P3 hi ha per darrera
        'tenen q estar obtuas
        p3.X = p1.X + p1_p3.X
        p3.Y = p1.Y + p1_p3.Y

        ' Each test flips factor when its point lies below the line through p1 and p2 (screen Y
        ' grows downwards). After both tests, factor is 1 when the mouse and the trial corner are
        ' on the same side and -1 when they are not, which points the result towards the mouse.
        If posMouse.Y > (p1.Y + p1_p2.Y * (posMouse.X - p1.X) / p1_p2.X) Then
            factor = factor * -1
        End If
        If p3.Y > (p1.Y + p1_p2.Y * (p3.X - p1.X) / p1_p2.X) Then
            factor = factor * -1
        End If
        'Amb aquest factor sabem si el mouse esta norre... de la recta que passa per P1 i P2
        'calculem la distancia entre punt mouse respecte a la recta P1 i P2
        l1 = Math.Sqrt(((posMouse.X - p1.X) * p1_p3.X + (posMouse.Y - p1.Y) * p1_p3.Y) ^ 2 / (p1_p3.X * p1_p3.X + p1_p3.Y * p1_p3.Y))
        '2nd: calcula la distancia entre P1-P2
        l2 = Math.Sqrt(CDbl(p1_p3.X * p1_p3.X + p1_p3.Y * p1_p3.Y))
        'conseguim un percentatge
        percentatge = l1 / l2 * factor
        'Apliquem el percentatge 
        p3.X = p2.X + p1_p3.X * percentatge
        ' p2 plus the normal scaled by distance divided by edge length places the corner exactly
        ' l1 pixels from the edge, along the perpendicular through p2.
        p3.Y = p2.Y + p1_p3.Y * percentatge
        Return p3
    End Function

    ''' <summary>
    ''' Same closing rule as temporal4FirstPoints: p3 + (p1 - p2). It is used while drawing the
    ''' second-drag preview.
    ''' </summary>
    Private Function generatePoint4(ByRef p1 As Point, ByRef p2 As Point, ByRef p3 As Point) As Point
        Return p3 + (p1 - CType(p2, Size))
    End Function

    ''' <summary>
    ''' Commits the second drag. It derives p4, orders the corners, then erases the outline while
    ''' estado is still TwoPoints, so it is drawn without a grid exactly as it was shown. It then
    ''' switches to FourPoints and draws again, which adds the grid.
    ''' </summary>
    Private Sub insert3Point(ByRef p3 As PointF)
        Dim dib(3) As Point
        Me.p3 = p3
        p4.X = p3.X + (p1.X - p2.X)
        p4.Y = p3.Y + (p1.Y - p2.Y)
        ' After ordering, p1→p2 is the top edge from left to right and the corners run clockwise
        ' on screen. aQuinaPartDelRectEstic relies on this to name edges as Adalt, Dreta, Abaix
        ' and Esquerre.
        ordenaPunts()
        dib = getPunts()
        bExcluirArea = True
        Dibuixa_Borra_Rectangle(dib)
        estado = StateFloatCrop.FourPoints
        bExcluirArea = True
        Dibuixa_Borra_Rectangle(dib)
    End Sub

    ''' <summary>
    ''' Renames the corners so the topmost one starts the walk and the order runs clockwise with Y
    ''' pointing down. Example: (0,0),(0,60),(90,60),(90,0) gives p1=(0,0), p2=(90,0), p3=(90,60),
    ''' p4=(0,60).
    ''' </summary>
    Private Sub ordenaPunts()
        Dim punt As Point
        Dim i, minim, sentit As Integer
        Dim ps(3) As Point
        ps = getPunts()
        ' On a tie for smallest Y, the lower index wins because the test is strict.
        minim = 0
        For i = 1 To 3
            If ps(i).Y < ps(minim).Y Then
                minim = i
            End If
        Next

        ' If the next neighbour of the top corner lies to its left, or lies straight below it
        ' while the other neighbour is to the right, the two neighbours are swapped so the walk
        ' turns clockwise.
        If ps((minim + 1) Mod 4).X < ps(minim).X Then
            punt = ps((minim + 3) Mod 4)
            ps((minim + 3) Mod 4) = ps((minim + 1) Mod 4)
            ps((minim + 1) Mod 4) = punt
        ElseIf ps((minim + 1) Mod 4).X = ps(minim).X AndAlso ps((minim + 3) Mod 4).X > ps(minim).X Then
            punt = ps((minim + 3) Mod 4)
            ps((minim + 3) Mod 4) = ps((minim + 1) Mod 4)
            ps((minim + 1) Mod 4) = punt
        End If

        ' When the previous neighbour is higher than the next one, the walk starts one corner
        ' earlier. p1→p2 is then the top edge, whose far end is the higher of the two edges that
        ' meet at the top corner.
        If ps((minim + 3) Mod 4).Y < ps((minim + 1) Mod 4).Y Then
            sentit = -1
        Else
            sentit = 0
        End If

        ' Adding 4 keeps the index non-negative when sentit is -1 before Mod 4.
        Me.p1 = ps((minim + 4 + sentit) Mod 4)
        Me.p2 = ps((minim + 4 + sentit + 1) Mod 4)
        Me.p3 = ps((minim + 4 + sentit + 2) Mod 4)
        Me.p4 = ps((minim + 4 + sentit + 3) Mod 4)
    End Sub

    ''' <summary>
    ''' Moves the rectangle horizontally through translateH2, erasing before and drawing after. Only
    ''' in FourPoints.
    ''' </summary>
    Public Sub translateH(ByRef val As Integer)
        If estado = StateFloatCrop.FourPoints Then
            Dim p5(3) As Point
            p5 = getPunts()
            bExcluirArea = True
            Dibuixa_Borra_Rectangle(p5) 'Esborrar el vell
            ' If any corner then leaves 0.._MaxWidth or 0.._MaxHeight, translateH2 is called again
            ' with the opposite amount and its result is drawn.
            p5 = translateH2(val)
            If p5(0).Y < 0 OrElse p5(1).Y < 0 OrElse p5(2).Y < 0 OrElse p5(3).Y < 0 _
                    OrElse p5(0).X < 0 OrElse p5(1).X < 0 OrElse p5(2).X < 0 OrElse p5(3).X < 0 _
                    OrElse p5(0).Y > _MaxHeight OrElse p5(1).Y > _MaxHeight OrElse p5(2).Y > _MaxHeight OrElse p5(3).Y > _MaxHeight _
                    OrElse p5(0).X > _MaxWidth OrElse p5(1).X > _MaxWidth OrElse p5(2).X > _MaxWidth OrElse p5(3).X > _MaxWidth Then
                'Avortem operacio
                p5 = translateH2(-val)
            End If
            bExcluirArea = True
            Dibuixa_Borra_Rectangle(p5) 'Pintar el mateix, nou 
        End If
    End Sub

    ''' <summary>
    ''' Vertical counterpart of translateH, with the same range check and reversal through
    ''' translateV2.
    ''' </summary>
    Public Sub translateV(ByRef val As Integer)
        If estado = StateFloatCrop.FourPoints Then
            Dim p5() As Point
            ' Setting the flag before getPunts rather than after has the same effect, because only
            ' Dibuixa_Borra_Rectangle reads it.
            bExcluirArea = True
            p5 = getPunts()
            Dibuixa_Borra_Rectangle(p5) 'Esborrar el vell
            p5 = translateV2(val)
            If p5(0).Y < 0 OrElse p5(1).Y < 0 OrElse p5(2).Y < 0 OrElse p5(3).Y < 0 _
                    OrElse p5(0).X < 0 OrElse p5(1).X < 0 OrElse p5(2).X < 0 OrElse p5(3).X < 0 _
                    OrElse p5(0).Y > _MaxHeight OrElse p5(1).Y > _MaxHeight OrElse p5(2).Y > _MaxHeight OrElse p5(3).Y > _MaxHeight _
                    OrElse p5(0).X > _MaxWidth OrElse p5(1).X > _MaxWidth OrElse p5(2).X > _MaxWidth OrElse p5(3).X > _MaxWidth Then
                'Avortem operacio
                p5 = translateV2(-val)
            End If
            bExcluirArea = True
            Dibuixa_Borra_Rectangle(p5) 'Pintar el mateix, nou
        End If
    End Sub

    ''' <summary>
    ''' Rotates through rotate2 with the same pattern: erase, apply, check every corner against the
    ''' limits, apply the negated angle if needed, then draw.
    ''' </summary>
    Public Sub rotate(ByRef val As Double)
        If estado = StateFloatCrop.FourPoints Then
            Dim p5() As Point
            p5 = getPunts()
            bExcluirArea = True
            Dibuixa_Borra_Rectangle(p5) 'Esborrar el vell
            p5 = rotate2(val)
            If p5(0).Y < 0 OrElse p5(1).Y < 0 OrElse p5(2).Y < 0 OrElse p5(3).Y < 0 _
                    OrElse p5(0).X < 0 OrElse p5(1).X < 0 OrElse p5(2).X < 0 OrElse p5(3).X < 0 _
                    OrElse p5(0).Y > _MaxHeight OrElse p5(1).Y > _MaxHeight OrElse p5(2).Y > _MaxHeight OrElse p5(3).Y > _MaxHeight _
                    OrElse p5(0).X > _MaxWidth OrElse p5(1).X > _MaxWidth OrElse p5(2).X > _MaxWidth OrElse p5(3).X > _MaxWidth Then
                'Avortem operacio
                p5 = rotate2(-val)
            End If

            bExcluirArea = True
            Dibuixa_Borra_Rectangle(p5) 'Pintar el mateix, nou 
        End If
    End Sub

    ''' <summary>
    ''' Resizes along one axis through ampliaH2. Ignored when resizing is disabled or the rectangle
    ''' is not in FourPoints, with the same range check and reversal as the moves.
    ''' </summary>
    Public Sub ampliaH(ByRef val As Integer)
        If Not cropRedimensionable Then
            Exit Sub
        End If

        If estado = StateFloatCrop.FourPoints Then
            bExcluirArea = True
            Dim p5(3) As Point
            p5 = getPunts()
            Dibuixa_Borra_Rectangle(p5) 'Esborrar el vell
            p5 = ampliaH2(val)
            If p5(0).Y < 0 OrElse p5(1).Y < 0 OrElse p5(2).Y < 0 OrElse p5(3).Y < 0 _
                   OrElse p5(0).X < 0 OrElse p5(1).X < 0 OrElse p5(2).X < 0 OrElse p5(3).X < 0 _
                   OrElse p5(0).Y > _MaxHeight OrElse p5(1).Y > _MaxHeight OrElse p5(2).Y > _MaxHeight OrElse p5(3).Y > _MaxHeight _
                   OrElse p5(0).X > _MaxWidth OrElse p5(1).X > _MaxWidth OrElse p5(2).X > _MaxWidth OrElse p5(3).X > _MaxWidth Then
                'Avortem operacio
                p5 = ampliaH2(-val)
            End If
            bExcluirArea = True
            Dibuixa_Borra_Rectangle(p5) 'Pintar el mateix, nou
        End If
    End Sub

    ''' <summary>
    ''' Resizes along the other axis through ampliaV2, with the same limits and reversal as ampliaH.
    ''' It is driven by the Adalt and Abaix drags in mouseMove.
    ''' </summary>
    Public Sub ampliaV(ByRef val As Integer)
        If Not cropRedimensionable Then
            Exit Sub
        End If

        If estado = StateFloatCrop.FourPoints Then
            bExcluirArea = True
            Dim p5(3) As Point
            p5 = getPunts()
            Dibuixa_Borra_Rectangle(p5) 'Esborrar el vell
            p5 = ampliaV2(val)
            If p5(0).Y < 0 OrElse p5(1).Y < 0 OrElse p5(2).Y < 0 OrElse p5(3).Y < 0 _
                    OrElse p5(0).X < 0 OrElse p5(1).X < 0 OrElse p5(2).X < 0 OrElse p5(3).X < 0 _
                    OrElse p5(0).Y > _MaxHeight OrElse p5(1).Y > _MaxHeight OrElse p5(2).Y > _MaxHeight OrElse p5(3).Y > _MaxHeight _
                    OrElse p5(0).X > _MaxWidth OrElse p5(1).X > _MaxWidth OrElse p5(2).X > _MaxWidth OrElse p5(3).X > _MaxWidth Then
                'Avortem operacio
                p5 = ampliaV2(-val)
            End If
            bExcluirArea = True
            Dibuixa_Borra_Rectangle(p5) 'Pintar el mateix, nou
        End If
    End Sub

    ''' <summary>
    ''' Draws, or on a second identical call erases, the shape for the current estado. When g is the
    ''' box's own surface, the lines are reversible, so the same points and state must be drawn
    ''' twice to cancel out. Empty and TwoPoints draw an outline only, and FourPoints adds the grid.
    ''' </summary>
    Public Sub Dibuixa_Borra_Rectangle(ByRef punts() As Point, Optional ByRef g As Graphics = Nothing)
        Try

            ''ahir: cada vegada que es veu la imatge, el cursos passiau fora de la imatge el pictureBOX
            'deixa de seguir apuntant a la imatge
            If m_oDrawingSurface IsNot Nothing Then
                m_oDrawingSurface.Dispose()
            End If
            ' Must be recreated before g defaults to it, because LiniaXOR identifies the box
            ' surface by reference.
            m_oDrawingSurface = _pbImage.CreateGraphics()

            If g Is Nothing Then
                g = m_oDrawingSurface
            End If
            Select Case estado
                Case StateFloatCrop.Empty
                    Dibuixa_Borra_RectangleSenseGraella(punts, g)
                Case StateFloatCrop.TwoPoints
                    Dibuixa_Borra_RectangleSenseGraella(punts, g)
                Case StateFloatCrop.FourPoints
                    Dibuixa_Borra_RectangleGraella(punts, g)
            End Select


            ' The dark fill is not XOR, so it is painted only when the flag is clear. It covers
            ' the whole box minus the polygon of the points from getPunts, not punts.
            If Not bExcluirArea Then
                Dim colorFosc As Color
                Dim regioFora, regioCrop As Region
                Dim cantonades() As Point
                cantonades = getPunts()
                ' The fill needs a polygon, so it is skipped when only the first edge exists.
                If Not cantonades(2).IsEmpty OrElse Not cantonades(3).IsEmpty Then
                    Dim i As Long
                    Dim contorn As System.Drawing.Drawing2D.GraphicsPath
                    Dim temporal(3) As Point
                    Dim tipus(3) As Byte
                    temporal(0) = cantonades(0)
                    temporal(1) = cantonades(1)
                    temporal(2) = cantonades(2)
                    temporal(3) = cantonades(3)
                    Dim bounds As New Rectangle(0, 0, _pbImage.Width, _pbImage.Height)
                    g.DrawRectangle(Pens.Black, bounds)
                    regioFora = New Region(bounds)

                    For i = 0 To 3
                        tipus(i) = 1
                    Next
                    ' Each point is marked with GraphicsPath's line type, so the four corners form
                    ' one closed polygon that becomes the excluded crop region.
                    contorn = New System.Drawing.Drawing2D.GraphicsPath(temporal, tipus)


                    regioCrop = New Region(contorn)
                    regioFora.Exclude(regioCrop)
                    ' Alpha 80 out of 255 darkens the area outside the crop while leaving the
                    ' image visible.
                    colorFosc = Color.FromArgb(80, Color.Black)
                    Dim br As New SolidBrush(colorFosc)
                    g.FillRegion(br, regioFora)
                End If
            End If
            ' Cleared so the next call paints the fill unless a caller sets the flag again.
            bExcluirArea = False

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Draws the outline only. Graphics offers no XOR line mode and gdi32 is not there under Mono,
    ''' so LiniaXOR draws each edge with managed calls.
    ''' </summary>
    Private Sub Dibuixa_Borra_RectangleSenseGraella(ByRef punts() As Point, ByRef m_oDrawingSurface As Graphics)
        ' When punts(2) is empty, only the p1→p2 segment is drawn, which is the first drag stage.
        LiniaXOR(m_oDrawingSurface, punts(0), punts(1), Color.Lime, 2)
        If Not punts(2).IsEmpty Then 'cal que tinguin punts
            LiniaXOR(m_oDrawingSurface, punts(1), punts(2), Color.Lime, 2)
            LiniaXOR(m_oDrawingSurface, punts(2), punts(3), Color.Lime, 2)
            LiniaXOR(m_oDrawingSurface, punts(3), punts(0), Color.Lime, 2)
        End If
    End Sub

    ''' <summary>
    ''' The grid is one line joining the midpoints of p1→p2 and p4→p3, plus two lines parallel
    ''' to p1→p2 at one and two thirds of the way to p4. It reads the fields p1, p2 and p4, not
    ''' punts, so the fields must describe the same corners as punts for the XOR grid to cancel on
    ''' erase. Example: p1=(0,0), p2=(90,0), p4=(0,60) gives (45,0)-(45,60), (0,20)-(90,20) and
    ''' (0,40)-(90,40).
    ''' </summary>
    Private Sub Dibuixa_Borra_RectangleGraella(ByRef punts() As Point, ByRef m_oDrawingSurface As Graphics)
        Dim desplacament As Point
        Dim puntsGraella() As Point

        Dibuixa_Borra_RectangleSenseGraella(punts, m_oDrawingSurface)

        ReDim puntsGraella(5)

        ' The point lies halfway along p1→p2, so the line from it to the same offset from p4
        ' splits the rectangle across its width. It is rounded to whole pixels because Point holds
        ' integers.
        desplacament.X = (p2.X - p1.X) / 2
        desplacament.Y = (p2.Y - p1.Y) / 2

        puntsGraella(0).X = p1.X + desplacament.X
        puntsGraella(0).Y = p1.Y + desplacament.Y

        puntsGraella(1).X = p4.X + desplacament.X
        puntsGraella(1).Y = p4.Y + desplacament.Y

        ' A third of the way along p1→p4, so the two grid lines split the depth into thirds.
        desplacament.X = (p4.X - p1.X) / 3
        desplacament.Y = (p4.Y - p1.Y) / 3

        puntsGraella(2).X = p1.X + desplacament.X
        puntsGraella(2).Y = p1.Y + desplacament.Y

        puntsGraella(3).X = p2.X + desplacament.X
        puntsGraella(3).Y = p2.Y + desplacament.Y

        puntsGraella(4).X = p1.X + desplacament.X * 2
        puntsGraella(4).Y = p1.Y + desplacament.Y * 2


        puntsGraella(5).X = p2.X + desplacament.X * 2
        puntsGraella(5).Y = p2.Y + desplacament.Y * 2

        LiniaXOR(m_oDrawingSurface, puntsGraella(0), puntsGraella(1), Color.Blue, 1)
        LiniaXOR(m_oDrawingSurface, puntsGraella(2), puntsGraella(3), Color.Blue, 1)
        LiniaXOR(m_oDrawingSurface, puntsGraella(4), puntsGraella(5), Color.Blue, 1)
    End Sub

    ''' <summary>
    ''' One dotted XOR line with managed calls. On the box's own surface it is drawn with
    ''' ControlPaint.DrawReversibleLine in screen coordinates, so drawing it again erases it. On the
    ''' Graphics of a Paint the image has just been painted, so the line is simply drawn over it.
    ''' </summary>
    Private Sub LiniaXOR(ByVal g As Graphics, ByVal a As Point, ByVal b As Point, ByVal col As Color, ByVal ample As Integer)
        If g Is Me.m_oDrawingSurface Then
            ControlPaint.DrawReversibleLine(_pbImage.PointToScreen(a), _pbImage.PointToScreen(b), col)
        Else
            Using pen As New Pen(col, ample)
                pen.DashStyle = Drawing2D.DashStyle.Dot
                g.DrawLine(pen, a, b)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Draws an outline with reversible lines in screen coordinates, one colour per edge.
    ''' BorrarRectangleDibuixat2 draws the same lines, so calling it with the same points removes
    ''' this drawing.
    ''' </summary>
    Private Sub DibuixaRectangle2(ByRef punts() As Point)
        Dim extremA, extremB As Point
        extremA = _pbImage.PointToScreen(punts(0))
        extremB = _pbImage.PointToScreen(punts(1))
        ControlPaint.DrawReversibleLine(extremA, extremB, Color.Red)
        If Not punts(2).IsEmpty Then
            extremA = _pbImage.PointToScreen(punts(2))
            ControlPaint.DrawReversibleLine(extremB, extremA, Color.Orange)
            extremB = _pbImage.PointToScreen(punts(3))
            ControlPaint.DrawReversibleLine(extremA, extremB, Color.Black)
            extremA = _pbImage.PointToScreen(punts(0))
            ControlPaint.DrawReversibleLine(extremA, extremB, Color.Black)
        End If
    End Sub

    ''' <summary>
    ''' Identical to DibuixaRectangle2, so calling it on the same points inverts the pixels back.
    ''' </summary>
    Private Sub BorrarRectangleDibuixat2(ByRef punts() As Point)
        Dim extremA, extremB As Point
        extremA = _pbImage.PointToScreen(punts(0))
        extremB = _pbImage.PointToScreen(punts(1))
        ControlPaint.DrawReversibleLine(extremA, extremB, Color.Red)
        If Not punts(2).IsEmpty Then
            extremA = _pbImage.PointToScreen(punts(2))
            ControlPaint.DrawReversibleLine(extremB, extremA, Color.Orange)
            extremB = _pbImage.PointToScreen(punts(3))
            ControlPaint.DrawReversibleLine(extremA, extremB, Color.Black)
            extremA = _pbImage.PointToScreen(punts(0))
            ControlPaint.DrawReversibleLine(extremA, extremB, Color.Black)
        End If
    End Sub

    ''' <summary>
    ''' Starts an edit on a finished rectangle by recording the zone under the pointer. When no
    ''' image is loaded, it does nothing.
    ''' </summary>
    Public Sub mouseDown(ByRef p As Point)
        If _pbImage.Image Is Nothing Then
            Exit Sub
        End If
        If estado <> StateFloatCrop.FourPoints Then
            'Selector de area vell
        Else
            estatEditar = aQuinaPartDelRectEstic(p)
            ' The move offset restarts at zero, so the first mouseMove of a Dins drag translates
            ' by the full distance from dragStart.
            vectorUltimaMod = Point.Empty
            Select Case estatEditar
                Case zonaDelRectangleCrop.Adalt, zonaDelRectangleCrop.Esquerre
                    Dim p5() As Point
                    Dim ptmp As PointF
                    p5 = getPunts()
                    bExcluirArea = True
                    Dibuixa_Borra_Rectangle(p5) 'Esborrar el vell
                    ' For the top or left edge, the opposite corners are swapped (p1 with p3, p2
                    ' with p4). The dragged edge then becomes the p3-p4 or p2-p3 edge, so
                    ' mouseMove can move p3 for every edge. mouseUp puts the corners back in order
                    ' with ordenaPunts.
                    ptmp = p1
                    p1 = p3
                    p3 = ptmp
                    ptmp = p2
                    p2 = p4
                    p4 = ptmp
                    p5 = getPunts()
                    bExcluirArea = True
                    Dibuixa_Borra_Rectangle(p5) 'Pintar el mateix, nou
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Commits the stage built by the drag. A dragStart of (0,0) is treated as "no drag" and
    ''' ignored.
    ''' </summary>
    Public Sub mouseUp(ByVal dragStart As Point)
        If _pbImage.Image Is Nothing Or (dragStart.X = 0 And dragStart.Y = 0) Then
            Exit Sub
        End If
        Select Case estado
            Case StateFloatCrop.FourPoints
                Select Case estatEditar
                    ' This branch runs when the click outside a FourPoints rectangle had no move.
                    ' A moved drag leaves estado Empty through temporal2FirstPoints. The rectangle
                    ' then falls back to its first edge in TwoPoints.
                    Case zonaDelRectangleCrop.Fora
                        If cropRedimensionable Then
                            Dim punts As Point() = getPunts()
                            bExcluirArea = True
                            Dibuixa_Borra_Rectangle(punts) 'Esborrar el vell
                            insert2FirstPoints(punts(0), punts(1))
                            bExcluirArea = True
                            Dibuixa_Borra_Rectangle(getPunts()) 'Pintar el mateix, nou
                        End If
                    Case zonaDelRectangleCrop.Dins
                    Case zonaDelRectangleCrop.Adalt, zonaDelRectangleCrop.Dreta, zonaDelRectangleCrop.Abaix, zonaDelRectangleCrop.Esquerre
                        ' The corners may have been swapped in mouseDown or resized, so they are
                        ' erased, reordered and drawn again in the standard order.
                        Dim p As Point() = New Point(3) {}
                        p = getPunts()
                        bExcluirArea = True
                        Dibuixa_Borra_Rectangle(p)

                        ordenaPunts()
                        p = getPunts()
                        bExcluirArea = True
                        Dibuixa_Borra_Rectangle(p) 'Pintar el mateix, nou
                End Select
            Case StateFloatCrop.TwoPoints
                If cropRedimensionable Then
                    Dim punts As Point() = getPunts()
                    Dim punt As PointF = punts(2)
                    ' The second drag left p3 in place through temporal4FirstPoints. insert3Point
                    ' takes it from that point and rebuilds p4.
                    insert3Point(punt)
                End If
            ' The first drag left p1→p2 in place with estado Empty. Here that edge is committed.
            Case StateFloatCrop.Empty
                If cropRedimensionable Then
                    Dim punts As Point() = getPunts()
                    insert2FirstPoints(punts(0), punts(1))
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Routes left-button drags by stage and zone, and with no button it only updates the cursor.
    ''' dragStart is the press point, so every move is measured from it.
    ''' </summary>
    Public Sub mouseMove(ByVal dragCurrent As Point, ByVal dragStart As Point, ByRef b As MouseButtons)
        If _pbImage.Image Is Nothing Or (dragStart.X = 0 And dragStart.Y = 0) Then
            Exit Sub
        End If
        If b = MouseButtons.Left Then
            If estado <> StateFloatCrop.FourPoints Then
                If cropRedimensionable Then
                    DrawZoomWindow2(dragCurrent, dragStart)
                End If
            Else
                'Mirar en quina part del rectangle  està
                Select Case estatEditar
                    Case zonaDelRectangleCrop.Fora
                        If cropRedimensionable Then
                            DrawZoomWindow2(dragCurrent, dragStart)
                        End If
                    ' Moves by the change since the previous event. Example: start (10,10), then
                    ' (15,10) moves by 5,0 and (18,12) moves by 3,2.
                    Case zonaDelRectangleCrop.Dins
                        bExcluirArea = True
                        translateH(dragCurrent.X - dragStart.X - vectorUltimaMod.X)
                        translateV(dragCurrent.Y - dragStart.Y - vectorUltimaMod.Y)
                        vectorUltimaMod = dragCurrent - dragStart
                    ' dist1 is the current depth |p2p3|, dist2 is the pointer's distance from the
                    ' edge p1p2, and dist3 is the gap between the current p3 and the corner taken
                    ' from the pointer. The sign grows or shrinks the depth by that gap.
                    Case zonaDelRectangleCrop.Adalt, zonaDelRectangleCrop.Abaix
                        bExcluirArea = True
                        Dim pa1, pa2 As PointF
                        Dim dist1, dist2, dist3 As Double
                        pa2.X = p3.X - p2.X
                        pa2.Y = p3.Y - p2.Y
                        dist1 = Math.Sqrt(pa2.X * pa2.X + pa2.Y * pa2.Y)
                        pa1 = generatePoint3(dragCurrent)
                        pa2.X = pa1.X - p2.X
                        pa2.Y = pa1.Y - p2.Y
                        dist2 = Math.Sqrt(pa2.X * pa2.X + pa2.Y * pa2.Y)
                        pa1.X = pa1.X - p3.X
                        pa1.Y = pa1.Y - p3.Y
                        dist3 = Math.Sqrt(pa1.X * pa1.X + pa1.Y * pa1.Y)
                        'Mirem si el punt s'allunga o es redueix de religio la zona seleccionada
                        If dist1 < dist2 Then
                            'Surt de la regio als 4 punts... llavors si redueix a 3 punts
                            'Si allarga no ha de sortir de la regio
                            ampliaV(dist3)
                        Else
                            ampliaV(-dist3)
                        End If
                    ' p2 and p4 are swapped for the measurements so that generatePoint3 works from
                    ' the edge p1→p4. Here dist2 is the current width, dist1 is the pointer's
                    ' distance from that edge, and dist3 is the gap at p3.
                    Case zonaDelRectangleCrop.Dreta, zonaDelRectangleCrop.Esquerre
                        Dim pa1, pa2 As PointF
                        Dim dist1, dist2, dist3 As Double
                        Dim ptmp As PointF
                        ptmp = p4
                        p4 = p2
                        p2 = ptmp
                        pa2.X = p3.X - p2.X
                        pa2.Y = p3.Y - p2.Y
                        dist2 = Math.Sqrt(pa2.X * pa2.X + pa2.Y * pa2.Y)
                        pa1 = generatePoint3(dragCurrent)
                        pa2.X = pa1.X - p2.X
                        pa2.Y = pa1.Y - p2.Y
                        dist1 = Math.Sqrt(pa2.X * pa2.X + pa2.Y * pa2.Y)
                        pa1.X = pa1.X - p3.X
                        pa1.Y = pa1.Y - p3.Y
                        dist3 = Math.Sqrt(pa1.X * pa1.X + pa1.Y * pa1.Y)
                        ' The swap is undone before any redraw, because ampliaH and the erase step
                        ' need the corners in their stored order.
                        ptmp = p4
                        p4 = p2
                        p2 = ptmp
                        ' A pointer outside 0.._MaxWidth stops the resize for this event.
                        If dragCurrent.X < 0 Then
                            Exit Sub
                        End If
                        If dragCurrent.X > _MaxWidth Then
                            Exit Sub
                        End If
                        'Mirem si el punt s'allunga o es redueix de religio la zona seleccionada
                        If dist2 < dist1 Then
                            'Surt de la regio als 4 punts... llavors si redueix a 3 punts
                            'Si allarga no ha de sortir de la regio
                            ampliaH(dist3)
                        Else
                            ampliaH(-dist3)
                        End If
                End Select
            End If

        ElseIf b = MouseButtons.None Then
            ' Pintar cursos diferent depenent si es en un borde, dins de l'area, fora etc...
            If estado = StateFloatCrop.FourPoints Then
                ' Cursor hints: a hand for a move, arrows for edges, and the default arrow
                ' outside.
                Select Case aQuinaPartDelRectEstic(dragCurrent)
                    Case zonaDelRectangleCrop.Fora
                        _pbImage.Cursor = System.Windows.Forms.Cursors.Arrow
                    Case zonaDelRectangleCrop.Dins
                        _pbImage.Cursor = System.Windows.Forms.Cursors.Hand
                    Case zonaDelRectangleCrop.Abaix, zonaDelRectangleCrop.Adalt
                        _pbImage.Cursor = System.Windows.Forms.Cursors.SizeNS
                    Case zonaDelRectangleCrop.Esquerre
                        _pbImage.Cursor = System.Windows.Forms.Cursors.SizeWE
                    Case zonaDelRectangleCrop.Dreta
                        _pbImage.Cursor = System.Windows.Forms.Cursors.SizeWE
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the rubber-band preview during the first or second drag by erasing the previous
    ''' preview and drawing the new one. Nothing happens until the pointer leaves the press point.
    ''' </summary>
    Private Sub DrawZoomWindow2(ByVal dragCurrent As Point, ByVal dragStart As Point)
        'Esborrem l'antic trencant les agulles i posem un de nou
        If dragCurrent.X <> dragStart.X OrElse dragCurrent.Y <> dragStart.Y Then
            ' Empty or FourPoints: the drag defines a new first edge from dragStart to the
            ' pointer, and estado becomes Empty.
            If estado = StateFloatCrop.Empty Or estado = StateFloatCrop.FourPoints Then
                Dim p5() As Point
                p5 = New Point(3) {}
                p5 = getPunts()
                bExcluirArea = True
                Dibuixa_Borra_Rectangle(p5) 'Esborrar el vell
                temporal2FirstPoints(dragStart, dragCurrent)
                p5 = getPunts()
                bExcluirArea = True
                Dibuixa_Borra_Rectangle(p5) 'Pintar el mateix, nou
            Else
                ' TwoPoints: the preview is the fixed edge plus a depth taken from the pointer. It
                ' is drawn from a local array and stored afterwards through temporal4FirstPoints,
                ' so the next move erases exactly what was shown.
                Dim dragStart2(3) As Point
                Dim dragCurrent2(3) As Point
                dragStart2 = getPunts()
                bExcluirArea = True
                Dibuixa_Borra_Rectangle(dragStart2) 'Esborrar el vell
                dragStart2(2) = generatePoint3(dragCurrent)
                dragCurrent2(0) = dragStart2(0)
                dragCurrent2(1) = dragStart2(1)
                dragCurrent2(2) = dragStart2(2)
                dragCurrent2(3) = generatePoint4(dragStart2(0), dragStart2(1), dragStart2(2))

                bExcluirArea = True
                Dibuixa_Borra_Rectangle(dragCurrent2) 'Pintar el mateix, nou
                temporal4FirstPoints(dragStart2(2))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Classifies a point against the ordered rectangle, testing the edges in the order Adalt,
    ''' Dreta, Abaix, Esquerre. A point counts as near an edge when it is closer than the edge
    ''' length to both ends and within 5 pixels of the line. Otherwise, lying on the other side of
    ''' any edge from the centre means Fora, and passing all four edges means Dins.
    ''' </summary>
    Private Function aQuinaPartDelRectEstic(ByRef posMouse As Point) As zonaDelRectangleCrop
        Dim vect As Point
        Dim signe As Integer
        Dim distRecta As Double
        Dim precissio As Integer = 5

        Dim centreApunt As Point
        ' The midpoint of the diagonal p1-p3 is the centre, used as the reference for the inside
        ' of each edge.
        centreApunt.X = (p1.X + p3.X) / 2
        centreApunt.Y = (p1.Y + p3.Y) / 2
        Dim l1, l2 As Double
        Dim p1_p2 As Point
        p1_p2.X = p2.X - p1.X
        p1_p2.Y = p2.Y - p1.Y
        Dim perpendicular As Point
        perpendicular.X = -p1_p2.Y
        perpendicular.Y = p1_p2.X
        ' |(pos-p1)·n| / |n| is the distance from the pointer to the line. l2 is |n|, which equals
        ' the edge length.
        distRecta = Math.Sqrt(((posMouse.X - p1.X) * perpendicular.X + (posMouse.Y - p1.Y) * perpendicular.Y) ^ 2 / (perpendicular.X * perpendicular.X + perpendicular.Y * perpendicular.Y))
        l2 = Math.Sqrt(CDbl(perpendicular.X * perpendicular.X + perpendicular.Y * perpendicular.Y))
        vect.X = p1.X - posMouse.X
        vect.Y = p1.Y - posMouse.Y
        l1 = Math.Sqrt(CDbl(vect.X * vect.X + vect.Y * vect.Y))
        ' Example: for edge (0,0)-(100,0), (50,3) is about 50 from each end and 3 from the line,
        ' so it is Adalt. (50,-20) is 20 from the line, and lies on the opposite side from a
        ' centre at (50,30), so it is Fora.
        If l1 < l2 Then
            vect.X = p2.X - posMouse.X
            vect.Y = p2.Y - posMouse.Y
            l1 = Math.Sqrt(CDbl(vect.X * vect.X + vect.Y * vect.Y))
            If l1 < l2 Then
                If distRecta < precissio Then
                    If cropRedimensionable Then
                        Return zonaDelRectangleCrop.Adalt
                    Else
                        Return zonaDelRectangleCrop.Dins
                    End If

                End If
            End If
        End If

        ' Same above-or-below test as in generatePoint3. signe ends at -1 only when the pointer
        ' and the centre lie on opposite sides of the edge line.
        signe = 1
        If posMouse.Y > (p1.Y + p1_p2.Y * (posMouse.X - p1.X) / p1_p2.X) Then
            signe = signe * -1
        End If
        If centreApunt.Y > (p1.Y + p1_p2.Y * (centreApunt.X - p1.X) / p1_p2.X) Then
            signe = signe * -1
        End If

        'Si no hem trobat que està aprop d'algun costat del rectangle,
        ' mirem si està dins de la area
        If signe = -1 Then
            Return zonaDelRectangleCrop.Fora
        End If
        ' The same tests are repeated for edge p2→p3. p1_p2 is reused to hold this edge's vector.
        p1_p2.X = p3.X - p2.X
        p1_p2.Y = p3.Y - p2.Y
        perpendicular.X = -p1_p2.Y
        perpendicular.Y = p1_p2.X
        distRecta = Math.Sqrt(((posMouse.X - p2.X) * perpendicular.X + (posMouse.Y - p2.Y) * perpendicular.Y) ^ 2 / (perpendicular.X * perpendicular.X + perpendicular.Y * perpendicular.Y))
        l2 = Math.Sqrt(CDbl(perpendicular.X * perpendicular.X + perpendicular.Y * perpendicular.Y))
        vect.X = p2.X - posMouse.X
        vect.Y = p2.Y - posMouse.Y
        l1 = Math.Sqrt(CDbl(vect.X * vect.X + vect.Y * vect.Y))
        If l1 < l2 Then
            vect.X = p3.X - posMouse.X
            vect.Y = p3.Y - posMouse.Y
            l1 = Math.Sqrt(CDbl(vect.X * vect.X + vect.Y * vect.Y))
            If l1 < l2 Then
                If distRecta < precissio Then
                    If cropRedimensionable Then
                        Return zonaDelRectangleCrop.Dreta
                    Else
                        Return zonaDelRectangleCrop.Dins
                    End If
                End If
            End If
        End If
        signe = 1
        If posMouse.Y > (p2.Y + p1_p2.Y * (posMouse.X - p2.X) / p1_p2.X) Then
            signe = signe * -1
        End If
        If centreApunt.Y > (p2.Y + p1_p2.Y * (centreApunt.X - p2.X) / p1_p2.X) Then
            signe = signe * -1
        End If

        'Si no hem trobat que està aprop d'algun costat del rectangle,
        ' mirem si està dins de la area
        If signe = -1 Then
            Return zonaDelRectangleCrop.Fora
        End If
        ' Edge p3→p4, reported as Abaix.
        p1_p2.X = p4.X - p3.X
        p1_p2.Y = p4.Y - p3.Y
        perpendicular.X = -p1_p2.Y
        perpendicular.Y = p1_p2.X
        distRecta = Math.Sqrt(((posMouse.X - p3.X) * perpendicular.X + (posMouse.Y - p3.Y) * perpendicular.Y) ^ 2 / (perpendicular.X * perpendicular.X + perpendicular.Y * perpendicular.Y))
        l2 = Math.Sqrt(CDbl(perpendicular.X * perpendicular.X + perpendicular.Y * perpendicular.Y))
        vect.X = p3.X - posMouse.X
        vect.Y = p3.Y - posMouse.Y
        l1 = Math.Sqrt(CDbl(vect.X * vect.X + vect.Y * vect.Y))
        If l1 < l2 Then
            vect.X = p4.X - posMouse.X
            vect.Y = p4.Y - posMouse.Y
            l1 = Math.Sqrt(CDbl(vect.X * vect.X + vect.Y * vect.Y))
            If l1 < l2 Then
                If distRecta < precissio Then
                    If cropRedimensionable Then
                        Return zonaDelRectangleCrop.Abaix
                    Else
                        Return zonaDelRectangleCrop.Dins
                    End If
                End If
            End If
        End If


        signe = 1
        If posMouse.Y > (p3.Y + p1_p2.Y * (posMouse.X - p3.X) / p1_p2.X) Then
            signe = signe * -1
        End If
        If centreApunt.Y > (p3.Y + p1_p2.Y * (centreApunt.X - p3.X) / p1_p2.X) Then
            signe = signe * -1
        End If

        'Si no hem trobat que està aprop d'algun costat del rectangle,
        ' mirem si està dins de la area
        If signe = -1 Then
            Return zonaDelRectangleCrop.Fora
        End If

        'Una ultima linea
        p1_p2.X = p1.X - p4.X
        ' Edge p4→p1, reported as Esquerre.
        p1_p2.Y = p1.Y - p4.Y
        perpendicular.X = -p1_p2.Y
        perpendicular.Y = p1_p2.X
        distRecta = Math.Sqrt(((posMouse.X - p4.X) * perpendicular.X + (posMouse.Y - p4.Y) * perpendicular.Y) ^ 2 / (perpendicular.X * perpendicular.X + perpendicular.Y * perpendicular.Y))
        l2 = Math.Sqrt(CDbl(perpendicular.X * perpendicular.X + perpendicular.Y * perpendicular.Y))
        vect.X = p4.X - posMouse.X
        vect.Y = p4.Y - posMouse.Y
        l1 = Math.Sqrt(CDbl(vect.X * vect.X + vect.Y * vect.Y))
        If l1 < l2 Then
            vect.X = p1.X - posMouse.X
            vect.Y = p1.Y - posMouse.Y
            l1 = Math.Sqrt(CDbl(vect.X * vect.X + vect.Y * vect.Y))
            If l1 < l2 Then
                If distRecta < precissio Then
                    If cropRedimensionable Then
                        Return zonaDelRectangleCrop.Esquerre
                    Else
                        Return zonaDelRectangleCrop.Dins
                    End If
                End If
            End If
        End If


        signe = 1
        If posMouse.Y > (p4.Y + p1_p2.Y * (posMouse.X - p4.X) / p1_p2.X) Then
            signe = signe * -1
        End If
        If centreApunt.Y > (p4.Y + p1_p2.Y * (centreApunt.X - p4.X) / p1_p2.X) Then
            signe = signe * -1
        End If

        'Si no hem trobat que està aprop d'algun costat del rectangle,
        ' mirem si està dins de la area
        If signe = -1 Then
            Return zonaDelRectangleCrop.Fora
        End If
        ' Inside all four edge lines and not near any edge.
        Return zonaDelRectangleCrop.Dins
    End Function

    ''' <summary>
    ''' Returns the crop in image pixels: the angle of p1→p2 in degrees, counterclockwise positive,
    ''' and a rectangle whose origin is p1 and whose sides are the lengths of p1→p2 and p1→p4. It
    ''' returns 0 and Rectangle.Empty when p4 is not set.
    ''' </summary>
    Public Sub getAngleRectangle(ByRef angle As Double, ByRef rect As Rectangle)
        Try
            Dim vec As PointF
            If p4.IsEmpty Then
                angle = 0
                rect = Rectangle.Empty
                Exit Sub
            End If

            ' The vectors are scaled from box size to image size per axis. Example: a box 400 wide
            ' over an image 1600 wide multiplies X by 4.
            vec.X = (p2.X - p1.X) * _pbImage.Image.Width / dimensionsX
            vec.Y = (p2.Y - p1.Y) * _pbImage.Image.Height / dimensionsY
            ' Negated because screen Y grows downwards. Example: p1→p2 = (100,-100) gives Atan2 =
            ' -45° and an angle of 45.
            angle = -(Math.Atan2(vec.Y, vec.X) * 180 / Math.PI)
            rect.X = p1.X * _pbImage.Image.Width / dimensionsX
            rect.Y = p1.Y * _pbImage.Image.Height / dimensionsY
            ' Width and Height are integers, so the lengths are rounded to whole pixels.
            rect.Width = Math.Sqrt(vec.X * vec.X + vec.Y * vec.Y)
            vec.X = (p4.X - p1.X) * _pbImage.Image.Width / dimensionsX
            vec.Y = (p4.Y - p1.Y) * _pbImage.Image.Height / dimensionsY
            rect.Height = Math.Sqrt(vec.X * vec.X + vec.Y * vec.Y)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Inverse of getAngleRectangle. It builds the four corners from an image-space angle and
    ''' rectangle, erases any current shape and draws the result in FourPoints. It does nothing
    ''' without an image and does not check cropRedimensionable.
    ''' </summary>
    Public Sub setAngleRectangle(ByVal angle As Double, ByVal rect As Rectangle)
        Try
            If _pbImage Is Nothing OrElse _pbImage.Image Is Nothing Then
                Exit Sub
            End If
            ' Undoes the sign change made in getAngleRectangle, so the angle again follows screen
            ' axes with Y pointing down.
            angle = -angle
            If Not estado = StateFloatCrop.Empty Then
                Dim p5() As Point
                p5 = getPunts()
                bExcluirArea = True
                Dibuixa_Borra_Rectangle(p5)
            End If

            p1.X = rect.X * dimensionsX / _pbImage.Image.Width
            p1.Y = rect.Y * dimensionsY / _pbImage.Image.Height

            ' The cosine and sine are scaled per axis after the direction is taken, so the corners
            ' follow the box's own X and Y scales.
            p2.X = Math.Cos(angle * Math.PI / 180) * rect.Width * dimensionsX / _pbImage.Image.Width + p1.X
            p2.Y = Math.Sin(angle * Math.PI / 180) * rect.Width * dimensionsY / _pbImage.Image.Height + p1.Y

            p4.X = Math.Cos((angle + 90) * Math.PI / 180) * rect.Height * dimensionsX / _pbImage.Image.Width + p1.X
            p4.Y = Math.Sin((angle + 90) * Math.PI / 180) * rect.Height * dimensionsY / _pbImage.Image.Height + p1.Y

            ' The fourth corner closes the parallelogram. Example: angle 0, rect (10,20,100,50),
            ' image the same size as the box: p1=(10,20), p2=(110,20), p4=(10,70), p3=(110,70).
            p3.X = p2.X - p1.X + p4.X
            p3.Y = p2.Y - p1.Y + p4.Y

            estado = StateFloatCrop.FourPoints
            Dim p6() As Point
            p6 = getPunts()
            bExcluirArea = True
            Dibuixa_Borra_Rectangle(p6)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Takes effect on the next call of each gated method. A rectangle already shown stays on
    ''' screen.
    ''' </summary>
    Public Sub setCropRedimensionable(ByVal val As Boolean)
        Me.cropRedimensionable = val
    End Sub

End Class
