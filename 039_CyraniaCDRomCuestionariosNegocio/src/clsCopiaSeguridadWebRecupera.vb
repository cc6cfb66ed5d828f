Imports Cyrania.CDRom.Comunes.Datos.DataSets.GD
Imports Cyrania.CDRom.Depuracion.Formularios

''' <summary>
''' Gestiona la recuperación de la información de cuestionarios desde una copia de seguridad previamente generada desde ALVILIA.
''' La operativa en el DMON es la siguiente:
''' 1) Cargamos los datos del fichero de copia creando un objeto de esta clase.
''' 2) El programa llamará a InicializarComprobarCopiaSeguridad para comprobar que los datos globales del fichero son correctos.
''' Si se produce algún error, este método devuelve false y rellena un mensaje de la razón del error.
''' 3) Cuando usando un objeto de esta clase ya se haya inicializado con éxito el fichero de copia, consulta obteniendo
''' el máximo y el mínimo trimestre de cada fichero de la empresa concreta para ver si el usuario podrá hacer recuperaciones parciales de trimestres.
''' También consultamos si se ha modificado la empresa desde la copia.
''' 4) En la generación del fichero de copia, se generan ficheros con la información del cuestionario de todos los trimestres para los que
''' hubiera ficheros de datos o explicaciones, pero si no hay información en ninguno de ellos no se generan para
''' reducir el tamaño. Esto aplica también a los adjuntos. Si hay ficheros de copia de cuestionarios que no existan, consideramos
''' que no tiene información para ningún trimestre. Desde el interfaz nos tiene que dar la empresa y el trimestre del que recuperar datos.
''' El programa puede consultar los datos del cuestionario mediante los métodos públicos definidos en la siguiente parte 
''' de la clase para saber qué se va a sobrescribir. 
''' 5) Finalmente el programa debe llamar a RecuperaCopiaSeguridad, que puede dar un error y rellenar un mensaje de error.
''' </summary>
Public Class clsCopiaSeguridadWebRecupera

    ''' <summary>Entradas del fichero Zip</summary>
    Private entradasZip As New Dictionary(Of String, Byte())

    ''' <summary>Empresas recogidas en la copia</summary>
    Private listaEmpresas As New List(Of clsCopiaApiEmpresa)

    ''' <summary>
    ''' One instance is shared on purpose. CargarAdjuntos fills it for each quarter and
    ''' GuardarCuestionario later saves that same content, so it must not be recreated between
    ''' the two calls.
    ''' </summary>
    Private documentos As clsDocumentosCuestionario = New clsDocumentosCuestionario(New ImportadorDocumentosAlviLia, New ExportadorDocumentosAlviLia)

    ''' <summary>
    ''' Comprueba que el fichero de copia es correcto, y crea una lista de las 
    ''' empresas que contiene y de sus subtipos de cuestionario.
    ''' </summary>
    ''' <param name="idCuest">Identificador del tipo de cuestionario</param>
    ''' <returns>True si el fichero de copia es correcto</returns>
    Public Function InicializarComprobarCopiaSeguridad(ByVal idCuest As Depuracion.Interfaz.IDInstCuest, ByVal ficheroCopia As String, ByRef mensError As String) As Boolean
        ' This is cleared first so a failed check cannot leave entries from an earlier archive
        ' behind. With an empty dictionary, a later RecuperaCopiaSeguridad stops at its
        ' data-file check.
        entradasZip.Clear() 'Limpiamos posible información anterior
        listaEmpresas.Clear()

        mensError = ""
        If Not IO.File.Exists(ficheroCopia) Then
            mensError = String.Format(My.Resources.Missatges.CopiaSeguridadFicheroNoExiste, ficheroCopia)
            Return False
        End If

        Dim nomFicheroEmpresas, prefijoFicherosCopia As String
        Dim empresaBD As clsCopiaApiEmpresa = Nothing

        Try
            nomFicheroEmpresas = clsCopiaSeguridadWebApi.NombreFicheroEmpresas(idCuest)
            prefijoFicherosCopia = clsCopiaSeguridadWebApi.PrefijoFicherosCopia(idCuest)

            'Del fichero zip obtenemos las diferentes entradas
            entradasZip = Galvelor.GARRATRA.Zip.MemoryZip.DesComprime(IO.File.ReadAllBytes(ficheroCopia))

            'Comprobamos que cada entrada del zip comienza por el prefijo que corresponde al identificador de la empresa, y subtipo de cuestionario
            For Each nomFicheroZip In entradasZip.Keys
                ' A single entry without the prefix rejects the whole archive, even if every
                ' other entry matches this company and questionnaire type.
                If Not nomFicheroZip.StartsWith(prefijoFicherosCopia) Then
                    mensError = My.Resources.Missatges.CopiaSeguridadContenidoNoEsperado
                    Return False
                End If
            Next

            'Comprobamos que está el fichero de empresas y después de cargarlo que está la empresa que ejecuta el programa
            If Not entradasZip.ContainsKey(nomFicheroEmpresas) Then
                mensError = My.Resources.Missatges.CopiaSeguridadNoInfoEmpresas
                Return False
            End If
            'Analizamos el contenido del fichero de empresas
            Dim jsonEmpresas As String = System.Text.Encoding.UTF8.GetString(entradasZip(nomFicheroEmpresas))
            Dim existeEmresa = False
            listaEmpresas = clsCopiaSeguridadWebApi.Json2ListaEmpresa(jsonEmpresas)
            If listaEmpresas Is Nothing Then
                mensError = My.Resources.Missatges.CopiaSeguridadFormatoIncorrectoEmpresas
                Return False
            End If
            ' empresaBD is declared outside the loop, so after Exit For it still holds the
            ' matching company. The subtype check further down depends on that. When no
            ' company matches, the method returns before that check.
            For Each empresaBD In listaEmpresas
                If empresaBD.cif = idCuest.COD_ID_EMPRESA Then
                    existeEmresa = True
                    Exit For
                End If
            Next
            If Not existeEmresa Then
                mensError = String.Format(My.Resources.Missatges.CopiaSeguridadNoContieneEmpresa, idCuest.COD_ID_EMPRESA)
                Return False
            End If

            'Como mínimo tiene que haber un fichero de datos de cuestionario en la copia
            If Not Me.CopiaTieneFicheroDatos(idCuest) Then
                mensError = String.Format(My.Resources.Missatges.CopiaSeguridadNoDatosCuestionario, idCuest.COD_ID_EMPRESA)
                Return False
            End If

            'Comprobamos que la copia de seguridad no es de un subtipo de cuestionario diferente al que hay en la BD (si no es trimestral)
            If Not clsCopiaSeguridadWebApi.EsTrimestral(idCuest) Then
                If empresaBD.subt <> idCuest.COD_SUBTIPO_CUESTIONARIO Then
                    Dim descSubtipoCopia, descSubtipoActual As String
                    ' Any subtype other than "N" is shown as "Reducido", including unexpected
                    ' codes.
                    descSubtipoCopia = If(empresaBD.subt = "N", "Normal", "Reducido")
                    descSubtipoActual = If(idCuest.COD_SUBTIPO_CUESTIONARIO = "N", "Normal", "Reducido")
                    mensError = String.Format(My.Resources.Missatges.CopiaSeguridadNoCoincidenSubtipos, descSubtipoCopia, descSubtipoActual)
                    Return False
                End If
            End If

        Catch ex As Exception
            ' Every exception from reading, decompressing or parsing ends up here. The caller
            ' receives False and a message, never an exception.
            mensError = My.Resources.Missatges.CopiaSeguridadErrorAnalizando & ex.Message
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Esta función copia la información del cuestionario del fichero de copia pasado en la carga al programa ALVILIA.
    ''' Así mismo copia las explicaciones cuando exista el fichero de explicaciones, y los documentos adjuntos cuando 
    ''' exista el fichero con la información de qué documentos se que se han adjuntado al cuestionario.
    ''' Si nos encontramos un error tanto en contenido del fichero en formato JSON cuanto en el contenido adecuado 
    ''' del fichero, devolveremos false y rellenaremos un mensaje de error.
    ''' Si el cuestionario fuese trimestral, sobreescribiremos los ficheros que hubiera en el PC.
    ''' </summary>
    ''' <param name="idCuest">Identificador del tipo de cuestionario</param>
    ''' <param name="mensError">Mensaje de error si se produjera al tratar de montar el fichero de copia</param>
    ''' <returns>True si ha podido incorporar la copia de seguridad</returns>
    Public Function RecuperaCopiaSeguridad(ByVal idCuest As Depuracion.Interfaz.IDInstCuest, ByRef mensError As String) As Boolean
        mensError = ""

        Dim nombreFicheroCuest, nombreFicheroExps, nombreFicheroAdjs As String
        Dim entradaCuest As List(Of clsCopiaApiCampo)
        Dim entradaExps As List(Of String())
        Dim entradaAdjs As List(Of clsCopiaApiAdjunto)
        Dim existeAdjuntos As Boolean = False

        Try

            ' Antes de hacer nada comprobamos que como mínimo hay un fichero de datos en la copia
            If Not CopiaTieneFicheroDatos(idCuest) Then
                mensError = String.Format(My.Resources.Missatges.CopiaSeguridadNoDatosCuestionario, idCuest.COD_ID_EMPRESA)
                Return False
            End If

            ' Los adjuntos los cargamos previamente para tenerlos preparados en memoria antes de grabar el cuestionario
            Dim trimMaxCopia As Integer = 0
            If clsCopiaSeguridadWebApi.EsTrimestral(idCuest) Then
                ' Taking the larger value means a restore never moves the current quarter
                ' backwards. For example, archive quarter 2 and local maximum 3 give 3. For
                ' questionnaires that are not quarterly this stays 0.
                trimMaxCopia = Math.Max(ObtenerTrimestreCopia(idCuest), clsDatosGlobales.TrimestreMaximoEnvio)
            End If

            Dim trimMinimo As Integer = clsCopiaSeguridadWebApi.DameTrimMinimo(idCuest)
            Dim trimMaximo As Integer = clsCopiaSeguridadWebApi.DameTrimMaximo(idCuest, trimMaxCopia)

            ' Each pass overwrites idCuest.COD_TRIMESTRE. After the loop it holds trimMaximo,
            ' not the value the caller passed in.
            For t = trimMinimo To trimMaximo

                idCuest.COD_TRIMESTRE = t

                'Comprobamos si existe fichero de datos para el trimestre t
                nombreFicheroCuest = clsCopiaSeguridadWebApi.NombreFicheroCuestionario(idCuest)

                'Cargamos los datos desde los ficheros de AlviLia
                If entradasZip.ContainsKey(nombreFicheroCuest) Then
                    entradaCuest = clsCopiaSeguridadWebApi.Json2ListaCampo(System.Text.Encoding.UTF8.GetString(entradasZip(nombreFicheroCuest)))
                Else
                    ' A quarter with no data file gets an empty list, but CargarClaves still
                    ' runs. That means the formula reset inside it also applies to quarters
                    ' absent from the archive.
                    entradaCuest = New List(Of clsCopiaApiCampo)
                End If
                ' Nothing here means the JSON could not be parsed. Returning at this point
                ' skips GuardarCuestionario, but ActualizaDepuracion has already run for the
                ' earlier quarters.
                If entradaCuest Is Nothing Then
                    mensError = My.Resources.Missatges.CopiaSeguridadFormatoIncorrectoCuestionario
                    Return False
                End If
                CargarClaves(entradaCuest, idCuest)

                'Comprobamos si existe fichero de explicaciones para el trimestre t
                nombreFicheroExps = clsCopiaSeguridadWebApi.NombreFicheroExplicaciones(idCuest)
                ' When a quarter has no explanations file, its existing explanations are not
                ' deleted, because CargarExplicaciones is the only step that clears them.
                If entradasZip.ContainsKey(nombreFicheroExps) Then
                    'Cargamos las explicaciones desde los ficheros de AlviLia
                    entradaExps = clsCopiaSeguridadWebApi.Json2ListaExplicaciones(System.Text.Encoding.UTF8.GetString(entradasZip(nombreFicheroExps)))
                    If entradaExps Is Nothing Then
                        mensError = My.Resources.Missatges.CopiaSeguridadFormatoIncorrectoCuestionario
                        Return False
                    End If
                    CargarExplicaciones(entradaExps, idCuest)
                End If

                'Comprobamos si existe fichero adjuntos
                nombreFicheroAdjs = clsCopiaSeguridadWebApi.NombreFicheroAdjuntos(idCuest)
                ' The same applies to attachments. Without an attachments file, the quarter's
                ' current documents are left untouched.
                If entradasZip.ContainsKey(nombreFicheroAdjs) Then
                    'Cargamos los adjuntos
                    entradaAdjs = clsCopiaSeguridadWebApi.Json2ListaAdjunto(System.Text.Encoding.UTF8.GetString(entradasZip(nombreFicheroAdjs)))
                    ' Every referenced attachment is checked before CargarAdjuntos runs,
                    ' because that method clears the current document list first. A missing
                    ' entry therefore fails here before anything is removed.
                    If (entradaAdjs Is Nothing) OrElse Not ComprobarAdjuntos(entradaAdjs, idCuest) Then
                        ' Debemos comprobar que se ha podido recuperar el fichero de adjuntos
                        ' así como todos los ficheros en los que se basa, porque sino el cuestionario se quedaría inconsistente
                        mensError = My.Resources.Missatges.CopiaSeguridadFormatoIncorrectoCuestionario
                        Return False
                    Else
                        CargarAdjuntos(entradaAdjs, idCuest)
                        ' If any quarter had attachments, this flag makes GuardarCuestionario
                        ' save documents. If none did, documents are not saved at all.
                        existeAdjuntos = True
                    End If
                End If

                ' Marcamos el cuestionario como depurado (no se ha catalogado como necesario incluir todas las validaciones en la recuperación de cuestionarios)
                Me.ActualizaDepuracion(idCuest)

            Next

            'Guardamos el estado del cuestionario, lo dejamos pendiente.
            Me.GuardarCuestionario(idCuest, existeAdjuntos)

            'Cuando es trimestral, actualizamos el trimestre actual si hay un nuevo trimestre
            If clsCopiaSeguridadWebApi.EsTrimestral(idCuest) Then
                ' trimMaxCopia is not limited to 4 here. The limit to 4 is applied only in
                ' ObtenerTrimestresMaximosDatos.
                clsConfigurador.ActualizaTrimestreActual(idCuest.COD_ID_EMPRESA, trimMaxCopia)
                clsDatosGlobales.TrimestreMaximoEnvio = trimMaxCopia
                clsDatosGlobales.Trimestre = trimMaxCopia
            End If

            Return True

        Catch ex As Exception
            mensError = My.Resources.Missatges.CopiaSeguridadErrorRecuperando & ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Esta función devuelve a través de los parámetros el trimestre máximo desde los datos de la copia de seguridad , 
    ''' y de los datos actuales por si se hubieran hecho modificaciones trimestrales antes de recuperar los datos 
    ''' </summary>
    ''' <param name="idCuest">Identificador del tipo de cuestionario</param>
    ''' <param name="trimMaxCopia">Trimestre máximo de recuperación desde la copia de seguridad restringido a 4 como máximo</param>
    ''' <param name="trimMaxLocal">Trimestre máximo local en el momento de actualización del proceso trimestral</param>
    Public Sub ObtenerTrimestresMaximosDatos(ByVal idCuest As Depuracion.Interfaz.IDInstCuest, ByRef trimMaxCopia As Integer, ByRef trimMaxLocal As Integer)

        'Sólo tienen sentido estos datos para proceso trimestral. Si no han actualizado ningún trimestre serán trimestre 0
        trimMaxCopia = Me.ObtenerTrimestreCopia(idCuest)
        ' The values are capped at 4 to match the four quarters. 0 means no quarter has been
        ' updated, or the company is not in the companies file.
        If trimMaxCopia > 4 Then trimMaxCopia = 4
        trimMaxLocal = clsDatosGlobales.TrimestreMaximoEnvio
        If trimMaxLocal > 4 Then trimMaxLocal = 4

    End Sub

    ''' <summary>
    ''' Si algún fichero de datos existe el cuestionario ha sido comenzado, si no es que no se ha realizado
    ''' el cuestionario y se podría recuperar directamente sin ninguna advertencia  
    ''' </summary>
    ''' <param name="idCuest">Identificador del tipo de cuestionario</param>
    ''' <returns>True si existe algún fichero de datos del cuestionario</returns>
    Public Function ExisteFicherosDatosEmpresa(ByVal idCuest As Depuracion.Interfaz.IDInstCuest) As Boolean
        ' A single existing file on disk is enough to treat the questionnaire as already
        ' started.
        Dim lFiles As List(Of String) = Me.ObtenerFicherosCuestionario(idCuest)
        For Each nombreFichero As String In lFiles
            ' Comprobamos si existe el fichero en disco
            If IO.File.Exists(nombreFichero) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Define y devuelve una lista de empresas(CIFs) que no son la actual y están en el fichero de copia
    ''' </summary>
    ''' <remarks>idCuest con la empresa actual</remarks>
    Public Function ObtenerOtrasEmpresasCopia(ByVal idCuest As Depuracion.Interfaz.IDInstCuest) As List(Of String)
        Dim lOtrasEmpresas As New List(Of String)
        For Each emp As clsCopiaApiEmpresa In listaEmpresas
            If emp.cif <> idCuest.COD_ID_EMPRESA Then
                lOtrasEmpresas.Add(emp.cif)
            End If
        Next
        Return lOtrasEmpresas
    End Function

#Region "Funciones internas"

    'Función que se utiliza para detectar si hay una copia correcta para la carga del cuestionario actual
    Private Function CopiaTieneFicheroDatos(ByVal idCuest As Depuracion.Interfaz.IDInstCuest) As Boolean

        Dim trimMinimo As Integer = clsCopiaSeguridadWebApi.DameTrimMinimo(idCuest)
        ' This uses the overload without trimMaxCopia, so the range checked here can differ
        ' from the range RecuperaCopiaSeguridad loops over.
        Dim trimMaximo As Integer = clsCopiaSeguridadWebApi.DameTrimMaximo(idCuest)

        Dim nombreFicheroCuest As String
        For t = trimMinimo To trimMaximo
            ' This writes into the caller's idCuest, which is the side effect both public
            ' methods inherit.
            idCuest.COD_TRIMESTRE = t
            'Comprobamos si existe fichero de datos para el trimestre t
            nombreFicheroCuest = clsCopiaSeguridadWebApi.NombreFicheroCuestionario(idCuest)
            If entradasZip.ContainsKey(nombreFicheroCuest) Then
                Return True
            End If
        Next

        Return False
    End Function

    'Obtiene desde el fichero de la copia de seguridad el trimestre actual 
    Private Function ObtenerTrimestreCopia(ByVal idCuest As Depuracion.Interfaz.IDInstCuest) As Integer
        Dim nombreFicheroEmpresas As String = clsCopiaSeguridadWebApi.NombreFicheroEmpresas(idCuest)
        ' The result is 0 when the companies file is missing or the company is not listed in
        ' it.
        If entradasZip.ContainsKey(nombreFicheroEmpresas) Then
            'Analizamos el contenido del fichero de empresas
            Dim listaEmp As List(Of clsCopiaApiEmpresaCBT) = clsCopiaSeguridadWebApi.Json2ListaEmpresaCBT(System.Text.Encoding.UTF8.GetString(entradasZip(nombreFicheroEmpresas)))
            For Each emp In listaEmp
                If emp.cif = idCuest.COD_ID_EMPRESA Then
                    Return emp.trimAct
                End If
            Next
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Devuelve la lista de los ficheros de datos y explicaciones
    ''' </summary>
    ''' <param name="idCuest">Identificador del tipo de cuestionario</param>
    ''' <returns>Lista con los ficheros de datos y explicaciones (.dat y .expl)</returns>
    Private Function ObtenerFicherosCuestionario(ByVal idCuest As Depuracion.Interfaz.IDInstCuest) As List(Of String)
        Dim sRutaBaseDeDatos As String = clsComunesAlviLia.ObtenerRutaDatos(idCuest)
        Return clsComunesAlviLia.ObtenerListaNombresFicheros(idCuest, sRutaBaseDeDatos)
    End Function

    'Función que detecta si una copia de seguridad tiene el fichero de datos del cuestionario
    Private Function TieneDatosCuestionario(ByVal idCuest As Depuracion.Interfaz.IDInstCuest) As Boolean
        ' This relies on COD_TRIMESTRE already being set on idCuest, because the file name
        ' depends on the quarter.
        Dim nombreFicheroCuest As String = clsCopiaSeguridadWebApi.NombreFicheroCuestionario(idCuest)
        Return entradasZip.ContainsKey(nombreFicheroCuest)
    End Function

    Private Sub CargarClaves(ByVal listaCampos As List(Of clsCopiaApiCampo), ByVal idCuest As Depuracion.Interfaz.IDInstCuest)
        'Recuperamos las fórmulas para poder invocar funciones de alviLia
        Dim formul As Galvelor.AlviLia.FormulValor = GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True)
        ' The reset runs before any value is assigned, so fields absent from listaCampos do
        ' not keep values from earlier data.
        formul.Reset() 'No sabemos porqué pero los economatos incluían cosas que no deberían

        Dim CampElem As Galvelor.AlviLia.IValorCampExpr
        For Each campo In listaCampos
            CampElem = formul.GetCamp(campo.c)
            ' Field codes the formulas do not know are skipped silently and do not cause an
            ' error.
            If Not CampElem Is Nothing Then
                CampElem.ValStr = campo.v
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each item must have at least two elements: the field code at index 0 and the text at
    ''' index 1. A shorter array throws, and the outer Catch in RecuperaCopiaSeguridad turns
    ''' that into a failure.
    ''' </summary>
    Private Sub CargarExplicaciones(ByVal listaExps As List(Of String()), ByVal idCuest As Depuracion.Interfaz.IDInstCuest)
        'Eliminamos la información antes de cargar los datos
        GestorDepuracion.singletonGestorDepuracion.Instancia.BorrarExplicacionesCuestionario(idCuest)

        Dim codigoCampo As String
        Dim textoExplicacion As String
        For Each campo In listaExps
            codigoCampo = campo(0)
            textoExplicacion = campo(1)

            'Grabamos la explicación asociada al campo
            GestorDepuracion.singletonGestorDepuracion.Instancia.EstablecerExplicacionesCuestionario(idCuest, codigoCampo, "", textoExplicacion)

        Next
    End Sub

    ''' <summary>
    ''' This only checks that each GUID has a matching archive entry. The content of those
    ''' entries is not examined.
    ''' </summary>
    Private Function ComprobarAdjuntos(ByVal listaAdjs As List(Of clsCopiaApiAdjunto), ByVal idCuest As Depuracion.Interfaz.IDInstCuest) As Boolean
        ' En este momento comprobamos que todos los ficheros del cuestionario
        ' incluidos en el fichero 'guids' existe realmente
        Dim nombreFichero As String
        For Each adj In listaAdjs
            nombreFichero = clsCopiaSeguridadWebApi.NombreFicheroAdjunto(idCuest, adj.guid)
            If Not entradasZip.ContainsKey(nombreFichero) Then
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub CargarAdjuntos(ByVal listaAdjs As List(Of clsCopiaApiAdjunto), ByVal idCuest As Depuracion.Interfaz.IDInstCuest)
        ' Ahora incluimos todos los ficheros del fichero 'guids' para que queden almacenados en el fichero de recursos
        Dim nombreFichero As String
        Dim dsDocumentos As DSTDocumentos
        Dim categoriaFichero As String

        documentos.CargarDocumentosCuestionario(idCuest)
        dsDocumentos = documentos.DameDocumentos(idCuest)
        ' Existing attachments are replaced, not merged. AcceptChanges commits the cleared
        ' table so that the following additions start from an empty list.
        dsDocumentos.CDROM_DOCUMENTOS.Clear()
        dsDocumentos.CDROM_DOCUMENTOS.AcceptChanges()

        For Each adj In listaAdjs
            nombreFichero = clsCopiaSeguridadWebApi.NombreFicheroAdjunto(idCuest, adj.guid)
            categoriaFichero = DameCategoriaAdj(adj.cat)
            ' Entries were already checked by ComprobarAdjuntos. This test only skips entries
            ' that are missing and does not stop the load.
            If entradasZip.ContainsKey(nombreFichero) Then
                documentos.AnadirFicheroAdjuntoBinario(idCuest, entradasZip(nombreFichero), adj.nom, categoriaFichero)
            End If
        Next
    End Sub

    Private Sub ActualizaDepuracion(ByVal idCuest As Depuracion.Interfaz.IDInstCuest)
        ' CBA is updated without a quarter. Every other type records the depuration state for
        ' the current COD_TRIMESTRE.
        If idCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
            clsConfigurador.ActualizaDepuracionCBA(idCuest.COD_ID_EMPRESA, False, 0, 0, 0, 0, 0, 0)
        Else
            clsConfigurador.ActualizaDepuracionCBT(idCuest.COD_ID_EMPRESA, idCuest.COD_TRIMESTRE, False, 0, 0, 0)
        End If
    End Sub

    Private Sub GuardarCuestionario(ByVal idCuest As Depuracion.Interfaz.IDInstCuest, ByVal guardarAdjuntos As Boolean)
        ' The answers are saved before the documents, and only once for all quarters.
        clsCuestionario.GuardaCuestionariosEmpresa(idCuest.COD_ID_EMPRESA, True)
        If guardarAdjuntos Then
            documentos.GuardaDocumentosCuestionario(idCuest)
            ' Downloading follows saving, so what is downloaded is the set just stored.
            documentos.DescargaDocumentosCuestionario(idCuest)
        End If
        'Actualizamos los datos para la deposuración del Doc
        clsConfigurador.ActualizaGrabado(clsDatosGlobales.TipoCuestionario, idCuest.COD_ID_EMPRESA, True)
    End Sub

    Private Function DameCategoriaAdj(ByVal codEnumCategoria As Integer) As String
        For Each cat In clsDatosGlobales.CategoriasDocumentosAdjuntos
            If cat.codigoEnum = codEnumCategoria Then
                Return cat.codigo
            End If
        Next
        ' Unknown category codes do not fail. They fall back to the Sugerencias category.
        Return clsDatosGlobales.CategoriaSugerencias  'Por defecto lo ponemos como categoria Sugerencias
    End Function

#End Region

End Class
