Imports System.IO
Imports BradeTo.D2.Cliente
Imports BradeTo.D2.Utiles
Imports Xunit

Public Class PrincipalTests

    ' Ventana principal: comprobar validaciones; con una obligatoria incumplida, guardar antes del grafo TR, ni grafo
    ' ni huella digital; al salir pregunta si se guarda.
    <Fact>
    Public Sub ValidacionesGrafoHuellaYSalirConObligatoriasIncumplidas()
        Using g As New Guion()
            ArranqueTests.NuevoDeposito(g)
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Comprobar validaciones").PerformClick())
            ' El depósito del asistente no tiene denominación: incumple una obligatoria y no hay grafo ni huella.
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Ver Grafo TR").PerformClick())
            g.Mensaje("Antes de continuar debe guardar los cambios")
            g.Mensaje("Antes de poder ver el Grafo TR", DialogResult.OK)
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Generar huella digital...").PerformClick())
            g.Mensaje("validaciones obligatorias", DialogResult.OK)
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Salir").PerformClick())
            g.Mensaje("¿Desea guardar los cambios?", DialogResult.No)
            g.Ejecutar(60)
            Assert.False(Directory.Exists(Path.Combine(PathTrabajo.pathDirTrabajoBatch, "DEP1", "Presentacion")))
        End Using
    End Sub

End Class
