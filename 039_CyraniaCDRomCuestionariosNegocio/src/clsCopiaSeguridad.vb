' Backs up and restores one company's questionnaire data files through a local folder, and defines
' the data records and naming rules for the zipped web backup. clsCopiaSeguridad gets the
' company's file list and data path from clsComunesAlviLia. It checks free space, copies files
' into a per-company folder under the chosen path and copies them back, then calls clsConfigurador
' to reset the company's state. clsCopiaSeguridadWebApi builds zip entry names from questionnaire
' type, exercise, quarter and company, bounds the quarter range, and converts the clsCopiaApi
' lists to and from JSON with Newtonsoft.Json.
Imports System.IO

Public Class clsCopiaSeguridad

    ''' <summary>
    ''' Returns the names that clsComunesAlviLia lists for the company's data folder. The callers
    ''' below test each name with File.Exists before using it as a full path.
    ''' </summary>
    Public Shared Function ObtenerFicherosCuestionario(ByVal idCuest As Depuracion.Interfaz.IDInstCuest) As List(Of String)
        Dim rutaDatos As String

        rutaDatos = clsComunesAlviLia.ObtenerRutaDatos(idCuest)
        Return clsComunesAlviLia.ObtenerListaNombresFicheros(idCuest, rutaDatos)
    End Function


    ''' <summary>
    ''' Adds up the byte sizes of the listed files that exist, with missing ones counting as 0, and
    ''' compares the total with the free space on the drive of rutaCopia. The test is strict, so a
    ''' total equal to the free space returns False.
    ''' </summary>
    Public Shared Function EspacioSuficienteFicheros(ByVal listaFicheros As List(Of String), ByVal rutaCopia As String) As Boolean
        Dim tamañoF As Long
        Dim unidad As String
        Dim fInfo As FileInfo

        tamañoF = 0
        For Each nF As String In listaFicheros
            If File.Exists( _
                               nF) = True Then
                fInfo = New FileInfo(nF)
                tamañoF = tamañoF + fInfo.Length
            End If
        Next
        ' The first two characters are taken as the drive name, so rutaCopia must start with a
        ' drive letter and colon; for example 'E:\Copias' gives 'E:'.
        unidad = rutaCopia.Substring(0, 2)
        Dim unidadInfo As DriveInfo = New DriveInfo(unidad)
        Return unidadInfo.AvailableFreeSpace > tamañoF
    End Function

    ''' <summary>
    ''' Copies each existing source file, keeping only its file name, into
    ''' &lt;base&gt;\BACKUP\&lt;company&gt;\ as built by ObtenerRutaCopiaSeguridad. It creates that
    ''' folder when absent and overwrites earlier copies. No space check is made here.
    ''' </summary>
    Public Shared Sub GeneraCopiaSeguridad( _
    ByVal idCuest As Depuracion.Interfaz.IDInstCuest, _
    ByVal listaFicheros As List(Of String), _
    ByVal rutaCopia As String)
        Dim dstFich As String

        rutaCopia = ObtenerRutaCopiaSeguridad(idCuest, rutaCopia, True)
        If Directory.Exists(rutaCopia) = False Then
            Directory.CreateDirectory(rutaCopia)
        End If
        For Each origFich As String In listaFicheros
            If File.Exists(origFich) = True Then
                dstFich = rutaCopia & Path.GetFileName(origFich)
                If File.Exists(dstFich) = True Then
                    ' Any attribute other than Normal is cleared first, so that a read-only
                    ' earlier copy does not make the overwriting File.Copy fail.
                    If File.GetAttributes(dstFich) <> FileAttributes.Normal Then
                        File.SetAttributes(dstFich, FileAttributes.Normal)
                    End If
                End If
                File.Copy(origFich, dstFich, True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Lists the copies in &lt;base&gt;\&lt;company&gt;\, built without the BACKUP level that
    ''' GeneraCopiaSeguridad adds. Names are produced by the same lister used for the data folder.
    ''' </summary>
    Public Shared Function ObtenerFicherosCopia(ByVal idCuest As Depuracion.Interfaz.IDInstCuest, ByVal rutaBaseCopia As String) As List(Of String)
        Dim rutaCopia As String

        rutaCopia = ObtenerRutaCopiaSeguridad(idCuest, rutaBaseCopia, False)
        Return clsComunesAlviLia.ObtenerListaNombresFicheros(idCuest, rutaCopia)
    End Function

    ''' <summary>
    ''' Copies every existing backup file back into the company's data folder, overwriting the
    ''' current files. The clsConfigurador calls at the end run even when no file was copied; for
    ''' types other than CBA the reset is per quarter.
    ''' </summary>
    Public Shared Sub RecuperaCopiaSeguridad( _
    ByVal idCuest As Depuracion.Interfaz.IDInstCuest, _
    ByVal rutaBaseCopia As String)
        Dim rutaEmpresa As String
        Dim dstFich As String
        Dim listaFicheros As List(Of String)

        rutaEmpresa = clsComunesAlviLia.ObtenerRutaDatos(idCuest)
        ' A trailing backslash is added so that file names can be appended directly.
        If rutaEmpresa.EndsWith("\") = False Then
            rutaEmpresa = rutaEmpresa & "\"
        End If
        listaFicheros = ObtenerFicherosCopia(idCuest, rutaBaseCopia)
        For Each origFich As String In listaFicheros
            If File.Exists(origFich) = True Then
                dstFich = rutaEmpresa & Path.GetFileName(origFich)
                If File.Exists(dstFich) = True Then
                    If File.GetAttributes(dstFich) <> FileAttributes.Normal Then
                        File.SetAttributes(dstFich, FileAttributes.Normal)
                    End If
                End If
                File.Copy(origFich, dstFich, True)
            End If
        Next
        ' reinicia el estado de la empresa
        If idCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
            clsConfigurador.ActualizaDepuracionCBA(idCuest.COD_ID_EMPRESA, False, 0, 0, 0, 0, 0, 0)
        Else
            clsConfigurador.ActualizaDepuracionCBT(idCuest.COD_ID_EMPRESA, idCuest.COD_TRIMESTRE, False, 0, 0, 0)
        End If
        clsConfigurador.ActualizaGrabado(clsDatosGlobales.TipoCuestionario, idCuest.COD_ID_EMPRESA, True)
    End Sub

    ''' <summary>
    ''' Returns True as soon as one listed backup file exists; an empty list, or a list whose files
    ''' are all missing, gives False.
    ''' </summary>
    Public Shared Function ExisteCopiaSeguridad(ByVal idCuest As Depuracion.Interfaz.IDInstCuest, ByVal rutaBaseCopia As String) As Boolean
        Dim listaFicheros As List(Of String)

        listaFicheros = ObtenerFicherosCopia(idCuest, rutaBaseCopia)
        For Each f As String In listaFicheros
            If File.Exists(f) = True Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Applies the same test as ExisteCopiaSeguridad to the company's live data files.
    ''' </summary>
    Public Shared Function ExisteFicherosDatosEmpresa(ByVal idCuest As Depuracion.Interfaz.IDInstCuest) As Boolean
        Dim listaFicheros As List(Of String)

        listaFicheros = ObtenerFicherosCuestionario(idCuest)
        For Each f As String In listaFicheros
            If File.Exists(f) = True Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Builds the per-company folder path, always ending in a backslash. When the chosen path
    ''' matches the data folder (compared case-insensitively after both get trailing slashes), it
    ''' moves up one level so the copy is not placed in the folder being copied. For example,
    ''' 'D:\Datos\Emp' against data 'D:\Datos\Emp\' finds the last backslash at index 8 and becomes
    ''' 'D:\Datos\'. With incluirDirBackup it then becomes 'D:\Datos\BACKUP\&lt;company&gt;\'.
    ''' </summary>
    Public Shared Function ObtenerRutaCopiaSeguridad( _
    ByVal idCuest As Depuracion.Interfaz.IDInstCuest, _
    ByVal rutaCopia As String, _
    ByVal incluirDirBackup As Boolean) As String
        Dim rutaEmpresa As String

        rutaEmpresa = clsComunesAlviLia.ObtenerRutaDatos(idCuest)
        If rutaCopia.EndsWith("\") = False Then
            rutaCopia = rutaCopia & "\"
        End If
        If rutaEmpresa.EndsWith("\") = False Then
            rutaEmpresa = rutaEmpresa & "\"
        End If
        If rutaCopia.ToUpper = rutaEmpresa.ToUpper Then
            Dim posicion As Integer
            posicion = rutaCopia.Substring(0, rutaCopia.Length - 1).LastIndexOf(CChar("\"))
            ' A root such as 'D:\' has no backslash left once its trailing one is cut, so it stays
            ' unchanged.
            If posicion >= 0 Then
                rutaCopia = rutaCopia.Substring(0, posicion + 1)
            End If
        End If
        If incluirDirBackup = True Then
            rutaCopia = rutaCopia & "BACKUP" & "\"
        End If
        rutaCopia = rutaCopia & idCuest.COD_ID_EMPRESA & "\"
        Return rutaCopia
    End Function
End Class

''' <summary>
''' Newtonsoft.Json writes these public fields under their own names, so renaming a field changes
''' the JSON keys in backups and breaks reading existing ones.
''' </summary>
Public Class clsCopiaApiEmpresa
    Public cif As String
    Public cod As String
    Public subt As String
    Public modif As String
End Class
''' <summary>
''' Quarterly form of the company record, adding the current quarter and the four quarter dates as
''' text.
''' </summary>
Public Class clsCopiaApiEmpresaCBT
    Public cif As String
    Public cod As String
    Public subt As String
    Public modif As String
    Public trimAct As Integer
    Public trim1, trim2, trim3, trim4 As String
End Class

Public Class clsCopiaApiCampo
    Public c As String
    Public v As String
End Class

''' <summary>
''' guid is also the variable part of the zip entry name that holds the attachment's bytes.
''' </summary>
Public Class clsCopiaApiAdjunto
    Public nom As String
    Public tam As Integer
    Public modif As String
    Public cat As Integer
    Public guid As String
End Class

Public Class clsCopiaSeguridadWebApi
    ''' <summary>
    ''' Prefix shared by every entry name: the questionnaire type followed by the exercise, so type
    ''' 'CBT' with exercise 21 gives 'CBT21'.
    ''' </summary>
    Public Shared Function PrefijoFicherosCopia(ByVal idCuest As Depuracion.Interfaz.IDInstCuest) As String
        Return idCuest.COD_TIPO_CUESTIONARIO & idCuest.COD_EJERCICIO.ToString
    End Function
    Public Shared Function NombreFicheroEmpresas(ByVal idCuest As Depuracion.Interfaz.IDInstCuest) As String
        Return PrefijoFicherosCopia(idCuest) & "_emp"
    End Function
    Public Shared Function NombreFicheroCuestionario(ByVal idCuest As Depuracion.Interfaz.IDInstCuest) As String
        ' For CBT the current quarter is inserted, so quarter 3 of company 'X1' gives
        ' 'CBT21_cuest3_X1'; other types give forms such as 'CBA21_cuest_X1'. This keeps each
        ' quarter's entry unique within one zip.
        Return PrefijoFicherosCopia(idCuest) & "_cuest" & PrefijoTrimestre(idCuest) & "_" & idCuest.COD_ID_EMPRESA
    End Function
    Public Shared Function NombreFicheroExplicaciones(ByVal idCuest As Depuracion.Interfaz.IDInstCuest) As String
        Return PrefijoFicherosCopia(idCuest) & "_exp" & PrefijoTrimestre(idCuest) & "_" & idCuest.COD_ID_EMPRESA
    End Function
    Public Shared Function NombreFicheroAdjuntos(ByVal idCuest As Depuracion.Interfaz.IDInstCuest) As String
        Return PrefijoFicherosCopia(idCuest) & "_adj" & PrefijoTrimestre(idCuest) & "_" & idCuest.COD_ID_EMPRESA
    End Function
    Public Shared Function NombreFicheroAdjunto(ByVal idCuest As Depuracion.Interfaz.IDInstCuest, ByVal guid As String) As String
        Return PrefijoFicherosCopia(idCuest) & "_fiadj_" & idCuest.COD_ID_EMPRESA & "_" & guid
    End Function

    Public Shared Function EsTrimestral(ByVal idCuest As Depuracion.Interfaz.IDInstCuest) As Boolean
        Return idCuest.COD_TIPO_CUESTIONARIO = "CBT"
    End Function

    ''' <summary>
    ''' The generator's quarter loops run from the minimum to the maximum: 1 to n for CBT, and a
    ''' single pass with quarter 0 for other types.
    ''' </summary>
    Public Shared Function DameTrimMinimo(ByVal idCuest As Depuracion.Interfaz.IDInstCuest) As Integer
        Return If(EsTrimestral(idCuest), 1, 0)
    End Function
    Public Shared Function DameTrimMaximo(ByVal idCuest As Depuracion.Interfaz.IDInstCuest) As Integer
        ' Caps the global send quarter at 4, so 6 gives 4 and 2 gives 2. A value below 1 makes the
        ' CBT loops run zero times.
        Return If(EsTrimestral(idCuest), If(clsDatosGlobales.TrimestreMaximoEnvio > 4, 4, clsDatosGlobales.TrimestreMaximoEnvio), 0)
    End Function
    Public Shared Function DameTrimMaximo(ByVal idCuest As Depuracion.Interfaz.IDInstCuest, ByVal trimUltimo As Integer) As Integer
        Return If(EsTrimestral(idCuest), 4, 0)
    End Function
    Private Shared Function PrefijoTrimestre(ByVal idCuest As Depuracion.Interfaz.IDInstCuest) As String
        Return If(EsTrimestral(idCuest), idCuest.COD_TRIMESTRE.ToString, "")
    End Function

    Public Shared Function ListaEmpresa2JSon(ByVal listaEmpresas As List(Of clsCopiaApiEmpresa)) As String
        Return Newtonsoft.Json.JsonConvert.SerializeObject(listaEmpresas)
    End Function
    Public Shared Function ListaEmpresaCBT2JSon(ByVal listaEmpresas As List(Of clsCopiaApiEmpresaCBT)) As String
        Return Newtonsoft.Json.JsonConvert.SerializeObject(listaEmpresas)
    End Function

    Public Shared Function ListaCampo2Json(ByVal listaCampos As List(Of clsCopiaApiCampo)) As String
        Return Newtonsoft.Json.JsonConvert.SerializeObject(listaCampos)
    End Function
    Public Shared Function ListaExplicaciones2Json(ByVal listaExps As List(Of String())) As String
        Return Newtonsoft.Json.JsonConvert.SerializeObject(listaExps)
    End Function
    Public Shared Function ListaAdjunto2Json(ByVal listaAdj As List(Of clsCopiaApiAdjunto)) As String
        Return Newtonsoft.Json.JsonConvert.SerializeObject(listaAdj)
    End Function

    Public Shared Function Json2ListaEmpresa(ByVal json As String) As List(Of clsCopiaApiEmpresa)
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of clsCopiaApiEmpresa))(json)
    End Function
    Public Shared Function Json2ListaEmpresaCBT(ByVal json As String) As List(Of clsCopiaApiEmpresaCBT)
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of clsCopiaApiEmpresaCBT))(json)
    End Function
    Public Shared Function Json2ListaCampo(ByVal json As String) As List(Of clsCopiaApiCampo)
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of clsCopiaApiCampo))(json)
    End Function
    Public Shared Function Json2ListaExplicaciones(ByVal json As String) As List(Of String())
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of String()))(json)
    End Function
    Public Shared Function Json2ListaAdjunto(ByVal json As String) As List(Of clsCopiaApiAdjunto)
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of clsCopiaApiAdjunto))(json)
    End Function

End Class
