''' <summary>
''' Scrollbar positioning directions; every later name reuses one of the first four values, so
''' Esquerra, LimitEsquerra and HorizontalEsquerra all equal 0.
''' </summary>
Public Enum eTipusPosicionamentScrollbar
    HorizontalEsquerra
    HorizontalDreta
    VerticalAmunt
    VerticalAvall
    ' Other spellings used by the viewer
    Esquerra = HorizontalEsquerra
    Dreta = HorizontalDreta
    Amunt = VerticalAmunt
    Avall = VerticalAvall
    LimitEsquerra = HorizontalEsquerra
    LimitDreta = HorizontalDreta
    LimitAmunt = VerticalAmunt
    LimitAvall = VerticalAvall
End Enum
