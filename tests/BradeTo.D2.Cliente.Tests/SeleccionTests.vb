Imports System.IO
Imports BradeTo.D2.Cliente
Imports BradeTo.D2.Utiles
Imports Xunit

''' <summary>
''' Runs two deposits through the selection window: DEP1 is built by the assistant, and DEP2 is a
''' plain folder copy of it, so both are listed without running the assistant a second time. DEP2 is
''' then deleted from the list. The test checks that DEP1 survives with the same header and opens in
''' the main window, and that DEP2 is also gone from disk.
''' </summary>
Public Class SeleccionTests

    ' Selección de depósito: tras crear DEP1 con el asistente y copiarlo como DEP2, Cerrar vuelve a la selección,
    ' que lista los dos; se borra DEP2 y se abre DEP1.
    <Fact>
    Public Sub AbrirYBorrarDeposito()
        Using g As New Guion()
            Dim trabajo = PathTrabajo.pathDirTrabajoBatch
            ArranqueTests.NuevoDeposito(g)
            g.Paso("frmPrincipal", Sub(f)
                                       ' The copy is made before Cerrar so that the selection
                                       ' window, when it is shown again, finds both folders in the
                                       ' work directory.
                                       My.Computer.FileSystem.CopyDirectory(Path.Combine(trabajo, "DEP1"), Path.Combine(trabajo, "DEP2"))
                                       Guion.Menu(f, "Cerrar").PerformClick()
                                   End Sub)
            g.Paso("frmSeleccion", Sub(f)
                                       Dim lista = Guion.Control(Of ListView)(f, "lvDepositos")
                                       ' Sorting the names makes the check independent of the
                                       ' order in which the list shows the deposits.
                                       Assert.Equal({"DEP1", "DEP2"}, lista.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(n) n))
                                       ' Only DEP2 is left selected, so Borrar acts on it alone
                                       ' and the confirmation names DEP2.
                                       lista.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "DEP2").Selected = True
                                       lista.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "DEP1").Selected = False
                                       Guion.Pulsar(f, "btnBorrar")
                                   End Sub)
            g.Mensaje("¿Desea borrar el depósito 'DEP2'")
            g.Paso("frmSeleccion", Sub(f)
                                       Assert.Equal("DEP1", Guion.Control(Of ListView)(f, "lvDepositos").Items.Cast(Of ListViewItem).Single().Text)
                                       ' The second column of the surviving row shows the CIF the
                                       ' assistant typed, so the deletion left DEP1's data intact.
                                       Assert.Equal("B12345674", Guion.Control(Of ListView)(f, "lvDepositos").Items(0).SubItems(1).Text)
                                       Guion.Pulsar(f, "btnAbrir")
                                   End Sub)
            g.Paso("frmPrincipal", Sub(f)
                                       Assert.Equal("DEP1", Globales.DepositoActual.Nombre)
                                       Assert.Equal("Cuentas", Globales.DepositoActual.Descripcion)
                                       Guion.Menu(f, "Salir").PerformClick()
                                   End Sub)
            g.Ejecutar(60)
            ' This check runs after Ejecutar and looks at the disk: deleting from the list also
            ' removed the copied folder.
            Assert.False(Directory.Exists(Path.Combine(trabajo, "DEP2")))
        End Using
    End Sub

End Class
