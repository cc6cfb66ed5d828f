Imports System.Drawing
Imports System.IO
Imports BradeTo.D2.Comunes.DataSets
Imports BradeTo.D2.Utiles
Imports BradeTo.GrafosTR.LectorDepositos
Imports Docnet.Core
Imports Docnet.Core.Models
Imports Galvelor.GARRATRA.Zip
Imports Xunit

Partial Public Class ClienteBatchTests

    Private Shared ReadOnly Recepcion As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory,
        "..", "..", "..", "..", "..", "BradeToRD2Recepcion", "src", "bin", "Debug", "net48", "BradeTo.RD2.Recepcion.exe"))

    ''' <summary>El ZIP de un depósito con dos titulares reales (40% y 35% del capital), en las claves de la tabla I.</summary>
    Private Function ZipConDosTitulares(ByVal nombre As String) As String
        Dim xml As New Xml.XmlDocument
        xml.Load(New MemoryStream(MemoryZip.DesComprimeFichero("DEPOSITO.XML", File.ReadAllBytes(Zip(nombre, "Empresa de prueba")))))
        Dim info = ClavesD2Persistencia.ConsultarXML(xml, True)
        For Each titular In {({"8230001", "GARCIA LOPEZ, JUAN", "12345678Z", "40"}), ({"8230011", "PEREZ RUIZ, ANA", "87654321X", "35"})}
            Dim fila = CInt(titular(0))
            For Each clave In {(0, titular(1)), (1, "ES"), (2, "1"), (3, titular(2)), (4, "01/02/1970"), (5, "ES"), (6, "ES"), (7, titular(3))}
                info.Claves.Add(CStr(fila + clave.Item1), clave.Item2)
            Next
        Next
        info.Claves.Add("8080829", "1")
        Dim ruta = Path.Combine(_carpeta, nombre & "TR.zip")
        Using datos As New MemoryStream
            ClavesD2Persistencia.GenerarXML(info, True, False).Save(datos)
            File.WriteAllBytes(ruta, MemoryZip.Comprime(New Dictionary(Of String, Byte()) From {{"DEPOSITO.XML", datos.ToArray()}}, 9))
        End Using
        Return ruta
    End Function

    ''' <summary>Puntos oscuros de una página pintada (a cualquier escala de la visualización de 150 ppp) en el campo de la clave.</summary>
    Private Shared Function Tinta(ByVal pagina As Bitmap, ByVal clave As String) As Integer
        Dim visual = Galvelor.AlviLia.MiroRen.Formul.DeSerialize(File.ReadAllText(Path.Combine(Path.GetDirectoryName(Exe), "Metadatos2025", "Visual_CBB_N.alviLia")))
        Dim campo = visual.GetVisual(visual.LocalizaNumVisual(0, clave)).Pos, escala = pagina.Width / 1240
        Return (From x In Enumerable.Range(CInt(campo.X * escala), CInt(campo.Width * escala)) From y In Enumerable.Range(CInt(campo.Y * escala), CInt(campo.Height * escala))
                Where pagina.GetPixel(x, y).A > 0 AndAlso pagina.GetPixel(x, y).GetBrightness() < 0.5).Count()
    End Function

    ''' <summary>La última página de un PDF, pintada a 300 ppp con PDFium (Docnet.Core, el del rasterizador de documentos).</summary>
    Private Shared Function UltimaPagina(ByVal pdf As String) As Bitmap
        Using lector = DocLib.Instance.GetDocReader(pdf, New PageDimensions(2480, 3508)), pagina = lector.GetPageReader(lector.GetPageCount() - 1)
            Dim bmp As New Bitmap(pagina.GetPageWidth(), pagina.GetPageHeight(), Imaging.PixelFormat.Format32bppArgb)
            Dim datos = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), Imaging.ImageLockMode.WriteOnly, bmp.PixelFormat)
            Runtime.InteropServices.Marshal.Copy(pagina.GetImage(), 0, datos.Scan0, bmp.Width * bmp.Height * 4)
            bmp.UnlockBits(datos)
            Return bmp
        End Using
    End Function

    ' Un depósito con dos titulares reales: /CARGAR guarda sus claves, /PREGENERAR y /TERMINARENVIO hacen el ZIP del
    ' depósito; la recepción (README) escribe su .version y GrafoTR.pdf, y el lector de 029 lee los dos titulares.
    ' El segundo titular se ve en la página TR de /GENERARPDF, en la última de GrafoTR.pdf (/GENERARGRAFOTR y agente) y
    ' en la PG61 del agente; la PG1 del agente muestra el CNAE del depósito.
    <Fact>
    Public Sub UnDepositoConTitularesRealesDaVersionYGrafoTREnLaRecepcion()
        Dim dir = "/DIRTRABAJO:" & _carpeta, err = "/ERRORES:" & _errores
        Assert.Equal(0, Ejecuta("/CARGAR", "/NOMBRE:DEP4", dir, "/DATOSENTRADA:" & ZipConDosTitulares("DEP4"), err))
        Assert.Empty(Errores())
        Dim pdf = Path.Combine(_carpeta, "DEP4.pdf")
        Assert.Equal(0, Ejecuta("/GENERARPDF", "/NOMBRE:DEP4", dir, "/RUTAFICHEROPDF:" & pdf, err))
        Assert.NotEqual(0, Tinta(UltimaPagina(pdf), "C8230011"))
        Assert.Equal(0, Ejecuta("/GENERARGRAFOTR", "/NOMBRE:DEP4", dir, err))
        Assert.NotEqual(0, Tinta(UltimaPagina(Path.Combine(_carpeta, "DEP4", "GrafoTR.pdf")), "C8230011"))
        Assert.InRange(Ejecuta("/PREGENERAR", "/NOMBRE:DEP4", dir, err), 0, 1)
        Dim salida = Path.Combine(_carpeta, "salida")
        Assert.InRange(Ejecuta("/TERMINARENVIO", "/NOMBRE:DEP4", dir, "/DIRSALIDA:" & salida, err), 0, 1)
        Dim deposito = Directory.GetFiles(salida, "*.zip").Single()

        Dim recibido = Path.Combine(_carpeta, "recepcion")
        Dim psi As New ProcessStartInfo("mono", """" & Recepcion & """ """ & deposito & """ """ & recibido & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p = Process.Start(psi)
            p.StandardOutput.ReadToEnd()
            Assert.True(p.WaitForExit(300000))
            Assert.Equal(0, p.ExitCode)
        End Using
        Assert.Single(Directory.GetFiles(recibido, "4.0.*.version"))
        Assert.True(File.Exists(Path.Combine(recibido, "GrafoTR.pdf")))
        Assert.NotEqual(0, Tinta(UltimaPagina(Path.Combine(recibido, "GrafoTR.pdf")), "C8230011"))
        Assert.NotEqual(0, Tinta(New Bitmap(Directory.GetFiles(recibido, "PG61*.tif").Single()), "C8230011"))
        Assert.NotEqual(0, Tinta(New Bitmap(Directory.GetFiles(recibido, "PG1*.tif").Single()), "C2001"))

        Dim nif As String = Nothing, ejercicio As Integer, mensaje As String = Nothing
        Dim tr = Lector.DameContenidoTRDeZip(deposito, False, nif, ejercicio, mensaje)
        Assert.Equal("", mensaje)
        Dim claves = ClavesD2Persistencia.ConsultarXML(tr, True).Claves
        Assert.Equal({"GARCIA LOPEZ, JUAN", "PEREZ RUIZ, ANA"}, {claves("8230001"), claves("8230011")})
    End Sub

End Class
