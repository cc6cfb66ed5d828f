''' <summary>
''' Side or direction the page asks its scrollbar to move to.
''' </summary>
Public Enum eTipusPosicionamentScrollbar
    HorizontalEsquerra
    HorizontalDreta
    VerticalAmunt
    VerticalAvall
End Enum
