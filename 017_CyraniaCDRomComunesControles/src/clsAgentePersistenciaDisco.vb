' Reads and writes XML configuration documents for controls as files in one configuration
' directory. The constructor fixes that directory and the user role from application settings.
' Each load or save builds the file name from the assembly's last dot segment, a hashed control id
' and either the role or "defecto". Loads return Nothing when the file is absent, and saves happen
' only for administrator roles.
Imports Galvelor.GARRATRA.Controles
Imports Cyrania.CDRom.Comunes
Imports System.IO
Imports System.Xml
Imports System.Text
Imports System.Security.Cryptography
Imports System.Configuration

Public Class clsAgentePersistenciaDisco
    Implements Persistencia.IAgentePersistencia

#Region " Atributos "

    ''' <summary>
    ''' Set once in the constructor; it picks the per-role file name and decides whether saving is
    ''' allowed.
    ''' </summary>
    Private mRol As Rol
    ''' <summary>
    ''' Always ends in a backslash, so file names can be appended to it directly.
    ''' </summary>
    Private mPathConfig As String

#End Region

#Region " Metodos Privados "


#End Region

#Region " Metodos Publicos "

    Public Function Cargar(ByVal ensamblado As String, ByVal codigo As String) As XmlDocument Implements Persistencia.IAgentePersistencia.Cargar

        Try

            Dim config As New XmlDocument()
            Dim indx As Integer = ensamblado.LastIndexOf("."c)

            ' Keeps only the text after the last dot, so "Cyrania.Modulo" becomes "Modulo"; a name
            ' with no dots is used whole.
            If indx >= 0 Then ensamblado = ensamblado.Substring(indx + 1)

            codigo = ObtenerIDControl(codigo)

            ' A missing file gives Nothing rather than an error, so callers must check for it;
            ' names look like Modulo.<id>.Usuario.xml.
            If Not File.Exists(mPathConfig & ensamblado & "." & codigo & "." & mRol.ToString & ".xml") Then Return Nothing

            config.Load(mPathConfig & ensamblado & "." & codigo & "." & mRol.ToString & ".xml")
            Return config

        Catch ex As Exception
            ' Any failure is rethrown as a plain Exception whose message carries a method-name
            ' prefix.
            Throw New Exception("clsAgentePersistencia.Cargar: " & ex.Message)
        End Try

    End Function

    Public Function CargarConfigDefecto(ByVal ensamblado As String, ByVal codigo As String) As XmlDocument Implements Persistencia.IAgentePersistencia.CargarConfigDefecto

        Try

            Dim config As New XmlDocument()
            Dim indx As Integer = ensamblado.LastIndexOf("."c)

            If indx >= 0 Then ensamblado = ensamblado.Substring(indx + 1)

            codigo = ObtenerIDControl(codigo)

            ' The default file has no role in its name, so all roles share one file.
            If Not File.Exists(mPathConfig & ensamblado & "." & codigo & ".defecto.xml") Then Return Nothing

            config.Load(mPathConfig & ensamblado & "." & codigo & ".defecto.xml")
            Return config

        Catch ex As Exception
            Throw New Exception("clsAgentePersistencia.Cargar: " & ex.Message)
        End Try

    End Function

    Public Sub Guardar(ByVal ensamblado As String, ByVal codigo As String, ByVal config As XmlDocument) Implements Persistencia.IAgentePersistencia.Guardar

        Try

            ' Only Administrador and SuperAdministrador may write; for other roles the call
            ' returns without saving.
            If mRol <> Rol.Administrador AndAlso mRol <> Rol.SuperAdministrador Then Exit Sub

            If Not Directory.Exists(mPathConfig) Then Directory.CreateDirectory(mPathConfig)

            Dim indx As Integer = ensamblado.LastIndexOf("."c)

            If indx >= 0 Then ensamblado = ensamblado.Substring(indx + 1)

            codigo = ObtenerIDControl(codigo)

            ' Writes under the current role's name, so Cargar for the same role reads it back; an
            ' existing file is overwritten.
            Using w As New StreamWriter(mPathConfig & ensamblado & "." & codigo & "." & mRol.ToString & ".xml")
                config.Save(w)
            End Using

        Catch ex As Exception
            Throw New Exception("clsAgentePersistencia.Guardar: " & ex.Message)
        End Try

    End Sub

    Public Sub GuardarConfigDefecto(ByVal ensamblado As String, ByVal codigo As String, ByVal config As XmlDocument) Implements Persistencia.IAgentePersistencia.GuardarConfigDefecto

        Try

            If mRol <> Rol.Administrador AndAlso mRol <> Rol.SuperAdministrador Then Exit Sub

            If Not Directory.Exists(mPathConfig) Then Directory.CreateDirectory(mPathConfig)

            Dim indx As Integer = ensamblado.LastIndexOf("."c)

            If indx >= 0 Then ensamblado = ensamblado.Substring(indx + 1)

            codigo = ObtenerIDControl(codigo)

            Using w As New StreamWriter(mPathConfig & ensamblado & "." & codigo & ".defecto.xml")
                config.Save(w)
            End Using

        Catch ex As Exception
            Throw New Exception("clsAgentePersistencia.Guardar: " & ex.Message)
        End Try

    End Sub

#End Region

#Region " Constructor "

    Public Sub New()

        mPathConfig = AccesoRecursos.DirectoriosCuestionarios.Configuracion

        ' The separator is needed because every path is built by plain concatenation.
        If Not mPathConfig.EndsWith("\"c) Then mPathConfig &= "\"c

        ' Read from the TipoUsuario setting and compared case-insensitively; a missing or
        ' unrecognised value falls back to Usuario.
        Dim strRol As String = ConfigurationManager.AppSettings.Item("TipoUsuario")

        If Not strRol Is Nothing Then

            Select Case strRol.ToUpper

                Case "ADMINISTRADOR"
                    mRol = Rol.Administrador

                Case "SUPERADMINISTRADOR"
                    mRol = Rol.SuperAdministrador

                Case "USUARIO"
                    mRol = Rol.Usuario

                Case "USUARIOAVANZADO"
                    mRol = Rol.UsuarioAvanzado

                Case Else
                    mRol = Rol.Usuario
            End Select

        Else

            mRol = Rol.Usuario

        End If

    End Sub

#End Region

#Region " IAgentePersistencia "

    Public Function ObtenerRol() As Rol Implements Persistencia.IAgentePersistencia.ObtenerRol

        Return mRol

    End Function

#End Region

    ''' <summary>
    ''' Obtiene un ID para un control a partir de un chemaID pasado por parámetro.
    ''' </summary>
    ''' <remarks>
    ''' Genera un ID con los ultimos carácteres del chemaID y el Hash de todo el chemaID con SHA1
    ''' </remarks>
    ''' <param name="id">ChemaID para el que quiere generar el ID de control</param>
    Private Shared Function ObtenerIDControl(ByVal id As String) As String

        Dim asciiEncoding As New ASCIIEncoding
        Dim idBytes As MemoryStream = New MemoryStream(asciiEncoding.GetBytes(id))
        Dim idPath As String = String.Empty
        Dim chemaHasher As SHA1 = SHA1.Create()

        ' Searches backwards from the second-to-last character, so a trailing dot is ignored;
        ' "form.Campo" gives idx 4 and idPath "Campo", and with no dot only the hash is used.
        Dim idx As Integer = id.LastIndexOf("."c, id.Length - 2, id.Length - 1)

        If (idx >= 0) Then
            idPath = id.Substring(idx + 1)
        End If

        ' SHA1 gives 20 bytes, which Base64 turns into 28 characters; "/" is replaced because it
        ' cannot appear in file names, and the hash keeps ids that share a last segment apart.
        Return idPath & Convert.ToBase64String(chemaHasher.ComputeHash(idBytes)).Replace("/", "X")

    End Function

End Class
