Imports System.IO
Imports System.Reflection
Imports BradeTo.D2.Cliente
Imports BradeTo.D2.Utiles
Imports Xunit

Public Class TecladoTests

    ' Teclea en la casilla de la clave, como el usuario: clic en la casilla y, por cada tecla (letra, cifra, espacio, coma,
    ' punto o tabulador), los mensajes de teclado que la cola de la ventana da al control (preproceso y ventana), como el bucle
    ' de mensajes; Tab sale de la casilla.
    Friend Shared Sub Teclear(ByVal clave As String, ByVal teclas As String)
        Dim dep = CType(Guion.Miembro(Globales.FormularioPrincipal, "Depuracion"), BradeTo.D2.Depuracion.Controles.usrDepuracion)
        dep.NetTramitNet.SituarCampo(dep.NetTramitNet.Formulario.GetIdFV(0), clave)
        Application.DoEvents()
        Dim wndProc = GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each c In teclas
            Dim tecla = If(Char.IsDigit(c), Keys.D0 + (AscW(c) - AscW("0"c)), If(Char.IsLetter(c), Keys.A + (AscW(Char.ToUpper(c)) - AscW("A"c)), If(c = " "c, Keys.Space, If(c = ","c, Keys.OemComma, If(c = "."c, Keys.OemPeriod, Keys.Tab)))))
            ' WM_KEYDOWN, WM_CHAR (no el del tabulador) y WM_KEYUP, a la casilla en edición
            For Each mensaje In If(c = vbTab, {&H100, &H101}, {&H100, &H102, &H101})
                Dim caja = dep.Controls.Find("txtEdicio", True).FirstOrDefault(Function(x) x.Visible)
                If caja Is Nothing Then Continue For
                Dim m = Message.Create(caja.Handle, mensaje, New IntPtr(If(mensaje = &H102, AscW(c), tecla)), IntPtr.Zero)
                If caja.PreProcessControlMessage(m) <> PreProcessControlState.MessageProcessed Then wndProc.Invoke(caja, {m})
                Application.DoEvents()
            Next
        Next
    End Sub

    ' Campos tecleados: la denominación (clave de texto) y un importe de cuatro cifras se aceptan y se guardan.
    <Fact>
    Public Sub DenominacionEImporteTecleadosSeGuardan()
        Using g As New Guion()
            ArranqueTests.NuevoDeposito(g)
            ' Un solo paso: el guion no sigue con otro mientras se teclea.
            g.Paso("frmPrincipal", Sub(f)
                                       Teclear("C1020", "empresa sa" & vbTab)
                                       Teclear("C10000", "1000" & vbTab)
                                       Guion.Menu(f, "Salir").PerformClick()
                                   End Sub)
            g.Mensaje("¿Desea guardar los cambios?", DialogResult.Yes)
            g.Ejecutar(30)
            Dim xml As New Xml.XmlDocument
            xml.Load(Path.Combine(PathTrabajo.pathDirTrabajoBatch, "DEP1", "DEPOSITO.XML"))
            Dim claves = BradeTo.D2.Comunes.DataSets.ClavesD2Persistencia.ConsultarXML(xml, True).Claves
            Assert.Equal("empresa sa", claves("1020"))
            Assert.Equal("1000", claves("10000"))
        End Using
    End Sub

End Class
