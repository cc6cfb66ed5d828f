' Groups a key, description, help text and optional decimal minimum and maximum bounds with
' presence flags.
Imports Cyrania.CDRom.Cuestionarios.Negocio

Public Structure stPropiedadesEdit
    Dim clave As String
    Dim descripcion As String
    Dim descripcionAyuda As String
    Dim tieneRangoMaximo As Boolean
    Dim tieneRangoMinimo As Boolean
    Dim rangoMaximo As Decimal
    Dim rangoMinimo As Decimal
End Structure
