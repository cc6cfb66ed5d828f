Imports BradeTo.D2.Comunes.DataSets
Imports BradeTo.D2.Depuracion.Formularios.Cache
Imports BradeTo.D2.Depuracion.Interfaz
Imports BradeTo.D2.Utiles
Imports Xunit

''' <summary>
''' Turns a small set of deposit keys into XML and loads it into the FormulsGlob cache. The test
''' then takes the field values for the same InfoCuest. Later steps write to fields of fv directly,
''' so each assertion depends on the values set before it.
''' </summary>
Public Class ClaveLetrasTests

    <Fact>
    Public Sub ClaveDeLetrasYDatosDeTitularesRealesYServicios()
        Dim deposito As New ClavesD2Persistencia.InfoClavesD2 With {.Claves = New Dictionary(Of String, String) From {
            {"8080807", "1"}, {"8080817", "1"}, {"8080834", "2"}, {"8080838", "1"}, {"8234002", "15.03.2025"}, {"8220010", "1"}}}
        Dim id As New InfoCuest With {.COD_ID_EMPRESA = "L1", .COD_TIPO_CUESTIONARIO = "CBB", .COD_SUBTIPO_CUESTIONARIO = "N",
            .COD_PLAN_CONTABLE = 2007, .COD_EJERCICIO_METADATOS = 2025}
        Dim cache As New FormulsGlob
        cache.CargaCuestionario(id, ClavesD2Persistencia.GenerarXML(deposito, True, False))
        Dim fv = cache.DameFormulValor(id)

        ' For 2025 the letter key has 24 characters. The first eight and positions 21 and 23
        ' (zero-based) follow from the deposit keys above.
        Dim clave As String = ClaveLetras.CalculaClaveDeLetras(fv, 2025)
        Assert.Equal("11111011", clave.Substring(0, 8))
        Assert.Equal({24, "2"c, "1"c}, New Object() {clave.Length, clave(21), clave(23)})
        ' Hasta 2017 la clave tiene 20 caracteres; en 2018 entra el titular real en la posición 19.
        Assert.Equal(20, ClaveLetras.CalculaClaveDeLetras(fv, 2017).Length)
        ' C8080827 is set before the 2018 call so that position 19, which only exists from 2018
        ' on, reads "1".
        fv.GetCamp("C8080827").ValStr = "1"
        Assert.Equal("1", ClaveLetras.CalculaClaveDeLetras(fv, 2018).Substring(19, 1))

        ' La fecha del cambio sólo cuenta antes de borrar; las claves Covid del rango, si no se excluyen.
        Assert.Equal({"1", "1", "0"}, {ClaveLetras.DameValorTR(fv, True, False), ClaveLetras.DameValorTR(fv, False, False), ClaveLetras.DameValorTR(fv, False, True)})
        ' Filling C8230001 changes DameValorTR with the second argument True from "0" to "1".
        fv.GetCamp("C8230001").ValStr = "Titular"
        Assert.Equal("1", ClaveLetras.DameValorTR(fv, False, True))

        Assert.Equal({"0", "0"}, {ClaveLetras.DameValorSR(fv, True), ClaveLetras.DameValorSR(fv, False)})
        ' C831001 set to "3" turns DameValorSR to "1" whatever the boolean argument.
        fv.GetCamp("C831001").ValStr = "3"
        Assert.Equal({"1", "1"}, {ClaveLetras.DameValorSR(fv, True), ClaveLetras.DameValorSR(fv, False)})
    End Sub

End Class
