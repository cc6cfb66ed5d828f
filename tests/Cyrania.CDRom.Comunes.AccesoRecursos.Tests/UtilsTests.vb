Imports Cyrania.CDRom.Comunes.Importes
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Xunit

Public Class UtilsTests

    <Fact>
    Public Sub FechasDeTrimestresEjerciciosYSubtipos()
        Dim f1, f2, f3, f4 As Date
        ' Returns the four quarter ends leading up to the given date, oldest first.
        Fechas.DameFechasTrimestres(New Date(2026, 12, 31), f1, f2, f3, f4)
        Assert.Equal({New Date(2026, 3, 31), New Date(2026, 6, 30), New Date(2026, 9, 30), New Date(2026, 12, 31)}, {f1, f2, f3, f4})
        Fechas.DameFechasTrimestres(New Date(2027, 6, 30), f1, f2, f3, f4)
        ' With a mid-year end the quarters span two years: 2027-06-30 reaches back to 2026-09-30.
        Assert.Equal({New Date(2026, 9, 30), New Date(2026, 12, 31), New Date(2027, 3, 31), New Date(2027, 6, 30)}, {f1, f2, f3, f4})
        ' La forma en que clsConfigurador guarda las fechas.
        Assert.Equal(New Date(2026, 3, 5), Fechas.Cadena2Fecha(New Date(2026, 3, 5).ToString("dd'/'MM'/'yyyy")))

        ' The annual CBA exercise is one year behind the trimestral one.
        Assert.Equal(2025, Constantes.EjercicioActualCuestionario(enumTipoCuestionario.CBA))
        Assert.Equal(2026, Constantes.EjercicioActualCuestionario(enumTipoCuestionario.Trimestral))
        Assert.Equal("R", Constantes.SubtipoEnum2String(enumSubTipoCuestionario.Mediana))
        Assert.Equal(enumSubTipoCuestionario.CBT, Constantes.SubtipoString2Enum("T"))
        ' An unknown subtype letter throws ArgumentException rather than giving a default.
        Assert.Throws(Of ArgumentException)(Function() Constantes.SubtipoString2Enum("X"))
    End Sub

    <Fact>
    Public Sub IdentificadoresEImportes()
        Assert.True(Cif.ComprobarCIF("B12345674"))
        ' A personal NIF is not accepted as a CIF.
        Assert.False(Cif.ComprobarCIF("12345678Z"))
        Assert.True(LEI.ValidarCodigo("5493001KJTIIGC8Y1R12"))
        ' Changing only the last character breaks the check, and a code one character short also
        ' fails.
        Assert.False(LEI.ValidarCodigo("5493001KJTIIGC8Y1R13"))
        Assert.False(LEI.ValidarCodigo("5493001KJTIIGC8Y1R1"))
        Assert.True(CodigoEmpresa.VerificaCodigoCBA("4321"))
        Assert.False(CodigoEmpresa.VerificaCodigoCBT("43A1"))
        Assert.False(CodigoEmpresa.VerificaCodigoCBA("0"))

        ' Spanish style, with a dot for thousands and a comma for decimals; with no decimal count
        ' given, 1234567.5 keeps its one decimal.
        Assert.Equal("1.234.567,5", Importe2StringVisualizacion(1234567.5D))
        ' With 0 decimals, -1234.5 rounds away from zero to -1.235.
        Assert.Equal("-1.235", Importe2StringVisualizacion(-1234.5D, 0))
        Dim importe As Decimal
        ' Parsing reverses the display format; bad input returns False instead of throwing.
        Assert.True(StringVisualizacion2Importe("1.234,56", 2, importe))
        Assert.Equal(1234.56D, importe)
        Assert.False(StringVisualizacion2Importe("1,234", 2, importe))
        Assert.False(StringVisualizacion2Importe("abc", 2, importe))
    End Sub

End Class
