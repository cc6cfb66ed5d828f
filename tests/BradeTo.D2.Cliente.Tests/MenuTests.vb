Imports System.IO
Imports BradeTo.D2.Cliente
Imports BradeTo.D2.Comunes.DataSets
Imports BradeTo.D2.Utiles
Imports Xunit

''' <summary>
''' Tests menu options of the main window and checks what is saved to disk on exit.
''' </summary>
Public Class MenuTests

    ''' <summary>
    ''' Reads DEPOSITO.XML from disk, so it shows only what was actually saved, not the in-memory
    ''' deposit.
    ''' </summary>
    Private Shared Function ClavesGuardadas() As ClavesD2Persistencia.InfoClavesD2
        Dim xml As New Xml.XmlDocument
        xml.Load(Path.Combine(PathTrabajo.pathDirTrabajoBatch, "DEP1", "DEPOSITO.XML"))
        Return ClavesD2Persistencia.ConsultarXML(xml, True, False, False, False, False, False)
    End Function

    ' Cambiar el tipo pide uno distinto; cambiar descripción (vacía rechazada); al salir con cambios pregunta si se
    ' guarda, y guarda la cabecera al día (descripción, denominación) con el sello de versión (C8081220).
    <Fact>
    Public Sub DescripcionTipoGuardarYSalir()
        Using g As New Guion()
            ArranqueTests.NuevoDeposito(g)
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Cambiar el tipo del formulario...").PerformClick())
            ' Two presses of Siguiente without choosing another type lead to the message queued
            ' next.
            g.Paso("FrmCambioTipo", Sub(f)
                                        Guion.Pulsar(f, "btnSiguiente")
                                        Guion.Pulsar(f, "btnSiguiente")
                                    End Sub)
            g.Mensaje("Se debe seleccionar un tipo de depósito distinto", DialogResult.OK)
            ' The same form is still open after the message, and it is cancelled without any
            ' change of type.
            g.Paso("FrmCambioTipo", Sub(f) Guion.Pulsar(f, "btnCancelar"))
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Cambiar descripción...").PerformClick())
            g.Paso("frmDescripcion", Sub(f)
                                         ' An empty description is rejected and the form stays
                                         ' open, which is why the next step finds frmDescripcion
                                         ' again.
                                         Guion.Control(Of Control)(f, "txtDescripcion").Text = ""
                                         Guion.Pulsar(f, "btnAceptar")
                                     End Sub)
            g.Mensaje("La descripción debe estar llena", DialogResult.OK)
            g.Paso("frmDescripcion", Sub(f)
                                         Guion.Control(Of Control)(f, "txtDescripcion").Text = "Cuentas anuales"
                                         Guion.Pulsar(f, "btnAceptar")
                                     End Sub)
            g.Paso("frmPrincipal", Sub(f)
                                       Globales.DepositoActual("C1020") = "EMPRESA DE PRUEBA SA"
                                       Guion.Menu(f, "Salir").PerformClick()
                                   End Sub)
            ' The default Yes saves the deposit, so ClavesGuardadas below sees the new description
            ' and name.
            g.Mensaje("¿Desea guardar los cambios?")
            g.Ejecutar(60)
            Dim guardado = ClavesGuardadas()
            Assert.Equal("Cuentas anuales", guardado.Descripcion)
            Assert.Equal("EMPRESA DE PRUEBA SA", guardado.RazonSocial)
            ' The version stamp is stored under key 8081220 and decoded by ClaveVersion into year
            ' and form type.
            Dim sello As New ClaveVersion(guardado.Claves("8081220"), "")
            Assert.Equal(Constantes.EjercicioAplicacion, sello.Datos.Ejercicio)
            Assert.Equal("Normal", sello.Datos.TipoFormulario)
        End Using
    End Sub

    ''' <summary>
    ''' lpstat -o lists one job per line, and -W all includes completed jobs. The count therefore
    ''' grows with each print job, even after the job has finished.
    ''' </summary>
    Private Shared Function TrabajosImpresion() As Integer
        ' Standard output is read to the end before WaitForExit, so a full pipe cannot block the
        ' process.
        Dim p = Process.Start(New ProcessStartInfo("lpstat", "-W all -o") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim n = p.StandardOutput.ReadToEnd().Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries).Length
        p.WaitForExit()
        Return n
    End Function

    ' Imprimir (un trabajo más en CUPS), temas de ayuda, instrucciones de cumplimentación del tipo, acerca de, y
    ' actualizaciones: sin versión nueva lo dice; una obligatoria cierra el programa y fuerza la comprobación.
    <Fact>
    Public Sub ImprimirAyudaYActualizaciones()
        ' The help viewer is routed through xdg-open, which the Guion stub records.
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", "xdg-open")
        Using g As New Guion()
            ' The job count is taken before the program runs, so only the one added by Imprimir is
            ' checked.
            Dim trabajos = TrabajosImpresion()
            ArranqueTests.NuevoDeposito(g)
            g.Paso("frmPrincipal", Sub(f)
                                       ' All four options run in one step. Only Acerca de leaves a
                                       ' window open, frmSplash, and the next step handles it.
                                       Guion.Menu(f, "Imprimir...").PerformClick()
                                       Guion.Menu(f, "Temas de ayuda").PerformClick()
                                       Guion.Menu(f, "Instrucciones de cumplimentación").PerformClick()
                                       Guion.Menu(f, "Acerca de D2...").PerformClick()
                                   End Sub)
            g.Paso("frmSplash", Sub(f) Guion.Pulsar(f, "btnAceptar"))
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Actualizaciones D2").PerformClick())
            g.Paso("frmActualizacion", Sub(f) Guion.Pulsar(f, "btnConsultar"))
            g.Mensaje("Dispone de la última versión", DialogResult.OK)
            g.Paso("frmActualizacion", Sub(f)
                                           ' Publishes a higher, mandatory version before the
                                           ' second query, so the query now finds an update.
                                           g.Publica("99.0.0.0|1")
                                           Guion.Pulsar(f, "btnConsultar")
                                       End Sub)
            ' The mandatory update closes the program once frmNuevaVersion is closed, so no Salir
            ' step is queued.
            g.Paso("frmNuevaVersion", Sub(f) Guion.Pulsar(f, "btnCerrar"))
            g.Ejecutar(60)
            ' The date of the last check is set back at least 29 days, which forces the check on
            ' the next start.
            Assert.True(Globales.DatosAplicacion().FechaUltimaComprobacion < Date.Now.AddDays(-29))
            Threading.Thread.Sleep(1000)
            Dim metadatos = Ficheros.DameRutaMetadatos(Constantes.EjercicioAplicacion)
            Dim instrucciones = Path.Combine(metadatos, "Cumplimentacion_Normal.pdf")
            ' The opened paths are sorted, so the order in which help and instructions were opened
            ' does not matter.
            Assert.Equal({instrucciones, Path.Combine(metadatos, "D2.chm")}, g.Abiertos.OrderBy(Function(a) a))
            Assert.True(File.Exists(instrucciones))
            ' Printing must add exactly one job.
            Assert.Equal(trabajos + 1, TrabajosImpresion())
        End Using
    End Sub

End Class
