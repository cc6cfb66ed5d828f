' Builds a signed XML envelope file at Tramite.PathFicheroDPR from the validated input eDoc.
' FirmareDoc writes a header produced by ComponereDocDatos_PRIVADO with its closing root tag cut
' off, then writes each Documento and its Fichero entries with metadata and Base64 content. Files
' of documents marked Firma_Electronica S are signed with the files certificate. After the root is
' closed, the whole file is signed with the message certificate and reopened so that a
' Firma_Datos_Mensaje block replaces the closing tag. Failures set a response code on Tramite and
' return False, and progress reporting through cProgreso is optional.
Imports System.IO
Imports RalvaRia.Util

Friend Class cFirmaeDoc
    Implements IDisposable
    Private disposed As Boolean = False
    ' Flag para detectar llamadas redundantes

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Runs the shared disposal path with disposing True, then tells the garbage collector that
        ' no finalizer call is needed for this instance.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Overridable so derived classes can extend disposal; the flag is set only on the first call,
    ''' so repeated calls change nothing.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposed Then
            Me.disposed = True
        End If
    End Sub


    Private Sub Inicializa()

    End Sub

    ''' <summary>
    ''' Returns True once the envelope is written and signed, and False after setting Tramite's
    ''' response code. vProgreso may be Nothing, and every progress call checks for that first.
    ''' </summary>
    Public Function FirmareDoc(ByRef vProgreso As cProgreso) As Boolean
        Dim FicheroDPR As String = String.Empty
        Dim xmlDatos_PRIVADO As String = String.Empty
        Dim xmlnodoeDoc As String = String.Empty
        Dim xmlnodoDocumentos As String = String.Empty
        Dim xmlnodoDocumento As String = String.Empty
        Dim xmlFirma_Electronica As String = String.Empty
        Dim xmlFicheros As String = String.Empty
        Dim xmlnodoFichero As String = String.Empty
        Dim Nombre_Fichero As String = String.Empty
        Dim Tipo_Formato As String = String.Empty
        Dim Ocupacion_Bytes As String = String.Empty

        Dim Inicio As Integer
        Dim contadorGlobalDocumentos As Integer = 0
        Dim contadorFicheros As Integer = 0
        Dim DocumentosConFirma As Integer = 0
        Dim FicheroSalida As String
        Dim Mensaje As String = String.Empty


        Dim g_ManejoXml As New Util.ManejoXml
        Dim fm_Xml As New Util.XmlTexto
        Dim f_Firma As New eFirma.Firmar

        Dim EsEntidadEmisora As Boolean

        Try

            Log(cLog.enumNivelLog.Normal, "Tramite.ParametrosEntrada.PathFicheroeDoc: " & Tramite.ParametrosEntrada.PathFicheroeDoc)

            ' A validation failure returns before any output file is created or truncated.
            If Not Tramite.eDocEntrada.Validar(Tramite.ParametrosEntrada.PathFicheroeDoc, Mensaje) Then
                Tramite.AsignaRespuesta(FirmaEnvio.eCodigoRespuesta.ErrorFirmareDocOtro, Mensaje)
                Return False
            End If

            If vProgreso IsNot Nothing Then
                ' The maximum adds 10% to the total size, e.g. 1,000,000 bytes gives 1,100,000.
                ' The maximum is capped at Integer.MaxValue for very large totals.
                vProgreso.IniciarProcesoConValorMaximo(CInt(Math.Min(Tramite.eDocEntrada.TamanioFicheros * 1.1, Integer.MaxValue)), Configuracion.GenerareDocCancelable)
                'le pongo 1.1 porque en la codificación en base64 el tamaño aumenta una tercera
                'parte, y necesito un plus de 10% para que sea cancelable durante el proceso en los
                'ficheros más grandes
                vProgreso.ActualizarProgresoGeneral("1/3")
            End If
            ' The same path is the output of the first phase and the input of the message
            ' signature in the second.
            FicheroDPR = Tramite.PathFicheroDPR

            f_Firma.InicializarFicheroLog()
            'Proceso de componer el XML de Datos_PRIVADO
            Dim Xml As cXmlSalida
            ' FileMode.Create truncates any existing file at this path, so each run starts a fresh
            ' envelope.
            Using FIC = New FileStream(FicheroDPR, IO.FileMode.Create, FileAccess.Write)
                Xml = New cXmlSalida("UTF-8", FIC)
                '-----------------------------------------------------------
                '1.- Componemos un fichero XML local con los datos de los
                '    documentos en claro.
                '-----------------------------------------------------------
                If Tramite.CertificadoFicheros.Issuer = Tramite.CertificadoMensaje.Issuer And
                    Tramite.CertificadoFicheros.SerialNumber = Tramite.CertificadoMensaje.SerialNumber Then
                    ' When both certificates share the same issuer and serial number, the input's
                    ' NumeroFicherosConFirma goes up by one before any document is written.
                    Tramite.eDocEntrada.NumeroFicherosConFirma += 1
                End If

                Xml.Abrir(FicheroDPR)


                'Poner Valores de eDoc
                xmlDatos_PRIVADO = ComponereDocDatos_PRIVADO()

                'Quitar el cierre del nodo RENTERIX-eDoc
                Inicio = xmlDatos_PRIVADO.IndexOf("</RENTERIX-eDoc>")
                ' IndexOf gives the start of the closing root tag, and Left keeps everything
                ' before it, so the root stays open for the Documentos node. The header string
                ' always contains this tag; without it IndexOf gives -1, Left throws, and the
                ' Catch reports ErrorFirmareDocOtro.
                xmlDatos_PRIVADO = Left(xmlDatos_PRIVADO, Inicio)

                Xml.EscribeTexto(xmlDatos_PRIVADO)


                'Coger los valores de CORPME-eDoc
                fm_Xml.LeeNodo(Tramite.eDocEntrada.strXml, "CORPME-eDoc", xmlnodoeDoc)
                'Coger los valores de CORPME-eDoc/Documentos
                fm_Xml.LeeNodo(xmlnodoeDoc, "Documentos", xmlnodoDocumentos)

                'Escribir el Nodo Documentos
                Xml.EscribeInicioNodo("Documentos")
                ' The count comes from the parsed input, not from the loop below, so it is written
                ' before any Documento is read.
                Xml.EscribeAtributo("Numero_Documentos", Tramite.eDocEntrada.NumeroDocumentos.ToString, True)

                'Iteramos en los documentos
                While fm_Xml.LeeNodo(xmlnodoDocumentos, "Documento", xmlnodoDocumento, True)
                    'Escribir Documento
                    Xml.EscribeInicioNodo("Documento", True)

                    'Contador y flags para empezar
                    contadorGlobalDocumentos += 1
                    ' Counters are reset for each document. contadorGlobalDocumentos is 1-based,
                    ' so the first document reads NumeroFicherosPorDocumento(1).
                    contadorFicheros = 0
                    EsEntidadEmisora = False

                    'Escribir datos del Documento
                    fm_Xml.LeeNodo(xmlnodoDocumento, "Firma_Electronica", xmlFirma_Electronica, True)
                    ' The comparison is case-insensitive: "s" becomes "S", and any other value,
                    ' including an empty string, is written as "N".
                    xmlFirma_Electronica = xmlFirma_Electronica.ToUpper
                    If xmlFirma_Electronica <> "S" Then xmlFirma_Electronica = "N"
                    Xml.EscribeNodo("Firma_Electronica", xmlFirma_Electronica)
                    ' Only an S document has its files signed and gets Firma and TimeStamp nodes
                    ' for each file.
                    If xmlFirma_Electronica = "S" Then EsEntidadEmisora = True

                    Xml.EscribeInicioNodo("Ficheros")

                    Xml.EscribeAtributo("Numero_Ficheros", Tramite.eDocEntrada.NumeroFicherosPorDocumento(contadorGlobalDocumentos).ToString, True)

                    'Escribir los datos del XML
                    'Iteramos en los ficheros para firmarlos y añadirlos
                    fm_Xml.LeeNodo(xmlnodoDocumento, "Ficheros", xmlFicheros, True)
                    While fm_Xml.LeeNodo(xmlFicheros, "Fichero", xmlnodoFichero, True)
                        contadorFicheros += 1
                        If EsEntidadEmisora Then DocumentosConFirma += 1

                        Xml.EscribeInicioNodo("Fichero", True)
                        '1.2.-Nombre del Fichero
                        fm_Xml.LeeNodo(xmlnodoFichero, "Nombre_Fichero", Nombre_Fichero)
                        ' The input name is a local path. It is used for reading, sizing and
                        ' signing, while only its file-name part is written to the XML.
                        FicheroSalida = Nombre_Fichero
                        '1.3.-Tipo de formato se extrae de la extension del fichero
                        Tipo_Formato = System.IO.Path.GetExtension(FicheroSalida).ToUpper
                        If Tipo_Formato.StartsWith(".") Then
                            ' For example, "C:\docs\acta.pdf" gives ".PDF" and then "PDF". A file
                            ' with no extension gives an empty Tipo_Formato.
                            Tipo_Formato = Tipo_Formato.Substring(1, Tipo_Formato.Length - 1)
                        End If
                        Xml.EscribeNodo("Tipo_Formato", Tipo_Formato)
                        'Coger solo el nombre de fichero para ponerlo en el XML de salida
                        Nombre_Fichero = System.IO.Path.GetFileName(FicheroSalida)
                        Xml.EscribeNodo("Nombre_Fichero", Nombre_Fichero, True)
                        '1.4.-Tipo de codificación, se establece el valor 'S', es
                        'de momento la única posibilidad.
                        Xml.EscribeNodo("Base64", "S")

                        '1.6.-Número de bytes de ocupacion del documento original
                        Ocupacion_Bytes = FileLen(FicheroSalida).ToString
                        ' The size is that of the original file on disk, before Base64 encoding.
                        Xml.EscribeNodo("Ocupacion_Bytes", Ocupacion_Bytes)

                        '-----------------------------------------------------------
                        '3.- Firma
                        '-----------------------------------------------------------
                        If EsEntidadEmisora Then
                            If vProgreso IsNot Nothing Then
                                ' This progress call only updates the label; its result is not
                                ' checked for cancellation.
                                vProgreso.ActualizarProgreso(Idioma.ObtenerMensaje(cIdioma.enumMensajes.FirmandoFichero, IO.Path.GetFileName(FicheroSalida)))
                            End If
                            ' Ok falls through to write the content. The three error results map
                            ' to response codes and return from inside the Using, which closes the
                            ' stream and leaves a partial file. Any result not listed also falls
                            ' through.
                            Select Case f_Firma.FirmarFichero(Tramite.CertificadoFicheros.Issuer, Tramite.CertificadoFicheros.SerialNumber, FicheroSalida, Mensaje)
                                Case eFirma.Firmar.enumResultadoFirma.Ok

                                Case eFirma.Firmar.enumResultadoFirma.ErrorSystemOutOfMemory
                                    Tramite.AsignaRespuesta(FirmaEnvio.eCodigoRespuesta.ErrorFirmareDocMemoriaInsuficiente, Mensaje)
                                    Return False
                                Case eFirma.Firmar.enumResultadoFirma.ErrorAlSolicitarTimeStamp
                                    Tramite.AsignaRespuesta(FirmaEnvio.eCodigoRespuesta.ErrorFirmareDocSolicitarTimeStamp, Mensaje)
                                    Return False
                                Case eFirma.Firmar.enumResultadoFirma.ErrorOtro
                                    Tramite.AsignaRespuesta(FirmaEnvio.eCodigoRespuesta.ErrorFirmareDocOtro, Mensaje)
                                    Return False
                            End Select
                        End If

                        Xml.EscribeInicioNodo("Contenido", True)

                        ' When the signer flags a large file, the content is streamed from disk
                        ' with the progress object, and a False result is treated as a user
                        ' cancellation.
                        If f_Firma.EsFicheroGranTamanio Then
                            If Not Xml.EscribeFichero(FicheroSalida, vProgreso) Then
                                Tramite.AsignaRespuesta(FirmaEnvio.eCodigoRespuesta.FirmareDocCancelada)
                                Return False
                            End If
                        Else
                            If EsEntidadEmisora Then
                                ' For a small signed file, the Base64 content already held by the
                                ' signer is written directly. Progress then advances by the file's
                                ' byte length, and a False result means the user cancelled.
                                Xml.EscribeTexto(f_Firma.ContenidoB64)
                                If vProgreso IsNot Nothing Then
                                    If Not vProgreso.ActualizarProgreso(Idioma.ObtenerMensaje(cIdioma.enumMensajes.IncluyendoFicheroEnEDoc, IO.Path.GetFileName(FicheroSalida)), CInt(FileLen(FicheroSalida))) Then
                                        Tramite.AsignaRespuesta(FirmaEnvio.eCodigoRespuesta.FirmareDocCancelada)
                                        Return False
                                    End If
                                End If
                            Else
                                ' For a small unsigned file, the content is read from disk without
                                ' progress reporting.
                                If Not Xml.EscribeFichero(FicheroSalida) Then
                                    Tramite.AsignaRespuesta(FirmaEnvio.eCodigoRespuesta.FirmareDocCancelada)
                                    Return False
                                End If
                            End If
                        End If

                        Xml.EscribeFinNodo("Contenido")

                        '-----------------------------------------------------------
                        '4.- Firma
                        '-----------------------------------------------------------
                        If EsEntidadEmisora Then
                            ' The file signature and timestamp follow Contenido inside the same
                            ' Fichero node.
                            Xml.EscribeNodo("Firma", f_Firma.FirmaB64)
                            Xml.EscribeNodo("TimeStamp", f_Firma.TimeStampB64)
                        End If
                        Xml.EscribeFinNodo("Fichero")

                    End While

                    Xml.EscribeFinNodo("Ficheros")
                    Xml.EscribeFinNodo("Documento")
                End While

                Xml.EscribeFinNodo("Documentos")


                ' Closing the root here gives the second phase a complete document to sign.
                Xml.EscribeFinNodo("RENTERIX-eDoc")
                Xml.Cerrar()
            End Using

            '-----------------------------------------------------------
            '6.- Ahora firmar el mensaje
            '-----------------------------------------------------------
            FicheroSalida = FicheroDPR
            If vProgreso IsNot Nothing Then
                vProgreso.ActualizarProgreso(Idioma.ObtenerMensaje(cIdioma.enumMensajes.FirmandoMensaje))
            End If
            ' The message certificate now signs the whole envelope as written above. Ok and any
            ' unlisted result continue to the append step.
            Select Case f_Firma.FirmarFichero(Tramite.CertificadoMensaje.Issuer, Tramite.CertificadoMensaje.SerialNumber, FicheroSalida, Mensaje)
                Case eFirma.Firmar.enumResultadoFirma.ErrorSystemOutOfMemory
                    Tramite.AsignaRespuesta(FirmaEnvio.eCodigoRespuesta.ErrorFirmareDocMemoriaInsuficiente, Mensaje)
                    Return False
                Case eFirma.Firmar.enumResultadoFirma.ErrorAlSolicitarTimeStamp
                    Tramite.AsignaRespuesta(FirmaEnvio.eCodigoRespuesta.ErrorFirmareDocSolicitarTimeStamp, Mensaje)
                    Return False
                Case eFirma.Firmar.enumResultadoFirma.ErrorOtro
                    Tramite.AsignaRespuesta(FirmaEnvio.eCodigoRespuesta.ErrorFirmareDocOtro, Mensaje)
                    Return False
            End Select
            'Guardar el sello de tiempo de la firma del mensaje
            Tramite.TimeStampFirmaMensaje = f_Firma.TimeHourString

            '-----------------------------------------------------------
            '6.1.- Añadir las firmas al final del XML
            '-----------------------------------------------------------
            Using FICS = New FileStream(FicheroDPR, IO.FileMode.Open, FileAccess.Write)
                ' FileMode.Open keeps the signed content; only the tail is rewritten.
                Xml = New cXmlSalida("UTF-8", FICS)
                ' The offset is 13 + 3 = 16, the length of "</RENTERIX-eDoc>". The block below is
                ' written over that tag and a new closing tag is added after it.
                Xml.AbrirYPosicionarseDesdeElFinal(FicheroDPR, "RENTERIX-eDoc".Length + 3) '</RENTERIX-eDoc>

                Xml.EscribeInicioNodo("Firma_Datos_Mensaje", True)
                ' This signature covers the file as it was before this block was appended, so
                ' appending it does not change the signed content.
                Xml.EscribeNodo("Firma", f_Firma.FirmaB64)
                Xml.EscribeNodo("TimeStamp", f_Firma.TimeStampB64)
                Xml.EscribeFinNodo("Firma_Datos_Mensaje")

                Xml.EscribeFinNodo("RENTERIX-eDoc")
                Xml.Cerrar()
            End Using
            If vProgreso IsNot Nothing Then
                vProgreso.FinalizarProceso()
            End If
            Return True


        Catch ex As Exception
            ' Any exception, such as a file I/O error or a bad index, is reported as
            ' ErrorFirmareDocOtro with the exception message.
            Tramite.AsignaRespuesta(FirmaEnvio.eCodigoRespuesta.ErrorFirmareDocOtro, ex.Message)
            Return False
        Finally
            ' Finally runs on every return path, including the early validation failure and the
            ' cancellations.
            If vProgreso IsNot Nothing Then
                vProgreso.FinalizarProceso()
            End If
        End Try

    End Function


    ''' <summary>
    ''' Builds the envelope header in memory: the root element with its header attributes, then
    ''' Datos_PRIVADO/Envio_Tramite with billing data, document identification, presenter and
    ''' objects. The returned text includes the closing root tag, which FirmareDoc removes before
    ''' writing more nodes into it.
    ''' </summary>
    Private Function ComponereDocDatos_PRIVADO() As String
        '-----------------------------------------------------------
        '  Componer el XML con los valores de Entrada tipo:
        '  Datos_PRIVADO
        '-----------------------------------------------------------
        Dim XML As New XmlTexto
        Dim xsi_noNamespaceSchemaLocation As String = String.Empty
        Dim xmlns_xsi As String = String.Empty
        Dim strCodigo_Entidad As String = String.Empty

        '1.- RENTERIX-eDoc
        '------------------
        XML.EscribeInicioXml("UTF-8")
        XML.EscribeInicioNodo("RENTERIX-eDoc")

        ' Atributos de la cabecera
        XML.EscribeAtributo("Version", Configuracion.eDocCabecera.Version)
        XML.EscribeAtributo("Tipo_Entidad", Configuracion.eDocCabecera.Tipo_Entidad)

        ' Codigo_Entidad is copied from the header of the request response held by Tramite, not
        ' from configuration.
        XML.LeeAtributo(Tramite.strXmlCabeceraeDocRespuestaSolicitud, "Codigo_Entidad", strCodigo_Entidad)
        XML.EscribeAtributo("Codigo_Entidad", strCodigo_Entidad)

        XML.EscribeAtributo("Canal", Configuracion.eDocCabecera.Canal)


        XML.EscribeAtributo("Id_Tramite", Tramite.Id_Tramite)
        XML.EscribeAtributo("Tipo_Mensaje", Configuracion.eDocCabecera.Tipo_Mensaje)
        XML.EscribeAtributo("Tipo_Registro", Tramite.eDocEntrada.Tipo_Registro)
        XML.EscribeAtributo("Codigo_Registro", Tramite.eDocEntrada.Codigo_Registro)
        XML.LeeAtributo(Tramite.strXmlCabeceraeDocRespuestaSolicitud, "xsi:noNamespaceSchemaLocation", xsi_noNamespaceSchemaLocation)
        ' The schema attributes are copied only when Formato.ValorNulo rejects them as null, so
        ' missing ones are left out rather than written empty.
        If Not Formato.ValorNulo(xsi_noNamespaceSchemaLocation) Then XML.EscribeAtributo("xsi:noNamespaceSchemaLocation", xsi_noNamespaceSchemaLocation)
        XML.LeeAtributo(Tramite.strXmlCabeceraeDocRespuestaSolicitud, "xmlns:xsi", xmlns_xsi)
        If Not Formato.ValorNulo(xmlns_xsi) Then XML.EscribeAtributo("xmlns:xsi", xmlns_xsi)


        '1.1.- Datos_PRIVADO
        '------------------

        XML.EscribeFinNombreNodo()


        ' Values from the same header attributes are passed to EscribeNodo, which places the
        ' stored XML fragments of the selected items inside Envio_Tramite.
        XML.EscribeInicioNodo("Datos_PRIVADO", True)

        '    1.1.1.- Envio_Tramite
        '    -----------------
        XML.EscribeInicioNodo("Envio_Tramite", True)

        '    1.1.2.- Datos de Envio_Tramite
        '    ---------------------------
        XML.EscribeNodo("Datos_Facturacion", Tramite.Lista_Datos_Facturacion(Tramite.IndiceDatos_Facturacion_Seleccionado).strXml)

        XML.EscribeNodo("Identificacion_Documento", Tramite.eDocEntrada.IdentificacionDocumento)

        ' The selected indices pick one entry from each Tramite list. An index out of range
        ' throws, and the caller's Catch turns that into ErrorFirmareDocOtro.
        XML.EscribeNodo("Identificacion_Presentante", Tramite.Lista_Identificacion_Presentante(Tramite.IndiceListaIdentificacion_Presentante_Seleccionado).strXml)
        XML.EscribeNodo("Objetos", Tramite.eDocEntrada.Objetos)
        XML.EscribeFinNodo("Envio_Tramite")


        XML.EscribeFinNodo("Datos_PRIVADO")
        XML.EscribeFinNodo("RENTERIX-eDoc")

        ' The string returned by Normalizar is what FirmareDoc searches for the closing root tag.
        Return XML.Normalizar
    End Function


End Class
