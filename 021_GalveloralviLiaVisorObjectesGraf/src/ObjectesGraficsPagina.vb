' Builds and holds the drawable objects for one document page and keeps a shared table of fonts
' sized to that page's resolution. GenerarObjectesGrafics takes a Pagina, works out its resolution
' and its surface in hundredths of an inch, and rebuilds the TaulaFonts singleton when the
' resolution changes. It then fills the list with a watermark image, a background image and one
' CampGrafic per field, as requested. DrawGrid paints only the backdrop for the application's
' paint mode, using ConvertToPixels to turn those units into pixels. TaulaFonts precomputes a
' 3×4×4 grid of fonts, and ObtenirFont picks one by enum values.
Imports System.Drawing.Text

Imports Galvelor.alviLia.Visor.Negocio

Public Class ObjectesPagina

    Private _aplicacio As Aplicacion
    Private _paginaActual As Pagina
    Private _llistaObjectesGrafics As ObjectesGrafics
    ''' <summary>
    ''' Page surface in hundredths of an inch (the default 828×1172 is 8.28"×11.72"), not pixels;
    ''' ConvertToPixels gives the pixel version.
    ''' </summary>
    Private _limitsSuperficie As Rectangle
    ''' <summary>
    ''' Kept as the surface inset by 20 units on every side, and recomputed each time a new page is
    ''' generated.
    ''' </summary>
    Private _margesSuperficie As Rectangle
    Private _resolucioX As Integer
    Private _resolucioY As Integer
    Private _colorAreaNoImprimible As Color

    ''' <summary>
    ''' Starts with A4 values, so the surface and resolution are usable before any page is
    ''' generated; margins 20,20 with size 788×1132 end at 808,1152, 20 units inside the surface.
    ''' </summary>
    Public Sub New(ByVal app As Aplicacion)
        ' Inicialitzem membre a memòria
        _llistaObjectesGrafics = New ObjectesGrafics()

        ' A4 per defecte; 8.28" x 11.72" at 300dpi 
        _limitsSuperficie = New Rectangle(0, 0, 828, 1172)
        _margesSuperficie = New Rectangle(20, 20, 788, 1132)
        _resolucioX = 300
        _resolucioY = 300
        _colorAreaNoImprimible = System.Drawing.Color.Gray

        _aplicacio = app
    End Sub

    Public ReadOnly Property Pagina() As Pagina
        Get
            Return _paginaActual
        End Get
    End Property

    Public ReadOnly Property RectangleSuperficie() As Rectangle
        Get
            Return _limitsSuperficie
        End Get
    End Property

    Public ReadOnly Property LlistaObjectes() As ObjectesGrafics
        Get
            Return _llistaObjectesGrafics
        End Get
    End Property

    Public ReadOnly Property ResolucioX() As Integer
        Get
            Return _resolucioX
        End Get
    End Property

    Public ReadOnly Property ResolucioY() As Integer
        Get
            Return _resolucioY
        End Get
    End Property

    ''' <summary>
    ''' Returns True as soon as one CampGrafic reports a pending scrollable, and skips background
    ''' images; an empty list gives False.
    ''' </summary>
    Public Function TeScrollablesPendents() As Boolean
        Dim bTrobat As Boolean
        Dim cg As CampGrafic

        bTrobat = False
        For Each obj As ObjecteGrafic In _llistaObjectesGrafics
            If TypeOf obj Is CampGrafic Then
                ' The implicit narrowing assignment can't fail here because the TypeOf check has
                ' already passed.
                cg = obj
                If cg.TeScrollablePendent Then
                    bTrobat = True
                    Exit For
                End If
            End If
        Next

        Return bTrobat
    End Function

    ''' <summary>
    ''' Returns True only when a new non-null page was loaded and the list rebuilt. Passing the
    ''' current page, or Nothing, returns False and leaves the previous page, list, resolution and
    ''' fonts as they were.
    ''' </summary>
    Public Function GenerarObjectesGrafics( _
        ByVal pagina As Pagina, _
        ByVal incloureCamps As Boolean, _
        ByVal incloureMarcaAigua As Boolean) As Boolean

        Dim bProcesOk As Boolean

        ' Is compares references, so a different Pagina object with the same content is still
        ' regenerated; two Nothing values also match here.
        If _paginaActual Is pagina Then
            ' La pàgina és l'actual (és p.e. una refresc), no cal que la tornem
            ' a generar
            bProcesOk = False
        Else
            If pagina IsNot Nothing Then
                ' Canviem la pàgina "actual"
                _paginaActual = pagina
                'Borrem tots els objectes anteriors
                _llistaObjectesGrafics.Clear()

                ' Repercutim els atributs de la pàgina als nostres;
                ' probablement no canvien mai però ho codifiquem per si de cas.
                _resolucioX = _paginaActual.Resolucio
                ' A page carries a single resolution, so the vertical one mirrors the horizontal
                ' one.
                _resolucioY = _resolucioX
                ' Depenent de la resolucio de la pàgina s'han de tornar a generar les fonts.
                TaulaFonts.DonaInstancia().InicialitzarFonts(_resolucioX)

                ' Atencio que els valors item son en coordenades normalitzades
                _limitsSuperficie.Width = (_paginaActual.TamanyFons.Width / _resolucioX) * 100
                _limitsSuperficie.Height = (_paginaActual.TamanyFons.Height / _resolucioY) * 100
                ' Rectangle is a structure, so this copies the surface and Inflate(-20,-20)
                ' shrinks only the copy, by 40 in each dimension.
                _margesSuperficie = _limitsSuperficie
                _margesSuperficie.Inflate(-20, -20)

                ' Es generen TOTS els objectes gràfics
                '----------------------------------------------------------------------

                ' Pintem o no el fons de marca d'aigua (sí/no segons el tipus de generació)
                Dim bPintarMarcaAigua As Boolean = False
                ' The watermark is allowed only in these three modes; in any other mode it is left
                ' out whatever incloureMarcaAigua says.
                If _aplicacio.ModoPintarControles = Aplicacion.eModoPintarControles.PintarNomesControlsAmbCamps OrElse _
                   _aplicacio.ModoPintarControles = Aplicacion.eModoPintarControles.PintarControlsAmbCamps OrElse _
                   _aplicacio.ModoPintarControles = Aplicacion.eModoPintarControles.PintarControlsNoDefinits Then
                    bPintarMarcaAigua = True
                End If

                ' Marca aigua
                If bPintarMarcaAigua AndAlso _paginaActual.StreamMarcaAigua IsNot Nothing AndAlso incloureMarcaAigua Then
                    ' The list is built in a fixed order: watermark, then background, then fields.
                    ' True is passed only after StreamMarcaAigua is checked, and False only after
                    ' StreamFons.
                    _llistaObjectesGrafics.Add(New ImatgeFons(_paginaActual, True))
                End If

                ' Fons del document
                If _paginaActual.StreamFons IsNot Nothing Then
                    _llistaObjectesGrafics.Add(New ImatgeFons(_paginaActual, False))
                End If

                ' Items (zones de camps) de la pàgina actual; si cal
                If incloureCamps Then
                    ' One CampGrafic per Camp, in the page's own Camps order, all sharing the same
                    ' application object.
                    For Each campItem As Camp In _paginaActual.Camps
                        _llistaObjectesGrafics.Add(New CampGrafic(_aplicacio, campItem))
                    Next
                End If

                bProcesOk = True
            Else
                ' No hi ha pàgina, no hi ha objectes gràfics...
                bProcesOk = False
            End If
        End If

        Return bProcesOk
    End Function

#Region "Mètode per pintar l'àrea d'impressió i de no impressió"

    ''' <summary>
    ''' Paints only the page backdrop, never the objects in the list; paint modes not listed below
    ''' leave g untouched.
    ''' </summary>
    Public Overridable Sub DrawGrid(ByVal g As Graphics)
        Dim brush As SolidBrush
        Dim colorBorde As Color
        Dim rectZonaImprimible As Rectangle

        colorBorde = Color.LightBlue
        ' The filled area is the full surface, not the inset margins; the A4 default at 300 dpi
        ' gives 0,0 with size 2484×3516 pixels.
        rectZonaImprimible = ConvertToPixels(_limitsSuperficie, _resolucioX, _resolucioY)

        Select Case _aplicacio.ModoPintarControles
            Case Aplicacion.eModoPintarControles.PintarNomesControlsAmbCamps
                ' Blanc només
                g.Clear(Color.White)
            Case Aplicacion.eModoPintarControles.PintarControlsAmbCamps
                ' Gris+Blanc
                g.Clear(_colorAreaNoImprimible)
                brush = New SolidBrush(Color.White)
                g.FillRectangle(brush, rectZonaImprimible)
                brush.Dispose()
            Case Aplicacion.eModoPintarControles.PintarControlsNoDefinits
                ' Blanc + zona imprimible en blanc
                g.Clear(Color.White)
                brush = New SolidBrush(Color.White)
                g.FillRectangle(brush, rectZonaImprimible)
                brush.Dispose()
        End Select
    End Sub

#End Region


#Region "Funcions de conversió normalitzada"

    Private Shared Function ConvertToHPixels(ByVal value As Double, ByVal resX As Integer) As Integer
        Return Convert.ToInt32(value * resX)
    End Function

    Private Shared Function ConvertToVPixels(ByVal value As Double, ByVal resY As Integer) As Integer
        Return Convert.ToInt32(value * resY)
    End Function

    ''' <summary>
    ''' Each coordinate is divided by 100 to get inches, then multiplied by the dpi; / on integers
    ''' yields a Double, so nothing is truncated. Convert.ToInt32 rounds to the nearest value, ties
    ''' to even. Example: X=20 at 300 dpi gives 0.2*300 = 60 pixels.
    ''' </summary>
    Public Shared Function ConvertToPixels(ByVal rect As Rectangle, ByVal resX As Integer, ByVal resY As Integer) As Rectangle
        Return New Rectangle( _
                    ConvertToHPixels(rect.X / 100, resX), _
                    ConvertToVPixels(rect.Y / 100, resY), _
                    ConvertToHPixels(rect.Width / 100, resX), _
                    ConvertToVPixels(rect.Height / 100, resY))
    End Function

#End Region

End Class

''' <summary>
''' Process-wide singleton, created eagerly by the shared field initialiser, that holds fonts for
''' one resolution at a time.
''' </summary>
Public Class TaulaFonts
    Private Sub New()
        ' VB array bounds are upper indices, so MAX-1 gives exactly MAX entries per dimension: 3
        ' types × 4 sizes × 4 styles.
        _taula = New Font(MAX_TIPUS - 1, MAX_TAMANYS - 1, MAX_ESTILS - 1) {}
        ' Zeroing first makes sure the call below isn't skipped by the equality check in
        ' InicialitzarFonts.
        _resolucio = 0
        InicialitzarFonts(300)
    End Sub

    Private Shared _instancia As TaulaFonts = New TaulaFonts()

    Public Shared Function DonaInstancia() As TaulaFonts
        Return _instancia

    End Function

    Private Const MAX_TIPUS As Integer = 3
    Private Const MAX_TAMANYS As Integer = 4
    Private Const MAX_ESTILS As Integer = 4
    Private _taula As Font(,,)
    Private _resolucio As Integer

    ''' <summary>
    ''' Rebuilds all 48 fonts only when the resolution changes; calling it again with the same value
    ''' does nothing.
    ''' </summary>
    Public Sub InicialitzarFonts(ByVal resolucio As Integer)
        If resolucio <> _resolucio Then
            ' Point sizes become pixels as points × dpi / 72; at 300 dpi 9 pt gives 37.5 px, 6.5
            ' pt about 27.08, 5 pt about 20.83, and 12.5 pt about 52.08.
            Dim tamany1 As Single = ((9 * resolucio)) / (72)
            Dim tamany2 As Single = (6.5 * resolucio) / (72)
            Dim tamany3 As Single = ((5 * resolucio)) / (72)
            Dim tamany4 As Single = (12.5 * resolucio) / (72)

            Dim tipos As String() = {"Arial", "Courier New", "Times New Roman"}
            Dim tamanys As Single() = {tamany1, tamany2, tamany3, tamany4}
            Dim estils As FontStyle() = {FontStyle.Regular, FontStyle.Bold, FontStyle.Italic, FontStyle.Underline}

            ' Used as a set of family names; the ContainsKey check keeps a repeated name from
            ' making Add throw.
            Dim htFonts As Dictionary(Of String, String) = New Dictionary(Of String, String)()
            Dim installedFontCollection As InstalledFontCollection = New InstalledFontCollection()
            ' Get the array of FontFamily objects.
            Dim fontFamilies As FontFamily() = installedFontCollection.Families
            ' The loop below creates a dictionary indexed by font name with the fonts that have
            ' the regular, bold, italic and underline styles.
            For Each fontFamily As FontFamily In fontFamilies
                ' Only families offering all four styles qualify, because every style is built
                ' for each chosen family.
                If (Not htFonts.ContainsKey(fontFamily.Name) AndAlso fontFamily.IsStyleAvailable(FontStyle.Regular) AndAlso fontFamily.IsStyleAvailable(FontStyle.Bold) AndAlso fontFamily.IsStyleAvailable(FontStyle.Italic) AndAlso fontFamily.IsStyleAvailable(FontStyle.Underline)) Then
                    htFonts.Add(fontFamily.Name, fontFamily.Name)
                End If
            Next
            'Si el font no esta dins del dictionary agafem com a font per defecte la família de text sense serifa del sistema
            If (Not htFonts.ContainsKey(tipos(0))) Then
                tipos(0) = FontFamily.GenericSansSerif.Name
            End If
            ' Courier New and Times New Roman fall back to whatever slot 0 now holds, so every
            ' slot ends up with a name that was found installed or is the generic sans-serif one.
            If (Not htFonts.ContainsKey(tipos(1))) Then
                tipos(1) = tipos(0)
            End If

            If (Not htFonts.ContainsKey(tipos(2))) Then
                tipos(2) = tipos(0)
            End If


            ' Fills every cell of the table; GraphicsUnit.Pixel makes the sizes device pixels,
            ' matching the pixel surface from ConvertToPixels.
            Dim t As Integer = 0
            Do While (t <= MAX_TIPUS - 1)
                Dim m As Integer = 0
                Do While (m <= MAX_TAMANYS - 1)
                    Dim i As Integer = 0
                    Do While (i <= MAX_ESTILS - 1)
                        _taula(t, m, i) = New Font(tipos(t), tamanys(m), estils(i), GraphicsUnit.Pixel)
                        i += 1
                    Loop
                    m += 1
                Loop
                t += 1

            Loop

            ' Recorded only after every font has been built.
            _resolucio = resolucio
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing for an undefined or unknown font type. A size or style value not listed
    ''' leaves its index at 0, giving the first size or Regular; the size index follows the array
    ''' order built above (9, 6.5, 5 and 12.5 points).
    ''' </summary>
    Public Function ObtenirFont(ByVal tipus As Camp.eTipusFont, ByVal tamany As Camp.eTamanyFont, ByVal estil As Camp.eEstilFont) As Font
        Dim x, y, z As Integer

        Select Case tipus
            Case Camp.eTipusFont.Arial
                x = 0
            Case Camp.eTipusFont.CourierNew
                x = 1
            Case Camp.eTipusFont.TimesNewRoman
                x = 2
            Case Camp.eTipusFont.tipusFontUndefined
                Return Nothing
            Case Else
                ' Opcio amb un tipus de font desconegut. 
                Return Nothing
        End Select

        Select Case tamany
            Case Camp.eTamanyFont.Petits
                y = 0
            Case Camp.eTamanyFont.Normals
                y = 1
            Case Camp.eTamanyFont.Grossos
                y = 2
            Case Camp.eTamanyFont.Enormes
                y = 3
        End Select

        Select Case estil
            Case Camp.eEstilFont.Regular
                z = 0
            Case Camp.eEstilFont.Negreta
                z = 1
            Case Camp.eEstilFont.Italica
                z = 2
            Case Camp.eEstilFont.Subratllada
                z = 3
        End Select

        ' Returns the shared Font held in the table, so every caller asking for the same
        ' combination gets the same object.
        Return _taula(x, y, z)
    End Function
End Class
