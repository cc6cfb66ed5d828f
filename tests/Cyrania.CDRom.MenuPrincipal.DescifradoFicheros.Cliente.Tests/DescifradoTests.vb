Imports System.IO
Imports Cyrania.CDRom.Comunes.Productos
Imports Cyrania.CDRom.MenuPrincipal.DescifradoFicheros.Cliente
Imports Galvelor.GARRATRA.Controles.Botones
Imports Xunit

Public Class DescifradoTests

    ''' <summary>
    ''' The same CIF encrypts the exchange files and is typed into the wizard.
    ''' </summary>
    Private Const Cif As String = "B12345674"
    ''' <summary>
    ''' Each instance uses its own temporary folder, which the Finally block deletes.
    ''' </summary>
    Private ReadOnly _carpeta As String = Path.Combine(Path.GetTempPath(), "desc" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Holds the expected form names and their actions, in order. Ejecutar dequeues a step only
    ''' when the topmost modal form has that name.
    ''' </summary>
    Private ReadOnly _pasos As New Queue(Of KeyValuePair(Of String, Action(Of Form)))
    ''' <summary>
    ''' Names of the forms handled so far. They appear in the message of any failure.
    ''' </summary>
    Private ReadOnly _vistos As New List(Of String)
    ''' <summary>
    ''' Locations of the wizard forms, not of the message boxes. The test expects a single distinct
    ''' point.
    ''' </summary>
    Private ReadOnly _posiciones As New List(Of Drawing.Point)

    ' Fichero de intercambio (040) con los productos dados, cifrado con CIF y código.
    Private Function Fichero(ByVal nombre As String, ByVal codigo As String, ParamArray productos() As datosProducto) As String
        Dim ruta = Path.Combine(_carpeta, nombre)
        ' The folder must already exist. The test creates it before calling this.
        File.WriteAllBytes(ruta, FicheroIntercambio.GeneraContenidoMem(productos.ToList(), Cif, codigo))
        Return ruta
    End Function

    Private Sub Paso(ByVal tipo As String, ByVal accion As Action(Of Form))
        ' Only queues the step. Nothing runs until Ejecutar.
        _pasos.Enqueue(New KeyValuePair(Of String, Action(Of Form))(tipo, accion))
    End Sub

    ' Contesta el aviso (frmMensajeCYRANIA) cuyo texto contiene "texto" con el botón dado.
    Private Sub Aviso(ByVal texto As String, ByVal boton As String)
        Paso("frmMensajeCYRANIA", Sub(f)
                                      ' Find searches nested containers because searchAll is True.
                                      ' Indexing with (0) throws when no control has that name.
                                      Assert.Contains(texto, f.Controls.Find("lblMensaje", True)(0).Text)
                                      Pulsar(f, boton)
                                  End Sub)
    End Sub

    Private Shared Sub Pulsar(ByVal f As Form, ByVal nombre As String)
        Dim c = f.Controls.Find(nombre, True)(0)
        ' A button may be the library's Boton or a standard Button. Each is cast to its own type
        ' before PerformClick.
        If TypeOf c Is Boton Then CType(c, Boton).PerformClick() Else CType(c, Button).PerformClick()
    End Sub

    Private Shared Sub Escribir(ByVal f As Form, ByVal nombre As String, ByVal texto As String)
        ' Setting Text directly stands in for typing and raises the control's TextChanged.
        f.Controls.Find(nombre, True)(0).Text = texto
    End Sub

    ' Asistente: CIF y código (los erróneos se rechazan; cancelar pregunta), fichero y carpeta de destino.
    ' Un pregrabado se rechaza, un código que no es el del cifrado no descifra, y un estudio cifrado
    ' queda en EstudioIndividual<n>.pdf. Cada paso, cada vez que se abre, lo hace donde el primero.
    <Fact>
    Public Sub DescifraLosEstudiosYRechazaPregrabadosYCodigosErroneos()
        Directory.CreateDirectory(_carpeta)
        ' Both studies are encrypted with code 4321, and their PDF text is checked after
        ' decryption.
        Dim estudios = Fichero("estudios.CYRANIA", "4321", New datosProducto(eTipoProducto.EstudioCifrado, Text.Encoding.ASCII.GetBytes("%PDF-1.4 estudio uno")),
                                                         New datosProducto(eTipoProducto.EstudioCifrado, Text.Encoding.ASCII.GetBytes("%PDF-1.4 estudio dos")))
        Dim pregrabado = Fichero("pregrabado.CYRANIA", "4321", New datosProducto(eTipoProducto.Pregrabado, Text.Encoding.ASCII.GetBytes("<datos/>")))
        Dim destino = Directory.CreateDirectory(Path.Combine(_carpeta, "destino")).FullName
        Try
            ' Cancelling asks for confirmation. Answering No leaves the wizard on frmCIFCodigo, so
            ' the next step finds it again.
            Paso("frmCIFCodigo", Sub(f) Pulsar(f, "btnCancelar"))
            Aviso("¿Está seguro", "btnNo")
            Paso("frmCIFCodigo", Sub(f)
                                     ' This CIF differs from Cif only in its last character, and
                                     ' the wizard is expected to reject it.
                                     Escribir(f, "txtCIF", "B12345675")
                                     Escribir(f, "txtCodigo", "4321")
                                     Pulsar(f, "btnSiguiente")
                                 End Sub)
            Aviso("CIF introducido no es válido", "btnAceptar")
            Paso("frmCIFCodigo", Sub(f)
                                     Escribir(f, "txtCIF", Cif)
                                     ' A code containing a letter is rejected before any file is
                                     ' read.
                                     Escribir(f, "txtCodigo", "43A1")
                                     Pulsar(f, "btnSiguiente")
                                 End Sub)
            Aviso("código introducido no es válido", "btnAceptar")
            Paso("frmCIFCodigo", Sub(f)
                                     ' The CIF from the previous attempt is kept, so only the code
                                     ' is typed. 1234 passes the format check but is not the
                                     ' encryption code.
                                     Escribir(f, "txtCodigo", "1234")
                                     Pulsar(f, "btnSiguiente")
                                 End Sub)
            Paso("frmSeleccionFichero", Sub(f)
                                            Escribir(f, "txtFicheroCifrado", estudios)
                                            Pulsar(f, "btnSiguiente")
                                        End Sub)
            Paso("frmSeleccionDirectorio", Sub(f)
                                               Escribir(f, "txtDirectorioDestino", destino)
                                               Pulsar(f, "btnFinalizar")
                                           End Sub)
            ' Cifrado con 4321, no se descifra con 1234.
            Aviso("No es posible descifrar", "btnAceptar")
            ' After the decryption error the same directory form is shown again. Going back twice
            ' lets the code be changed to 4321.
            Paso("frmSeleccionDirectorio", Sub(f) Pulsar(f, "btnAnterior"))
            Paso("frmSeleccionFichero", Sub(f) Pulsar(f, "btnAnterior"))
            Paso("frmCIFCodigo", Sub(f)
                                     Escribir(f, "txtCodigo", "4321")
                                     Pulsar(f, "btnSiguiente")
                                 End Sub)
            Paso("frmSeleccionFichero", Sub(f)
                                            Escribir(f, "txtFicheroCifrado", pregrabado)
                                            Pulsar(f, "btnSiguiente")
                                        End Sub)
            ' The destination typed earlier is kept, so Finalizar is pressed straight away.
            Paso("frmSeleccionDirectorio", Sub(f) Pulsar(f, "btnFinalizar"))
            Aviso("pregrabado o un duplicado", "btnAceptar")
            Paso("frmSeleccionDirectorio", Sub(f) Pulsar(f, "btnAnterior"))
            Paso("frmSeleccionFichero", Sub(f)
                                            Escribir(f, "txtFicheroCifrado", estudios)
                                            Pulsar(f, "btnSiguiente")
                                        End Sub)
            Paso("frmSeleccionDirectorio", Sub(f) Pulsar(f, "btnFinalizar"))
            Aviso("correctamente descifrado", "btnAceptar")
            ' All steps are queued first. Ejecutar then runs the program and answers its forms in
            ' order.
            Ejecutar()

            ' Each encrypted study becomes EstudioIndividual<n>.pdf, numbered from 1 in product
            ' order, with the original bytes.
            Assert.Equal({"EstudioIndividual1.pdf", "EstudioIndividual2.pdf"}, Directory.GetFiles(destino).Select(Function(x) Path.GetFileName(x)).OrderBy(Function(x) x))
            Assert.Equal("%PDF-1.4 estudio uno", File.ReadAllText(Path.Combine(destino, "EstudioIndividual1.pdf")))
            Assert.Equal("%PDF-1.4 estudio dos", File.ReadAllText(Path.Combine(destino, "EstudioIndividual2.pdf")))
            ' Every wizard form, each time it opened, was placed at the location of the first one.
            Assert.Single(_posiciones.Distinct())
        Finally
            Directory.Delete(_carpeta, True)
        End Try
    End Sub

    ' Ejecuta el programa (frmInicial) y contesta sus ventanas modales con los pasos, en orden.
    Private Sub Ejecutar()
        Dim fallo As Exception = Nothing
        ' One limit of 60 seconds covers the whole run, not each step.
        Dim limite = Date.Now.AddSeconds(60)
        ' Polls every 100 ms while Application.Run and any nested modal loops are dispatching
        ' messages.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' The last visible modal form in OpenForms is taken as the one on
                               ' top.
                               Dim arriba = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso x.Modal)
                               If arriba Is Nothing Then Return
                               ' After a failure or the timeout, every tick cancels the top modal
                               ' form. Nested dialogs unwind this way until Application.Run
                               ' returns, and only the first failure is kept.
                               If fallo IsNot Nothing OrElse Date.Now > limite Then
                                   If fallo Is Nothing Then fallo = New TimeoutException("Esperando " & If(_pasos.Count > 0, _pasos.Peek().Key, "?") & "; arriba: " & arriba.Name)
                                   arriba.BeginInvoke(New MethodInvoker(Sub() arriba.DialogResult = DialogResult.Cancel))
                                   Return
                               End If
                               ' A different form on top, or no steps left, means waiting. This
                               ' lasts until the expected form appears or the limit passes.
                               If _pasos.Count = 0 OrElse arriba.Name <> _pasos.Peek().Key Then Return
                               _vistos.Add(arriba.Name)
                               If arriba.Name <> "frmMensajeCYRANIA" Then _posiciones.Add(arriba.Location)
                               ' The step is dequeued before its action runs, so a later tick
                               ' cannot repeat it.
                               Dim accion = _pasos.Dequeue().Value
                               ' BeginInvoke runs the action after this tick returns, so an action
                               ' that opens another modal form does not block the timer. Any
                               ' exception is saved instead of going through the message loop.
                               arriba.BeginInvoke(New MethodInvoker(Sub()
                                                                        Try
                                                                            accion(arriba)
                                                                        Catch ex As Exception
                                                                            If fallo Is Nothing Then fallo = ex
                                                                        End Try
                                                                    End Sub))
                           End Sub
        t.Start()
        Try
            Application.Run(New frmInicial)
        Finally
            t.Dispose()
        End Try
        ' Rethrows the first failure, with the forms handled so far in the message.
        If fallo IsNot Nothing Then Throw New Exception("Vistos: " & String.Join(" | ", _vistos), fallo)
        ' Every queued step must have run. A step still left means its form never appeared on top.
        Assert.True(_pasos.Count = 0, "Pasos sin hacer: " & String.Join(", ", _pasos.Select(Function(p) p.Key)))
    End Sub

End Class
