Imports System.Reflection

' Teclas como las da el servidor X: WM_KEYDOWN y WM_KEYUP a la cola de la casilla de edición con el foco; el bucle
' de mensajes del programa hace el preproceso (PreviewKeyDown, ProcessCmdKey), KeyDown y saca el carácter. Lo
' comparten las pruebas del CBT y del CBA.
Public Module Teclado

    Private ReadOnly TipoMensaje As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.Msg")
    Private ReadOnly Encolar As MethodInfo = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage",
        BindingFlags.NonPublic Or BindingFlags.Static, Nothing, {GetType(IntPtr), TipoMensaje, GetType(IntPtr), GetType(IntPtr)}, Nothing)

    ' Clic en la casilla de la clave y, en la ventana "ventana", un paso del guion por tecla: cada tecla (con su
    ' carácter) se procesa entera antes de la siguiente, como al teclear.
    Public Sub Teclear(ByVal p As Programa, ByVal ventana As String, ByVal clave As String, ParamArray teclas() As Keys)
        p.Paso(ventana, Sub(f)
                            Dim dep = Programa.Control(Of Cyrania.CDRom.Depuracion.Controles.usrDepuracion)(f, "depuracion")
                            Dim visor = Programa.Control(Of Galvelor.AlviLia.NetTramitNet.NetTramitNet)(dep, "netTramitVisor")
                            visor.SituarCampo(visor.Formulario.GetIdFV(0), clave)
                            dep.Controls.Find("txtEdicio", True).First(Function(c) c.Visible).Focus()
                        End Sub)
        For Each tecla In teclas
            p.Paso(ventana, Sub(f)
                                Dim caja = f.Controls.Find("txtEdicio", True).First(Function(c) c.Focused)
                                For Each mensaje In {&H100, &H101}
                                    Encolar.Invoke(Nothing, {caja.Handle, [Enum].ToObject(TipoMensaje, mensaje), New IntPtr(tecla), New IntPtr(1)})
                                Next
                            End Sub)
        Next
    End Sub

End Module
