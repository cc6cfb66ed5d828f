Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Security.Cryptography
Imports Galvelor.GARRATRA.Controles
Imports Galvelor.GARRATRA.Controles.Persistencia

Namespace Global.BradeTo.D2.AgentePersistencia

''' <summary>
''' Guarda la disposición de los formularios (rejillas, tamaños...) del usuario en
''' %LOCALAPPDATA%\D2\Configuracion y la de por defecto, común a los usuarios, en %PROGRAMDATA%\D2\ConfiguracionDef
''' (en Linux, en la carpeta del usuario),
''' un fichero XML por código, como el agente de IURE (006).
''' </summary>
Public NotInheritable Class clsAgentePersistencia
    Implements IAgentePersistencia

    Private ReadOnly DirectorioConfigLocal As String
    Private ReadOnly DirectorioConfigComun As String

    Public Sub New()
        DirectorioConfigLocal = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "D2", "Configuracion")
        If Not Directory.Exists(DirectorioConfigLocal) Then Directory.CreateDirectory(DirectorioConfigLocal)
        ' En Linux la carpeta común de datos (/usr/share) no admite escritura: se usa la del usuario.
        Dim carpetaComun As Environment.SpecialFolder = If(Environment.OSVersion.Platform = PlatformID.Unix, Environment.SpecialFolder.LocalApplicationData, Environment.SpecialFolder.CommonApplicationData)
        DirectorioConfigComun = Path.Combine(Environment.GetFolderPath(carpetaComun), "D2", "ConfiguracionDef")
        If Not Directory.Exists(DirectorioConfigComun) Then Directory.CreateDirectory(DirectorioConfigComun)
    End Sub

    Public Function ObtenerRol() As Rol Implements IAgentePersistencia.ObtenerRol
        Return Rol.Editor
    End Function

    Public Function Cargar(ByVal ensamblado As String, ByVal codigo As String) As XmlDocument Implements IAgentePersistencia.Cargar
        Return CargarFichero(ObtenerRutaFichero(DirectorioConfigLocal, codigo))
    End Function

    Public Function CargarConfigDefecto(ByVal ensamblado As String, ByVal codigo As String) As XmlDocument Implements IAgentePersistencia.CargarConfigDefecto
        Return CargarFichero(ObtenerRutaFichero(DirectorioConfigComun, codigo))
    End Function

    Public Sub Guardar(ByVal ensamblado As String, ByVal codigo As String, ByVal config As XmlDocument) Implements IAgentePersistencia.Guardar
        Try
            config.Save(ObtenerRutaFichero(DirectorioConfigLocal, codigo))
        Catch ex As Exception
        End Try
    End Sub

    Public Sub GuardarConfigDefecto(ByVal ensamblado As String, ByVal codigo As String, ByVal config As XmlDocument) Implements IAgentePersistencia.GuardarConfigDefecto
        Try
            Dim fichero As String = ObtenerRutaFichero(DirectorioConfigComun, codigo)
            config.Save(fichero)
            ' Los demás usuarios de la máquina pueden cambiar la configuración por defecto.
            BradeTo.D2.Utiles.Ficheros.DarPermisosUsuariosFichero(fichero)
        Catch ex As Exception
        End Try
    End Sub

    Private Shared Function CargarFichero(ByVal fichero As String) As XmlDocument
        Try
            If Not File.Exists(fichero) Then Return Nothing
            Dim doc As New XmlDocument
            doc.Load(fichero)
            Return doc
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' El nombre del fichero es el MD5 del código en Base64, con la barra cambiada por X.
    ''' </summary>
    Private Shared Function ObtenerRutaFichero(ByVal carpeta As String, ByVal codigo As String) As String
        Dim bytesCodigo As Byte() = Encoding.ASCII.GetBytes(codigo)
        Dim nombre As String = Convert.ToBase64String(MD5.Create().ComputeHash(bytesCodigo)).Replace("\", "X").Replace("/", "X")
        Return Path.Combine(carpeta, nombre & ".xml")
    End Function

End Class
End Namespace
