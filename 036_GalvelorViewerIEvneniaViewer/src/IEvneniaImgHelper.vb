Public MustInherit Class IEvneniaImgHelper
    Public MustOverride Function GetEvneniaImgViewer() As IEvneniaImgViewer

    Public MustOverride Function GetEvneniaImgManager() As IEvneniaImgManager

    Public MustOverride Function GetEvneniaImgVersionList() As IEvneniaImgVersionList


    ''' <summary>
    ''' Builds the provider from two independent choices, the assembly to load and the class
    ''' inside it. Pass a matching pair, e.g. EvneniaImgViewer_Net20 with EvneniaImgHelper_Net20, or the
    ''' class is not found in that assembly.
    ''' </summary>
    Public Shared Function CreateHelper(ByVal providerAssembly As ProviderAssembly, ByVal providerType As ProviderType) As IEvneniaImgHelper


        Dim assemblyName As [String] = [String].Empty
        If providerAssembly = ProviderAssembly.EvneniaImgViewer_Net11 Then
            assemblyName = "Galvelor.Viewer.Net11_Client"
        ElseIf providerAssembly = ProviderAssembly.EvneniaImgViewer_Net20 Then
            assemblyName = "Galvelor.Viewer.Net20_Client"
        ElseIf providerAssembly = ProviderAssembly.EvneniaImgViewer_LT145 Then
            assemblyName = "Galvelor.Viewer.LT145_Client"
        ElseIf providerAssembly = ProviderAssembly.EvneniaImgViewer_LT145077 Then
            assemblyName = "Galvelor.Viewer.LT145077_Client"
        ElseIf providerAssembly = ProviderAssembly.EvneniaImgViewer_LT1500 Then
            assemblyName = "Galvelor.Viewer.LT1500_Client"
        End If

        Dim className As [String] = [String].Empty
        If providerType = ProviderType.EvneniaImgHelper_Net11 Then
            className = "Galvelor.Viewer.Net11_Client.EvneniaImgHelper_Net11"
        ElseIf providerType = ProviderType.EvneniaImgHelper_Net20 Then
            className = "Galvelor.Viewer.Net20_Client.EvneniaImgHelper_Net20"
        ElseIf providerType = ProviderType.EvneniaImgHelper_LT145 Then
            className = "Galvelor.Viewer.LT145_Client.EvneniaImgHelper_LT145"
        ElseIf providerType = ProviderType.EvneniaImgHelper_LT145077 Then
            className = "Galvelor.Viewer.LT145077_Client.EvneniaImgHelper_LT145077"
        ElseIf providerType = ProviderType.EvneniaImgHelper_LT1500 Then
            className = "Galvelor.Viewer.LT1500_Client.EvneniaImgHelper_LT1500"
        End If

        Dim obj As [Object] = Nothing

        Try
            ' load the assembly and attempt to create the instance
            Dim assem As Reflection.Assembly = Reflection.Assembly.Load(assemblyName)

            ' CreateInstance returns Nothing when the loaded assembly has no type with this
            ' full name.
            obj = assem.CreateInstance(className)

            If TypeOf obj Is IEvneniaImgHelper Then
                Return CType(obj, IEvneniaImgHelper)
            Else
                ' This is thrown inside the Try, so the Catch below reports it like any load
                ' error.
                Throw New InvalidOperationException("The provider specified does not extends the AdoHelper abstract class.")
            End If
        Catch e As System.Exception
            Throw New InvalidOperationException("Could not create provider '" & className & "' from assembly '" & assemblyName & "'.", e)
        End Try

        ' Not reached in practice: the Catch above rethrows every error with its cause.
        Return CType(obj, IEvneniaImgHelper)

    End Function


End Class
