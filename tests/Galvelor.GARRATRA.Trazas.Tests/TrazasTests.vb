Imports System.IO
Imports System.Reflection
Imports Galvelor.GARRATRA.Trazas.L4N
Imports Xunit

' Operaciones trazadas como las de los gestores de depuración (028, 064).
Public Class OperacionConTraza
    Public Sub PasarReglas()
        Dim trz As Traza = Registrador.RegistraInicio(MethodBase.GetCurrentMethod)
        ' The message and the end record are written only when SeRegistra is True, and the log
        ' shows that this class is traced at DEBUG.
        If trz.SeRegistra Then
            trz.Mensaje = "<-- Tiempo total reglas"
            Registrador.RegistraFin(trz)
        End If
    End Sub
End Class

Public Class OperacionSinTraza
    Public Function Compilar() As Boolean
        Dim trz As Traza = Registrador.RegistraInicio(MethodBase.GetCurrentMethod)
        trz.Mensaje = "<-- Tiempo compilar"
        Registrador.RegistraFin(trz)
        ' RegistraFin is called whatever SeRegistra says, and the test expects False here, with no
        ' trace of Compilar in the log.
        Return trz.SeRegistra
    End Function
End Class

Public Class TrazasTests

    <Fact>
    Public Sub LaOperacionEscribeInicioYFinEnElLogDelConfigYUnRegistroEnInfoNoEscribe()
        Call New OperacionConTraza().PasarReglas()
        Assert.False(New OperacionSinTraza().Compilar())

        ' The log is read from the test's output folder, where the logging configuration is
        ' expected to write trazas.log.
        Dim log As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "trazas.log"))
        Assert.Contains("DEBUG Galvelor.GARRATRA.Trazas.Tests.OperacionConTraza - --> OperacionConTraza.PasarReglas", log)
        ' \d+ matches any elapsed time in milliseconds, so the check does not depend on how long
        ' the call took.
        Assert.Matches("<-- Tiempo total reglas \(OperacionConTraza\.PasarReglas\): \d+ ms", log)
        Assert.DoesNotContain("Compilar", log)
    End Sub

End Class
