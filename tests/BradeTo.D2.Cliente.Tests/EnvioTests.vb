Imports System.IO
Imports BradeTo.D2.Cliente
Imports BradeTo.D2.Utiles
Imports Xunit

Public Class EnvioTests

    ' Depósito del asistente con denominación social y correos (cumple las obligatorias) y, si se da, el activo (total y
    ' no corriente, sin avisos) tecleado tras dos textos que parecen números: la actividad (al entrar sale el selector de
    ' CNAE, que se cierra sin elegir) y la otra información de la memoria; generar huella digital guardando al pedirlo.
    Public Shared Sub GenerarHuella(ByVal g As Guion, ByVal ParamArray activo() As String)
        ArranqueTests.NuevoDeposito(g)
        g.Paso("frmPrincipal", Sub(f)
                                   If activo.Length > 0 Then
                                       TecladoTests.Teclear("C2009", "3.141")
                                       TecladoTests.Teclear("C300009", "12.05.2025")
                                   End If
                                   For i = 0 To activo.Length - 1
                                       TecladoTests.Teclear({"C10000", "C11000"}(i), activo(i) & vbTab)
                                   Next
                                   Globales.DepositoActual("C1020") = "EMPRESA DE PRUEBA SA"
                                   Globales.DepositoActual("C1037") = "empresa@ejemplo.es"
                                   Globales.DepositoActual("C8081209") = "presentante@ejemplo.es"
                                   Globales.DepositoActual("C8081001") = "28001"
                                   Globales.DepositoActual("C1025") = "28001"
                                   Globales.DepositoActual.MarcarComoModificado()
                                   Guion.Menu(f, "Generar huella digital...").PerformClick()
                               End Sub)
        If activo.Length > 0 Then g.Paso("frmSeleccionCnae25", Sub(f) f.DialogResult = DialogResult.Cancel)
        g.Mensaje("modelo informativo sobre acciones", DialogResult.No)
        g.Mensaje("Antes de continuar debe guardar los cambios")
        g.Paso("FrmGeneracionEnvio", Sub(f) Guion.Pulsar(f, "btnSiguiente"))
    End Sub

    ' Generar huella digital: el asistente escribe en Presentacion el paquete zip, la huella y el PDF de la instancia
    ' con la huella, que abre; la presentación queda habilitada. El activo tecleado con punto de miles (el total, mil
    ' quinientos; el no corriente, millón y medio) va con su valor a la instancia XBRL del paquete; los textos, como se
    ' teclearon.
    <Fact>
    Public Sub GenerarHuellaDigital()
        Using g As New Guion()
            GenerarHuella(g, "1.500", "1.500.000")
            g.Paso("FrmGeneracionEnvio", Sub(f)
                                             Assert.Contains("Se ha generado la huella digital", Guion.Control(Of Control)(f, "lbInfo").Text)
                                             Guion.Pulsar(f, "btnSiguiente")
                                             Guion.Pulsar(f, "btnFinalizar")
                                         End Sub)
            g.Paso("frmPrincipal", Sub(f)
                                       Assert.True(Guion.Menu(f, "Presentación depósito digital...").Enabled)
                                       Guion.Menu(f, "Salir").PerformClick()
                                   End Sub)
            g.Ejecutar(60)
            Dim presentacion = Path.Combine(PathTrabajo.pathDirTrabajoBatch, "DEP1", "Presentacion")
            Dim huella = File.ReadAllText(Path.Combine(presentacion, "Huella.txt")).Trim()
            Assert.NotEmpty(huella)
            Dim zip = Directory.GetFiles(presentacion, "*.zip").Single()
            Assert.True(File.Exists(zip.Replace(".zip", ".InstanciaHuella.pdf")))
            Assert.True(File.Exists(Path.Combine(presentacion, "DEPOSITO.XML.previo")))
            Using paquete = IO.Compression.ZipFile.OpenRead(zip)
                Assert.Contains(paquete.Entries, Function(e) e.Name.ToUpper() = "DEPOSITO.XML")
                Dim instancia = New StreamReader(paquete.GetEntry("DEPOSITO.XBRL").Open()).ReadToEnd()
                Assert.Contains(">1500</p:TotalActivo>", instancia)
                Assert.Contains(">1500000</p:ActivoNoCorriente>", instancia)
                Assert.Contains(">3.141</p:DescripcionActividad>", instancia)
                Assert.Contains(">12.05.2025</p:OtraInformacionMemoria>", instancia)
            End Using
            Threading.Thread.Sleep(500)
            Assert.EndsWith(".InstanciaHuella.pdf", g.Abiertos.Single())
        End Using
    End Sub

    ' Tras generar la huella, y tras ver el grafo TR, los campos se siguen editando: lo tecleado se guarda, y generar
    ' otra vez pregunta si volver a generar y lleva al paquete nuevo los valores nuevos.
    <Fact>
    Public Sub SeEditaTrasGenerarHuellaYVerGrafoTR()
        Using g As New Guion()
            GenerarHuella(g)
            g.Paso("FrmGeneracionEnvio", Sub(f)
                                             Guion.Pulsar(f, "btnSiguiente")
                                             Guion.Pulsar(f, "btnFinalizar")
                                         End Sub)
            g.Paso("frmPrincipal", Sub(f)
                                       TecladoTests.Teclear("C10000", "2000" & vbTab)
                                       Assert.Equal("2000", Globales.DepositoActual("C10000"))
                                       Guion.Menu(f, "Ver Grafo TR").PerformClick()
                                   End Sub)
            g.Mensaje("Antes de continuar debe guardar los cambios")
            g.Paso("frmPrincipal", Sub(f)
                                       TecladoTests.Teclear("C11000", "700" & vbTab)
                                       Assert.Equal("700", Globales.DepositoActual("C11000"))
                                       Guion.Menu(f, "Generar huella digital...").PerformClick()
                                   End Sub)
            g.Mensaje("volver a generar")
            g.Mensaje("modelo informativo sobre acciones", DialogResult.No)
            g.Mensaje("Antes de continuar debe guardar los cambios")
            g.Paso("FrmGeneracionEnvio", Sub(f) Guion.Pulsar(f, "btnSiguiente"))
            g.Paso("FrmGeneracionEnvio", Sub(f)
                                             Guion.Pulsar(f, "btnSiguiente")
                                             Guion.Pulsar(f, "btnFinalizar")
                                         End Sub)
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Salir").PerformClick())
            g.Ejecutar(90)
            Dim zip = Directory.GetFiles(Path.Combine(PathTrabajo.pathDirTrabajoBatch, "DEP1", "Presentacion"), "*.zip").Single()
            Using paquete = IO.Compression.ZipFile.OpenRead(zip)
                Dim instancia = New StreamReader(paquete.GetEntry("DEPOSITO.XBRL").Open()).ReadToEnd()
                Assert.Contains(">2000</p:TotalActivo>", instancia)
                Assert.Contains(">700</p:ActivoNoCorriente>", instancia)
            End Using
        End Using
    End Sub

End Class
