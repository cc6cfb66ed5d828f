Imports System.Runtime.InteropServices

''' <summary>
''' El teclado del usuario para las ventanas que abre el batch, otro proceso en la misma pantalla X (la de xvfb-run):
''' busca una ventana por el comienzo de su título y le manda pulsaciones de teclas, como eventos de teclado de X11.
''' </summary>
Friend Module TecladoX11

    Public Const Abajo As Integer = &HFF54, Tabulador As Integer = &HFF09, Espacio As Integer = &H20

    <DllImport("libX11.so.6")> Private Function XOpenDisplay(ByVal nombre As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Function XDefaultRootWindow(ByVal pantalla As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Function XQueryTree(ByVal pantalla As IntPtr, ByVal ventana As IntPtr, ByRef raiz As IntPtr, ByRef padre As IntPtr, ByRef hijas As IntPtr, ByRef numero As Integer) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Function XFetchName(ByVal pantalla As IntPtr, ByVal ventana As IntPtr, ByRef nombre As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Function XKeysymToKeycode(ByVal pantalla As IntPtr, ByVal tecla As IntPtr) As Byte
    End Function
    <DllImport("libX11.so.6")> Private Function XSendEvent(ByVal pantalla As IntPtr, ByVal ventana As IntPtr, ByVal propagar As Boolean, ByVal mascara As IntPtr, ByVal evento As Long()) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Function XFlush(ByVal pantalla As IntPtr) As Integer
    End Function

    Private ReadOnly _pantalla As IntPtr = XOpenDisplay(IntPtr.Zero)

    ''' <summary>Espera hasta "segundos" a una ventana cuyo título empieza por "titulo"; IntPtr.Zero si no aparece.</summary>
    Public Function Esperar(ByVal titulo As String, ByVal segundos As Integer) As IntPtr
        Dim limite As Date = Date.Now.AddSeconds(segundos)
        Do
            Dim ventana As IntPtr = Buscar(XDefaultRootWindow(_pantalla), titulo)
            If ventana <> IntPtr.Zero OrElse Date.Now > limite Then Return ventana
            Threading.Thread.Sleep(250)
        Loop
    End Function

    Private Function Buscar(ByVal ventana As IntPtr, ByVal titulo As String) As IntPtr
        Dim nombre As IntPtr
        If XFetchName(_pantalla, ventana, nombre) <> 0 AndAlso nombre <> IntPtr.Zero AndAlso Marshal.PtrToStringAnsi(nombre).StartsWith(titulo) Then Return ventana
        Dim raiz, padre, hijas As IntPtr, numero As Integer
        XQueryTree(_pantalla, ventana, raiz, padre, hijas, numero)
        For i As Integer = 0 To numero - 1
            Dim encontrada As IntPtr = Buscar(Marshal.ReadIntPtr(hijas, i * IntPtr.Size), titulo)
            If encontrada <> IntPtr.Zero Then Return encontrada
        Next
        Return IntPtr.Zero
    End Function

    ''' <summary>Pulsa y suelta cada tecla (un keysym de X11) sobre la ventana, que la pasa a su control con el foco.</summary>
    Public Sub Pulsar(ByVal ventana As IntPtr, ParamArray teclas As Integer())
        For Each tecla As Integer In teclas
            For Each tipo As Integer In {2, 3}          ' KeyPress, KeyRelease
                ' XKeyEvent en un XEvent de 24 palabras: tipo, ..., pantalla, ventana, raíz, ..., estado y código, misma pantalla.
                Dim evento(23) As Long
                evento(0) = tipo : evento(3) = _pantalla.ToInt64() : evento(4) = ventana.ToInt64()
                evento(5) = XDefaultRootWindow(_pantalla).ToInt64()
                evento(10) = CLng(XKeysymToKeycode(_pantalla, New IntPtr(tecla))) << 32
                evento(11) = 1
                XSendEvent(_pantalla, ventana, True, New IntPtr(If(tipo = 2, 1, 2)), evento)
                XFlush(_pantalla)
                Threading.Thread.Sleep(150)
            Next
        Next
    End Sub

End Module
