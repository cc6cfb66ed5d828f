' Validates ESEF report packages given as a deposit ZIP path, an ESEF ZIP path or raw ZIP bytes.
' The two path entry points reduce their input to bytes and hand it to ValidarDocESEF, which
' decompresses the archive into a path-to-bytes dictionary and runs ValidarMetaInfo and
' ValidarInstancia over it. ValidarInstancia picks the report file, and its byte overload streams
' the 'identifier' elements through StreamIdentifier into ValidarLEI for a case-insensitive
' comparison with the expected LEI. DameInstanciaESEF uses the same selection rule to return the
' report bytes without checking them. The validation entry points report problems through a ByRef
' message and a False or Nothing result.
Imports System.Xml
Imports IO = System.IO
Imports System.Xml.Linq
Imports System.Xml.Schema
Imports Galvelor.GARRATRA.Zip

Public Class DocESEF

    ''' <summary>
    ''' Matched case-insensitively against the end of each archive path, so any entry whose path
    ''' ends in this name satisfies the check, whatever folder it is in.
    ''' </summary>
    Public Const FICHERO_CATALOG As String = "catalog.xml"
    Public Const FICHERO_PACKAGE As String = "taxonomyPackage.xml"
    ''' <summary>
    ''' Used only to build the error text of ValidarMetaInfo; the file checks themselves do not look
    ''' at the folder name.
    ''' </summary>
    Public Const DIRECTORIO_METAINF As String = "META-INF"
    ''' <summary>
    ''' Compared with EndsWith, so both .html and .xhtml report files match, which is why the error
    ''' messages mention both extensions.
    ''' </summary>
    Public Const EXTENSION_INSTANCIA As String = "html"
    ''' <summary>
    ''' Matched with Contains anywhere in the upper-cased entry path, not as a whole folder name.
    ''' </summary>
    Public Const DIRECTORIO_INSTANCIA As String = "reports"
    Public Const EXTENSION_ESQUEMA As String = "xsd"

    ''' <summary>
    ''' Dada una ruta a un fichero ZIP localiza el ESEF y lo valida
    ''' </summary>
    ''' <param name="ficheroZIP"></param>
    ''' <param name="codigoLEI"></param>
    ''' <param name="msgError"></param>
    ''' <returns></returns>
    Public Shared Function ValidarZipDeposito(ByVal ficheroZIP As String, ByVal codigoLEI As String, ByRef msgError As String) As Boolean
        Try
            Dim contenidoESEF As Byte()
            ' Buscar documento dentro
            contenidoESEF = Nothing
            ' The file is opened read-only, and the Using block closes it before validation of the
            ' inner package starts.
            Using ms As IO.Stream = New IO.FileStream(ficheroZIP, IO.FileMode.Open, IO.FileAccess.Read)
                ' The deposit must contain an entry named ESEF.zip; its bytes are the inner
                ' package, which ValidarDocESEF decompresses a second time.
                contenidoESEF = MemoryZip.DesComprimeFichero("ESEF.zip", ms)
            End Using
            ' A Nothing result is taken to mean the entry is absent.
            If contenidoESEF IsNot Nothing Then
                Return ValidarDocESEF(contenidoESEF, codigoLEI, msgError)
            Else
                msgError = "No se ha encontrado el documento ESEF dentro del zip del depósito"
                Return False
            End If
        Catch ex As Exception
            ' Any failure opening the path or reading the outer archive, such as a missing file,
            ' ends here with False.
            msgError = "Error validando zip depósito." & ex.Message
            Return False
        End Try
    End Function

    Public Shared Function ValidarZipDocESEF(ByVal ficheroZIP As String, ByVal codigoLEI As String, ByRef msgError As String) As Boolean
        Try
            ' The whole file is loaded into memory and treated as the ESEF package itself, with no
            ' outer deposit layer.
            Return ValidarDocESEF(IO.File.ReadAllBytes(ficheroZIP), codigoLEI, msgError)
        Catch ex As Exception
            msgError = "Error validando zip DocESEF." & ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Dado el documento ESEF serializado lo descomprime y lo valida
    ''' </summary>
    ''' <param name="docESEF"></param>
    ''' <param name="codigoLEI"></param>
    ''' <param name="msgError"></param>
    ''' <returns></returns>
    Public Shared Function ValidarDocESEF(ByVal docESEF As Byte(), ByVal codigoLEI As String, ByRef msgError As String) As Boolean
        msgError = ""
        GC.Collect()

        Dim dicDocumentos As Dictionary(Of String, Byte())

        ' Descomprimir el zip
        Try
            ' A failure here returns at once, so the content checks never run on an unreadable
            ' archive.
            dicDocumentos = MemoryZip.DesComprime(docESEF)
        Catch ex As Exception
            msgError = "Error descomprimiendo. " & ex.Message
            Return False
        End Try


        Try
            Dim validoMetaInfo As Boolean

            ' Validar metainfo

            Dim msgErrorMetInfo As String = ""
            ' Both checks always run, even when the first fails, so one call can report missing
            ' META-INF files and a report problem together.
            validoMetaInfo = ValidarMetaInfo(dicDocumentos, msgErrorMetInfo)
            If Not validoMetaInfo Then
                msgError = msgErrorMetInfo
            End If

            ' Validar los datos de la instancia
            Dim msgErrorInstancia As String = ""
            Dim validoInstancia As Boolean = ValidarInstancia(dicDocumentos, codigoLEI, msgErrorInstancia)
            If Not validoInstancia Then
                If msgError = "" Then
                    msgError = msgErrorInstancia
                Else
                    ' Messages are joined with CRLF, e.g. the missing-catalog text followed by the
                    ' LEI mismatch on the next line.
                    msgError += vbCrLf + msgErrorInstancia
                End If
            End If

            If validoMetaInfo AndAlso validoInstancia Then
                ' The partial messages are discarded, so a successful call always leaves msgError
                ' empty.
                msgError = ""
                Return True

            Else
                Return False
            End If

        Catch ex As Exception
            msgError = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Valida que exista los ficheros catalog.xml y package.xml en el directorio META-INF
    ''' </summary>
    ''' <param name="ficheros"></param>
    ''' <param name="mensajeError"></param>
    ''' <returns></returns>
    Public Shared Function ValidarMetaInfo(ByVal ficheros As Dictionary(Of String, Byte()), ByRef mensajeError As String) As Boolean

        Dim existeCatalog As Boolean = False
        Dim existePackage As Boolean = False

        ' Returns as soon as both names have been seen, so the order of entries and any extra
        ' files do not matter; a duplicate only sets the same flag again.
        For Each ruta As String In ficheros.Keys

            ' ElseIf means a single path can set at most one of the two flags.
            If ruta.ToUpper.EndsWith(FICHERO_CATALOG.ToUpper) Then
                existeCatalog = True
            ElseIf ruta.ToUpper.EndsWith(FICHERO_PACKAGE.ToUpper) Then
                existePackage = True
            End If

            If existeCatalog AndAlso existePackage Then
                mensajeError = ""
                Return True
            End If
        Next

        ' Also reached with an empty dictionary, in which case both missing-file lines are
        ' appended.
        mensajeError = "El contenido del directorio " & DIRECTORIO_METAINF.ToUpper & "no es correcto."
        If Not existeCatalog Then
            mensajeError += vbCrLf + "No existe el fichero " & FICHERO_CATALOG.ToUpper
        End If

        If Not existePackage Then
            mensajeError += vbCrLf + "No existe el fichero " & FICHERO_PACKAGE.ToUpper
        End If

        Return False

    End Function

    ''' <summary>
    ''' Valida que exista el documento de instancia y comprueba su LEI
    ''' </summary>
    ''' <param name="ficheros"></param>
    ''' <param name="mensajeError"></param>
    ''' <returns></returns>
    Public Shared Function ValidarInstancia(ByVal ficheros As Dictionary(Of String, Byte()), ByVal codigoLEI As String, ByRef mensajeError As String) As Boolean
        Dim existeInstancia As Boolean
        Dim instancia As Byte()

        existeInstancia = False
        instancia = Nothing
        ' Dictionary enumeration order decides which report is used when several match: the first
        ' match wins and the rest are ignored.
        For Each ruta In ficheros

            ' For example 'pkg/reports/informe.xhtml' matches, while 'pkg/reports/informe.xml' and
            ' 'pkg/META-INF/x.html' do not.
            If ruta.Key.ToUpper.Contains(DIRECTORIO_INSTANCIA.ToUpper) AndAlso ruta.Key.ToUpper.EndsWith(EXTENSION_INSTANCIA.ToUpper) Then
                existeInstancia = True
                instancia = ruta.Value
                Exit For
            End If
        Next

        If Not existeInstancia Then
            mensajeError = "No se ha encontrado ningún fichero con extensión " & EXTENSION_INSTANCIA.ToLower & " o x" & EXTENSION_INSTANCIA.ToLower & " en el directorio " & DIRECTORIO_INSTANCIA.ToLower
            Return False
        Else
            ' The byte overload leaves its own message in mensajeError, and that message gets the
            ' prefix here.
            If Not ValidarInstancia(instancia, codigoLEI, mensajeError) Then
                mensajeError = "Error al validar la instancia: " & mensajeError
                Return False
            End If
        End If

        Return True

    End Function

    Public Shared Function ValidarInstancia(ByVal ficheroInstancia As Byte(), ByVal codigoLei As String, ByRef mensajeError As String) As Boolean
        Try
            ' Miramos si el ESEF tiene codigo LEI, si no lo tiene salta exception.
            Using msin As New IO.MemoryStream(ficheroInstancia, False)
                ' The stream stays open for the whole of ValidarLEI because the lazy
                ' StreamIdentifier sequence is only read when ValidarLEI enumerates it inside this
                ' Using block.
                Return ValidarLEI(StreamIdentifier(msin), codigoLei, mensajeError)
            End Using
        Catch ex As Exception
            ' Malformed XML in the report surfaces as a reader exception during enumeration and
            ' comes back as the message.
            mensajeError = ex.Message
            Return False
        End Try
    End Function

    Public Shared Function ValidarLEI(ByVal elementsInstancia As IEnumerable(Of XElement), ByVal codigoLei As String, ByRef mensajeError As String) As Boolean
        Try
            Dim identificador As String = ""
            ' Count walks the whole document and indexing with (0) walks it again; each pass
            ' restarts StreamIdentifier, which rewinds the stream first. Only the first identifier
            ' in document order is compared.
            If elementsInstancia.Count > 0 Then
                identificador = elementsInstancia(0).Value
            End If

            ' The comparison ignores case, so 'abc123' matches 'ABC123'. With no identifier, the
            ' expected code is compared with an empty string, so any non-empty code fails. A
            ' Nothing code throws, and the Catch returns that message.
            If codigoLei.ToUpper <> identificador.ToUpper Then
                mensajeError = "El código LEI de la instancia " & identificador & " no coincide con el del depósito " & codigoLei
                Return False
            End If
            mensajeError = ""
            Return True
        Catch ex As Exception
            mensajeError = ex.Message
            Return False
        End Try
    End Function

    Private Shared Sub ValidationEventHandler(ByVal sender As Object, ByVal e As ValidationEventArgs)
        ' Solo saltamos el mensaje de típo error para que lo muestre
        If e.Severity = XmlSeverityType.Error Then
            Throw New Exception(e.Message)
        End If
    End Sub

    ''' <summary>
    ''' Picks the report file by the same path rule as ValidarInstancia and returns its bytes
    ''' unchecked. On failure it returns Nothing with msgError set; on success msgError is left as
    ''' the caller passed it.
    ''' </summary>
    Public Shared Function DameInstanciaESEF(ByVal docESEF As IO.Stream, ByRef msgError As String) As Byte()

        Try
            ' Descomprimir el zip
            Dim dicDocumentos As Dictionary(Of String, Byte())
            Try
                dicDocumentos = Comprimir.DescomprimirEnMemoria(docESEF)
            Catch ex As Exception
                msgError = "Error descomprimiendo fichero." & vbCrLf & ex.Message
                Return Nothing
            End Try


            Try

                ' Validar los datos de la instancia
                Dim instancia As Byte() = Nothing
                For Each ruta In dicDocumentos

                    If ruta.Key.ToUpper.Contains(DIRECTORIO_INSTANCIA.ToUpper) AndAlso ruta.Key.ToUpper.EndsWith(EXTENSION_INSTANCIA.ToUpper) Then
                        instancia = ruta.Value
                        Exit For
                    End If
                Next
                If instancia Is Nothing Then
                    msgError = "No se ha encontrado ningún fichero con extensión " & EXTENSION_INSTANCIA.ToLower & " o x" & EXTENSION_INSTANCIA.ToLower & " en el directorio " & DIRECTORIO_INSTANCIA.ToLower
                    Return Nothing
                Else
                    Return instancia
                End If

            Catch ex As Exception
                msgError = ex.Message
                Return Nothing
            End Try

        Catch ex As Exception
            msgError = ex.Message
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Yields every element whose local name is 'identifier', whatever its namespace, reading
    ''' forward-only instead of loading the document into a tree.
    ''' </summary>
    Public Shared Iterator Function StreamIdentifier(ByVal ruta As String) As IEnumerable(Of XElement)
        Using rdr As XmlReader = XmlReader.Create(ruta)
            rdr.MoveToContent()
            While Not (rdr.EOF)
                ' XElement.ReadFrom consumes the whole element and leaves the reader on the
                ' following node, so this branch must not call Read. An identifier nested inside
                ' another comes back inside the outer one, not separately.
                If rdr.NodeType = XmlNodeType.Element AndAlso rdr.LocalName = "identifier" Then
                    Dim el As XElement = TryCast(XElement.ReadFrom(rdr), XElement)
                    If (el IsNot Nothing) Then
                        Yield el
                    End If
                Else
                    rdr.Read()
                End If
            End While
        End Using
    End Function

    Public Shared Iterator Function StreamIdentifier(ByVal ms As IO.MemoryStream) As IEnumerable(Of XElement)
        ' Rewinding makes every enumeration start at the beginning of the document, which
        ' ValidarLEI relies on when it enumerates twice. The reader is created with default
        ' settings, so disposing it does not close the stream.
        ms.Position = 0
        Using rdr As XmlReader = XmlReader.Create(ms)
            rdr.MoveToContent()
            While Not (rdr.EOF)
                If rdr.NodeType = XmlNodeType.Element AndAlso rdr.LocalName = "identifier" Then
                    Dim el As XElement = TryCast(XElement.ReadFrom(rdr), XElement)
                    If (el IsNot Nothing) Then
                        Yield el
                    End If
                Else
                    rdr.Read()
                End If
            End While
        End Using
    End Function

End Class
