Imports System.IO
Imports BradeTo.D2.Comunes.DataSets
Imports BradeTo.D2.Utiles
Imports Xunit

''' <summary>
''' Tests for the D2 utilities: the working-folder paths and reading a zipped deposit, the CNAE
''' catalogs, ClaveVersion verification, reading a submission reply, and listing form keys without
''' their leading C.
''' </summary>
Public Class UtilesTests

    <Fact>
    Public Sub DepositoComprimidoSeLeeDesdeSuCarpeta()
        ' A new GUID-named folder under the temp path keeps runs from colliding. The expected
        ' paths are built with a backslash, so they assume the Windows separator.
        Dim dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        ' pathDirTrabajoBatch is shared static state. The trailing backslash matters because the
        ' next assertion expects exactly one separator between the folder and Dep1.
        PathTrabajo.pathDirTrabajoBatch = dir & "\"
        Assert.Equal(dir & "\Dep1\" & PathTrabajo.DepositoXML, PathTrabajo.DameFicheroClaves("Dep1"))
        Directory.CreateDirectory(PathTrabajo.DameDirectorioDepositoActual("Dep1"))

        Dim info As New ClavesD2Persistencia.InfoClavesD2
        info.CIF = "B12345674"
        info.EjercicioDepos = 2025
        info.Claves = New Dictionary(Of String, String) From {{"10000", "7"}}
        Dim zip = Path.Combine(dir, "Dep1", "Dep1.zip")
        ' The deposit XML is saved into memory and rewound to position 0 so ComprimirEnMemoria
        ' reads it from the start. It is then compressed at level 9 straight into the zip file
        ' under the entry name DEPOSITO.XML.
        Using ms As New MemoryStream, fs As New FileStream(zip, FileMode.Create)
            ClavesD2Persistencia.GenerarXML(info, True, False).Save(ms)
            ms.Position = 0
            Comprimir.ComprimirEnMemoria(New Dictionary(Of String, Stream) From {{"DEPOSITO.XML", ms}}, 9, fs)
        End Using

        Dim leido = UtilesLectura.DameInfoClaves(zip, True)
        Assert.Equal("B12345674", leido.CIF)
        Assert.Equal("7", leido.Claves("10000"))
        ' Assert.Throws checks the exact type, so a missing zip must raise System.Exception itself
        ' and not a subclass.
        Assert.Throws(Of Exception)(Function() UtilesLectura.DameInfoClaves(Path.Combine(dir, "no.zip"), True))
    End Sub

    <Fact>
    Public Sub CatalogosCnaeDeLosMetadatos()
        ' The CNAE checks run against the 2025 metadata: "111" is valid and "9999" is not.
        ' Converting 6201 to 6210 is accepted, but keeping the same code 6201 is rejected.
        Assert.True(clsCnaes.CodigoCNAEValido("111", 2025))
        Assert.False(clsCnaes.CodigoCNAEValido("9999", 2025))
        Assert.Contains("programacion", clsCnaes.DameDescripcion("6201", 2025).ToLower)
        Assert.Contains(clsCnaes25.DameListaCnaes(2025), Function(l) l.StartsWith("6210 - K) "))
        Assert.True(clsCnaes25.EsConversionCnae9ACnae25Valida(2025, "6201", "6210"))
        Assert.False(clsCnaes25.EsConversionCnae9ACnae25Valida(2025, "6201", "6201"))
    End Sub

    <Fact>
    Public Sub ClaveVersionCifradaSeVerificaYLaAlteradaNo()
        Dim baseHash = "C1010-B12345674;C1020-Empresa;"
        ' The JSON is encrypted and signed over baseHash. Reading it back with the same string
        ' sets DepositoD2, and Ejercicio comes out as Constantes.EjercicioAplicacion.
        Dim escrita As New ClaveVersion(baseHash, "1.2", 7, "Normal")

        Dim leida As New ClaveVersion(escrita.JsonCifrado, baseHash)
        Assert.True(leida.DepositoD2)
        Assert.Equal("1.2", leida.Datos.VersionMetadatos)
        Assert.Equal(Constantes.EjercicioAplicacion, leida.Datos.Ejercicio)

        Assert.False(New ClaveVersion(escrita.JsonCifrado, "C1010-A00000000;C1020-Empresa;").DepositoD2)
        ' The Base64 text is decoded, the lowest bit of the last byte is flipped and the bytes are
        ' re-encoded. Even a one-bit change must make verification fail.
        Dim bytes = Convert.FromBase64String(escrita.JsonCifrado)
        bytes(bytes.Length - 1) = bytes(bytes.Length - 1) Xor CByte(1)
        Assert.False(New ClaveVersion(Convert.ToBase64String(bytes), baseHash).DepositoD2)
    End Sub

    <Fact>
    Public Sub RespuestaDeEnvioYReferencia()
        ' The expected value shows the number padded with zeros to five digits ("123" becomes
        ' "00123"), followed by the document, the year and a final "c" when the flag is True.
        Assert.Equal("00123B123456742025c", PresentacionTelematica.ObtenerReferencia("123", True, "B12345674", 2025))
        Dim fichero = Path.GetTempFileName()
        File.WriteAllText(fichero, "<Respuesta><CodigoRespuesta>12</CodigoRespuesta><EnvioReintentable>true</EnvioReintentable>" &
                          "<Id_Tramite>T-1</Id_Tramite></Respuesta>")
        Dim info As InfoRespuesta = Nothing
        ' EsReintentable reads EnvioReintentable from the reply file and fills info (here
        ' Id_Tramite) through its ByRef argument.
        Assert.True(PresentacionTelematica.EsReintentable(fichero, info))
        Assert.Equal("T-1", info.Id_Tramite)
        File.WriteAllText(fichero, "<Respuesta><EnvioReintentable>false</EnvioReintentable></Respuesta>")
        Assert.False(PresentacionTelematica.EsReintentable(fichero, info))
        File.Delete(fichero)
    End Sub

    ''' <summary>
    ''' La lista de claves sin la C no cambia los nombres de los campos del formulario: una segunda lectura
    ''' da la misma lista y el campo sigue llamándose C1010.
    ''' </summary>
    <Fact>
    Public Sub ListaDeClavesSinCNoRenombraLosCampos()
        ' Three fields are added, one of them named CC1. The expected keys show that only the
        ' first C is removed, so CC1 becomes C1 and the others become 1010 and 1020.
        Dim id As New Galvelor.AlviLia.IdFormul()
        Dim fv As New Galvelor.AlviLia.FormulValor(id)
        For Each campo In {"C1010", "CC1", "C1020"}
            Dim v As New Galvelor.AlviLia.ValorCampExpr()
            v.Init(campo, "B12345674")
            fv.AddVar(v)
        Next

        Dim primera = UtilesClaves.DameListaClavesSinC(fv)
        ' Calling twice and comparing the results shows that the first call leaves the field names
        ' unchanged; otherwise the second list would differ.
        Dim segunda = UtilesClaves.DameListaClavesSinC(fv)
        Assert.Equal({"1010", "1020", "C1"}, primera.Keys.OrderBy(Function(k) k))
        Assert.Equal(primera, segunda)
        Assert.Equal("C1010", fv.GetCamp("C1010").Nom)
    End Sub

End Class
