' Builds a web-format backup of one company's questionnaire as a single zip file.
' GeneraCopiaSeguridad fills one dictionary of entry names to UTF-8 bytes by calling the company,
' field, explanation and attachment generators in that order, then compresses the dictionary and
' writes it. Each generator loops over the quarter range from clsCopiaSeguridadWebApi and sets
' idCuest.COD_TRIMESTRE before every lookup, so none relies on the quarter another one left. The
' documents object is either supplied by the caller or created here; only one created here is
' loaded and released per quarter.
Imports System.IO

Public Class clsCopiaSeguridadWebGenera
    ''' <summary>
    ''' cargaDocs is True only when this instance created the documents object, and it tells
    ''' GeneraFicherosAdjuntos to load and release documents itself.
    ''' </summary>
    Dim documentos As clsDocumentosCuestionario
    Dim cargaDocs As Boolean


    Const FORMATO_FECHA_HORA = "dd/MM/yyyy HH:mm:ss"
    Const FORMATO_FECHA = "dd/MM/yyyy"

    Public Sub New(docs As clsDocumentosCuestionario)
        If docs Is Nothing Then
            Me.documentos = New clsDocumentosCuestionario(New ImportadorDocumentosAlviLia, New ExportadorDocumentosAlviLia)
            cargaDocs = True
        Else
            Me.documentos = docs
            cargaDocs = False
        End If
    End Sub


    ''' <summary>
    ''' Returns True after the zip is written. On failure it returns False, with mensError set to
    ''' the resource message followed by the exception text. Any exception in a generator abandons
    ''' the backup before anything is written; this includes a duplicate entry name, an unreadable
    ''' attachment or a size overflow.
    ''' </summary>
    Public Function GeneraCopiaSeguridad( _
             ByVal idCuest As Depuracion.Interfaz.IDInstCuest, _
             ByVal ficheroCopia As String, _
             ByRef mensError As String) As Boolean


        mensError = ""
        'empaqueta los ficheros en el zip

        Try
            Dim ficherosCopia As New Dictionary(Of String, Byte())

            ' general el fichero con los datos genericos de la empresa
            If clsCopiaSeguridadWebApi.EsTrimestral(idCuest) Then
                GenerarFicheroEmpresaCBT(idCuest, ficherosCopia)
            Else
                GenerarFicheroEmpresa(idCuest, ficherosCopia)
            End If

            ' genera el fichero con las claves del cuestionario
            GenerarFicheroClaves(idCuest, ficherosCopia)
            ' genera el fichero con le listado de los codigos con explicaciones
            GenerarFicheroExplicaciones(idCuest, ficherosCopia)
            ' genera el fichero con la reaçacion de adjuntos
            GeneraFicherosAdjuntos(idCuest, ficherosCopia)

            ' genera zip
            Dim zip() As Byte
            zip = Galvelor.GARRATRA.Zip.MemoryZip.Comprime(ficherosCopia, Galvelor.GARRATRA.Zip.MemoryZip.NIVELES_COMProMISO.IGUAL)
            ' sino hay errores...
            System.IO.File.WriteAllBytes(ficheroCopia, zip)
            Return True

        Catch ex As Exception
            mensError = My.Resources.Missatges.CopiaSeguridadErrorGenerando & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Default name: 'copia', then type, exercise, a 14-digit local timestamp (ddMMyyyyHHmmss) and
    ''' the company id, ending in '.zip'.
    ''' </summary>
    Shared Function NombreCopiaSeguridadDefecto(ByVal idCuest As Depuracion.Interfaz.IDInstCuest) As String
        Dim fechaActual As String = DateTime.Now.ToString("ddMMyyyyHHmmss")
        Return "copia" & idCuest.COD_TIPO_CUESTIONARIO & idCuest.COD_EJERCICIO & "_" & fechaActual & "_" & idCuest.COD_ID_EMPRESA & ".zip"
    End Function

    ''' <summary>
    ''' Writes a one-element JSON list for non-quarterly questionnaires. modif is the latest write
    ''' time among the company's existing data files, date only. When no such file exists it stays
    ''' Nothing and is written as null.
    ''' </summary>
    Private Sub GenerarFicheroEmpresa(idCuest As Depuracion.Interfaz.IDInstCuest, ByVal ficherosCopia As Dictionary(Of String, Byte()))
        Dim listaEmpresa As New List(Of clsCopiaApiEmpresa)
        Dim empresa As New clsCopiaApiEmpresa
        empresa.cif = idCuest.COD_ID_EMPRESA
        empresa.cod = clsDatosGlobales.CodigoAcceso
        empresa.subt = idCuest.COD_SUBTIPO_CUESTIONARIO
        Dim modifDate As DateTime = DateTime.MinValue
        For Each nF As String In clsCopiaSeguridad.ObtenerFicherosCuestionario(idCuest)
            If File.Exists(nF) = True Then
                Dim lwt As DateTime = File.GetLastWriteTime(nF)
                If lwt > modifDate Then
                    modifDate = lwt
                End If
            End If
        Next
        If modifDate <> DateTime.MinValue Then
            empresa.modif = modifDate.ToString(FORMATO_FECHA)
        End If
        listaEmpresa.Add(empresa)
        Dim emprJson As String = clsCopiaSeguridadWebApi.ListaEmpresa2JSon(listaEmpresa)
        ficherosCopia.Add(clsCopiaSeguridadWebApi.NombreFicheroEmpresas(idCuest), Me.String2ByteArray(emprJson))
    End Sub

    Private Sub GenerarFicheroEmpresaCBT(idCuest As Depuracion.Interfaz.IDInstCuest, ByVal ficherosCopia As Dictionary(Of String, Byte()))
        Dim listaEmpresa As New List(Of clsCopiaApiEmpresaCBT)
        Dim empresa As New clsCopiaApiEmpresaCBT
        ' obtener el primer y ultimo trimestre
        Dim trimini As Integer = clsCopiaSeguridadWebApi.DameTrimMinimo(idCuest)
        Dim trimfin As Integer = clsCopiaSeguridadWebApi.DameTrimMaximo(idCuest)

        empresa.cif = idCuest.COD_ID_EMPRESA
        empresa.cod = clsDatosGlobales.CodigoAcceso
        empresa.subt = idCuest.COD_SUBTIPO_CUESTIONARIO
        ' modifDate is not reset between quarters, so after the loop modif holds the newest write
        ' time across all quarters, here including the time of day.
        Dim modifDate As DateTime = DateTime.MinValue
        For nT As Integer = trimini To trimfin
            idCuest.COD_TRIMESTRE = nT
            For Each nF As String In clsCopiaSeguridad.ObtenerFicherosCuestionario(idCuest)
                If File.Exists(nF) = True Then
                    Dim lwt As DateTime = File.GetLastWriteTime(nF)
                    If lwt > modifDate Then
                        modifDate = lwt
                    End If
                End If
            Next

            If modifDate <> DateTime.MinValue Then
                empresa.modif = modifDate.ToString(FORMATO_FECHA_HORA)
            End If
        Next

        Dim f1, f2, f3, f4 As DateTime
        clsConfigurador.DameFechasTrimestres(idCuest.COD_ID_EMPRESA, f1, f2, f3, f4)
        ' trimAct takes the uncapped global value, whereas the loops use DameTrimMaximo's value
        ' capped at 4. f1 to f4 are formatted date only, as left by DameFechasTrimestres.
        empresa.trimAct = clsDatosGlobales.TrimestreMaximoEnvio
        empresa.trim1 = f1.ToString(FORMATO_FECHA)
        empresa.trim2 = f2.ToString(FORMATO_FECHA)
        empresa.trim3 = f3.ToString(FORMATO_FECHA)
        empresa.trim4 = f4.ToString(FORMATO_FECHA)

        listaEmpresa.Add(empresa)
        Dim emprJson As String = clsCopiaSeguridadWebApi.ListaEmpresaCBT2JSon(listaEmpresa)
        ficherosCopia.Add(clsCopiaSeguridadWebApi.NombreFicheroEmpresas(idCuest), Me.String2ByteArray(emprJson))
    End Sub


    ''' <summary>
    ''' Adds one field entry per quarter, even when its list is empty ('[]'). The list is cleared
    ''' and reused, which works because each pass serializes it before the next begins.
    ''' </summary>
    Private Sub GenerarFicheroClaves(idCuest As Depuracion.Interfaz.IDInstCuest, ByVal ficherosCopia As Dictionary(Of String, Byte()))

        Dim listaCampos As New List(Of clsCopiaApiCampo)
        ' obtener el primer y ultimo trimestre
        Dim trimini As Integer = clsCopiaSeguridadWebApi.DameTrimMinimo(idCuest)
        Dim trimfin As Integer = clsCopiaSeguridadWebApi.DameTrimMaximo(idCuest)

        For nT As Integer = trimini To trimfin
            idCuest.COD_TRIMESTRE = nT
            ' obtener todos los campos con valores y luego filtrar los que interesan
            listaCampos.Clear()
            Dim enumCampos As IDictionaryEnumerator = Depuracion.Formularios.GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True).GetEnumerator()
            While enumCampos.MoveNext()
                Dim item As Galvelor.AlviLia.IValorCampExpr = CType(enumCampos.Value, Galvelor.AlviLia.IValorCampExpr)
                Dim nombreCampo As String = item.Nom()
                If Not String.IsNullOrEmpty(item.ValStr) Then
                    Dim num As Decimal
                    ' Keeps names made of 'C' followed by a number, such as 'C0123', but not 'CX1'
                    ' or a bare 'C' (an empty remainder fails TryParse). Any name in
                    ' ListaClavesEspeciales is also kept.
                    If (nombreCampo.StartsWith("C") AndAlso Decimal.TryParse(nombreCampo.Substring(1), num)) OrElse clsDatosGlobales.ListaClavesEspeciales.Contains(nombreCampo) Then
                        Dim campJson As New clsCopiaApiCampo
                        campJson.c = nombreCampo
                        campJson.v = item.ValStr
                        listaCampos.Add(campJson)
                    End If
                End If
            End While

            ' serailizar y añadir al zip de salida
            Dim camposJson As String = clsCopiaSeguridadWebApi.ListaCampo2Json(listaCampos)
            ficherosCopia.Add(clsCopiaSeguridadWebApi.NombreFicheroCuestionario(idCuest), Me.String2ByteArray(camposJson))
        Next

    End Sub

    Private Sub GenerarFicheroExplicaciones(idCuest As Depuracion.Interfaz.IDInstCuest, ByVal ficherosCopia As Dictionary(Of String, Byte()))
        ' obtener las explicaciones
        Dim trimini As Integer = clsCopiaSeguridadWebApi.DameTrimMinimo(idCuest)
        Dim trimfin As Integer = clsCopiaSeguridadWebApi.DameTrimMaximo(idCuest)

        For nT As Integer = trimini To trimfin
            idCuest.COD_TRIMESTRE = nT

            ' obtener las explicaciones
            Dim dicExpl As Dictionary(Of String, String) = Depuracion.Formularios.GestorDepuracion.singletonGestorDepuracion.Instancia.ObtenerExplicacionesCuestionario(idCuest)
            ' Unlike the field entries, a quarter with no explanations adds no entry at all.
            If dicExpl.Keys.Count = 0 Then
                Continue For
            End If
            Dim listaExplicaciones As New List(Of String())
            For Each key As String In dicExpl.Keys
                ' Each explanation is written as a two-element array of key and text.
                Dim dato(1) As String
                dato(0) = key
                dato(1) = dicExpl(key)
                listaExplicaciones.Add(dato)
            Next

            Dim expliJson As String = clsCopiaSeguridadWebApi.ListaExplicaciones2Json(listaExplicaciones)
            ficherosCopia.Add(clsCopiaSeguridadWebApi.NombreFicheroExplicaciones(idCuest), Me.String2ByteArray(expliJson))
        Next

    End Sub

    ''' <summary>
    ''' Only quarters with at least one document row get entries. Each row gets a fresh GUID that
    ''' serves as both its zip entry name and its JSON guid, so equal external names never clash.
    ''' Bytes are read from PATH_LOCAL, so a missing local file throws and stops the backup.
    ''' </summary>
    Private Sub GeneraFicherosAdjuntos(idCuest As Depuracion.Interfaz.IDInstCuest, ByVal ficherosCopia As Dictionary(Of String, Byte()))

        Dim trimini As Integer = clsCopiaSeguridadWebApi.DameTrimMinimo(idCuest)
        Dim trimfin As Integer = clsCopiaSeguridadWebApi.DameTrimMaximo(idCuest)
        ' obtener los adjuntos
        For nT As Integer = trimini To trimfin
            idCuest.COD_TRIMESTRE = nT
            If Me.cargaDocs Then
                documentos.CargarDocumentosCuestionario(idCuest)
            End If
            Dim tbOrigen As Cyrania.CDRom.Comunes.Datos.DataSets.GD.DSTDocumentos = documentos.DameDocumentos(idCuest)
            If tbOrigen.CDROM_DOCUMENTOS.Count > 0 Then
                Dim listaAdjutnos As New List(Of clsCopiaApiAdjunto)
                For Each dt As Cyrania.CDRom.Comunes.Datos.DataSets.GD.DSTDocumentos.CDROM_DOCUMENTOSRow In tbOrigen.CDROM_DOCUMENTOS
                    ' genera clase informacion fichero json
                    Dim nomFichZip As String = System.Guid.NewGuid.ToString
                    Dim ficheroAdjuntosJson As New clsCopiaApiAdjunto
                    ficheroAdjuntosJson.nom = dt.NOMBRE_EXTERNO
                    ' Convert.ToInt32 throws OverflowException for sizes above Int32.MaxValue.
                    ficheroAdjuntosJson.tam = Convert.ToInt32(dt.TAMANO_DOC)
                    ficheroAdjuntosJson.modif = dt.FECHA_DOCUMENTO.ToString(FORMATO_FECHA_HORA)
                    ficheroAdjuntosJson.cat = Me.DameCategoriaEnumAdj(dt.COD_CATEGORIA)
                    ficheroAdjuntosJson.guid = nomFichZip
                    listaAdjutnos.Add(ficheroAdjuntosJson)
                    ' añade fichero al zip
                    Dim nombreFicheroZip = clsCopiaSeguridadWebApi.NombreFicheroAdjunto(idCuest, nomFichZip)
                    ficherosCopia.Add(nombreFicheroZip, System.IO.File.ReadAllBytes(dt.PATH_LOCAL))
                Next

                Dim adjJson As String = clsCopiaSeguridadWebApi.ListaAdjunto2Json(listaAdjutnos)
                ficherosCopia.Add(clsCopiaSeguridadWebApi.NombreFicheroAdjuntos(idCuest), Me.String2ByteArray(adjJson))
            End If
            If Me.cargaDocs Then
                documentos.DescargaDocumentosCuestionario(idCuest)
            End If
        Next
    End Sub

    Private Function String2ByteArray(ByVal str As String) As Byte()
        ' UTF8.GetBytes adds no byte-order mark, so each JSON entry starts with its first
        ' character.
        Return System.Text.Encoding.UTF8.GetBytes(str)
    End Function

    ''' <summary>
    ''' Returns codigoEnum of the first entry in CategoriasDocumentosAdjuntos whose codigo matches;
    ''' an unknown code yields 2.
    ''' </summary>
    Private Function DameCategoriaEnumAdj(ByVal codCategoria As String) As Integer
        For Each cF As stCategoriaDocumentos In clsDatosGlobales.CategoriasDocumentosAdjuntos
            If cF.codigo = codCategoria Then
                Return cF.codigoEnum
            End If
        Next
        Return 2
    End Function

End Class
