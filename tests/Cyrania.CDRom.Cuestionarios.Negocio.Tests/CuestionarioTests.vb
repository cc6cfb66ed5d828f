Imports System.IO
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion
Imports Xunit

''' <summary>
''' Tests saving, reloading and rule checking of a questionnaire, plus quarter activation and
''' validation of closing dates.
''' </summary>
Public Class CuestionarioTests

    ''' <summary>Valores del CBA de ejemplo: el activo (C300) no cuadra con el pasivo (C400).</summary>
    Public Shared Sub Rellena()
        Dim id = clsDatosGlobales.IdCuest
        ' Each entry splits on "=" into a key and its value. A comma inside a value, as in
        ' "Ejemplo, S.A.", stays in the value, but a value containing "=" would be cut short.
        For Each v In {"C1=Ejemplo, S.A.", "C100=60", "C200=40", "C300=100", "C400=90", "C500=250"}
            clsCuestionario.CambiaValorClave(id, v.Split("="c)(0), v.Split("="c)(1))
        Next
    End Sub

    <Fact>
    Public Sub GuardaDescargaYCargaElCuestionarioYLoDepura()
        Using entorno As New Entorno(enumTipoCuestionario.CBA)
            Dim id = clsDatosGlobales.IdCuest
            Rellena()
            ' Saving writes the questionnaire to an XML file under the data path for this id,
            ' which the next lines read directly.
            clsCuestionario.GuardaCuestionariosEmpresa(Entorno.Cif, True)
            Dim fichero = Path.Combine(clsComunesAlviLia.ObtenerRutaDatos(id), "20251.ET.xml")
            Dim xml = File.ReadAllText(fichero)
            Assert.Contains("evneniaCode=""CODIGO""", xml)
            Assert.Contains(">250<", xml)

            ' After DescargaCuestionariosEmpresa, the values read back must match what was saved,
            ' both the number and the text containing a comma.
            clsCuestionario.DescargaCuestionariosEmpresa(Entorno.Cif)
            Assert.Equal("250", clsCuestionario.DameValorClave(id, "C500"))
            Assert.Equal("Ejemplo, S.A.", clsCuestionario.DameValorClave(id, "C1"))

            ' Depuración (061): R2 (C300 = C400) no se cumple.
            Dim gestor = singletonGestorDepuracion.Instancia
            ' With C300 set to 100 and C400 to 90, rule R2 (C300 = C400) fails, while R1 must not
            ' appear among the results.
            gestor.PasarReglasCuestionario(id, True, Nothing, False, False)
            Dim res = gestor.DameResultadosTest(id, True, New List(Of String))
            Assert.Contains("R2", res.GTC_TP_RESULTADO_REGRELS.Select(Function(f) f.COD_REGLARELACION))
            Assert.DoesNotContain("R1", res.GTC_TP_RESULTADO_REGRELS.Select(Function(f) f.COD_REGLARELACION))

            ' Un id de otro año se rechaza.
            Dim otro = id
            ' Only the exercise changes, and looking up an id whose exercise differs from the
            ' current one must throw.
            otro.COD_EJERCICIO = 2024
            Assert.Throws(Of Exception)(Function() clsDatosGlobales.Cuestionario.ConsultaCuestionarioID(otro))
        End Using
    End Sub

    <Fact>
    Public Sub TrimestresActivacionYFechasDeCierre()
        Dim inf, sup As Date
        ' Each call returns a classification and fills inf and sup by reference. The four calls
        ' cover a date inside the quarter, the same day one year later, a date in an earlier
        ' exercise, and a date in the following exercise.
        Assert.Equal(clsFechasTrimestres.enumValidacionTrimestre.NoDesviacion, clsFechasTrimestres.ValidaFechasTrimestre(#3/31/2026#, 2, inf, sup))
        Assert.Equal(#1/1/2026#, inf)
        Assert.Equal(clsFechasTrimestres.enumValidacionTrimestre.RangoTrimestreNoValido, clsFechasTrimestres.ValidaFechasTrimestre(#3/31/2027#, 2, inf, sup))
        Assert.Equal(clsFechasTrimestres.enumValidacionTrimestre.FechaFueraEjercicio, clsFechasTrimestres.ValidaFechasTrimestre(#9/30/2025#, 1, inf, sup))
        Assert.Equal(clsFechasTrimestres.enumValidacionTrimestre.FechaEjercicioSiguiente, clsFechasTrimestres.ValidaFechasTrimestre(#8/31/2027#, 4, inf, sup))

        Using New Entorno(enumTipoCuestionario.CBT)
            Dim id = clsDatosGlobales.IdCuest
            ' Las claves de activación y fecha de cierre (InfoCuestionarios) están en los metadatos del CBT.
            Dim fv = singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(id, True)
            ' Entorno sets the current quarter to 1 for CBT, so only quarter 1 becomes active and
            ' quarter 2 stays off.
            clsCuestionario.ActivarTrimestre(id)
            Assert.True(clsCuestionario.TrimestreActivado(id, 1))
            Assert.False(clsCuestionario.TrimestreActivado(id, 2))
            clsCuestionario.DesactivarTrimestres(id)
            Assert.False(clsCuestionario.TrimestreActivado(id, 1))
            clsCuestionario.EstablecerFechasCierre(id, #10/31/2025#, #1/31/2026#, #4/30/2026#, #7/31/2026#)
            ' One closing date is given per quarter, and the stored key holds the first one as six
            ' digits: day, month and two-digit year.
            Assert.Equal("311025", fv.GetCamp(clsDatosGlobales.ClaveFechaCierreTrimestre).ValStr)
        End Using
    End Sub

End Class
