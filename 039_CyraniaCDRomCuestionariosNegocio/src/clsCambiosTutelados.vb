' Applies company-level changes to a questionnaire: a new tax code (CIF), a new subtype, split
' amounts and a new access code. Each public method changes the questionnaire through
' clsCuestionario, saves and then unloads that company's questionnaires, and where needed rewrites
' the configuration dataset through clsConfigurador and the shared values in clsDatosGlobales.
' CambiaCif moves the data files to the new company's path before it re-points idCuest. CambiaCif
' and CambiaCodigo use LocalizaFilaEmpresa to find the company's configuration row by CIF.
Imports Cyrania.CDRom.Metadatos.Negocio
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Depuracion.Formularios
Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports System.IO

Public Class clsCambiosTutelados
#Region "ATRIBUTOS"


#End Region

#Region "CONSTRUCTORES"

#End Region

#Region "METODOS"

    '''<summary>Cambia el código identificativo de la empresa, actualizando documentos, cuestionario, formularios, etc</summary>
    '''<exception cref="System.Exception">Si no existe configuración para el CIF dado.</exception>
    Public Shared Sub CambiaCif(ByVal idCuest As IDInstCuest, ByVal cifNuevo As String)
        Dim estadoCIF As String = String.Empty
        Dim codEmpresaActual As String = idCuest.COD_ID_EMPRESA
        ' The comparison ignores case, so "b1" against a current "B1" changes nothing.
        If cifNuevo.ToUpper <> codEmpresaActual.ToUpper Then
            Dim ds As DSTConfigCuestionarios = clsConfigurador.DameConfiguracion(clsDatosGlobales.TipoCuestionario)
            Dim resultadoValidacionCIF As clsLogin.enumValidacionCIF = clsLogin.ValidarCIF(cifNuevo, ds, estadoCIF)
            ' Only a CIFNuevo result goes on; any other validation result leaves files,
            ' questionnaire and configuration untouched, with no error.
            If resultadoValidacionCIF = clsLogin.enumValidacionCIF.CIFNuevo Then
                ' Se comprueba que existe el CIF en el fichero
                Dim filaEmpresaActual As DSTConfigCuestionarios.DATOS_EMPRESARow = LocalizaFilaEmpresa(ds, codEmpresaActual)
                ' This check runs before any file is moved, so a missing row throws with nothing
                ' yet changed.
                If filaEmpresaActual Is Nothing Then
                    Throw New System.Exception(My.Resources.Missatges.CIFInexistenteFicheroConfiguracion)
                End If

                ' Obtenemos los formularios cargados en memoria antes del cambio
                GestorVisualizacion.singletonGestorVisualizacion.Instancia.DameFormul(idCuest, True)
                ' This must run while idCuest still holds the old CIF, because
                ' MueveFicherosEmpresa builds its source path from it; swapping the order would
                ' make source and destination the same path.
                MueveFicherosEmpresa(idCuest, cifNuevo)
                clsCuestionario.EstablecerCifEmpresa(idCuest, cifNuevo)
                ' The questionnaire now belongs to the new CIF, so it is saved and unloaded under
                ' that code.
                clsCuestionario.GuardaCuestionariosEmpresa(cifNuevo, True)
                clsCuestionario.DescargaCuestionariosEmpresa(cifNuevo)

                ' idCuest still carries the old CIF here, so this is the old data folder; GetFiles
                ' counts only files at its top level, so a folder holding only subfolders is still
                ' deleted recursively.
                Dim rutaDatos As String = clsComunesAlviLia.ObtenerRutaDatos(idCuest)
                Dim ficherosEnDirectorio() As String = Directory.GetFiles(rutaDatos)
                If ficherosEnDirectorio.Length = 0 Then Directory.Delete(rutaDatos, True)

                'Actualizamos la referencia a este cuestionario
                idCuest.COD_ID_EMPRESA = cifNuevo

                ' Documents are reloaded and saved with the updated identifier.
                Dim manejadorDoc As New clsDocumentosCuestionario(New ImportadorDocumentosAlviLia, New ExportadorDocumentosAlviLia)
                manejadorDoc.CargarDocumentosCuestionario(idCuest)
                manejadorDoc.GuardaDocumentosCuestionario(idCuest)

                ' The configuration row is renamed only after files and documents have moved;
                ' GuardaConfiguracion then persists the whole dataset.
                filaEmpresaActual.CIF = cifNuevo
                clsConfigurador.GuardaConfiguracion(clsDatosGlobales.TipoCuestionario, ds)

                ' The global CIF is updated last, once all stored data uses the new code.
                clsDatosGlobales.CifEmpresa = cifNuevo

            End If
        End If

    End Sub

    ''' <summary>
    ''' Form values are fetched before the subtype changes; the questionnaire is then saved and
    ''' unloaded under the same company.
    ''' </summary>
    Public Shared Sub CambiaSubtipoCuestionario(ByVal idCuest As IDInstCuest, ByVal subTipoCuestionario As enumSubTipoCuestionario)
        GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True)
        clsCuestionario.EstablecerSubtipoCuestionario(idCuest, subTipoCuestionario)
        clsCuestionario.GuardaCuestionariosEmpresa(idCuest.COD_ID_EMPRESA, True)
        clsCuestionario.DescargaCuestionariosEmpresa(idCuest.COD_ID_EMPRESA)

        Dim manejadorDoc As New clsDocumentosCuestionario(New ImportadorDocumentosAlviLia, New ExportadorDocumentosAlviLia)
        ' idCuest must carry the new subtype string before the documents are reloaded and saved,
        ' so they use the new identifier.
        idCuest.COD_SUBTIPO_CUESTIONARIO = Constantes.SubtipoEnum2String(subTipoCuestionario)
        manejadorDoc.CargarDocumentosCuestionario(idCuest)
        manejadorDoc.GuardaDocumentosCuestionario(idCuest)
        clsConfigurador.ActualizaSubTipoCuestionario(clsDatosGlobales.TipoCuestionario, idCuest.COD_ID_EMPRESA, subTipoCuestionario)
        ' The stored page for this company is reset to 1 after a subtype change.
        clsConfigurador.ActualizaPaginaCuestionario(clsDatosGlobales.TipoCuestionario, idCuest.COD_ID_EMPRESA, 1)
        clsDatosGlobales.SubTipoCuestionario = subTipoCuestionario

    End Sub


    Public Shared Sub CambiaDividirImportes(ByVal idCuest As IDInstCuest, ByVal valor As Boolean)
        ' Only True triggers work; False leaves amounts as they are and performs no reverse
        ' operation.
        If valor Then
            clsDatosGlobales.Cuestionario.DividirImportes(idCuest)

            clsCuestionario.GuardaCuestionariosEmpresa(idCuest.COD_ID_EMPRESA, True)
            clsCuestionario.DescargaCuestionariosEmpresa(idCuest.COD_ID_EMPRESA)
        End If
    End Sub

    '''<summary>Cambia el codigo de acceso de una empresa, actualizando el fichero de configuración</summary>
    '''<exception cref="System.Exception">Si no existe configuración para la empresa actual.</exception>
    Public Shared Sub CambiaCodigo(ByVal codigoNuevo As String)
        Dim estadoCIF As String = String.Empty
        Dim ds As DSTConfigCuestionarios = clsConfigurador.DameConfiguracion(clsDatosGlobales.TipoCuestionario)
        ' When the code is taken by another company, estadoCIF comes back holding that company's
        ' CIF, which the first case uses to find its row.
        Dim resultadoValidacionCIF As clsLogin.enumValidacionCIFCodigo = clsLogin.ValidarCifCodigo(clsDatosGlobales.IdCuest.COD_ID_EMPRESA, codigoNuevo, clsDatosGlobales.TipoCuestionario, ds, estadoCIF)
        Select Case resultadoValidacionCIF
            ' Both rows are checked before the single save, so a missing row throws without
            ' persisting the cleared code of the other company.
            Case clsLogin.enumValidacionCIFCodigo.CodigoUsadoOtroCIF
                ' Reiniciamos el codigo de la otra empresa a vacio
                Dim filaOtraEmpresa As DSTConfigCuestionarios.DATOS_EMPRESARow = LocalizaFilaEmpresa(ds, estadoCIF)
                If filaOtraEmpresa Is Nothing Then
                    Throw New System.Exception(My.Resources.Missatges.CIFInexistenteFicheroConfiguracion)
                End If
                filaOtraEmpresa.CODIGO = String.Empty

                Dim filaEmpresaActual As DSTConfigCuestionarios.DATOS_EMPRESARow = LocalizaFilaEmpresa(ds, clsDatosGlobales.CifEmpresa)
                If filaEmpresaActual Is Nothing Then
                    Throw New System.Exception(My.Resources.Missatges.CIFInexistenteFicheroConfiguracion)
                End If
                filaEmpresaActual.CODIGO = codigoNuevo
                clsConfigurador.GuardaConfiguracion(clsDatosGlobales.TipoCuestionario, ds)

            ' Returning here skips the global code and questionnaire updates below.
            Case clsLogin.enumValidacionCIFCodigo.CodigoNoValido
                Exit Sub

            Case clsLogin.enumValidacionCIFCodigo.CodigoUsadoMismoCIF
                Exit Sub

            ' Any other result writes the code straight onto the current company's row.
            Case Else
                Dim filaEmpresaActual As DSTConfigCuestionarios.DATOS_EMPRESARow = LocalizaFilaEmpresa(ds, clsDatosGlobales.CifEmpresa)
                If filaEmpresaActual Is Nothing Then
                    Throw New System.Exception(My.Resources.Missatges.CIFInexistenteFicheroConfiguracion)
                End If
                filaEmpresaActual.CODIGO = codigoNuevo
                clsConfigurador.GuardaConfiguracion(clsDatosGlobales.TipoCuestionario, ds)
        End Select
        ' Reached only from the branches that saved the configuration.
        clsDatosGlobales.CodigoAcceso = codigoNuevo

        ' Works on the global clsDatosGlobales.IdCuest rather than a parameter, so that identifier
        ' must already refer to the current company.
        clsCuestionario.EstablecerCodigoSecreto(clsDatosGlobales.IdCuest, codigoNuevo)
        clsCuestionario.GuardaCuestionariosEmpresa(clsDatosGlobales.IdCuest.COD_ID_EMPRESA, True)
        clsCuestionario.DescargaCuestionariosEmpresa(clsDatosGlobales.IdCuest.COD_ID_EMPRESA)
    End Sub

    ''' <summary>
    ''' Returns Nothing both when ds is Nothing and when no row has that CIF as its key; callers
    ''' turn Nothing into an exception.
    ''' </summary>
    Private Shared Function LocalizaFilaEmpresa(ByVal ds As DSTConfigCuestionarios, ByVal cif As String) As DSTConfigCuestionarios.DATOS_EMPRESARow
        Dim fila As DSTConfigCuestionarios.DATOS_EMPRESARow = Nothing
        If ds IsNot Nothing Then
            fila = ds.DATOS_EMPRESA.FindByCIF(cif)
        End If
        Return fila
    End Function

    Private Shared Sub MueveFicherosEmpresa(ByVal idCuest As IDInstCuest, ByVal cifNuevo As String)
        Dim rutaDatosOrigen As String = clsComunesAlviLia.ObtenerRutaDatos(idCuest)
        Dim ficherosOrigen As List(Of String) = clsComunesAlviLia.ObtenerListaNombresFicheros(idCuest, rutaDatosOrigen)

        ' The destination identifier copies every part of idCuest except the company code, which
        ' becomes cifNuevo.
        Dim idCuestDestino As New IDInstCuest
        idCuestDestino.COD_ID_EMPRESA = cifNuevo
        idCuestDestino.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
        idCuestDestino.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO
        idCuestDestino.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
        idCuestDestino.COD_EJERCICIO = idCuest.COD_EJERCICIO
        idCuestDestino.COD_TRIMESTRE = idCuest.COD_TRIMESTRE
        Dim rutaDatosDestino As String = clsComunesAlviLia.CrearRutaDatos(idCuestDestino)

        ' Files in the list that no longer exist are skipped silently.
        For Each origen As String In ficherosOrigen
            ' Only the file name is kept, so each file lands directly in the destination folder.
            Dim destino As String = Path.Combine(rutaDatosDestino, Path.GetFileName(origen))
            If File.Exists(origen) Then
                ' File.Move fails when the target exists, so an existing file is stripped of
                ' attributes such as read-only and deleted first, and the moved file replaces it.
                If File.Exists(destino) Then
                    File.SetAttributes(destino, FileAttributes.Normal)
                    File.Delete(destino)
                End If
                File.Move(origen, destino)
            End If
        Next

    End Sub

#End Region

#Region "PROPIEDADES"

#End Region

End Class
