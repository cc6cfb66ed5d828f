Imports System.Reflection
Imports Galvelor.GARRATRA.Controles
Imports Xunit

Public Class ArbolDirectoriosTests

    Private Shared ReadOnly TipoMensaje As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.Msg")
    Private Shared ReadOnly Encolar As MethodInfo = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage",
        BindingFlags.NonPublic Or BindingFlags.Static, Nothing, {GetType(IntPtr), TipoMensaje, GetType(IntPtr), GetType(IntPtr)}, Nothing)

    ''' <summary>
    ''' Teclas como las da el servidor X a la casilla con el foco: tecla abajo y arriba en la cola, y el bucle de
    ''' mensajes las procesa.
    ''' </summary>
    Private Shared Sub Teclear(caja As Control, ParamArray teclas() As Keys)
        For Each tecla In teclas
            For Each mensaje In {&H100, &H101}
                Encolar.Invoke(Nothing, {caja.Handle, [Enum].ToObject(TipoMensaje, mensaje), New IntPtr(tecla), New IntPtr(1)})
            Next
            Application.DoEvents()
        Next
    End Sub

    ' Dos carpetas nuevas aceptadas con Intro y el nombre propuesto: la segunda se avisa como repetida y sigue en
    ' edición hasta que se le da otro nombre; las dos se notifican.
    <Fact>
    Public Sub LaCarpetaNuevaConElNombrePropuestoSeNotificaYNoSeRepite()
        Using aviso = MensajeTests.Pulsar("cmdAceptar"), frm As New Form
            Dim arbol As New Seleccion.ArbolDirectorios With {.Dock = DockStyle.Fill}
            frm.Controls.Add(arbol)
            frm.Show()
            Dim editadas As New List(Of String)
            AddHandler arbol.NodoEditado, Sub(s, e) editadas.Add(e.NuevoTexto)
            Dim tv = CType(arbol.Controls.Find("Arbol", True)(0), TreeView)
            Dim raiz As TreeNode = tv.Nodes(0)

            For Each teclas In {({Keys.Enter}), ({Keys.Enter, Keys.D, Keys.O, Keys.C, Keys.S, Keys.Enter})}
                tv.SelectedNode = raiz
                tv.ContextMenu.MenuItems(0).PerformClick()
                Application.DoEvents()
                Teclear(tv.Controls.OfType(Of TextBox).Single(Function(c) c.Focused), teclas)
            Next

            Dim sep As String = tv.PathSeparator
            Assert.Equal({"Nueva carpeta", "docs"}, raiz.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal({raiz.FullPath & sep & "Nueva carpeta", raiz.FullPath & sep & "docs"}, editadas)
        End Using
    End Sub
End Class
