Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Cyrania.CDRom.Cuestionarios.ClienteCBT
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Xunit

Public Class ImporteTecleadoTests

    ' Las páginas que la impresión (PostScript de la impresora) pinta como imagen en gris (ASCII85 y zlib): ancho,
    ' alto y un byte por píxel.
    Private Shared Function PaginasImpresas(ByVal ps As String) As List(Of Tuple(Of Integer, Integer, Byte()))
        Dim paginas As New List(Of Tuple(Of Integer, Integer, Byte()))
        For Each m As Match In Regex.Matches(ps, "/Width (\d+)\s+/Height (\d+).*?cairo_image\s+(.*?)~>", RegexOptions.Singleline)
            Dim bytes As New List(Of Byte), grupo As New List(Of Long)
            For Each c In m.Groups(3).Value & "uuuu"
                If c = "z"c AndAlso grupo.Count = 0 Then bytes.AddRange({0, 0, 0, 0})
                If c < "!"c OrElse c > "u"c Then Continue For
                grupo.Add(AscW(c) - 33)
                If grupo.Count = 5 Then
                    Dim v = grupo.Aggregate(0L, Function(a, d) a * 85 + d)
                    bytes.AddRange({CByte(v >> 24 And 255), CByte(v >> 16 And 255), CByte(v >> 8 And 255), CByte(v And 255)})
                    grupo.Clear()
                End If
            Next
            Using z As New IO.Compression.DeflateStream(New MemoryStream(bytes.ToArray(), 2, bytes.Count - 2), IO.Compression.CompressionMode.Decompress), imagen As New MemoryStream
                z.CopyTo(imagen)
                paginas.Add(Tuple.Create(CInt(m.Groups(1).Value), CInt(m.Groups(2).Value), imagen.ToArray()))
            End Using
        Next
        Return paginas
    End Function

    ' Un importe tecleado en la casilla de C100 se guarda, y Imprimir ▸ Cuestionario (a fichero, desde el diálogo de
    ' impresión) lo pinta dentro de su casilla, en 820,160 - 1160,196 de la segunda página (1240 x 1754, 150 ppp).
    <Fact>
    Public Sub ImporteTecleadoSeGuardaYSeImprime()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            Dim impreso = Path.Combine(p.Carpeta, "cuestionario.ps")
            InicioTests.Entrar(p, Sub(f) Programa.Pulsar(f, "btnCuestionario"))
            Teclado.Teclear(p, "frmDepuracion", "C100", Keys.D1, Keys.D0, Keys.D0, Keys.D0, Keys.Tab)
            p.Paso("frmDepuracion", Sub(f)
                                        Assert.Equal("1000", clsCuestionario.DameValorClave(clsDatosGlobales.IdCuest, "C100"))
                                        Programa.Menu(f, "Guardar").PerformClick()
                                        f.Close()
                                    End Sub)
            p.Mensaje("paso reglas salir", DialogResult.OK)
            p.Paso("frmDepuracion", Sub(f) f.Close())
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnImprimir"))
            p.Paso("frmImprimir", Sub(f) Programa.Pulsar(f, "btnAceptar"))
            ' El diálogo de impresión de Mono: "Print to file" y Aceptar; luego el nombre del fichero y Guardar.
            p.Paso("DialogForm", Sub(f)
                                     f.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control)).OfType(Of CheckBox).First(Function(c) c.Text.Contains("fil")).Checked = True
                                     f.AcceptButton.PerformClick()
                                 End Sub)
            p.Paso("DialogForm", Sub(f)
                                     f.Controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = impreso
                                     f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                                 End Sub)
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSalir"))
            p.Mensaje("No ha generado el fichero de envío", DialogResult.No)
            p.Ejecutar(Sub() Application.Run(New frmInicial))

            Dim pagina = PaginasImpresas(File.ReadAllText(impreso))(1)
            Assert.Equal(1240, pagina.Item1)
            Assert.Contains(pagina.Item3.Skip(160 * 1240).Take(36 * 1240).Where(Function(b, i) i Mod 1240 >= 820 AndAlso i Mod 1240 < 1160), Function(b) b < 128)
        End Using
    End Sub

End Class
