Imports System.Reflection
Imports log4net

Namespace L4N

    ''' <summary>
    ''' Trazas de tiempos sobre log4net, en nivel DEBUG y con el registro de la clase del método.
    ''' log4net se configura una vez con la sección &lt;log4net&gt; del .config de la aplicación.
    ''' </summary>
    Public NotInheritable Class Registrador

        Shared Sub New()
            log4net.Config.XmlConfigurator.Configure()
        End Sub

        ''' <summary>Escribe "--> Clase.Método" y empieza a contar el tiempo.</summary>
        Public Shared Function RegistraInicio(ByVal metodo As MethodBase) As Traza
            Dim trz As New Traza(LogManager.GetLogger(metodo.DeclaringType), metodo.DeclaringType.Name & "." & metodo.Name)
            If trz.SeRegistra Then trz.Log.Debug("--> " & trz.Metodo)
            Return trz
        End Function

        ''' <summary>Escribe el Mensaje de la traza con el método y los milisegundos transcurridos.</summary>
        Public Shared Sub RegistraFin(ByVal trz As Traza)
            If Not trz.SeRegistra Then Return
            trz.Log.Debug(trz.Mensaje & " (" & trz.Metodo & "): " & trz.Cronometro.ElapsedMilliseconds & " ms")
        End Sub

    End Class

End Namespace
