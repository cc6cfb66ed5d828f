Imports System.IO
Imports System.Reflection
Imports BradeTo.D2.Cliente
Imports Xunit

''' <summary>
''' Each test queues steps on a Guion, each tied to the name of the form expected in front, and the
''' steps only run inside Ejecutar. Variables set inside one step and read in a later one are
''' therefore declared before the first Paso.
''' </summary>
Public Class CamposTests

    ' Como un clic en la casilla de la clave en el visor del depósito.
    Private Shared Sub Entrar(ByVal clave As String)
        ' SituarCampo receives the identifier of the form at index 0 and the key. In these tests
        ' this is what opens the dialogs bound to a field, such as the CNAE selector that follows
        ' entering C2009.
        Dim visor = Depuracion().NetTramitNet
        visor.SituarCampo(visor.Formulario.GetIdFV(0), clave)
    End Sub

    Private Shared Function Depuracion() As BradeTo.D2.Depuracion.Controles.usrDepuracion
        ' The depuration control is fetched by member name from the main form, and CType throws
        ' InvalidCastException if that member is of another type.
        Return CType(Guion.Miembro(Globales.FormularioPrincipal, "Depuracion"), BradeTo.D2.Depuracion.Controles.usrDepuracion)
    End Function

    ' Escribe en la casilla de la clave y pasa al valor, como al salir de ella.
    Private Shared Sub Escribir(ByVal clave As String, ByVal valor As String)
        Entrar(clave)
        Dim dep = Depuracion()
        ' Find with True searches every nested control named txtEdicio, and First keeps the
        ' visible one. It throws InvalidOperationException if none is shown, so Entrar must place
        ' the field first.
        dep.Controls.Find("txtEdicio", True).First(Function(c) c.Visible).Text = valor
        ' Committing with GuardaValorCampoActivo is what raises the confirmation boxes in
        ' ConfirmacionesAntesDeCambiar. Values assigned straight to DepositoActual are used there
        ' only to set up the earlier state.
        dep.GuardaValorCampoActivo(True)
    End Sub

    ' Contesta un MessageBox (o MsgBox) cuyo texto contiene "texto".
    Friend Shared Sub Caja(ByVal g As Guion, ByVal texto As String, ByVal respuesta As DialogResult)
        g.Paso("MessageBoxForm", Sub(f)
                                     ' The private msgbox_text field is read by reflection, and a
                                     ' box type without that field makes GetField return Nothing
                                     ' and the step fail. The assertion runs before DialogResult
                                     ' is set, so a box with the wrong text is left unanswered.
                                     Assert.Contains(texto, CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                     ' Setting DialogResult on the modal box closes it with that
                                     ' answer.
                                     f.DialogResult = respuesta
                                 End Sub)
    End Sub

    ' Campos con diálogo: al entrar en C2009 el selector CNAE-2025 escribe C2014/C2009, en C35000 la nota de
    ' compromisos escribe sus claves y en C8080840 sale la situación ISPXP.
    <Fact>
    Public Sub DialogosAlEntrarEnCampos()
        Using g As New Guion()
            ArranqueTests.NuevoDeposito(g)
            g.Paso("frmPrincipal", Sub(f) Entrar("C2009"))
            g.Paso("frmSeleccionCnae25", Sub(f)
                                             Dim arbol = Guion.Control(Of TreeView)(f, "treeCnaes")
                                             ' Nodes.Find with True looks through the whole tree
                                             ' by node key, and indexing with (0) throws if no
                                             ' node has key 6210.
                                             arbol.SelectedNode = arbol.Nodes.Find("6210", True)(0)
                                             Guion.Pulsar(f, "btnAceptar")
                                         End Sub)
            g.Paso("frmPrincipal", Sub(f)
                                       ' Accepting node 6210 writes the key to C2014 and the
                                       ' node's description to C2009.
                                       Assert.Equal("6210", Globales.DepositoActual("C2014"))
                                       Assert.Equal("Actividades de programacion informatica", Globales.DepositoActual("C2009"))
                                       Entrar("C35000")
                                   End Sub)
            g.Paso("frmPopUpNotaBalanceE", Sub(f)
                                               ' 1200 typed without a separator comes back in
                                               ' C35000 as "1.200 euros", next to the nature text
                                               ' that is also written to C35002.
                                               Guion.Control(Of Control)(f, "editClave35001").Text = "1200"
                                               Guion.Control(Of Control)(f, "editClave35002").Text = "avales"
                                               Guion.Pulsar(f, "btnAceptar")
                                           End Sub)
            g.Paso("frmPrincipal", Sub(f)
                                       Assert.Equal("avales", Globales.DepositoActual("C35002"))
                                       Assert.Contains("es de 1.200 euros, siendo su naturaleza avales", Globales.DepositoActual("C35000"))
                                       Entrar("C8080840")
                                   End Sub)
            g.Paso("frmPopUpSituacionRespectoISPXP", Sub(f) Guion.Pulsar(f, "btnCerrar"))
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Salir").PerformClick())
            ' Leaving asks whether to save, and answering No leaves the new deposit unsaved.
            g.Mensaje("¿Desea guardar los cambios?", DialogResult.No)
            g.Ejecutar(60)
        End Using
    End Sub

    ' Confirmaciones antes de cambiar un campo: autocartera (quita el documento ACCIONES), titular real (No: se
    ' queda hasta deshacer el cambio), servicios a terceros (aviso y borrado) y Covid (borra el apartado 1).
    <Fact>
    Public Sub ConfirmacionesAntesDeCambiar()
        Using g As New Guion()
            ' Shared by the first two steps: it is set when the file is written and checked after
            ' the autocartera box.
            Dim acciones = ""
            ArranqueTests.NuevoDeposito(g)
            g.Paso("frmPrincipal", Sub(f)
                                       ' ACCIONES.pdf is created in the temporary documents folder
                                       ' holding only a PDF header line. The Yes to the
                                       ' autocartera box must delete it.
                                       acciones = Path.Combine(Globales.DepositoActual.PathDocumentosTMP(), "ACCIONES.pdf")
                                       File.WriteAllText(acciones, "%PDF-1.4")
                                       ' These assignments set up the values each later
                                       ' confirmation acts on. The holder name must survive the
                                       ' No, C831001 is cleared by the services box and C8220010
                                       ' by the ERTE box. C8080832 and C8220000 start at 1, which
                                       ' the later writes change.
                                       Globales.DepositoActual("C8230001") = "TITULAR SA"
                                       Globales.DepositoActual("C8080832") = "1"
                                       Globales.DepositoActual("C831001") = "3"
                                       Globales.DepositoActual("C8220000") = "1"
                                       Globales.DepositoActual("C8220010") = "S"
                                       Escribir("C8009050", "1")
                                   End Sub)
            Caja(g, "Se desasociará el documento de autocartera", DialogResult.Yes)
            g.Paso("frmPrincipal", Sub(f)
                                       Assert.False(File.Exists(acciones))
                                       ' Writing 2 to C8080829 asks about Titulares Reales, and
                                       ' answering No must leave C8230001 as it was.
                                       Escribir("C8080829", "2")
                                   End Sub)
            Caja(g, "Titulares Reales", DialogResult.No)
            g.Paso("frmPrincipal", Sub(f)
                                       Assert.Equal("TITULAR SA", Globales.DepositoActual("C8230001"))
                                       ' C8080829 is set back to empty before going on, which
                                       ' undoes the change that was refused.
                                       Escribir("C8080829", "")
                                       Escribir("C8080832", "2")
                                   End Sub)
            ' Changing C8080832 from 1 to 2 shows two boxes in this order: the Ley 10/2010 notice,
            ' answered with OK, then the services question. Steps run in order, so swapping these
            ' two Caja calls would match the wrong box.
            Caja(g, "Ley 10/2010", DialogResult.OK)
            Caja(g, "Servicios a Terceros", DialogResult.Yes)
            g.Paso("frmPrincipal", Sub(f)
                                       Assert.Equal("", Globales.DepositoActual("C831001"))
                                       ' C8220000 going from 1 to 0 asks about the ERTE request,
                                       ' and Yes must empty C8220010.
                                       Escribir("C8220000", "0")
                                   End Sub)
            Caja(g, "Solicitud de ERTE", DialogResult.Yes)
            g.Paso("frmPrincipal", Sub(f)
                                       Assert.Equal("", Globales.DepositoActual("C8220010"))
                                       Guion.Menu(f, "Salir").PerformClick()
                                   End Sub)
            g.Mensaje("¿Desea guardar los cambios?", DialogResult.No)
            g.Ejecutar(60)
        End Using
    End Sub

End Class
