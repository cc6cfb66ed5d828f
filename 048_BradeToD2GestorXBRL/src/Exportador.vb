Imports System.IO
Imports System.Xml
Imports BradeTo.D2.Depuracion.Interfaz
Imports BradeTo.D2.Utiles

''' <summary>
''' Pasa las claves de un depósito a una instancia XBRL con la plantilla y los ficheros de
''' conversión que TiposCuestionario.xml da para su tipo: la entrada cuyo CodigoTipo es
''' &lt;tipo&gt;_&lt;subtipo&gt;, con "+M" detrás del subtipo si la memoria es normalizada.
''' </summary>
Public Class Exportador

    Public Function ExportarClavesCuestionario(ByVal idCuest As InfoCuest, ByVal claves As Dictionary(Of String, String),
                                               ByVal fechaInicioAnterior As DateTime, ByVal fechaCierreAnterior As DateTime,
                                               ByVal fechaInicioActual As DateTime, ByVal fechaCierreActual As DateTime) As XmlDocument
        Dim carpeta As String = Ficheros.DameRutaMetadatos(idCuest.COD_EJERCICIO_METADATOS)
        Dim codigoTipo As String = idCuest.COD_TIPO_CUESTIONARIO & "_" & idCuest.COD_SUBTIPO_CUESTIONARIO & If(idCuest.MEMORIA_NORMALIZADA, "+M", "")

        Dim exportacion As New Cyrania.CDRom.XBRL.Negocio.Exportacio
        Dim tipo As Cyrania.CDRom.XBRL.Negocio.DadesTipusQuestionari = exportacion.ObtenirInfoDocumentExportar(codigoTipo, Path.Combine(carpeta, "TiposCuestionario.xml"))
        If tipo.CodiTipus = String.Empty Then
            Throw New Exception("No hay plantilla XBRL para el tipo de cuestionario " & codigoTipo)
        End If

        exportacion.InicialitzarGeneracioDocument(Path.Combine(carpeta, tipo.PlantillaExportacio), Path.Combine(carpeta, tipo.FitxerConversio),
                                                  Path.Combine(carpeta, tipo.FitxerConversioLlistes),
                                                  fechaInicioAnterior.ToString("yyyy-MM-dd"), fechaCierreAnterior.ToString("yyyy-MM-dd"),
                                                  fechaInicioActual.ToString("yyyy-MM-dd"), fechaCierreActual.ToString("yyyy-MM-dd"))
        ' Los importes del depósito van en euros, como los pide ObtenerD2: sin multiplicar.
        exportacion.Potencia10MultiplicacioImports = 0
        ' Los importes (las claves que sus metadatos marcan como importe) se guardan como se teclean, con coma decimal y
        ' quizá punto de miles ("1.500,50", "1.500"); la exportación los lee con punto decimal y sin separador de miles
        ' (1500.50, 1500). Un importe que ya está así, como lo guarda el Importador (dígitos, quizá con signo y un punto con
        ' hasta dos decimales: "2500.75"), o que no es un número va como está; cualquier otro se lee en la cultura del
        ' programa. Las demás claves (textos, códigos, fechas) van como están.
        Dim filas As DataSetsCDRom.Metadatos.DSTClaves = Depuracion.Formularios.Cache.Claves.DameClaves(idCuest)
        Dim idClave As Decimal
        For Each clave As KeyValuePair(Of String, String) In claves
            Dim esImporte As Boolean = Decimal.TryParse(clave.Key, idClave) AndAlso Importador.EsImporte(
                filas.GTC_T_CLAVES.FindByCOD_PLAN_CONTABLECOD_TIPO_CUESTIONARIOCOD_CLAVE(idCuest.COD_PLAN_CONTABLE, idCuest.COD_TIPO_CUESTIONARIO, idClave))
            exportacion.EstablirValorCamp(clave.Key, If(esImporte AndAlso Not Text.RegularExpressions.Regex.IsMatch(clave.Value, "^-?[0-9]+(\.[0-9]{1,2})?$") AndAlso IsNumeric(clave.Value),
                                                        CDec(clave.Value).ToString(Globalization.CultureInfo.InvariantCulture), clave.Value))
        Next
        exportacion.EstablirIdentificadorEmpresa(idCuest.CIF)

        Dim documento As XmlDocument = Nothing
        exportacion.FinalitzarGeneracioDocument(documento)
        Return documento
    End Function

End Class
