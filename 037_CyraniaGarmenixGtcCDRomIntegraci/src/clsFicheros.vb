''' <summary>
''' Builds the full paths of metadata files and wraps string compression. Every path builder first
''' appends a backslash to the folder when it lacks one, then joins a fixed prefix and its
''' arguments, mostly separated by underscores, and ends with the .alviLia extension. Whether a
''' subtype or view code appears in the name depends on the questionnaire type: the workflow name
''' includes the subtype for CBA and CBB, the general view name only for CBA, and the CBB view name
''' adds subtype and view code only for CBB. All members are Shared and keep no state, so they can
''' be called in any order. Comprimir and Descomprimir hand strings to a BZip2 class of an external
''' library.
''' </summary>
Public Class clsFicheros

    Public Shared Function ObtenerFicheroMetadatosClaves(ByVal ruta As String, ByVal tipoCuestionario As String, _
                                                         ByVal planContable As String) As String
        ' The check keeps exactly one separator, so "C:\m" and "C:\m\" give the same result; a
        ' Nothing path raises an exception here instead of returning a name.
        If Not ruta.EndsWith("\") Then
            ruta = ruta & "\"
        End If
        ruta = ruta & "Claves_" & tipoCuestionario & "_"
        ' Example: ("C:\m", "CBA", "3") gives "C:\m\Claves_CBA_Plan3.alviLia".
        ruta = ruta & "Plan" & planContable & ".alviLia"
        Return ruta
    End Function

    Public Shared Function ObtenerFicheroMetadatosWorkflow(ByVal ruta As String, ByVal tipoCuestionario As String, _
                                                           ByVal subtipoCuestionario As String, ByVal ejercicio As String) As String
        If Not ruta.EndsWith("\") Then
            ruta = ruta & "\"
        End If
        ruta = ruta & "Workflow" & "_"
        ruta = ruta & tipoCuestionario & "_"
        ' Only CBA and CBB put the subtype in the name; for any other type the subtype argument is
        ' ignored, e.g. ("C:\m", "CBA", "S1", "2020") gives "C:\m\Workflow_CBA_S1_2020.alviLia".
        If tipoCuestionario = "CBA" OrElse tipoCuestionario = "CBB" Then
            ruta = ruta & subtipoCuestionario & "_"
        End If
        ruta = ruta & ejercicio & ".alviLia"
        Return ruta
    End Function


    ''' <summary>
    ''' Has no subtype argument, so every type yields prefix, type and year, e.g. ("C:\m", "CBA",
    ''' "2020") gives "C:\m\ForCon_CBA_2020.alviLia".
    ''' </summary>
    Public Shared Function ObtenerFicheroMetadatosForCon(ByVal ruta As String, ByVal tipoCuestionario As String, ByVal ejercicio As String) As String
        If Not ruta.EndsWith("\") Then
            ruta = ruta & "\"
        End If
        ruta = ruta & "ForCon" & "_"
        ruta = ruta & tipoCuestionario & "_"
        ruta = ruta & ejercicio & ".alviLia"
        Return ruta
    End Function


    Public Shared Function ObtenerFicheroMetadatosVisualizacion(ByVal ruta As String, ByVal tipoCuestionario As String, _
                                                                ByVal subtipoCuestionario As String, ByVal ejercicio As String) As String
        If Not ruta.EndsWith("\") Then
            ruta = ruta & "\"
        End If
        ruta = ruta & "Visual" & "_"
        ruta = ruta & tipoCuestionario & "_"
        ' Unlike the workflow name, CBB is not matched here, so ("C:\m", "CBB", "S1", "2020")
        ' gives "C:\m\Visual_CBB_2020.alviLia" with the subtype dropped.
        If tipoCuestionario = "CBA" Then
            ruta = ruta & subtipoCuestionario & "_"
        End If
        ruta = ruta & ejercicio & ".alviLia"
        Return ruta
    End Function

    Public Shared Function ObtenerFicheroMetadatosPregrabado(ByVal ruta As String, ByVal tipoCuestionario As String, ByVal ejercicio As String) As String
        If Not ruta.EndsWith("\") Then
            ruta = ruta & "\"
        End If
        ruta = ruta & "ImpPreg" & "_"
        ruta = ruta & tipoCuestionario & "_"
        ruta = ruta & ejercicio & ".alviLia"
        Return ruta
    End Function

    Public Shared Function ObtenerFicheroMetadatosVisualizacionCBB(ByVal ruta As String, ByVal tipoCuestionario As String, ByVal subtipoCuestionario As String, ByVal ejercicio As String, ByVal CodVisualizacion As String) As String
        If Not ruta.EndsWith("\") Then
            ruta = ruta & "\"
        End If
        ruta = ruta & "Visual" & "_"
        ruta = ruta & tipoCuestionario & "_"
        ' Example: ("C:\m", "CBB", "S1", "2020", "V2") gives "C:\m\Visual_CBB_S1_V2_2020.alviLia";
        ' for CBA both subtype and code are ignored, giving a name that differs from
        ' ObtenerFicheroMetadatosVisualizacion's.
        If tipoCuestionario = "CBB" Then
            ruta = ruta & subtipoCuestionario & "_" & CodVisualizacion & "_"
        End If
        ruta = ruta & ejercicio & ".alviLia"
        Return ruta
    End Function

    Public Shared Function ObtenerFicheroJerarquiaAAEE(ByVal pRuta As String,
                                                       ByVal pAñoClasificacion As String,
                                                       ByVal pClasificacion As String,
                                                       ByVal pNivel As String) As String
        If Not pRuta.EndsWith("\") Then
            pRuta &= "\"
        End If
        ' Example: ("C:\m", "2009", "CNAE", "2") gives "C:\m\JerarquiasAAEE_2009_CNAE_2.alviLia".
        Return pRuta & "JerarquiasAAEE_" & pAñoClasificacion & "_" & pClasificacion & "_" & pNivel & ".alviLia"

    End Function


    Public Shared Function Comprimir(ByVal strDatos As String) As String

        ' The extra 64000 argument is passed to the library as given; Descomprimir uses the same
        ' library class.
        Return Galvelor.GARRATRA.Zip.BZip2.Compress(strDatos, 64000)

    End Function

    Public Shared Function Descomprimir(ByVal strDatos As String) As String

        Return Galvelor.GARRATRA.Zip.BZip2.Decompress(strDatos)

    End Function

End Class
