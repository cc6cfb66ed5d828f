Imports System.IO
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Xunit

Public Class DocumentosTests

    <Fact>
    Public Sub AdjuntosYSugerenciasSeGuardanYSeRecuperan()
        Using entorno As New Entorno(enumTipoCuestionario.CBA)
            Dim id = clsDatosGlobales.IdCuest
            Dim origen = Path.Combine(entorno.Carpeta, "balance.pdf")
            ' Four known bytes let the later check compare the stored copy's content, not just its
            ' name.
            File.WriteAllBytes(origen, {1, 2, 3, 4})
            Dim docs As New clsDocumentosCuestionario(New ImportadorDocumentosAlviLia, New ExportadorDocumentosAlviLia)
            docs.CargarDocumentosCuestionario(id)
            docs.AnadirFicheroAdjunto(id, origen, "OTROS")
            Assert.True(docs.ExisteDocumentoAdjunto(id, "balance.pdf"))
            docs.GuardaDocumentosCuestionario(id)
            ' The first manager releases the document data, so the second manager has to load it
            ' from the saved file.
            docs.DescargaDocumentosCuestionario(id)

            ' Otro gestor lo lee del fichero de adjuntos (20251.AT.xml) con su contenido.
            Dim otros As New clsDocumentosCuestionario(New ImportadorDocumentosAlviLia, New ExportadorDocumentosAlviLia)
            ' The row is looked up by its external name, and PATH_LOCAL points to the stored copy
            ' that must hold the same bytes.
            Dim fila = otros.DameDocumentos(id).CDROM_DOCUMENTOS.FindByNOMBRE_EXTERNO("balance.pdf")
            Assert.Equal("OTROS", fila.COD_CATEGORIA)
            Assert.Equal({CByte(1), CByte(2), CByte(3), CByte(4)}, File.ReadAllBytes(fila.PATH_LOCAL))
            otros.DescargaDocumentosCuestionario(id)

            clsSugerencias.GuardarSugerencias(id, "Más espacio para notas")
            Assert.Equal("Más espacio para notas", clsSugerencias.DameSugerencias(id))
            ' Saving an empty string must read back as empty, not as the earlier suggestion.
            clsSugerencias.GuardarSugerencias(id, "")
            Assert.Equal("", clsSugerencias.DameSugerencias(id))
        End Using
    End Sub

End Class
