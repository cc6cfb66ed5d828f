' Loads and saves the questionnaire settings dataset as an XML file. The file name depends on the
' questionnaire type, and the folder comes from DirectoriosCuestionarios. The public entry points
' only build a path, for the current exercise or for a given one, and pass it to the private
' reader or writer. Reading requires the file to exist and leaves the dataset with no pending
' changes. Writing first resets the file's attributes so the XML can be overwritten.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Comunes.Utils.Constantes
Imports System
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones

Partial Public Class DSTConfigCuestionarios

End Class

Public Class ConfiguradorCuestionarios
    Sub New()
    End Sub

    Public Function DameConfiguracionActual(ByVal tipoCuestionario As enumTipoCuestionario) As DSTConfigCuestionarios
        Dim rutaFichero = DameRutaFicheroConfiguracionActual(tipoCuestionario)
        Return DameConfiguracion(rutaFichero)
    End Function

    Public Function DameConfiguracion(ByVal tipoCuestionario As enumTipoCuestionario, ByVal ejercicio As Integer) As DSTConfigCuestionarios
        Dim rutaFichero = DameRutaFicheroConfiguracion(tipoCuestionario, ejercicio)
        Return DameConfiguracion(rutaFichero)
    End Function

    Public Sub GuardaConfiguracionActual(ByVal ds As DSTConfigCuestionarios, ByVal tipoCuestionario As enumTipoCuestionario)
        Dim rutaFichero = DameRutaFicheroConfiguracionActual(tipoCuestionario)
        GuardaConfiguracion(ds, rutaFichero)
    End Sub

    ''' <summary>
    ''' Any type other than CBA or CBT gives an empty name. The combined path is then the folder
    ''' itself, for which File.Exists is false, so loading fails with the missing-file message.
    ''' </summary>
    Public Shared Function DameNombreFichero(ByVal tipoCuestionario As enumTipoCuestionario) As String
        Dim result As String = String.Empty

        Select Case tipoCuestionario
            Case enumTipoCuestionario.CBA
                result = "CBAIni.XML"
            Case enumTipoCuestionario.CBT
                result = "CBTIni.XML"
        End Select

        Return result
    End Function

    Private Function DameConfiguracion(ByVal rutaFichero As String) As DSTConfigCuestionarios
        Dim result = New DSTConfigCuestionarios()

        If Not File.Exists(rutaFichero) Then
            Throw New Exception(My.Resources.Missatges.FicheroIniNoExiste & ": " & rutaFichero)
        End If

        Try
            result.ReadXml(rutaFichero)
            ' Marks every loaded row as unchanged, so GetChanges on the dataset reports only edits
            ' made after loading.
            result.AcceptChanges()
        Catch ex As Exception
            ' Any read or parse error is replaced by a message that names the file.
            Throw New Exception(String.Format(My.Resources.Missatges.FicheroIncorrecto, rutaFichero))
        End Try

        Return result
    End Function

    Private Function DameRutaFicheroConfiguracionActual(ByVal tipoCuestionario As enumTipoCuestionario) As String
        Dim nombre As String = DameNombreFichero(tipoCuestionario)
        Return Path.Combine(DirectoriosCuestionarios.DatosCuestionarioElectronico(tipoCuestionario), nombre)
    End Function

    Private Function DameRutaFicheroConfiguracion(ByVal tipoCuestionario As enumTipoCuestionario, ByVal ejercicio As Integer) As String
        Dim nombre As String = DameNombreFichero(tipoCuestionario)
        Return Path.Combine(DirectoriosCuestionarios.DatosCuestionarioElectronicoEjercicio(tipoCuestionario, ejercicio), nombre)
    End Function

    Private Sub GuardaConfiguracion(ByVal ds As DSTConfigCuestionarios, ByVal rutaFichero As String)
        'Hay que deshacer el atributo read-only si el fichero existe, ya que el sistema de actualizaciones lo establece.
        If IO.File.Exists(rutaFichero) AndAlso IO.File.GetAttributes(rutaFichero) <> IO.FileAttributes.Normal Then
            IO.File.SetAttributes(rutaFichero, IO.FileAttributes.Normal)
        End If

        ds.WriteXml(rutaFichero)
    End Sub

End Class
