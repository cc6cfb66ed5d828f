Imports System.IO
Imports System.Reflection

Namespace Global.Galvelor.Viewer.IPlugIns

    ''' <summary>
    ''' Busca, en las DLL de una carpeta, las clases públicas que implementan la interfaz indicada.
    ''' </summary>
    Public Class PluginServices

        Public Structure AvailablePlugin
            Public AssemblyPath As String
            Public ClassName As String
        End Structure

        ''' <summary>
        ''' Devuelve Nothing si la carpeta no existe o no hay ningún plug-in.
        ''' </summary>
        Public Shared Function FindPlugins(ByVal strPath As String, ByVal strInterface As String) As AvailablePlugin()
            Dim Plugins As New ArrayList
            If Not Directory.Exists(strPath) Then Return Nothing
            For Each sDll As String In Directory.GetFiles(strPath, "*.dll")
                Dim objDLL As [Assembly]
                Try
                    objDLL = [Assembly].LoadFrom(sDll)
                    ExaminarAssembly(objDLL, strInterface, Plugins)
                Catch e As Exception
                    ' DLL que no es un ensamblado .NET o no se puede cargar: se salta
                End Try
            Next
            If Plugins.Count = 0 Then Return Nothing
            Return CType(Plugins.ToArray(GetType(AvailablePlugin)), AvailablePlugin())
        End Function

        Private Shared Sub ExaminarAssembly(ByVal objDLL As [Assembly], ByVal strInterface As String, ByVal Plugins As ArrayList)
            Dim tipos() As Type
            Try
                tipos = objDLL.GetTypes()
            Catch ex As ReflectionTypeLoadException
                tipos = ex.Types
            End Try
            For Each objType As Type In tipos
                If objType Is Nothing OrElse Not objType.IsPublic OrElse objType.IsAbstract OrElse Not objType.IsClass Then Continue For
                If objType.GetInterface(strInterface) IsNot Nothing Then
                    Dim Plugin As New AvailablePlugin
                    Plugin.AssemblyPath = objDLL.Location
                    Plugin.ClassName = objType.FullName
                    Plugins.Add(Plugin)
                End If
            Next
        End Sub

        Public Shared Function CreateInstance(ByVal Plugin As AvailablePlugin) As Object
            Dim objDLL As [Assembly] = [Assembly].LoadFrom(Plugin.AssemblyPath)
            Return objDLL.CreateInstance(Plugin.ClassName)
        End Function

    End Class

End Namespace
