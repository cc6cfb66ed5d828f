Imports System.IO
Imports Galvelor.GARRATRA.Zip
Imports Galvelor.InlineXbrl

''' <summary>
''' Checks the ISPXP document carried in a deposit zip: at most one of ISPXP.XHTML and ISPXP.PDF, an
''' extension allowed for the declared situation and, for XHTML, an inline XBRL instance that
''' references the expected taxonomy.
''' </summary>
Public Class DocISPXP
    Public Const TaxonomiaPcbcr2025 As String = "https://commission.europa.eu/taxonomy/pcbcr/2025-12-31/pcbcr_entry.xsd"

    ''' <summary>
    ''' Returns True or False and writes msgError only on failing paths, so on success the caller's
    ''' value is left unchanged.
    ''' </summary>
    Public Function ValidarZipDeposito(ficheroZIP As String, ByRef msgError As String, esObligatorio As Boolean, SituacionRespectoISPXP As String, Optional taxonomiaEsperada As String = TaxonomiaPcbcr2025) As Boolean
        Try
            Dim bytesXHTML As Byte() = Nothing
            ' The zip is opened once per entry, each time with a fresh FileStream. A Nothing
            ' result is treated below as that entry being absent.
            Using fs As Stream = New FileStream(ficheroZIP, FileMode.Open, FileAccess.Read)
                bytesXHTML = Galvelor.GARRATRA.Zip.MemoryZip.DesComprimeFichero("ISPXP.XHTML", fs)
            End Using
            Dim bytesPDF As Byte() = Nothing

            Using fs As Stream = New FileStream(ficheroZIP, FileMode.Open, FileAccess.Read)
                bytesPDF = Galvelor.GARRATRA.Zip.MemoryZip.DesComprimeFichero("ISPXP.PDF", fs)
            End Using

            ' With neither entry present and the document optional, the method succeeds before the
            ' situation check runs.
            If bytesXHTML Is Nothing AndAlso bytesPDF Is Nothing AndAlso esObligatorio = False Then
                Return True
            End If

            If bytesXHTML Is Nothing AndAlso bytesPDF Is Nothing Then
                If esObligatorio Then
                    msgError = "No se ha encontrado el documento ISPXP dentro del zip del depósito"
                    Return False
                End If
            End If

            If bytesXHTML IsNot Nothing AndAlso bytesPDF IsNot Nothing Then
                msgError = "Se han encontrado dos documentos ISPXP dentro del zip del depósito, uno con extensión PDF y otro con extensión XHTML. Solo puede existir un documento ISPXP dentro del zip del depósito."
                Return False
            End If

            Dim extension As String
            If bytesXHTML IsNot Nothing Then
                extension = ".XHTML"
            Else
                extension = ".PDF"
            End If

            ' The situation arrives as text and goes through CInt, so non-numeric text throws and
            ' is reported by the outer Catch. The parameter's name hides the type, hence the
            ' Global-qualified calls.
            If Not Global.BradeTo.D2.Utiles.SituacionRespectoISPXP.EsExtensionValida(Global.BradeTo.D2.Utiles.SituacionRespectoISPXP.ConvertirAEnumSituacion(CInt(SituacionRespectoISPXP)), extension) Then
                msgError = Global.BradeTo.D2.Utiles.SituacionRespectoISPXP.MensajeError
                Return False
            End If

            ' Validar XHTML si está presente
            If bytesXHTML IsNot Nothing Then
                ' A PDF gets no content check. Only the XHTML is parsed, and its validation
                ' message is passed back inside msgError.
                Using stream As MemoryStream = New MemoryStream(bytesXHTML)
                    Dim resultado As ResultadoValidacionXbrl = Me.Validar(stream, taxonomiaEsperada)
                    If Not resultado.EsValido Then
                        msgError = $"El documento ISPXP no es válido: {resultado.MensajeError}"
                        Return False
                    End If
                End Using
            End If

            Return True
        Catch ex As Exception
            msgError = "Error validando zip depósito." & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Valida que el stream recibido sea un XHTML iXBRL válido y tenga por taxonómia la especificada.
    ''' </summary>
    Public Function Validar(ficheroStream As Stream, Optional taxonomiaEsperada As String = TaxonomiaPcbcr2025) As ResultadoValidacionXbrl

        ' EsValido starts as False and MensajeError as empty, so a result becomes valid only by
        ' reaching the final assignment.
        Dim resultado As New ResultadoValidacionXbrl()
        Try
            Dim instanciaInlineXbrl As New InlineXbrlTransformer()
            instanciaInlineXbrl.Transform(ficheroStream)
            ' SchemaRefsHalladas is filled before any check, so failing results still carry the
            ' references found, for diagnosis.
            resultado.SchemaRefsHalladas = instanciaInlineXbrl.SchemaRefs

            ' Al menos debe existir un schemaRef o un hecho iXBRL
            If instanciaInlineXbrl.SchemaRefs.Count = 0 AndAlso instanciaInlineXbrl.Facts.Count = 0 Then
                resultado.EsValido = False
                resultado.MensajeError = "El documento no contiene una instancia XBRL válida (no se han encontrado schemaRef ni hechos iXBRL)."
                Return resultado
            End If

            ' Each schemaRef is trimmed and compared ignoring case, so a reference that differs
            ' from taxonomiaEsperada only in letter case and a trailing space still matches. A
            ' document with facts but no schemaRef passes the previous check, yet fails here with
            ' '(ninguna)' as the found list.
            If Not instanciaInlineXbrl.SchemaRefs.Any(Function(s) s.Trim.Equals(taxonomiaEsperada, StringComparison.OrdinalIgnoreCase)) Then
                Dim hallados As String = If(instanciaInlineXbrl.SchemaRefs.Count > 0,
                                           String.Join(", ", instanciaInlineXbrl.SchemaRefs),
                                           "(ninguna)")
                resultado.EsValido = False
                resultado.MensajeError = $"El documento no referencia la taxonomía esperada.{Environment.NewLine}" & $"  Esperada : {taxonomiaEsperada}{Environment.NewLine}" & $"  Halladas : {hallados}"
                Return resultado
            End If

            resultado.EsValido = True
        Catch ex As Exception
            resultado.EsValido = False
            resultado.MensajeError = $"Error al procesar el documento XHTML: {ex.Message}"
        End Try

        Return resultado
    End Function
#Region "Clases públicas"

    ''' <summary>
    ''' Resultado de la validación.
    ''' </summary>
    Public Class ResultadoValidacionXbrl
        Public Property EsValido As Boolean
        Public Property MensajeError As String = String.Empty

        ''' <summary>
        ''' Lista de schemaRef encontrados en el documento (para diagnóstico).
        ''' </summary>
        Public Property SchemaRefsHalladas As IReadOnlyList(Of String)
    End Class

#End Region

End Class
