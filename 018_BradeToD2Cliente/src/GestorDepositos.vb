Imports System.IO
Imports System.Xml
Imports BradeTo.D2.Utiles
Imports BradeTo.D2.Comunes.DataSets

''' <summary>
''' Depósitos de la carpeta de trabajo: cada depósito es una carpeta con su DEPOSITO.XML (cabecera y
''' claves) y, si se ha presentado, su ENVIO.XML.
''' </summary>
Public Class GestorDepositos

    ''' <summary>
    ''' Lee la cabecera del DEPOSITO.XML de la carpeta dada. El nombre del depósito es el de la carpeta.
    ''' Las claves se cargan después con Deposito.CargarFormulValor.
    ''' </summary>
    Public Shared Function DameDeposito(ByVal rutaDeposito As String) As Deposito
        Dim ruta As String = rutaDeposito.TrimEnd("\"c, "/"c)
        Dim xmlDoc As New XmlDocument
        xmlDoc.Load(Path.Combine(ruta, PathTrabajo.DepositoXML))
        Dim info As ClavesD2Persistencia.InfoClavesD2 = ClavesD2Persistencia.ConsultarXML(xmlDoc, False)

        Dim dep As New Deposito
        dep.Nombre = Path.GetFileName(ruta)
        dep.CIF = info.CIF
        dep.RazonSocial = info.RazonSocial
        dep.Descripcion = info.Descripcion
        dep.SubTipo = SubtipoCuest.Parse(info.TipoCuestionario)
        dep.MemoriaNormalizada = info.MemoriaNormalizada
        dep.EjercicioDeposito = info.EjercicioDepos
        dep.EjercicioMetadatos = Constantes.EjercicioAplicacion

        Dim ficheroEnvio As String = Path.Combine(ruta, PathTrabajo.EnvioXML)
        If File.Exists(ficheroEnvio) Then
            dep.InfoEnvio = Deposito.InfEnvio.DesSerializar(ficheroEnvio)
        End If
        Return dep
    End Function

    ''' <summary>
    ''' Depósitos de la carpeta de trabajo actual; las carpetas sin un DEPOSITO.XML legible no se listan.
    ''' </summary>
    Public Shared Function DameDepositos() As List(Of Deposito)
        Dim lista As New List(Of Deposito)
        For Each dir As String In Directory.GetDirectories(PathTrabajo.DameDirectorioTrabajoActual())
            Try
                lista.Add(DameDeposito(dir))
            Catch ex As Exception
            End Try
        Next
        Return lista
    End Function

    ''' <summary>
    ''' Crea la carpeta del depósito nuevo y guarda sus claves.
    ''' </summary>
    Public Shared Sub InsertaDeposito(ByVal dep As Deposito)
        Dim dir As String = dep.PathTrabajo()
        If Not Directory.Exists(dir) Then
            Directory.CreateDirectory(dir)
            Ficheros.DarPermisosUsuariosDir(dir)
        End If
        dep.GuardarSoloClaves()
    End Sub

    Public Shared Function ExisteDeposito(ByVal nombre As String) As Boolean
        Return Directory.Exists(PathTrabajo.DameDirectorioDepositoActual(nombre))
    End Function

    Public Shared Sub EliminaDeposito(ByVal dirTrabajo As String, ByVal nombre As String)
        Directory.Delete(Path.Combine(dirTrabajo, nombre), True)
    End Sub

End Class
