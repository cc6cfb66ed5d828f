' Reads an XBRL instance through the Cyrania importer and turns its facts into questionnaire
' key/value dictionaries. Callers must call CargaInfoInstancia, then CargaDatosInstancia, before
' reading results. CargaDatosInstancia walks the importer node by node. It validates and splits
' date fields, stores values per page in _listaClaveValorInstancia, and merges footnotes under
' derived keys, using the key classification that CargarMetadatosClaves builds in _infoClaves.
' ObtenerCampoValor and DameClavesCuestionario read page 0 only, while DameClavesCuestionarioRD2
' reads every page. Both Dame methods pass each value through AñadeClaveValor, which uses the
' key's metadata row to normalise numbers and truncate text.
Imports BradeTo.D2.Depuracion.Interfaz

Public Class Importador

#Region "Miembros Privados"

    Private _infoInstancia As Cyrania.CDRom.XBRL.Negocio.DadesTipusQuestionari
    Private _importadorXBRL As Cyrania.CDRom.XBRL.Negocio.Importacio
    ''' <summary>
    ''' Page 0 of _listaClaveValorInstancia. It is assigned only at the end of CargaDatosInstancia
    ''' and stays Nothing until then.
    ''' </summary>
    Private _claveValorInstancia As Dictionary(Of String, String)
    ''' <summary>
    ''' Maps each page number reported by the importer to that page's dictionary of field code to
    ''' value. Footnote keys and derived date-part keys are stored in that page's dictionary as
    ''' well.
    ''' </summary>
    Private _listaClaveValorInstancia As Dictionary(Of Integer, Dictionary(Of String, String))

    ''' <summary>
    ''' Becomes True only when CargaDatosInstancia finishes, and CompruebaDatosCargados tests it.
    ''' </summary>
    Private _datosCuestionarioCargados As Boolean

    ''' <summary>
    ''' Created with the instance and never cleared, so a second CargaDatosInstancia adds to the
    ''' earlier classification or overwrites entries.
    ''' </summary>
    Private _infoClaves As Dictionary(Of Decimal, eTipoClave) = New Dictionary(Of Decimal, eTipoClave)


#End Region

#Region "Constructor"
    ''' <summary>
    ''' Constructor para cargar el fichero XBRL del interface stream
    ''' </summary>
    ''' <param name="instancia"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal instancia As System.IO.MemoryStream)
        _importadorXBRL = New Cyrania.CDRom.XBRL.Negocio.Importacio(instancia)
        Inicializa()
    End Sub


    ''' <summary>
    ''' Constructor para cargar el fichero XBRL de document xml
    ''' </summary>
    ''' <param name="xmlDoc"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal xmlDoc As System.Xml.XmlDocument)
        _importadorXBRL = New Cyrania.CDRom.XBRL.Negocio.Importacio(xmlDoc)
        Inicializa()
    End Sub


    ''' <summary>
    ''' Only resets the loaded flag. The importer is already built by the calling constructor.
    ''' </summary>
    Private Sub Inicializa()
        _datosCuestionarioCargados = False
    End Sub


#End Region

#Region "Funciones Publico"

    ''' <summary>
    ''' Must run before CargaDatosInstancia, which throws while _infoInstancia is Nothing. The
    ''' object built on the next line is replaced at once by the importer's result.
    ''' </summary>
    Public Function CargaInfoInstancia(ByVal rutaFicheroTiposCuestionario As String, ByVal directorioFicheroConversion As String) As Cyrania.CDRom.XBRL.Negocio.DadesTipusQuestionari
        _infoInstancia = New Cyrania.CDRom.XBRL.Negocio.DadesTipusQuestionari()
        _infoInstancia = _importadorXBRL.ObtenirInfoDocument(rutaFicheroTiposCuestionario, directorioFicheroConversion)

        Return _infoInstancia
    End Function

    Public Function DameUrisTaxonomia() As List(Of String)
        Return _importadorXBRL.ObtenirUrisTaxonomies()
    End Function

    ''' <summary>
    ''' Collects every imported node into per-page dictionaries and returns the nodes that were
    ''' rejected. A node is rejected when its value is not in the questionnaire's value list or when
    ''' a date field fails validation. A second call rebuilds the page data.
    ''' </summary>
    Public Function CargaDatosInstancia(ByVal dsClaves As DataSetsCDRom.Metadatos.DSTClaves) As List(Of stClaveNoImportada)
        Dim dadesImportacio As Cyrania.CDRom.XBRL.Negocio.DadesImportacioNode
        Dim idClau As Decimal
        Dim codiCamp As String
        Dim valorCamp As String
        Dim notaPie As String = String.Empty
        Dim tipoClave As eTipoClave
        Dim infoClave As stClaveNoImportada
        Dim listaClavesNoImportadas As New List(Of stClaveNoImportada)
        Dim descripcion As String = String.Empty
        Dim idClaveNotaPie As String

        If _infoInstancia Is Nothing Then
            Throw New Exception("Error de programación: Debe llamarse primero al CargaInfoInstancia")
        End If

        _listaClaveValorInstancia = New Dictionary(Of Integer, Dictionary(Of String, String))()
        dadesImportacio = New Cyrania.CDRom.XBRL.Negocio.DadesImportacioNode()

        ' Fills _infoClaves before the loop, because footnote handling needs each key's type.
        CargarMetadatosClaves(dsClaves)

        ' ImportarNode fills the node it is given and returns False when no nodes are left.
        While (_importadorXBRL.ImportarNode(dadesImportacio))

            ' Rejected nodes are reported with any "I@" prefix removed and are never stored on a
            ' page.
            If (dadesImportacio.ValorTrobatLLista = False) Then
                infoClave = New stClaveNoImportada()
                infoClave.codigoClave = TractaCodiCamp(dadesImportacio.CodiCamp)
                infoClave.valorXBRL = dadesImportacio.Valor
                infoClave.Descripcion = "No se ha encontrado el valor XBRL en la lista de posibles valores del cuestionario"

                listaClavesNoImportadas.Add(infoClave)
            Else
                codiCamp = dadesImportacio.CodiCamp
                valorCamp = dadesImportacio.Valor
                Dim numeroPagina As Integer = dadesImportacio.NumeroPagina
                Dim claveValorActual As Dictionary(Of String, String)

                ' Page dictionaries are created the first time a node for that page appears.
                If _listaClaveValorInstancia.ContainsKey(numeroPagina) Then
                    claveValorActual = _listaClaveValorInstancia(numeroPagina)
                Else
                    claveValorActual = New Dictionary(Of String, String)
                    _listaClaveValorInstancia.Add(numeroPagina, claveValorActual)
                End If

                ' Nodes with an empty code are skipped and not reported.
                If codiCamp <> String.Empty Then

                    codiCamp = TractaCodiCamp(codiCamp)
                    notaPie = dadesImportacio.NotaPie

                    ' The first value for a code on a page wins. Later duplicates on the same page
                    ' are dropped and not reported.
                    If claveValorActual.ContainsKey(codiCamp) = False Then


                        'taxonomia
                        If ValidarValor(codiCamp, valorCamp, descripcion) = False Then
                            ' ValidarValor fills descripcion only when it fails, so the text here
                            ' always comes from the current failure.
                            infoClave = New stClaveNoImportada()
                            infoClave.codigoClave = codiCamp
                            infoClave.valorXBRL = valorCamp
                            infoClave.Descripcion = descripcion

                            listaClavesNoImportadas.Add(infoClave)
                        Else
                            ' This runs before the Add and puts the derived keys on the same page.
                            ' A derived key already on the page is overwritten.
                            TratarCamposEspeciales(codiCamp, valorCamp, claveValorActual)
                            claveValorActual.Add(codiCamp, valorCamp)


                            ' The footnote is kept under a derived key: the code plus "8" for an
                            ' Anterior key, or plus "98" otherwise. For example, code 1234 gives
                            ' 12348 if it is Anterior and 123498 if it is Actual or Todas.
                            If (notaPie <> String.Empty) Then
                                idClau = Nothing
                                ' If the code is not numeric, TryParse leaves idClau at 0. That
                                ' key then falls back to Todas unless 0 appears in the metadata.
                                Decimal.TryParse(codiCamp, idClau)

                                If _infoClaves.ContainsKey(idClau) Then
                                    tipoClave = _infoClaves.Item(idClau)
                                Else
                                    tipoClave = eTipoClave.Todas
                                End If

                                If tipoClave = eTipoClave.Anterior Then
                                    idClaveNotaPie = codiCamp & "8"
                                Else
                                    idClaveNotaPie = codiCamp & "98"
                                End If

                                ' When a different footnote is already stored, the two are joined
                                ' with a space. For an Actual key the new text goes first:
                                ' existing "A" and new "B" give "B A". For other keys the existing
                                ' text goes first and gives "A B". An identical footnote is not
                                ' repeated.
                                If (claveValorActual.ContainsKey(idClaveNotaPie)) Then
                                    Dim notaPieExistente As String = claveValorActual.Item(idClaveNotaPie)
                                    If notaPieExistente <> notaPie Then
                                        If (tipoClave = eTipoClave.Actual) Then notaPie = notaPie & " " & notaPieExistente Else notaPie = notaPieExistente & " " & notaPie
                                        claveValorActual.Item(idClaveNotaPie) = notaPie
                                    End If
                                Else
                                    claveValorActual.Add(idClaveNotaPie, notaPie)
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' A fresh node for each pass keeps fields from the previous node from carrying over.
            dadesImportacio = Nothing
            dadesImportacio = New Cyrania.CDRom.XBRL.Negocio.DadesImportacioNode()
        End While

        ' Only page 0 backs ObtenerCampoValor and DameClavesCuestionario. If the report gave no
        ' node on page 0, an empty dictionary is used.
        If Not _listaClaveValorInstancia.TryGetValue(0, _claveValorInstancia) Then _claveValorInstancia = New Dictionary(Of String, String)

        _datosCuestionarioCargados = True

        Return listaClavesNoImportadas
    End Function

    ''' <summary>
    ''' Looks up a key on page 0 only. A leading "C" is dropped when the rest is numeric, so "C1101"
    ''' becomes "1101", while "Cx" stays as it is. A stored Nothing is returned as an empty string
    ''' and still gives True.
    ''' </summary>
    Public Function ObtenerCampoValor(ByVal clave As String, ByRef valor As String) As Boolean
        Dim idClave As Decimal
        CompruebaDatosCargados()

        If clave.StartsWith("C") AndAlso Decimal.TryParse(clave.Substring(1), idClave) Then clave = clave.Substring(1)

        If _claveValorInstancia.ContainsKey(clave) = False Then
            valor = String.Empty
            Return False
        Else
            valor = _claveValorInstancia(clave)
            If valor = Nothing Then valor = String.Empty
            Return True
        End If
    End Function

    ''' <summary>
    ''' Converts page 0 through AñadeClaveValor. Keys that are not numeric, have no metadata row or
    ''' have an empty value are left out.
    ''' </summary>
    Public Function DameClavesCuestionario(ByVal idCuest As InfoCuest, ByVal dsClaves As DataSetsCDRom.Metadatos.DSTClaves) As Dictionary(Of String, String)
        Dim claveValorCuestionario As Dictionary(Of String, String) = New Dictionary(Of String, String)
        For Each kvp As KeyValuePair(Of String, String) In _claveValorInstancia
            AñadeClaveValor(kvp.Key, kvp.Value, dsClaves, idCuest, claveValorCuestionario)
        Next
        Return claveValorCuestionario
    End Function


    ''' <summary>
    ''' Gives one converted dictionary per page, in the enumeration order of
    ''' _listaClaveValorInstancia.
    ''' </summary>
    Public Function DameClavesCuestionarioRD2(ByVal idCuest As InfoCuest, ByVal dsClaves As DataSetsCDRom.Metadatos.DSTClaves, ByVal versionMetadatos As String) As List(Of Dictionary(Of String, String))
        Dim listaClaveValorCuestionario As List(Of Dictionary(Of String, String)) = New List(Of Dictionary(Of String, String))
        ' This replaces the dsClaves argument with the cached keys for idCuest and
        ' versionMetadatos, so the caller's dataset is not read.
        dsClaves = Depuracion.Formularios.Cache.Claves.DameClaves(idCuest, versionMetadatos)
        For Each dicKvp As Dictionary(Of String, String) In _listaClaveValorInstancia.Values
            Dim claveValorCuestionario As Dictionary(Of String, String) = New Dictionary(Of String, String)
            For Each kvp As KeyValuePair(Of String, String) In dicKvp
                AñadeClaveValor(kvp.Key, kvp.Value, dsClaves, idCuest, claveValorCuestionario)
            Next
            listaClaveValorCuestionario.Add(claveValorCuestionario)
        Next
        Return listaClaveValorCuestionario
    End Function

#End Region

#Region "Funciones Privado"

    ''' <summary>
    ''' For the four date codes, this writes year, month and day under derived keys on the same
    ''' page. It takes characters 0–3, 5–6 and 8–9 of a ten-character value. For example, 1102 fills
    ''' 11021, 11022 and 11023, and 11029 fills 110219, 110229 and 110239. A value of any other
    ''' length writes empty parts.
    ''' </summary>
    Private Sub TratarCamposEspeciales(ByRef clave As String, ByRef valor As String, ByVal claveValorTratando As Dictionary(Of String, String))
        Dim fechaAno As String = String.Empty
        Dim fechaMes As String = String.Empty
        Dim fechaDia As String = String.Empty

        Select Case clave
            ' The literals are written with "C" and stripped, so the comparisons use the bare
            ' numeric codes that the stored keys have.
            Case "C1102".Substring(1)
                If valor.Length = 10 Then
                    fechaAno = valor.Substring(0, 4)
                    fechaMes = valor.Substring(5, 2)
                    fechaDia = valor.Substring(8, 2)
                End If
                claveValorTratando("C11021".Substring(1)) = fechaAno
                claveValorTratando("C11022".Substring(1)) = fechaMes
                claveValorTratando("C11023".Substring(1)) = fechaDia
            Case "C11029".Substring(1)
                If valor.Length = 10 Then
                    fechaAno = valor.Substring(0, 4)
                    fechaMes = valor.Substring(5, 2)
                    fechaDia = valor.Substring(8, 2)
                End If
                claveValorTratando("C110219".Substring(1)) = fechaAno
                claveValorTratando("C110229".Substring(1)) = fechaMes
                claveValorTratando("C110239".Substring(1)) = fechaDia
            Case "C1101".Substring(1)
                If valor.Length = 10 Then
                    fechaAno = valor.Substring(0, 4)
                    fechaMes = valor.Substring(5, 2)
                    fechaDia = valor.Substring(8, 2)
                End If
                claveValorTratando("C11011".Substring(1)) = fechaAno
                claveValorTratando("C11012".Substring(1)) = fechaMes
                claveValorTratando("C11013".Substring(1)) = fechaDia
            Case "C11019".Substring(1)
                If valor.Length = 10 Then
                    fechaAno = valor.Substring(0, 4)
                    fechaMes = valor.Substring(5, 2)
                    fechaDia = valor.Substring(8, 2)
                End If
                claveValorTratando("C110119".Substring(1)) = fechaAno
                claveValorTratando("C110129".Substring(1)) = fechaMes
                claveValorTratando("C110139".Substring(1)) = fechaDia
        End Select
    End Sub

    ''' <summary>
    ''' Only the four date codes are checked. Building the Date throws when the value is too short,
    ''' a part is not numeric, or the month or day is out of range, and that returns False with a
    ''' message. Every other code passes.
    ''' </summary>
    Private Function ValidarValor(ByVal clave As String, ByVal valor As String, ByRef descripcion As String) As Boolean
        Dim fecha As Date

        Select Case clave
            Case "C1102".Substring(1), "C11029".Substring(1), "C1101".Substring(1), "C11019".Substring(1)
                Try
                    fecha = New Date(CInt(valor.Substring(0, 4)), CInt(valor.Substring(5, 2)), CInt(valor.Substring(8, 2)))
                Catch ex As Exception
                    descripcion = "El valor de la fecha no es válido o no tiene el formato esperado (AAAA-MM-DD)"
                    Return False
                End Try
        End Select

        Return True
    End Function

    ''' <summary>
    ''' Strips the "I@" prefix, so "I@1234" becomes "1234". Other codes are returned unchanged.
    ''' </summary>
    Private Function TractaCodiCamp(ByVal codiCamp As String) As String
        If codiCamp.StartsWith("I@") Then
            Return codiCamp.Substring(2)
        Else
            Return codiCamp
        End If
    End Function

    ''' <summary>
    ''' True only when COD_AGREGADO is present and equals 2.
    ''' </summary>
    Private Function EsPorcentaje(ByVal filaClave As DataSetsCDRom.Metadatos.DSTClaves.GTC_T_CLAVESRow) As Boolean
        If filaClave Is Nothing Then Return False

        If filaClave.IsCOD_AGREGADONull = False AndAlso filaClave.COD_AGREGADO = 2 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Truncates only for rows with COD_TIPO_CLAVE 0 and a LONG_MAX. For example, LONG_MAX 5 turns
    ''' "abcdefgh" into "abcde".
    ''' </summary>
    Private Sub CortarTexto(ByVal filaClave As DataSetsCDRom.Metadatos.DSTClaves.GTC_T_CLAVESRow, ByRef texto As String)
        Dim longMax As Integer

        If Not filaClave Is Nothing AndAlso filaClave.COD_TIPO_CLAVE = 0 _
            AndAlso filaClave.IsLONG_MAXNull() = False Then

            longMax = filaClave.LONG_MAX
            If longMax < texto.Length Then
                texto = texto.Substring(0, longMax)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes the row's DECIMALES, or 0 when it is null, to RoundSimArit. With no row, the value
    ''' comes back unrounded.
    ''' </summary>
    Private Function RedondeaValor(ByVal filaClave As DataSetsCDRom.Metadatos.DSTClaves.GTC_T_CLAVESRow, ByVal valor As Decimal) As Decimal
        Dim numDecimales As Integer

        If filaClave Is Nothing Then
            Return valor
        End If

        If filaClave.IsDECIMALESNull = False Then
            numDecimales = filaClave.DECIMALES
        Else
            numDecimales = 0
        End If

        Return Galvelor.AlviLia.Arrodonir.RoundSimArit(valor, numDecimales)
    End Function

    ''' <summary>
    ''' A row counts as an amount only when IMPORTE is present and equals -1.
    ''' </summary>
    Friend Shared Function EsImporte(ByVal filaClave As DataSetsCDRom.Metadatos.DSTClaves.GTC_T_CLAVESRow) As Boolean
        If filaClave Is Nothing Then Return False

        If filaClave.IsIMPORTENull = False AndAlso filaClave.IMPORTE = 1 * -1 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same test as the shared overload, and it also returns DECIMALES through numDecimales. That
    ''' is 0 when there is no row, no amount or no DECIMALES.
    ''' </summary>
    Private Function EsImporte(ByVal filaClave As DataSetsCDRom.Metadatos.DSTClaves.GTC_T_CLAVESRow, ByRef numDecimales As Integer) As Boolean
        numDecimales = 0

        If filaClave Is Nothing Then Return False

        If filaClave.IsIMPORTENull = False AndAlso filaClave.IMPORTE = 1 * -1 Then
            If filaClave.IsDECIMALESNull = False Then
                numDecimales = filaClave.DECIMALES
            End If
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub CompruebaDatosCargados()
        If _datosCuestionarioCargados = False Then
            Throw New Exception("Los datos del cuestionario no están cargados")
        End If
    End Sub


    ''' <summary>
    ''' A row without a previous key marks its key Todas, but only if the key is not already
    ''' present. A row with a previous key marks itself Actual and its previous key Anterior,
    ''' overriding earlier entries. For example, row 100 with previous key 50 gives 100 Actual and
    ''' 50 Anterior, and a later row 50 with no previous key keeps 50 as Anterior.
    ''' </summary>
    Private Sub CargarMetadatosClaves(ByVal dsClaves As DataSetsCDRom.Metadatos.DSTClaves)
        Dim idClave As Decimal
        Dim idClaveAnterior As Decimal

        For Each dr As DataSetsCDRom.Metadatos.DSTClaves.GTC_T_CLAVESRow In dsClaves.GTC_T_CLAVES
            idClave = dr.COD_CLAVE
            If dr.IsCOD_CLAVE_ANTERIORNull Then
                If _infoClaves.ContainsKey(idClave) = False Then
                    _infoClaves.Add(idClave, eTipoClave.Todas)
                End If
            Else
                idClaveAnterior = dr.COD_CLAVE_ANTERIOR

                If _infoClaves.ContainsKey(idClave) = True Then
                    _infoClaves.Item(idClave) = eTipoClave.Actual
                Else
                    _infoClaves.Add(idClave, eTipoClave.Actual)
                End If

                If _infoClaves.ContainsKey(idClaveAnterior) = True Then
                    _infoClaves.Item(idClaveAnterior) = eTipoClave.Anterior
                Else
                    _infoClaves.Add(idClaveAnterior, eTipoClave.Anterior)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds a value only when the key parses as a number and has a row for the plan, questionnaire
    ''' type and key, and the value is not empty. Numeric types 1 and 4 are normalised. Every added
    ''' value is then truncated by CortarTexto.
    ''' </summary>
    Private Sub AñadeClaveValor(ByVal clave As String, ByVal valor As String, ByVal dsClaves As DataSetsCDRom.Metadatos.DSTClaves, ByVal idCuest As InfoCuest, ByRef claveValorCuestionario As Dictionary(Of String, String))
        Dim idClave As Decimal
        Dim dr As DataSetsCDRom.Metadatos.DSTClaves.GTC_T_CLAVESRow
        Dim importe As Decimal
        Dim numDecimales As Integer = 1
        ' The current culture's separator lets "." in the XBRL text be read locally and written
        ' back afterwards.
        Dim separadorDecimal As String = System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator


        If Decimal.TryParse(clave, idClave) Then
            dr = dsClaves.GTC_T_CLAVES.FindByCOD_PLAN_CONTABLECOD_TIPO_CUESTIONARIOCOD_CLAVE(idCuest.COD_PLAN_CONTABLE, idCuest.COD_TIPO_CUESTIONARIO, idClave)

            If dr IsNot Nothing AndAlso valor <> String.Empty Then
                If dr.COD_TIPO_CLAVE = 1 OrElse dr.COD_TIPO_CLAVE = 4 Then

                    If IsNumeric(valor) Then
                        Try
                            ' Because numDecimales is 1 here, the division below leaves the amount
                            ' unchanged.
                            importe = CDec(valor.Replace(".", separadorDecimal)) 'Algún ayuntamiento he visto pone coma decimal y otros punto decimal
                            If EsImporte(dr) Then
                                importe = importe / numDecimales
                            End If
                            ' For example, with a "," culture and DECIMALES 2, "12.3" becomes
                            ' "12,3", parses to 12.3, rounds to 12.3 and is written back as
                            ' "12.3". A parse failure in this block keeps the original text.
                            valor = CStr(CDbl(RedondeaValor(dr, importe))).Replace(separadorDecimal, ".") 'Para cargar el fichero valor está en InvariantCulture
                        Catch ex As Exception
                            'Seguimos si vamos a hacer nada porque puede haber camios en el formato del importe y no tener porque detener la carga
                        End Try
                    End If
                End If

                CortarTexto(dr, valor)
                claveValorCuestionario.Add(clave, valor)
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Enumerado para el tipo de clave
    ''' </summary>
    Private Enum eTipoClave
        ''' <summary>
        ''' Actual marks a key whose row names a previous key, Anterior marks that previous key, and
        ''' Todas marks any other key. The type picks the footnote suffix and the merge order.
        ''' </summary>
        Actual = 0
        Anterior
        Todas
    End Enum

End Class
