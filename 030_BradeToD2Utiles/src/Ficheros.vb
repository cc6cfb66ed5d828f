Imports System.IO
Imports System.Reflection
Imports System.Security.AccessControl
Imports System.Security.Principal

Public Class Ficheros
    Const K_INICIOCLAVES As String = "CLAVES_"

    ''' <summary>
    ''' Da permisos a todos los usuarios como control completo
    ''' </summary>
    ''' <param name="carpeta">Directorio donde hay que dar los permisos</param>
    Public Shared Sub DarPermisosUsuariosDir(carpeta As String)
        Try
            If My.Computer.Info.OSPlatform = PlatformID.Win32NT.ToString Then
                Dim account As NTAccount
                account = New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing).Translate(GetType(NTAccount))
                Dim myDirectorySecurity As DirectorySecurity = Directory.GetAccessControl(carpeta)
                Dim myAccessRule As FileSystemAccessRule
                myAccessRule = New FileSystemAccessRule(account.ToString(), FileSystemRights.FullControl, AccessControlType.Allow)
                myDirectorySecurity.AddAccessRule(myAccessRule)
                Directory.SetAccessControl(carpeta, myDirectorySecurity)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Da permisos a todos los usuarios como control completo
    ''' </summary>
    ''' <param name="fichero">Fichero donde hay que dar los permisos</param>
    Public Shared Sub DarPermisosUsuariosFichero(fichero As String)
        Try
            If My.Computer.Info.OSPlatform = PlatformID.Win32NT.ToString Then
                Dim account As NTAccount
                account = New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing).Translate(GetType(NTAccount))
                Dim myFileSecurity As FileSecurity = File.GetAccessControl(fichero)
                Dim myAccessRule As FileSystemAccessRule
                myAccessRule = New FileSystemAccessRule(account.ToString(), FileSystemRights.FullControl, AccessControlType.Allow)
                myFileSecurity.AddAccessRule(myAccessRule)
                File.SetAccessControl(fichero, myFileSecurity)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Function DameRutaEnsamblado() As String
        Dim ruta As String
        If AppDomain.CurrentDomain.ShadowCopyFiles AndAlso Not String.IsNullOrWhiteSpace(AppDomain.CurrentDomain.SetupInformation.PrivateBinPath) Then
            ruta = AppDomain.CurrentDomain.SetupInformation.PrivateBinPath
        Else
            ruta = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)
        End If
        Return ruta
    End Function

    Public Shared Function DameRutaMetadatos(ejercicio As Integer) As String

        Return Path.Combine(DameRutaEnsamblado(), "Metadatos" & ejercicio)
    End Function

    ''' <summary>
    ''' Se busca el último periodo con la carpeta CBB
    ''' </summary>
    ''' <param name="rutaMetadatos">Composición del path base donde se guarda los metadatos</param>
    ''' <returns>Última ejercicio del CBB de metadatos. En el peor de los casos, sino hay 
    ''' devolverá -1. Es muy importante hacer esa comprobación</returns>
    Public Shared Function DameUltimoEjercicioMetadatos(rutaMetadatos As String) As Integer
        Dim ejercicioCBB As Integer = -1
        For Each rutaCuestReg As String In Directory.GetDirectories(rutaMetadatos)
            Dim cuestReg As String = Path.GetFileName(rutaCuestReg)
            For Each fichero As String In Directory.GetFiles(rutaCuestReg, "*.alvilia")
                Dim nombreFichero = Path.GetFileName(fichero)
                If nombreFichero.ToUpper.StartsWith("CLAVES_CBB") Then
                    Dim ejercicio As Integer
                    If Integer.TryParse(cuestReg.Substring(cuestReg.Length - 4), ejercicio) Then 'Comprueba que sea el hecho de un ejercicio
                        If ejercicio > ejercicioCBB Then
                            ejercicioCBB = ejercicio
                            Exit For
                        End If
                    End If
                End If
            Next
        Next
        Return ejercicioCBB
    End Function
End Class
