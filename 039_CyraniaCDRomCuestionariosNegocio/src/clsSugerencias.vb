' Reads and stores a free-text suggestions value for a questionnaire instance, using a storage
' chosen by type code. For "CBA" the value is a text attachment among the instance's documents,
' found by a fixed external name. For every other type it is a field in the form values. Each path
' loads, acts and then unloads, saving first when writing, so no data stays loaded after a normal
' return.
Imports Cyrania.CDRom.Depuracion.Interfaz

Public Class clsSugerencias

    Public Shared Function DameSugerencias(ByVal idCuest As IDInstCuest) As String
        Dim sugerencias As String = String.Empty

        If idCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
            Dim gestDocs As New clsDocumentosCuestionario(New ImportadorDocumentosAlviLia, New ExportadorDocumentosAlviLia)
            Dim dstCdRoms As Global.Cyrania.CDRom.Comunes.Datos.DataSets.GD.DSTDocumentos
            Dim fila As Global.Cyrania.CDRom.Comunes.Datos.DataSets.GD.DSTDocumentos.CDROM_DOCUMENTOSRow

            ' If no attachment has the suggestions name, the method returns an empty string.
            dstCdRoms = gestDocs.DameDocumentos(idCuest)
            fila = dstCdRoms.CDROM_DOCUMENTOS.FindByNOMBRE_EXTERNO(clsDatosGlobales.NombreExternoSugerencias)
            If fila IsNot Nothing Then
                sugerencias = IO.File.ReadAllText(fila.PATH_LOCAL)
            End If

            ' The documents are released whether or not the attachment was found.
            gestDocs.DescargaDocumentosCuestionario(idCuest)
        Else
            ' The trimester is forced to 1, so reading and saving use the same instance whatever
            ' value the caller set.
            idCuest.COD_TRIMESTRE = 1
            Dim valFormul As Galvelor.AlviLia.FormulValor = Global.Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True)
            If valFormul IsNot Nothing Then
                Dim campo As Galvelor.AlviLia.IValorCampExpr = valFormul.GetCamp(clsDatosGlobales.ClaveSugerencias)
                If campo IsNot Nothing Then
                    sugerencias = campo.ValStr
                End If
            End If
            ' The company's questionnaires are unloaded even when the form or field was missing.
            clsCuestionario.DescargaCuestionariosEmpresa(idCuest.COD_ID_EMPRESA)
        End If

        Return sugerencias
    End Function

    Public Shared Sub GuardarSugerencias(ByVal idCuest As IDInstCuest, ByVal sugerencias As String)
        If idCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
            Dim gestDocs As New clsDocumentosCuestionario(New ImportadorDocumentosAlviLia, New ExportadorDocumentosAlviLia)

            gestDocs.CargarDocumentosCuestionario(idCuest)

            ' The old attachment is removed before adding, so saving replaces the value. An empty
            ' string leaves no attachment at all.
            Call gestDocs.EliminarFicheroAdjunto(idCuest, clsDatosGlobales.NombreExternoSugerencias)
            If sugerencias <> String.Empty Then
                Call gestDocs.AnadirFicheroAdjuntoTexto(idCuest, sugerencias, clsDatosGlobales.NombreExternoSugerencias, clsDatosGlobales.CategoriaSugerencias)
            End If

            gestDocs.GuardaDocumentosCuestionario(idCuest)
        Else
            idCuest.COD_TRIMESTRE = 1
            Dim valFormul As Galvelor.AlviLia.FormulValor = Global.Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True)
            If valFormul IsNot Nothing Then
                Dim campo As Galvelor.AlviLia.IValorCampExpr = valFormul.GetCamp(clsDatosGlobales.ClaveSugerencias)
                If campo IsNot Nothing Then
                    ' Unlike the CBA path, an empty string is stored as the field value rather
                    ' than removing anything.
                    campo.ValStr = sugerencias
                End If
            End If
            ' The data is saved before unloading so the change is not lost, and only then is the
            ' configuration marked as saved.
            clsCuestionario.GuardaCuestionariosEmpresa(idCuest.COD_ID_EMPRESA, False)
            clsCuestionario.DescargaCuestionariosEmpresa(idCuest.COD_ID_EMPRESA)
            clsConfigurador.ActualizaGrabado(clsDatosGlobales.TipoCuestionario, clsDatosGlobales.CifEmpresa, True)
        End If
    End Sub
End Class
