Imports System.IO
Imports System.Configuration

Imports Cyrania.CDRom.Comunes.Utils

''' <summary>
''' Clase con utilidades de directorios
''' </summary>
Public NotInheritable Class DirectoriosAgregados

    ''' <summary>
    ''' Directorio en el que se encuentran los metadatos de los productos agregados
    ''' </summary>
    Public Shared ReadOnly Property Metadatos() As String
        Get
            ' Obtener el directorio de instalación
            Dim metadatos_PRE As String = ConfigurationManager.AppSettings("PathMetadatosAgregados")
            ' Only a missing key falls back to the installation configuration. A key set to an
            ' empty value is returned as the empty string. An override is used exactly as
            ' written, with no subfolder appended.
            If Not metadatos_PRE Is Nothing Then
                Return metadatos_PRE
            End If
            ' Only the first APP_DIRS row for the current publication year is read, so that
            ' configuration must hold at least one row.
            Dim XmlAppDirs As DSTConfigAppDirs.APP_DIRSRow = _
                                CType(ConfiguradorAppDirs.DameConfiguracion(Constantes.cAnyo_PublicacionCD).APP_DIRS.Rows(0), _
                                        DSTConfigAppDirs.APP_DIRSRow)
            ' In Visual Basic, = treats Nothing as equal to String.Empty, so an absent path
            ' also raises the error naming the node and the configuration file.
            If XmlAppDirs.PATH_INSTALACION = String.Empty Then
                Throw New Exception(String.Format(My.Resources.Missatges.NodoVacio, "PathInstalacion", ConfiguradorAppDirs.RutaFichero(Constantes.cAnyo_PublicacionCD)))
            End If
            ' For example, an installation path of C:\App gives C:\App\Metadatos\Agregados.
            Return Path.Combine(XmlAppDirs.PATH_INSTALACION, "Metadatos\Agregados")
        End Get
    End Property

    ''' <summary>
    ''' Directorio en el que se encuentra la base de datos original 
    ''' la cual ha sido empaquetada en los cds
    ''' Esta base de datos y por tanto las tablas que se encuentren
    ''' en esta están pensadas sólo para consultar (SOLO LECTURA).
    ''' </summary>
    Public Shared ReadOnly Property BaseDatosOriginal() As String
        Get
            Dim baseOriginal_PRE As String = ConfigurationManager.AppSettings("PathBDAgregadosOriginal")
            If Not baseOriginal_PRE Is Nothing Then
                Return baseOriginal_PRE
            End If
            Dim XmlAppDirs As DSTConfigAppDirs.APP_DIRSRow = _
                CType(ConfiguradorAppDirs.DameConfiguracion(Constantes.cAnyo_PublicacionCD).APP_DIRS.Rows(0), _
                        DSTConfigAppDirs.APP_DIRSRow)
            If XmlAppDirs.PATH_CDROM = String.Empty Then
                Throw New Exception(String.Format(My.Resources.Missatges.NodoVacio, "PathCDRom", ConfiguradorAppDirs.RutaFichero(Constantes.cAnyo_PublicacionCD)))
            End If
            Return Path.Combine(XmlAppDirs.PATH_CDROM, "Datos\BD")
        End Get
    End Property

    ''' <summary>
    ''' Directorio en el que se encuentra la base de datos
    ''' (sobre la que se podrá escribir)
    ''' </summary>
    Public Shared ReadOnly Property BaseDatos() As String
        Get
            Dim bd_PRE As String = ConfigurationManager.AppSettings("PathBDAgregados")
            If Not bd_PRE Is Nothing Then
                Return bd_PRE
            End If

            Dim XmlAppDirs As DSTConfigAppDirs.APP_DIRSRow = _
                                CType(ConfiguradorAppDirs.DameConfiguracion(Constantes.cAnyo_PublicacionCD).APP_DIRS.Rows(0), _
                                        DSTConfigAppDirs.APP_DIRSRow)
            If XmlAppDirs.PATH_TRABAJO = String.Empty Then
                Throw New Exception(String.Format(My.Resources.Missatges.NodoVacio, "PathTrabajo", ConfiguradorAppDirs.RutaFichero(Constantes.cAnyo_PublicacionCD)))
            End If
            ' The working folder is separate for each publication year. For example, with
            ' D:\Trabajo and year 2020 it is D:\Trabajo\Agregados\2020\Datos.
            Return Path.Combine(XmlAppDirs.PATH_TRABAJO, "Agregados\" + Constantes.cAnyo_PublicacionCD.ToString + "\Datos")
        End Get
    End Property

End Class
