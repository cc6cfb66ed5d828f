Imports Galvelor.alviLia.Visor.Negocio
Imports System.Drawing
Imports Galvelor.alviLia.Visor.ObjectesGrafics
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Public Class SuperficieGrafica

    'Clases
    Private _aplicacio As Negocio.Aplicacion
    Private _factorZoom As Double = 0.5    'Porcentaje de zoom de la Superficie gráfica
    Private _tipusZoomAjustament As eTipusZoomAjustament
    Private _objectesPagina As ObjectesPagina
    Private _paginaAnt As Pagina
    ''' <summary>
    ''' This must be called before Pagina, ShowPagina, ZoomAjustar or the hit tests, which use
    ''' _objectesPagina.
    ''' </summary>
    Public Sub Inicialitza(app As Negocio.Aplicacion)
        _aplicacio = app
        _objectesPagina = New ObjectesPagina(_aplicacio)
    End Sub

    Public ReadOnly Property Pagina() As Pagina
        Get
            Return _objectesPagina.Pagina()
        End Get
    End Property

    Private Sub usrSuperficie_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try

            Dim g As Graphics = e.Graphics

            ' Until Inicialitza has run, painting draws nothing.
            If _objectesPagina Is Nothing Then Exit Sub

            ' The scroll area is recalculated before AutoScrollPosition is read, so the offset
            ' matches the current zoom.
            CalcularScrollBars(g)

            ' AutoScrollPosition is negative when scrolled, so translating by it moves the page up
            ' and left.
            Dim p As Point = Me.AutoScrollPosition
            ' The translation is set before the scale. With the default prepend order the scroll
            ' offset then stays in device pixels and is not multiplied by the zoom.
            g.TranslateTransform(p.X, p.Y)

            ' Se calcula la relación de zoom en función de la resolución de la pantalla
            ' La resolución puede variar de un ordenador a otro, y podría ser un valor superior a 96 dpi
            ' Así aseguramos que el zoom 1 corresponde a la resolución real del monitor
            g.ScaleTransform(CType(g.DpiX / _objectesPagina.ResolucioX * Zoom, Single), CType(g.DpiY / _objectesPagina.ResolucioY * Zoom, Single))

            g.SmoothingMode = SmoothingMode.AntiAlias

            ' TextRenderingHint.AntiAliasGridFit fa malbé amb imatges de fons amb caixa de text per damunt.
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias   ' Activación de suavizado de texto
            '   AntiAliasGridFit : Es el typo de renderizado que Windows 7 utilitza per visualitzar text en alta resolució

            _objectesPagina.DrawGrid(g)

            Try
                _objectesPagina.LlistaObjectes.PintaObjectes(g)

            Catch ex As Exception
                _objectesPagina.LlistaObjectes.PintaObjectes(g)
            End Try

        Catch ex As Exception
            MsgBox("Error pintando superficie gráfica: " & ex.ToString, MsgBoxStyle.Critical)
        End Try

    End Sub


    Protected Overridable Sub CalcularScrollBars(g As Graphics)
        ' Cálculo del máximo tamaño de desplazamiento
        Dim docRect As Rectangle

        'Convertimos el tamaño de la pagina en pixels, considerando la resolución del gráfico
        docRect = ObjectesPagina.ConvertToPixels(_objectesPagina.RectangleSuperficie, g.DpiX, g.DpiY)

        'Aplicamos el zoom al rectangulo del documento
        docRect = ZoomRectangle(docRect)

        ' Evitem masses repaints
        If Me.AutoScrollMinSize.Height <> docRect.Height OrElse Me.AutoScrollMinSize.Width() <> docRect.Width Then

            ' The scroll area becomes the zoomed page size in pixels.
            Me.AutoScrollMinSize = New Size(docRect.Width, docRect.Height)

        End If
    End Sub

    Protected Function ZoomRectangle(originalRect As Rectangle) As Rectangle
        ' The implicit Double to Integer conversion rounds half to even, so 1275 * 0.5 = 637.5
        ' becomes 638.
        Return New Rectangle(originalRect.X * Zoom, originalRect.Y * Zoom, originalRect.Width * Zoom, originalRect.Height * Zoom)
    End Function

    <Browsable(False)>
    Public Property Zoom() As Double
        Get
            Return (_factorZoom)
        End Get
        Set(value As Double)
            ' A manual zoom cancels auto-fit, so a later Resize does not overwrite it.
            _tipusZoomAjustament = eTipusZoomAjustament.CapAjustament
            CanviarFactorZoom(value)
        End Set
    End Property


    Public Sub ZoomAjustar(tipusZoom As eTipusZoomAjustament)
        Dim docRect As Rectangle
        Dim factorH As Double
        Dim factorV As Double
        Dim g As Graphics
        Dim marge As Integer = 20

        g = Me.CreateGraphics()
        ' The fit mode is stored before the switch, so Resize refits with it. CapAjustament only
        ' clears the mode and leaves the zoom as it is.
        _tipusZoomAjustament = tipusZoom

        'Convertimos el tamaño de la pagina en pixels, considerando la resolución del gráfico
        docRect = ObjectesPagina.ConvertToPixels(_objectesPagina.RectangleSuperficie, g.DpiX, g.DpiY)
        g.Dispose()

        'Factor de amplada i alçada en funció de dimens. de la Superficie gràfica
        factorH = CType(Me.Width, Double) / CType(docRect.Width, Double)
        factorV = CType(Me.Height, Double) / CType(docRect.Height, Double)

        Select Case tipusZoom
            Case eTipusZoomAjustament.CapAjustament
                Exit Sub
            Case eTipusZoomAjustament.AjustarAlcada
                ' The 20 px margin leaves room for a scrollbar when the other dimension will
                ' overflow. This case scales by the control width.
                If factorV > factorH Then
                    marge = 0
                Else
                    marge = 20
                End If
                CanviarFactorZoom((CType(Me.Width, Double) - marge) / CType(docRect.Width, Double))
            Case eTipusZoomAjustament.AjustarAmplada
                ' This case scales by the control height.
                If factorH > factorV Then
                    marge = 0
                Else
                    marge = 20
                End If
                CanviarFactorZoom((CType(Me.Height, Double) - marge) / CType(docRect.Height, Double))
            Case eTipusZoomAjustament.AjustarPagina
                ' The smaller factor is used so the whole page fits. In the example above the
                ' height gives 0.3.
                If factorH > factorV Then
                    CanviarFactorZoom(CType(Me.Height, Double) / CType(docRect.Height, Double))
                Else
                    CanviarFactorZoom(CType(Me.Width, Double) / CType(docRect.Width, Double))
                End If
        End Select
    End Sub

    Private Sub CanviarFactorZoom(ByVal factorZoom As Double)
        Dim zoomChanged As Boolean = factorZoom <> _factorZoom
        ' The zoom is clamped to the range 0.05 to 10. A request of 12 stores 10, and one of 0.01
        ' stores 0.05.
        If factorZoom > 0.05 Then
            If factorZoom < 10 Then
                _factorZoom = factorZoom
            Else
                _factorZoom = 10
            End If
        Else
            _factorZoom = 0.05
        End If

        If zoomChanged Then
            Me.Invalidate()
        End If
    End Sub

    Public Sub New()

        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

        ' Doing all painting in WM_PAINT with double buffering avoids flicker. ResizeRedraw
        ' repaints the whole control on every resize.
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)

        _tipusZoomAjustament = eTipusZoomAjustament.CapAjustament
        _paginaAnt = Nothing

    End Sub

    Public Function ShowPagina(pagina As Pagina) As Boolean
        If _objectesPagina.GenerarObjectesGrafics(pagina, True, _aplicacio.Propietats.MostrarMarcaAiguaEnVisualitzacio) Then
            ' On a portrait/landscape change, auto-fit is repeated. Otherwise the zoom is
            ' multiplied by the background width/height ratio, for example 2970/2100 gives about
            ' 1.414.
            If _paginaAnt IsNot Nothing AndAlso _paginaAnt.Apaisada <> pagina.Apaisada Then
                If _tipusZoomAjustament <> eTipusZoomAjustament.CapAjustament Then
                    ZoomAjustar(_tipusZoomAjustament)
                Else
                    Dim rectPag As Rectangle
                    rectPag = pagina.TamanyFons
                    _factorZoom *= (CDbl(rectPag.Width) / CDbl(rectPag.Height))
                End If
            End If
            ' The page is kept only when generation succeeds, for the next orientation comparison.
            _paginaAnt = pagina
            Invalidate()
            Return True
        End If
        Return False

    End Function

    Public Function ObtenirRectangleClientCamp(camp As Negocio.Camp) As Rectangle
        Dim objCamp As CampGrafic, rect As Rectangle, g As Graphics
        Dim p As Point
        Dim punts(0 To 1) As Point

        rect = New Rectangle

        objCamp = TrobaCampGrafic(camp)
        If objCamp IsNot Nothing Then
            p = Me.AutoScrollPosition
            g = Me.CreateGraphics()
            g.TranslateTransform(p.X, p.Y)

            ' Se calcula la relación de zoom en función de la resolución de la pantalla
            ' La resolución puede variar de un ordenador a otro, y podría ser un valor superior a 96 dpi
            ' Así aseguramos que el zoom 1 corresponde a la resolución real del monitor
            g.ScaleTransform(CType(g.DpiX / _objectesPagina.ResolucioX * Zoom, Single), CType(g.DpiY / _objectesPagina.ResolucioY * Zoom, Single))

            'Pasamos las coordenadas en unidades de documento
            punts(0) = objCamp.Posicio
            punts(1) = New Point(objCamp.Amplada, objCamp.Alcada)
            ' The world transform is the same world-to-device transform as painting, scroll
            ' offset included (screen page units are device pixels). libgdiplus does not
            ' implement Graphics.TransformPoints, so the matrix maps the points.
            g.Transform.TransformPoints(punts)
            g.Dispose()

            'Pasamos al graphicsunit normal
            punts(1).X -= p.X
            punts(1).Y -= p.Y

            rect.Location = punts(0)
            rect.Size = New Size(punts(1))
        End If

        ' An empty rectangle is returned when the field has no graphic object.
        Return rect
    End Function


    Public Function TrobaCamp(punt As Point) As Camp
        Dim objCamp As CampGrafic
        Dim objGrafic As ObjectesGrafics.ObjectesGrafics
        Dim i As Integer

        objGrafic = _objectesPagina.LlistaObjectes
        If objGrafic IsNot Nothing Then
            If objGrafic.Count > 0 Then
                'Empezamos a buscar desde el final de la lista, que es la capa
                'superior del documento (z-index)
                For i = objGrafic.Count - 1 To 0 Step -1

                    If TypeOf objGrafic(i) Is CampGrafic Then
                        objCamp = objGrafic(i)
                        ' Only CampGrafic objects are tested. The result is Nothing when no field
                        ' is under the point.
                        If objCamp.HitTest(punt) Then
                            Return objCamp.Camp
                        End If
                    End If

                Next
            End If
        End If

        Return Nothing
    End Function


    Private Function TrobaCampGrafic(camp As Negocio.Camp) As CampGrafic
        Dim objCamp As CampGrafic
        Dim objGrafic As ObjectesGrafics.ObjectesGrafics
        Dim i As Integer

        objGrafic = _objectesPagina.LlistaObjectes
        If objGrafic IsNot Nothing Then
            If objGrafic.Count > 0 Then
                'Empezamos a buscar desde el final de la lista, que es la capa
                'superior del documento (z-index)
                For i = objGrafic.Count - 1 To 0 Step -1

                    If TypeOf objGrafic(i) Is CampGrafic Then
                        objCamp = objGrafic(i)
                        ' The match is by reference, not by value.
                        If objCamp.Camp Is camp Then
                            Return objCamp
                        End If
                    End If

                Next
            End If
        End If

        Return Nothing
    End Function

    Public Sub PintaCamp(camp As Negocio.Camp)
        Dim objCamp As CampGrafic, rect As Rectangle, g As Graphics
        Dim p As Point, punts(0 To 1) As Point

        objCamp = TrobaCampGrafic(camp)
        If objCamp IsNot Nothing Then
            Try
                g = Me.CreateGraphics()

                CalcularScrollBars(g)

                p = Me.AutoScrollPosition
                g.TranslateTransform(p.X, p.Y)

                ' Se calcula la relación de zoom en función de la resolución de la pantalla
                ' La resolución puede variar de un ordenador a otro, y podría ser un valor superior a 96 dpi
                ' Así aseguramos que el zoom 1 corresponde a la resolución real del monitor
                g.ScaleTransform(CType(g.DpiX / _objectesPagina.ResolucioX * Zoom, Single), CType(g.DpiY / _objectesPagina.ResolucioY * Zoom, Single))

                g.SmoothingMode = SmoothingMode.AntiAlias

                punts(0) = New Point(objCamp.X, objCamp.Y)
                punts(1) = New Point(objCamp.X + objCamp.Amplada, objCamp.Y + objCamp.Alcada)
                g.Transform.TransformPoints(punts)

                rect = New Rectangle(punts(0).X, punts(0).Y, punts(1).X - punts(0).X, punts(1).Y - punts(0).Y)
                ' The invalidated area is repainted later through Paint, while Pinta draws the
                ' field at once.
                Me.Invalidate(rect)
                objCamp.Pinta(g)
                g.Dispose()

            Catch ex As Exception
                MsgBox("Error pintanto Campo gráfico: " & ex.ToString, MsgBoxStyle.Critical)
            End Try
        End If

    End Sub


    Public Function CoordenadesSuperficie2CoordenadesDocument(puntSuperficie As Point) As Point
        Dim puntDocumento As Point
        Dim g As Graphics
        Dim doubleValue As Double

        g = Me.CreateGraphics()
        ' This is the inverse of the paint transform. For example, x 200, scroll -100, zoom 0.5,
        ' resolution 300 and 96 dpi give (200 + 100) / 0.5 * 300 / 96 = 1875.
        doubleValue = (puntSuperficie.X - Me.AutoScrollPosition.X) / Zoom * _objectesPagina.ResolucioX / g.DpiX
        puntDocumento.X = CInt(doubleValue)
        doubleValue = (puntSuperficie.Y - Me.AutoScrollPosition.Y) / Zoom * _objectesPagina.ResolucioY / g.DpiY
        puntDocumento.Y = CInt(doubleValue)
        g.Dispose()

        Return puntDocumento
    End Function

    Private Sub SuperficieGrafica_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' The page is refitted on every resize while a fit mode is active.
        If _tipusZoomAjustament <> eTipusZoomAjustament.CapAjustament Then ZoomAjustar(_tipusZoomAjustament)
    End Sub

End Class
