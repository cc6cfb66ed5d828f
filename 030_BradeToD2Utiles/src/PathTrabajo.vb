''' <summary>
''' Resolves the folders and files the program works in. A batch path set through
''' pathDirTrabajoBatch, with one trailing backslash removed, takes priority over everything else.
''' Otherwise the first entry of a per-year XML list under the local application data folder is
''' used. If that list has no existing directories, a new per-year folder is created in the shared
''' documents folder. The XML list is created on demand with an empty Directorios root; if loading
''' it fails, it is deleted and recreated once. DameDirectoriosTrabajo caches the entries that exist
''' on disk, and AñadirDirectorioTrabajo moves or inserts a path at the top and clears that cache.
''' Deposit paths append the deposit name and DEPOSITO.XML or ENVIO.XML to the current folder.
''' </summary>
Public Class PathTrabajo
    Public Const DepositoXML As String = "DEPOSITO.XML" 'Fichero de autenticidad
    Public Const EnvioXML As String = "ENVIO.XML"

    Private Shared m_pathDirTrabajoBatch As String
    ''' <summary>
    ''' Ejemplo "....\Release\D2_2013
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Property pathDirTrabajoBatch() As String
        Get
            Return m_pathDirTrabajoBatch
        End Get
        Set(ByVal value As String)
            m_pathDirTrabajoBatch = value
            If m_pathDirTrabajoBatch.EndsWith("\") Then
                m_pathDirTrabajoBatch = m_pathDirTrabajoBatch.Substring(0, m_pathDirTrabajoBatch.Length - 1)
            End If
        End Set
    End Property

    Private Shared _listaDirectoriosTrabajo As List(Of String) = Nothing

    ''' <summary>
    ''' Devuelve los directorios de trabajo.
    ''' </summary>
    ''' <returns>Directorios donde residen las altas de usuario.</returns>
    Public Shared Function DameDirectoriosTrabajo() As List(Of String)
        If _listaDirectoriosTrabajo Is Nothing Then
            Dim xmlDoc As New Xml.XmlDocument
            Try
                xmlDoc.Load(DamePathXMLDirectoriosTrabajo())
            Catch ex As Exception
                IO.File.Delete(DamePathXMLDirectoriosTrabajo)
                xmlDoc.Load(DamePathXMLDirectoriosTrabajo)
            End Try

            Dim listaDirectoriosTrabajo As New List(Of String)
            For Each node As Xml.XmlNode In xmlDoc.SelectNodes("Directorios/Directorio")
                'los comprobamos
                If IO.Directory.Exists(node.InnerText) Then
                    listaDirectoriosTrabajo.Add(node.InnerText)
                End If
            Next

            _listaDirectoriosTrabajo = listaDirectoriosTrabajo
        End If

        Return _listaDirectoriosTrabajo
    End Function


    ''' <summary>
    ''' Devuelve el path donde residen los directorios de trabajo.
    ''' </summary>
    ''' <returns>Ruta del fichero XML de directorios de trabajo.</returns>
    Private Shared Function DamePathXMLDirectoriosTrabajo() As String
        'Obtenemos el path del directorio de altas de usuario
        Dim pathAppData As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        pathAppData &= "\D2_" & Constantes.EjercicioAplicacion

        If Not IO.Directory.Exists(pathAppData) Then
            IO.Directory.CreateDirectory(pathAppData)
            Ficheros.DarPermisosUsuariosDir(pathAppData)
        End If

        'Si no existe el fichero de directorios de trabajo lo creamos.
        pathAppData &= "\DirectoriosTrabajo.xml"
        If Not IO.File.Exists(pathAppData) Then
            CrearXMLDirectoriosTrabajo(pathAppData)
        End If

        Return pathAppData
    End Function

    Private Shared Sub CrearXMLDirectoriosTrabajo(fichero As String)
        Dim xmlDoc As New Xml.XmlDocument
        'Definimos el nodo
        Dim nodoDirectorios As Xml.XmlNode = xmlDoc.CreateNode(Xml.XmlNodeType.Element, "Directorios", "")
        xmlDoc.AppendChild(nodoDirectorios)
        xmlDoc.Save(fichero)
        Ficheros.DarPermisosUsuariosFichero(fichero)
    End Sub

    Public Shared Sub AñadirDirectorioTrabajo(path As String)
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.Load(DamePathXMLDirectoriosTrabajo())

        Dim nodoDirectorios As Xml.XmlNode = xmlDoc.SelectSingleNode("Directorios")
        Dim existe As Boolean = False
        For Each node As Xml.XmlNode In xmlDoc.SelectNodes("Directorios/Directorio")
            If node.InnerText = path Then
                existe = True
                'Si existe se coloca al principio de la lista. Ya que puede salir varias versiones del d2 firmadas por el mismo usuario
                nodoDirectorios.PrependChild(node)
                Exit For
            End If
        Next
        If Not existe Then
            Dim nodoDirectorio As Xml.XmlNode = xmlDoc.CreateNode(Xml.XmlNodeType.Element, "Directorio", "")
            nodoDirectorio.InnerText = path
            nodoDirectorios.PrependChild(nodoDirectorio)
        End If

        _listaDirectoriosTrabajo = Nothing

        xmlDoc.Save(DamePathXMLDirectoriosTrabajo())

    End Sub

    Public Shared Function DameDirectorioTrabajoActual() As String
        If pathDirTrabajoBatch Is Nothing Then
            If DameDirectoriosTrabajo().Count = 0 Then
                Dim ruta = CarpetasWindows.DocumentosCompartidos()
                If Not ruta.EndsWith("\") Then
                    ruta &= "\"
                End If
                ruta &= "D2_" & Constantes.EjercicioAplicacion.ToString
                'Entro por primera vez.
                IO.Directory.CreateDirectory(ruta)
                Return ruta
            Else
                Return DameDirectoriosTrabajo(0)
            End If
        Else
            Return pathDirTrabajoBatch
        End If
    End Function

    Public Shared Function DameDirectorioDepositoActual(nombreDeposito As String) As String
        Return DameDirectorioTrabajoActual() & "\" & nombreDeposito & "\"
    End Function

    Public Shared Function DameFicheroClaves(nombreDeposito As String) As String
        Return DameDirectorioTrabajoActual() & "\" & nombreDeposito & "\" & DepositoXML
    End Function

    Public Shared Function DameFicheroEnvio(nombreDeposito As String) As String
        Return DameDirectorioTrabajoActual() & "\" & nombreDeposito & "\" & EnvioXML
    End Function

End Class
