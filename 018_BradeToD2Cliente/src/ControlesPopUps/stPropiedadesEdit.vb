' Holds the settings for one editable field: a key, a description, help text, and optional
' numeric-range and maximum-length limits, each paired with a Boolean flag.
Namespace ControlesPopUps
Public Structure stPropiedadesEdit
    Dim clave As String
    Dim descripcion As String
    Dim descripcionAyuda As String
    Dim tieneRangoMaximo As Boolean
    Dim tieneRangoMinimo As Boolean
    Dim rangoMaximo As Decimal
    Dim rangoMinimo As Decimal
    Dim longitudMaxima As Decimal
    Dim tieneLongitudMaxima As Boolean
End Structure
End Namespace
