' Reads XML files as text or as XmlDocument, normalizes them, checks them against XSD schemas,
' saves them with retries or in a chosen encoding, and converts objects to and from XML through
' XmlSerializer. Encoding detection works on raw bytes: ExtraerCodificacionXml decodes them with
' ISO-8859-1 and then UTF-8, and ComprobarCodificacionXml accepts a candidate only when the
' declared encoding names it. FicheroXmlACadena uses that result, or a caller fallback, and
' returns empty text on any failure, which xmlLoad treats as a signal to retry. Schema checks
' share the field _resulValidaXml, which ValidarEsquemaXml resets and Validador marks as invalid.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

Namespace Util

    Friend Class ManejoXml

        ''' <summary>
        ''' Fallback name used by ObtenerCodificacionXml and ObtenerNombreCodificacionXml when there
        ''' is no declaration or its encoding attribute is empty.
        ''' </summary>
        Private Const kNombreCodificacionPorDefecto As String = "UTF-8"

        ''' <summary>
        ''' Shared across all calls: ValidarEsquemaXml resets it and returns a copy, since it is a
        ''' structure, while the Validador callback marks it invalid.
        ''' </summary>
        Private Shared _resulValidaXml As sResulValidaPeticion
        Public Structure sResulValidaPeticion
            Dim esValida As Boolean
            Dim mensajeError As String
        End Structure

        ''' <summary>
        ''' Any failure, such as a missing file or an unknown encoding name, gives an empty string
        ''' instead of an exception, and xmlLoad relies on this to keep retrying.
        ''' </summary>
        Public Function FicheroXmlACadena(PathFichero As String, NombreCodificacionSiNoSeLee As String) As String
            Dim strXml As String = String.Empty

            Try
                'Leer la codificacion del fichero
                Dim codificacionXml = ExtraerCodificacionXml(PathFichero)
                ' For example, a file declaring encoding="windows-1252" matches neither ISO-8859-1
                ' nor UTF-8, so detection returns empty and the caller's name is used to decode
                ' it.
                If Formato.ValorNulo(codificacionXml) Then
                    codificacionXml = NombreCodificacionSiNoSeLee
                End If
                'cargar como cadena
                strXml = File.ReadAllText(PathFichero, System.Text.Encoding.GetEncoding(codificacionXml))
            Catch ex As Exception
                strXml = String.Empty
            End Try

            Return strXml
        End Function

        ''' <summary>
        ''' Removes the first Firma_Datos_Mensaje under the RENTERIX-eDoc root before normalizing.
        ''' Any error reaches the caller.
        ''' </summary>
        Public Function NormalizarXMLeDoc(path As String, NombreCodificacion As String) As XmlDocument
            Dim docXML As XmlDocument = New XmlDocument
            ' The reader is created outside the Try, so a missing file or an unknown encoding name
            ' reaches the caller before anything needs closing.
            Dim sr As StreamReader = New StreamReader(path, System.Text.Encoding.GetEncoding(NombreCodificacion))
            Try
                docXML.Load(sr)

                ' The XPath starts at the document, so the root element must be named exactly
                ' RENTERIX-eDoc; otherwise nothing is removed.
                If docXML.SelectSingleNode("RENTERIX-eDoc/Firma_Datos_Mensaje") IsNot Nothing Then
                    docXML.SelectSingleNode("RENTERIX-eDoc").RemoveChild(docXML.SelectSingleNode("RENTERIX-eDoc/Firma_Datos_Mensaje"))
                End If

                ' Normalize merges adjacent text nodes, so each run of text becomes a single node.
                docXML.Normalize()
                Return docXML
            Catch ex As Exception
                Throw ex      'Necesario para que, si se produce un error, no se envíe vacío
            Finally
                ' The inner Try swallows cleanup errors, so they cannot replace the returned
                ' document or the exception being rethrown.
                Try
                    sr.Dispose()
                    sr.Close()
                    sr = Nothing
                Catch ex As Exception
                End Try
            End Try
        End Function

        ''' <summary>
        ''' Round-trips the text through XmlDocument; InnerXml keeps any XML declaration, and
        ''' malformed input raises XmlException to the caller.
        ''' </summary>
        Public Function NormalizarXmlDeCadena(strXml As String) As String
            Dim docXml As New XmlDocument

            Try
                docXml.LoadXml(strXml)
                docXml.Normalize()
                Return docXml.InnerXml
            Catch ex As Exception
                Throw ex      'Necesario para que, si se produce un error, no se envíe vacío
            End Try

        End Function

        ''' <summary>
        ''' Only a declaration that is the very first node counts. For a document without one, the
        ''' result is UTF-8. An unknown declared name makes GetEncoding throw, and that is not
        ''' caught here.
        ''' </summary>
        Public Function ObtenerCodificacionXml(docXml As XmlDocument) As Encoding
            If TypeOf docXml.FirstChild Is XmlDeclaration Then
                Dim decl As XmlDeclaration = DirectCast(docXml.FirstChild, XmlDeclaration)
                If Formato.ValorNulo(decl.Encoding) Then
                    Return Encoding.GetEncoding(kNombreCodificacionPorDefecto)
                Else
                    Return Encoding.GetEncoding(decl.Encoding)
                End If
            Else
                Return Encoding.GetEncoding(kNombreCodificacionPorDefecto)
            End If

        End Function

        ''' <summary>
        ''' Loads the file itself and returns the canonical WebName, so a declaration of "UTF-8"
        ''' yields "utf-8". Any load error returns the fallback, which is UTF-8 if the caller passed
        ''' nothing.
        ''' </summary>
        Public Function ObtenerNombreCodificacionXml(PathFichero As String, NombreCodificacionPorDefecto As String) As String
            Try
                Dim docXml As New XmlDocument
                If (Formato.ValorNulo(NombreCodificacionPorDefecto)) Then
                    NombreCodificacionPorDefecto = kNombreCodificacionPorDefecto
                End If
                'Leer la codificacion del fichero
                docXml.Load(PathFichero)

                If TypeOf docXml.FirstChild Is XmlDeclaration Then
                    Dim decl As XmlDeclaration = DirectCast(docXml.FirstChild, XmlDeclaration)
                    If Formato.ValorNulo(decl.Encoding) Then
                        Return NombreCodificacionPorDefecto
                    Else
                        Return System.Text.Encoding.GetEncoding(decl.Encoding).WebName
                    End If
                Else
                    Return NombreCodificacionPorDefecto
                End If
            Catch ex As Exception
                Return NombreCodificacionPorDefecto
            End Try
        End Function

        Public Function ExtraerCodificacionXml(rutaFichero As String) As String
            Return ExtraerCodificacionXml(Ficheros.LeerFichero(rutaFichero, 500))
        End Function

        ''' <summary>
        ''' ISO-8859-1 is tried first. For a header with encoding="utf-8", the ISO-8859-1 check
        ''' compares "UTF-8" with "ISO-8859-1" and fails, while the UTF-8 check matches. Any other
        ''' declared name, or no declaration at all, gives an empty string.
        ''' </summary>
        Public Shared Function ExtraerCodificacionXml(xmlBinario As Byte()) As String
            Const kNombreCodificacionPorDefecto As String = "UTF-8"
            Const kNombreCodificacionAlternativa As String = "ISO-8859-1"

            Dim codificacion As String = kNombreCodificacionAlternativa     ' En principio, se prueba la alternativa con preferencia
            If ComprobarCodificacionXml(xmlBinario, codificacion) Then
                Return codificacion
            Else
                codificacion = kNombreCodificacionPorDefecto
                If ComprobarCodificacionXml(xmlBinario, codificacion) Then
                    Return codificacion
                Else
                    Return String.Empty
                End If
            End If
        End Function

        ''' <summary>
        ''' Finds the first encoding=" in the decoded text, ignoring case, and compares the value up
        ''' to the next double quote with the candidate, also ignoring case. A value in single
        ''' quotes is not found and yields False. For encoding="iso-8859-1" checked against
        ''' "ISO-8859-1", the substring "iso-8859-1" matches once both are upper-cased.
        ''' </summary>
        Private Shared Function ComprobarCodificacionXml(xmlBinario As Byte(), codificacion As String) As Boolean
            Try
                Dim strXml As String = System.Text.Encoding.GetEncoding(codificacion).GetString(xmlBinario)
                Const strEncoding As String = "encoding="""

                ' Indice
                Dim idxEncInicio As Integer = strXml.IndexOf(strEncoding, 0, System.StringComparison.OrdinalIgnoreCase)

                ' Si se encuentra la propiedad encoding
                If idxEncInicio >= 0 Then
                    ' Se salta al inicio del nombre de la codificación
                    idxEncInicio += strEncoding.Length

                    ' Se busca el final de la declaración "encoding" anterior
                    Dim idxEncFin As Integer = strXml.IndexOf("""", idxEncInicio)

                    ' The idxEncFin check covers bytes that end before the closing quote, so
                    ' Substring is never given a negative length.
                    If idxEncFin >= 0 AndAlso strXml.Substring(idxEncInicio, idxEncFin - idxEncInicio).ToUpper = codificacion.ToUpper Then
                        Return True
                    End If
                End If
                Return False
            Catch
                Return False
            End Try
        End Function

        ''' <summary>
        ''' An empty string means the text parsed. A parse error returns only its message, and any
        ''' other exception returns its full ToString text.
        ''' </summary>
        Public Function ValidarXml(CadenaXml As String) As String
            Dim XmlDocumento As XmlDocument

            Try
                XmlDocumento = New XmlDocument
                XmlDocumento.LoadXml(CadenaXml)
                Return String.Empty
            Catch ex As XmlException
                Return ex.Message
            Catch ex As Exception
                Return ex.ToString
            End Try
        End Function

        ''' <summary>
        ''' An empty or null path list returns valid without validating. Schemas are added to
        ''' docXml.Schemas, so they remain on the document for later calls. Schema loading errors
        ''' are wrapped in a generic Exception.
        ''' </summary>
        Public Shared Function ValidarEsquemaXml(docXml As XmlDocument, ParamArray rutasXSD As String()) As sResulValidaPeticion
            Try
                _resulValidaXml.esValida = True
                _resulValidaXml.mensajeError = String.Empty

                If Formato.ValorNulo(rutasXSD) OrElse rutasXSD.Length = 0 Then
                    Return _resulValidaXml
                End If

                For Each rutaXSD As String In rutasXSD
                    docXml.Schemas.Add(String.Empty, rutaXSD)
                Next

                ' Because a handler is given, Validate reports problems through Validador instead
                ' of throwing. Validador ignores severity, so warnings also mark the result
                ' invalid, and only the last message is kept.
                docXml.Validate(AddressOf Validador)

                Return _resulValidaXml

            Catch ex As Exception
                Throw New Exception("Se ha producido un error inesperado en ValidarXml. Detalle del error: " + ex.ToString)
            End Try

        End Function

        Private Shared Sub Validador(sender As Object, e As System.Xml.Schema.ValidationEventArgs)
            _resulValidaXml.esValida = False
            _resulValidaXml.mensajeError = e.Message
        End Sub

        ''' <summary>
        ''' Calls FicheroXmlACadena repeatedly with no pause until it returns text or more than 2000
        ''' ms have passed. A timeout or a parse error returns Nothing.
        ''' </summary>
        Public Function xmlLoad(Fichero As String) As XmlDocument
            Dim strXml As String
            Dim XmlDocument As New XmlDocument
            Try
                Dim ultimoIntento As DateTime = DateTime.Now

                Do
                    strXml = FicheroXmlACadena(Fichero, "ISO-8859-1")
                    If Formato.ValorNulo(strXml) Then
                        Dim tiempoTranscurrido As TimeSpan = DateTime.Now.Subtract(ultimoIntento)
                        If tiempoTranscurrido.TotalMilliseconds > 2000 Then
                            Return Nothing
                        End If
                    Else
                        Exit Do
                    End If
                Loop

                XmlDocument.LoadXml(strXml)
                Return XmlDocument

            Catch ex As Exception
            End Try

            Return Nothing
        End Function


        ''' <summary>
        ''' Only an IOException, such as a file locked by another process, is retried, for up to
        ''' about 2000 ms. Any other exception returns False at once.
        ''' </summary>
        Public Function GuardarArchivoXML(xmlDoc As XmlDocument, NombreArchivoXML As String) As Boolean
            Dim ultimoIntento = DateTime.Now
            Do
                Try
                    xmlDoc.Save(NombreArchivoXML) 'GRABAMOS EL XML GENERADO

                    Return True

                Catch ex As IOException
                    Dim tiempoTranscurrido As TimeSpan = DateTime.Now.Subtract(ultimoIntento)
                    If tiempoTranscurrido.TotalMilliseconds > 2000 Then
                        Return False
                    End If
                Catch ex As Exception
                    Return False
                End Try
            Loop
        End Function


        ''' <summary>
        ''' The error message goes to the caller through CadError. The Finally closes the writer so
        ''' the destination file is released even when Save fails.
        ''' </summary>
        Public Function GuardarXmlFileConCodificacion(PathXmlOrigen As String, PathXmlDestino As String, NombreCodificacion As String, ByRef CadError As String) As Boolean
            Dim xmlWriter As XmlTextWriter = Nothing
            Try
                Dim sDatosXml As New XmlDocument()
                sDatosXml.Load(PathXmlOrigen)

                xmlWriter = New XmlTextWriter(PathXmlDestino, System.Text.Encoding.GetEncoding(NombreCodificacion))
                sDatosXml.Save(xmlWriter)

                Return True
            Catch ex As Exception
                CadError = ex.Message
                Return False
            Finally
                If xmlWriter IsNot Nothing Then
                    xmlWriter.Close()
                End If
            End Try
        End Function

    End Class


    Public Class SerializaObjetoXML
        ''' <summary>
        ''' Serializa un objeto a una cadena XML
        ''' </summary>
        Public Function ObjetoToXML(objeto As Object) As String

            ' GetBuffer below returns the whole internal buffer, including unused bytes past the
            ' stream's length, and the writer's default UTF-8 output begins with a byte order
            ' mark.
            Dim textWriter As XmlWriter = Nothing
            Dim strSerializado As String

            Dim settings As New XmlWriterSettings
            Dim stream As New MemoryStream()

            Try
                Dim serializer As XmlSerializer = New XmlSerializer(objeto.GetType)

                settings.Indent = True
                settings.IndentChars = vbTab

                textWriter = XmlWriter.Create(stream, settings)

                serializer.Serialize(textWriter, objeto)

                strSerializado = System.Text.Encoding.UTF8.GetString(stream.GetBuffer)

                ' Trimming from the first '<' to the last '>' removes the decoded byte order mark
                ' in front and the unused buffer bytes after the XML.
                strSerializado = strSerializado.Substring(strSerializado.IndexOf(Convert.ToChar(60)))
                strSerializado = strSerializado.Substring(0, strSerializado.LastIndexOf(Convert.ToChar(62)) + 1)

                Return strSerializado

            Catch ex As Exception
                Throw ex
            Finally
                If textWriter IsNot Nothing Then textWriter.Close()
                stream.Close()
            End Try

        End Function

        ''' <summary>
        ''' Serializes by the runtime type of the object and overwrites the file at path, using
        ''' StreamWriter's default UTF-8 encoding.
        ''' </summary>
        Public Sub ObjetoToXML(path As String, objeto As Object)
            Dim textWriter As StreamWriter = Nothing

            Try
                Dim serializer As XmlSerializer = New XmlSerializer(objeto.GetType)

                textWriter = New StreamWriter(path)
                serializer.Serialize(textWriter, objeto)
                Return
            Catch ex As Exception
                Throw ex
            Finally
                If textWriter IsNot Nothing Then textWriter.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Serializes by the static type T, not by the runtime type. The StringWriter reports
        ''' UTF-16, so the declaration written says utf-16, and LoadXml accepts it because it parses
        ''' a string.
        ''' </summary>
        Public Shared Function ObjetoAXml(Of T)(objeto As T) As XmlDocument
            Dim documentoXML As XmlDocument
            Dim serializador As XmlSerializer = Nothing
            Dim sb As StringBuilder
            Dim writer As StringWriter = Nothing

            ' Serializar
            serializador = New XmlSerializer(GetType(T))

            sb = New StringBuilder()
            writer = New StringWriter(sb)
            documentoXML = New XmlDocument

            serializador.Serialize(writer, objeto)
            documentoXML.LoadXml(sb.ToString())

            Return documentoXML
        End Function
    End Class

    Public Class DeserializaXMLObjeto
        Private _exGeneralBase As Exception

        ''' <summary>
        ''' The caller's encoding decodes the file before the serializer sees it, so the file's own
        ''' declaration does not choose the decoding.
        ''' </summary>
        Public Function XMLToObjeto(path As String, type As Type, NombreCodificacion As String) As Object
            Dim serializer As XmlSerializer
            Dim textReader As StreamReader = Nothing

            Try
                serializer = New XmlSerializer(type)

                textReader = New StreamReader(path, System.Text.Encoding.GetEncoding(NombreCodificacion))
                Return serializer.Deserialize(textReader)
            Catch e As Exception
                Throw e
            Finally
                If textReader IsNot Nothing Then textReader.Close()
            End Try

        End Function

        ''' <summary>
        ''' The file at path is overwritten with its normalized form before it is deserialized, so
        ''' the file on disk changes even if deserialization then fails.
        ''' </summary>
        Public Function XMLToObjetoNormalizando(path As String, type As Type) As Object
            Dim xmlDoc As New XmlDocument
            Dim serializer As XmlSerializer
            Dim xmlReader As XmlReader = Nothing

            Try
                serializer = New XmlSerializer(type)

                xmlDoc.Load(path)
                xmlDoc.Normalize()
                xmlDoc.Save(path)

                xmlReader = XmlReader.Create(path)

                Return serializer.Deserialize(xmlReader)
            Catch ex As Exception
                Throw ex      'Necesario para que, si se produce un error, no se envíe vacío
            Finally
                If xmlReader IsNot Nothing Then xmlReader.Close()
            End Try
        End Function

        ''' <summary>
        ''' Reads directly from the document element through XmlNodeReader, so there is no reparse.
        ''' The root element must match what XmlSerializer expects for T.
        ''' </summary>
        Public Shared Function xmlAObjeto(Of T)(docXml As XmlDocument) As T
            Dim serializador As XmlSerializer = New XmlSerializer(GetType(T))

            Return CType(serializador.Deserialize(New XmlNodeReader(docXml.DocumentElement)), T)
        End Function

    End Class
End Namespace
