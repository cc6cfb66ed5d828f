Imports System.IO
Imports System.Xml
Imports BradeTo.D2.Comunes.DataSets
Imports BradeTo.D2.Depuracion.Formularios.Cache
Imports BradeTo.D2.Depuracion.Interfaz
Imports BradeTo.D2.Utiles
Imports Xunit

''' <summary>
''' Loads a deposit into a FormulsGlob cache, edits its fields and saves it to the working folder,
''' then reads the result back from disk.
''' </summary>
Public Class FormulsGlobTests

    <Fact>
    Public Sub CuestionarioDeUnDepositoSeCargaYSeGuarda()
        ' pathDirTrabajoBatch is shared state that later PathTrabajo calls build on. A fresh GUID
        ' folder keeps this run's saved files apart from other runs.
        PathTrabajo.pathDirTrabajoBatch = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        ' The deposit folder must exist before GuardarCuestModificables writes the keys file into
        ' it.
        Directory.CreateDirectory(PathTrabajo.DameDirectorioDepositoActual("Dep1"))

        Dim deposito As New ClavesD2Persistencia.InfoClavesD2
        deposito.CIF = "B12345674"
        ' "99999" is a code the questionnaire has no field for, and "10000" is cleared later to
        ' check removal.
        deposito.Claves = New Dictionary(Of String, String) From {{"1020", "Empresa"}, {"10000", "1500,25"}, {"99999", "x"}}
        Dim xml As XmlDocument = ClavesD2Persistencia.GenerarXML(deposito, True, False)

        Dim id As New InfoCuest
        id.COD_ID_EMPRESA = "Dep1"
        id.COD_TIPO_CUESTIONARIO = "CBB"
        id.COD_SUBTIPO_CUESTIONARIO = "N"
        id.COD_PLAN_CONTABLE = 2007
        id.COD_EJERCICIO_METADATOS = 2025
        id.COD_EJERCICIO_DEPOSITO = 2025
        id.CIF = "B12345674"
        id.RAZON_SOCIAL = "Empresa"

        Dim cache As New FormulsGlob
        ' CargaCuestionario returns the keys it could not place in the form, and only "99999" is
        ' expected here.
        Dim noCargadas = cache.CargaCuestionario(id, xml)
        Assert.Equal({"99999"}, noCargadas.Select(Function(c) c.codigoClave).ToArray)

        ' Otra copia del mismo cuestionario, con otra cabecera, encuentra el mismo formulario.
        Dim otra As InfoCuest = id
        ' The lookup must not depend on RAZON_SOCIAL, so a changed name still reaches the loaded
        ' form.
        otra.RAZON_SOCIAL = "Otra"
        Dim fv = cache.DameFormulValor(otra)
        Assert.Equal("1500,25", fv.GetCamp("C10000").ValStr)
        ' C9001 exists as a field even though the deposit never gave it a value.
        Assert.NotNull(fv.GetCamp("C9001"))
        fv.GetCamp("C1020").ValStr = "Nueva"
        fv.GetCamp("C10000").ValStr = ""
        fv.GetCamp("C9001").ValStr = "1"
        ' Saving writes the form back to the file given by DameFicheroClaves for "Dep1".
        cache.GuardarCuestModificables("Dep1")

        Dim guardado As New XmlDocument
        guardado.Load(PathTrabajo.DameFicheroClaves("Dep1"))
        Dim leido = ClavesD2Persistencia.ConsultarXML(guardado, True)
        Assert.Equal("B12345674", leido.CIF)
        ' The subtype "N" of the id is expected to be saved as the type "Normal".
        Assert.Equal("Normal", leido.TipoCuestionario)
        Assert.Equal("Nueva", leido.Claves("1020"))
        Assert.Equal("1", leido.Claves("9001"))
        ' A field cleared to "" is left out of the saved keys instead of being stored empty.
        ' Unplaced keys such as "99999" are not carried over either.
        Assert.False(leido.Claves.ContainsKey("10000"))
        Assert.False(leido.Claves.ContainsKey("99999"))

        ' Otra caché lee el depósito guardado de su DEPOSITO.XML.
        Assert.Equal("Nueva", New FormulsGlob().DameFormulValor(id).GetCamp("C1020").ValStr)
    End Sub

End Class
