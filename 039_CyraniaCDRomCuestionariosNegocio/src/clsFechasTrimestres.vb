''' <summary>
''' Checks a date against the twelve-month window for a quarter number and classifies it as inside
''' the window, in the following year, outside the reporting year or simply out of range. Every
''' bound is an offset from cAnyo_PublicacionCD. The computed bounds are returned to the caller
''' through the ByRef parameters.
''' </summary>
Public Class clsFechasTrimestres
  Public Enum enumValidacionTrimestre
    NoDesviacion
    RangoTrimestreNoValido
    FechaEjercicioSiguiente
    FechaFueraEjercicio
  End Enum

  Public Shared Function ValidaFechasTrimestre(ByVal fechaTrimestre As Date, ByVal numTrimestre As Integer, _
                                               ByRef fechaInferior As Date, ByRef fechaSuperior As Date) As enumValidacionTrimestre

    ' Each quarter's window lasts twelve months and starts three months after the previous one.
    ' With cAnyo_PublicacionCD = Y, quarter 1 starts on 1 October of Y+1 and quarter 4 on 1 July
    ' of Y+2. A number outside 1–4 leaves both bounds at the values the caller passed in.
    Select Case numTrimestre
      Case 1
        fechaInferior = New Date(Comunes.Utils.Constantes.cAnyo_PublicacionCD + 1, 10, 1)
        fechaSuperior = New Date(Comunes.Utils.Constantes.cAnyo_PublicacionCD + 2, 9, 30)
      Case 2
        fechaInferior = New Date(Comunes.Utils.Constantes.cAnyo_PublicacionCD + 2, 1, 1)
        fechaSuperior = New Date(Comunes.Utils.Constantes.cAnyo_PublicacionCD + 2, 12, 31)
      Case 3
        fechaInferior = New Date(Comunes.Utils.Constantes.cAnyo_PublicacionCD + 2, 4, 1)
        fechaSuperior = New Date(Comunes.Utils.Constantes.cAnyo_PublicacionCD + 3, 3, 31)
      Case 4
        fechaInferior = New Date(Comunes.Utils.Constantes.cAnyo_PublicacionCD + 2, 7, 1)
        fechaSuperior = New Date(Comunes.Utils.Constantes.cAnyo_PublicacionCD + 3, 6, 30)
    End Select

    If fechaTrimestre >= fechaInferior AndAlso fechaTrimestre <= fechaSuperior Then
      Return enumValidacionTrimestre.NoDesviacion
    Else
      ' Only a late quarter 4 date or an early quarter 1 date gets a specific result. Any other
      ' date outside the window falls through to RangoTrimestreNoValido.
      If numTrimestre = 4 AndAlso fechaTrimestre > fechaSuperior Then
        ' A quarter 4 date from 1 July of Y+3 up to 3 June of Y+4 counts as next year's; any later
        ' date is outside the reporting year.
        If fechaTrimestre <= New Date(Comunes.Utils.Constantes.cAnyo_PublicacionCD + 4, 6, 3) Then
          Return enumValidacionTrimestre.FechaEjercicioSiguiente
        Else
          Return enumValidacionTrimestre.FechaFueraEjercicio
        End If
      ElseIf numTrimestre = 1 AndAlso fechaTrimestre < fechaInferior Then
        Return enumValidacionTrimestre.FechaFueraEjercicio
      End If
    End If

    Return enumValidacionTrimestre.RangoTrimestreNoValido
  End Function
End Class
