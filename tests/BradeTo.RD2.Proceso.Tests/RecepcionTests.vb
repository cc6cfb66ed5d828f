Imports System.IO
Imports Xunit

''' <summary>El programa de ejemplo que hace de recepción, arrancado como lo arranca README.</summary>
Public Class RecepcionTests

    <Fact>
    Public Sub UnZipCortadoSeRechazaConSuError()
        Dim carpeta As String = AgenteTests.CarpetaTemporal()
        Dim zip As String = AgenteTests.Deposito(carpeta, True, "ACCIONES.pdf")
        Dim datos As Byte() = File.ReadAllBytes(zip)
        ' Only the first half of the ZIP is kept (integer division, so 1001 bytes keep 500), which
        ' leaves the archive ending part-way.
        File.WriteAllBytes(zip, datos.Take(datos.Length \ 2).ToArray())
        Dim exe As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..",
            "BradeToRD2Recepcion", "src", "bin", "Debug", "net48", "BradeTo.RD2.Recepcion.exe"))
        ' Runs the sample reception under mono with three quoted arguments: the executable, the
        ' ZIP and the output folder.
        Dim psi As New ProcessStartInfo("mono", """" & exe & """ """ & zip & """ """ & Path.Combine(carpeta, "salida") & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        ' MONO_IOMAP=all lets Mono resolve paths regardless of case or separator style.
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p As Process = Process.Start(psi)
            ' Standard output is read asynchronously while standard error is read to the end, so
            ' neither redirected pipe can fill up and block the child.
            Dim salida = p.StandardOutput.ReadToEndAsync()
            Dim errores As String = p.StandardError.ReadToEnd()
            Assert.True(p.WaitForExit(60000))
            Assert.Equal("", errores)
            Assert.Equal(1, p.ExitCode)
            ' The truncated archive surfaces as a validation error that names the ZIP path and
            ' carries the reader's EOF in header message, with exit code 1.
            Assert.Equal("Error de validación: " & zip & ": EOF in header", salida.Result.Trim())
        End Using
    End Sub

End Class
