' Builds a form's submission package and the PDFs that carry its SHA-256 fingerprint. The first
' GenerarEnvio zips the attached documents, the numbered extra documents and an expanded copy of
' the form XML into the destination folder. It then hashes that zip as Base64 and writes the hash
' and the zip's timestamp into form keys. It optionally renders the form to PDF with the hash
' stamped on one page, prints it, then blanks those keys and saves the form. The second
' GenerarEnvio copies an already generated zip and its matching PDF into a destination folder.
' Every method works on the Formulario and debugging control given to the constructor.
#Region "Imports"
Imports Bradeto.IURE.Comunes.DataSets
Imports Bradeto.IURE.Entidades
Imports System.IO
Imports System.Xml
Imports Bradeto.IURE.Utiles
Imports Galvelor.AlviLia.NetTramitPrint
Imports Galvelor.alviLia.Visor.Negocio
Imports Bradeto.IURE.Depuracion.Controles
Imports System.Windows.Forms
Imports System.Drawing
Imports Galvelor.SytaRio

#End Region

Namespace GeneracionEnvio
Public Class clsGeneracionEnvio

#Region "Declaraciones"

    ''' <summary>
    ''' The form given to this instance's constructor; each instance keeps its own.
    ''' </summary>
    Private FormularioActual As Formulario
    ''' <summary>
    ''' Supplies the rendered form (Formul) that the PDF methods rasterize, and the Imprimir call
    ''' used for printing.
    ''' </summary>
    Private _controlDepuracion As usrDepuracion
    Public CodError As Integer = 0
    Public MsgError As String = ""
    ''' <summary>
    ''' Gets one warning when PDF generation fails in the first GenerarEnvio; the hash is still
    ''' returned, so callers must read this list to notice the failure.
    ''' </summary>
    Public ListaWarnings As New List(Of Bradeto.IURE.Utiles.Warning)
#End Region

#Region "Constructores"

    Public Sub New(ByVal f As Entidades.Formulario, controlDepuracion As usrDepuracion)
        FormularioActual = f
        _controlDepuracion = controlDepuracion
    End Sub

#End Region
    ''' <summary>
    ''' Returns the Base64 SHA-256 of the written zip. The order is needed: keys are refreshed and
    ''' saved before the form file is reloaded, so the zipped XML carries them. The zip is closed
    ''' before hashing, and the hash keys are set before rendering, so ExtraerDatosHuella can read
    ''' C8090998.
    ''' </summary>
    Public Function GenerarEnvio(ByVal carpetaDestino As String, imprimirHuella As Boolean, formEnvio As FrmGeneracionEnvio,
                                 ByVal generaPDF As Boolean, ficheroPDF_Certificado As String,
                                 ByVal EsEnvioUnPaso As Boolean, incluirHuellaEnCAF As Boolean) As String

        GenerarEnvio = ""

        ' Keys become the entry names inside the zip, so a repeated name makes Dictionary.Add
        ' throw; the form XML is added last under its own file name.
        Dim listaFilesAdjuntos As New Dictionary(Of String, Stream)
        'Nos basamos en los documentos ya adjuntos
        'Primero la solicitud
        For Each f As String In Directory.GetFiles(FormularioActual.RutaDocumentos)
            ' Streams opened here stay open until the Finally block after compression closes them.
            Dim fstream As Stream = New FileStream(f, FileMode.Open, FileAccess.Read)
            listaFilesAdjuntos.Add(Path.GetFileName(f), fstream)
        Next

        ' Limpiamos claves que habían quedado activadas al quitar archivos
        For i = 11 To 99
            ' Blanks C8081011 through C8081099 so keys left by documents removed since the last
            ' run do not survive; the loop below refills one key per remaining file.
            Dim claveDocumento As String = "C80810XX".Replace("XX", i.ToString.PadLeft(2, "0"))
            FormularioActual.ModificaClave(claveDocumento, "")
        Next

        ' Numbers the extra documents from 1: the first becomes entry OTROS01 plus its original
        ' extension, and its name without extension goes into C8081011 (10 + 1); the third gives
        ' OTROS03 and C8081013.
        Dim j As Integer = 1
        For Each f As String In Directory.GetFiles(FormularioActual.RutaOtrosDocumentos)
            ' Thumbs.db is skipped in any letter case and does not use up a number.
            If f.ToUpper.EndsWith("THUMBS.DB") Then Continue For
            Dim fstream As Stream = New FileStream(f, FileMode.Open, FileAccess.Read)
            listaFilesAdjuntos.Add("OTROS" & j.ToString.PadLeft(2, "0") & Path.GetExtension(f), fstream)

            ' Actualizar campos de nombres de ficheros de documentos anexionados
            Dim claveDocumento As String = "C80810XX".Replace("XX", (10 + j).ToString.PadLeft(2, "0"))
            FormularioActual.ModificaClave(claveDocumento, Path.GetFileNameWithoutExtension(f))

            j += 1
        Next

        FormularioActual.GeneraCodigo2D()
        FormularioActual.GuardarSoloClaves()

        'Generar el xml ampliado con las claves sin descifrar
        Dim pathXML = FormularioActual.RutaFichero
        Dim xDoc As New XmlDocument
        xDoc.Load(pathXML)
        ' The expanded XML exists only in this memory stream; the form file on disk is not
        ' rewritten here.
        Dim xmlAmpliado As XmlDocument = Persistencia.GenerarXML(Persistencia.ConsultarXML(xDoc, True), True, True)
        Dim xmlstream As New MemoryStream
        xmlAmpliado.Save(xmlstream)
        ' Rewinds so the compressor reads the XML from its first byte.
        xmlstream.Position = 0
        Dim fileName As String = Path.GetFileName(pathXML)
        listaFilesAdjuntos.Add(fileName, xmlstream)

        ' Paths below are built by concatenation, so a trailing separator is required.
        If Not carpetaDestino.EndsWith(Path.DirectorySeparatorChar) Then carpetaDestino &= Path.DirectorySeparatorChar

        Dim zipDestino As String = carpetaDestino & FormularioActual.NombreFicheroZip
        ' Two-step submissions write "name.zip.previo"; the hash below is taken from that file
        ' either way.
        If Not EsEnvioUnPaso Then zipDestino &= ".previo"
        Dim zipstream As Stream = New FileStream(zipDestino, System.IO.FileMode.Create, System.IO.FileAccess.Write)
        Try
            ' Passes the level argument 9 along with all collected streams; the output goes
            ' straight to the destination file stream.
            Comprimir.ComprimirEnMemoria(listaFilesAdjuntos, 9, zipstream)
        Finally
            ' Runs even if compression throws, closing the zip and every source stream; the zip
            ' must be closed before the hash reads it back from disk.
            zipstream.Close()
            For Each s As Stream In listaFilesAdjuntos.Values
                s.Close()
            Next
        End Try

        Dim hash64 As String = CalculoSHA256.ObtnerSHA256Base64(zipDestino)

        ' The same hash goes into three keys; C8090998 is the one later read back to stamp the
        ' hash onto the PDF page.
        FormularioActual.ModificaClave("C8090998", hash64)
        FormularioActual.ModificaClave("C8090999", hash64)
        FormularioActual.ModificaClave("C8090997", hash64)

        FormularioActual.ModificaClave("C8000001", DameFechaZip(zipDestino))
        GenerarEnvio = hash64

        ' Any exception while building PDFs is turned into a warning, so the hash is still
        ' returned and the keys are still cleared below.
        If generaPDF Then
            Try
                ' One-step mode builds the final PDF, with the certificate when one is given.
                ' Two-step mode builds the ".previo" PDFs and also stores the hash as text in the
                ' fingerprint file.
                If EsEnvioUnPaso Then
                    RasterizaHuellaEInstancia(Me._controlDepuracion.Formul, carpetaDestino, ficheroPDF_Certificado, incluirHuellaEnCAF)
                Else
                    RasterizaHuellaEInstancia(Me._controlDepuracion.Formul, carpetaDestino)
                    'Crear fichero huella por si existe e paso2
                    Dim SWFileHue As StreamWriter
                    ' File.Delete does nothing when the file is absent, so the file is always
                    ' recreated holding only the hash.
                    File.Delete(carpetaDestino & FormularioActual.NombreFicheroHuella)
                    SWFileHue = File.CreateText(carpetaDestino & FormularioActual.NombreFicheroHuella)
                    SWFileHue.Write(hash64)
                    SWFileHue.Close()
                End If
            Catch u As Exception
                ListaWarnings.Add(New Warning(Dominios.Errores.enumErrores.PDFHUellaDigital, Dominios.Errores.Descripciones(Dominios.Errores.enumErrores.PDFHUellaDigital)))
            End Try
        End If

        If imprimirHuella Then
            If formEnvio IsNot Nothing Then
                ' The cursor is set to default while background printing runs and put back
                ' afterwards.
                Dim oldCursor As System.Windows.Forms.Cursor = formEnvio.Cursor
                formEnvio.Cursor = Cursors.Default
                _controlDepuracion.Imprimir(usrDepuracion.TipoDeImpresion.BACKGROUND, False)
                formEnvio.Cursor = oldCursor
            Else
                _controlDepuracion.Imprimir(usrDepuracion.TipoDeImpresion.BACKGROUND, False)
            End If
        End If

        ' The hash, date and C8081210 keys are blanked after rendering and printing have used
        ' them, so the form saved next does not keep them.
        FormularioActual.ModificaClave("C8090998", "")
        FormularioActual.ModificaClave("C8090999", "")
        FormularioActual.ModificaClave("C8090997", "")
        FormularioActual.ModificaClave("C8000001", "")

        FormularioActual.ModificaClave("C8081210", "")

        FormularioActual.Guardar()

    End Function

    ''' <param name="carpetaDestino">Carpeta destino del envío</param>
    ''' <param name="ficheroPDF_Certificado">Fichero Certificado del REX en PDF</param>
    Public Function GenerarEnvio(ByVal carpetaDestino As String, ficheroPDF_Certificado As String, adjuntarHuella As Boolean,
                                 ByVal EsBatch As Boolean, ByRef ficheroPDFEnvio As String) As [Dominios].Proceso.enumResultado

        ' An empty certificate path selects the instance-with-hash PDF; any other value selects
        ' certificate mode.
        Dim clave_Sin_Huella As Boolean = ficheroPDF_Certificado = String.Empty
        Try
            'Obtener ruta ZIP solicitud
            Dim zipSolicitud As String = FormularioActual.ObtenerFicheroZIP_Presentacion()

            If carpetaDestino.EndsWith(Path.DirectorySeparatorChar) = False Then carpetaDestino &= Path.DirectorySeparatorChar
            Dim zipDestino As String = carpetaDestino & FormularioActual.NombreFicheroZip

            ' In batch mode a missing source file returns NoRealizado; otherwise File.Copy is left
            ' to throw.
            If EsBatch AndAlso File.Exists(zipSolicitud) = False Then
                Return [Dominios].Proceso.enumResultado.NoRealizado
            End If

            ' Overwrites any existing zip of the same name in the destination.
            File.Copy(zipSolicitud, zipDestino, True)

            If Not clave_Sin_Huella Then
                If adjuntarHuella Then
                    ' The variable is reused for the PDF path; for a zip named "A.zip" it becomes
                    ' "A.HuellaCertificado.pdf.previo" in the presentation folder. Replace changes
                    ' every ".zip" occurrence in the name.
                    zipSolicitud = Path.Combine(FormularioActual.RutaDirectorioPresentacion,
                                              FormularioActual.NombreFicheroZip.Replace(".zip", ".HuellaCertificado.pdf.previo"))

                    If EsBatch AndAlso File.Exists(zipSolicitud) = False Then
                        Return [Dominios].Proceso.enumResultado.NoRealizado
                    End If

                    Dim btsHuella As Byte() = File.ReadAllBytes(zipSolicitud)
                    Dim btsCertificado As Byte() = File.ReadAllBytes(ficheroPDF_Certificado)
                    ' The hash PDF comes first and the certificate pages follow it in the output.
                    Dim pdfEnvio As Byte() = Galvelor.SytaRio.Utiles.Concatenar(btsHuella, btsCertificado, False, False)

                    ' Returned to the caller through the ByRef parameter, alongside the result
                    ' code.
                    ficheroPDFEnvio = zipDestino.Replace(".zip", ".HuellaCertificado.pdf")

                    File.WriteAllBytes(ficheroPDFEnvio, pdfEnvio)
                Else
                    'Copiar fichero Certificado a la carpeta destino
                    ficheroPDFEnvio = zipDestino.Replace(".zip", ".CAF.pdf")
                    File.Copy(ficheroPDF_Certificado, ficheroPDFEnvio, True)
                End If
            Else
                zipSolicitud = Path.Combine(FormularioActual.RutaDirectorioPresentacion,
                                                FormularioActual.NombreFicheroZip.Replace(".zip", ".InstanciaHuella.pdf.previo"))

                If EsBatch AndAlso File.Exists(zipSolicitud) = False Then
                    Return [Dominios].Proceso.enumResultado.NoRealizado
                End If

                ficheroPDFEnvio = zipDestino.Replace(".zip", ".InstanciaHuella.pdf")
                File.Copy(zipSolicitud, ficheroPDFEnvio, True)
            End If

            Return [Dominios].Proceso.enumResultado.Realizado_Correctamente
        Catch ex As Exception
            ' Batch callers get a result code instead of an exception; interactive callers see the
            ' error.
            If EsBatch Then Return [Dominios].Proceso.enumResultado.Error_No_Controlado
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Reads day, month and year keys; if any is empty it returns Nothing, which is Date.MinValue.
    ''' Non-numeric text makes CInt throw, and an impossible day such as 31 in month 2 makes the
    ''' Date constructor throw.
    ''' </summary>
    Private Function CalculaFecha(CodigoClaveDia As String, CodigoClaveMes As String, CodigoClaveAno As String) As Date
        Dim DiaSinEspacios As String = FormularioActual.DameClave(CodigoClaveDia)
        Dim MesSinEspacios As String = FormularioActual.DameClave(CodigoClaveMes)
        Dim AnoSinEspacios As String = FormularioActual.DameClave(CodigoClaveAno)

        If DiaSinEspacios <> String.Empty AndAlso MesSinEspacios <> String.Empty AndAlso AnoSinEspacios <> String.Empty _
            Then
            Return New Date(CInt(AnoSinEspacios), CInt(MesSinEspacios), CInt(DiaSinEspacios))
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Uses the zip's last write time with no zero padding: day 5, month 3, hour 9 and minute 7
    ''' give "5/3/" followed by the year, two spaces, then "9:7".
    ''' </summary>
    Private Function DameFechaZip(zipDestino As String) As String
        Dim fechahuella = File.GetLastWriteTime(zipDestino)
        DameFechaZip = "Fecha de generación de la huella digital: "
        DameFechaZip &= fechahuella.Day & "/" & fechahuella.Month & "/" & fechahuella.Year
        DameFechaZip &= "  " & fechahuella.Hour & ":" & fechahuella.Minute
    End Function

#Region "Imprimir huella"

    ''' <summary>
    ''' With a certificate it first tries the MARGINAL_INFERIOR page set and falls back to no
    ''' special pages when that yields no images; without one it uses no special pages directly.
    ''' </summary>
    Private Sub RasterizaHuellaEInstancia(formulario As Galvelor.AlviLia.MiroRen.Formul, RutaDestinoImagenes As String, ficheroPDF_Certificado As String, incluirHuella As Boolean)
        Dim PrintAdapter As New NetTramitPrint
        PrintAdapter.Open(formulario)
        PrintAdapter.EspacioSeparacionTexto = NetTramitPrint.eEspacioSeparacionTexto.SEPARACION_PX1

        Dim clave_Firma_Huella As Boolean = ficheroPDF_Certificado <> String.Empty

        Dim listaImagenes As List(Of stImagenMemoria)

        If clave_Firma_Huella Then
            listaImagenes = PrintAdapter.ExportarCuestionarioMemTiffAmpliado(False, 300, NetTramitPrint.ePrintPaginasEspeciales.MARGINAL_INFERIOR)
            If listaImagenes.Count = 0 Then
                listaImagenes = PrintAdapter.ExportarCuestionarioMemTiffAmpliado(False, 300, NetTramitPrint.ePrintPaginasEspeciales.SIN_PAGINAS_ESPECIALES)
            End If
        Else
            listaImagenes = PrintAdapter.ExportarCuestionarioMemTiffAmpliado(False, 300, NetTramitPrint.ePrintPaginasEspeciales.SIN_PAGINAS_ESPECIALES)
        End If

        Dim textoHuella As String = String.Empty
        Dim rectHuella As Rectangle
        ExtraerDatosHuella(formulario, textoHuella, rectHuella)

        Dim fichpdf As String
        Dim paginaFirma As Integer
        ' The hash is stamped only on this zero-based page: the first page in certificate mode,
        ' the fourth page for the instance PDF. A PDF with fewer pages gets no stamp.
        If clave_Firma_Huella Then
            If incluirHuella Then
                fichpdf = FormularioActual.NombreFicheroZip.Replace(".zip", ".HuellaCertificado.pdf")
            Else
                fichpdf = FormularioActual.NombreFicheroZip.Replace(".zip", ".CAF.pdf")
            End If
            paginaFirma = 0
        Else
            fichpdf = FormularioActual.NombreFicheroZip.Replace(".zip", ".InstanciaHuella.pdf")
            paginaFirma = 3
        End If

        If Not RutaDestinoImagenes.EndsWith(Path.DirectorySeparatorChar) Then RutaDestinoImagenes &= Path.DirectorySeparatorChar

        If clave_Firma_Huella Then
            If incluirHuella Then
                ' The rendered PDF is written, read back, joined with the certificate and
                ' overwritten in place under the same name.
                ConvertirAPDF(listaImagenes, RutaDestinoImagenes & fichpdf, textoHuella, rectHuella, paginaFirma)
                Dim btsHuella As Byte() = File.ReadAllBytes(RutaDestinoImagenes & fichpdf)
                Dim btsCertificado As Byte() = File.ReadAllBytes(ficheroPDF_Certificado)
                Dim pdfEnvio As Byte() = Galvelor.SytaRio.Utiles.Concatenar(btsHuella, btsCertificado, False, False)

                File.WriteAllBytes(RutaDestinoImagenes & fichpdf, pdfEnvio)
            Else
                ' Without the hash, only the certificate is copied, and the rendered images go
                ' unused.
                File.Copy(ficheroPDF_Certificado, RutaDestinoImagenes & fichpdf, True)
            End If
        Else
            ConvertirAPDF(listaImagenes, RutaDestinoImagenes & fichpdf, textoHuella, rectHuella, paginaFirma)
        End If
    End Sub

    ''' <summary>
    ''' On any missing step the text is left empty, which makes ConvertirAPDF skip the stamp; the
    ''' rectangle is then left as the caller passed it.
    ''' </summary>
    Private Sub ExtraerDatosHuella(form As Galvelor.AlviLia.MiroRen.Formul, ByRef huella As String, ByRef recthuella As Rectangle)
        Dim claveMuestraHuella = form.GetValor(0, "C8090998")
        If claveMuestraHuella Is Nothing Then
            huella = String.Empty
            Exit Sub
        End If
        huella = claveMuestraHuella.ValStr

        'Extraer la posición del visual de la huella
        Dim numVisualHuella = form.LocalizaNumVisual(0, "C8090998", 0)
        If numVisualHuella < 0 Then
            huella = String.Empty
            Exit Sub
        End If

        Dim visualHuella = form.GetVisual(numVisualHuella)
        If visualHuella Is Nothing Then
            huella = String.Empty
            Exit Sub
        End If

        ' Flips the Y axis against 3508 and sets the box height to a third of the visual's height.
        ' Example: X 100, Y 500, height 60 gives a box at 118, 3508 − 500 − 40 = 2968, width 725,
        ' height 20.
        recthuella = New Rectangle(visualHuella.Pos.X + 18, 3508 - visualHuella.Pos.Y - CInt(visualHuella.Pos.Height / 1.5), 725, CInt(visualHuella.Pos.Height / 3))
    End Sub

    ''' <summary>
    ''' Two-step rendering writes three PDFs from the same form. The first uses the
    ''' MARGINAL_INFERIOR page set, or all pages as a fallback, and is stamped on page 0. The second
    ''' has no special pages and is stamped on page 3. The third has no special pages, drops any
    ''' page named "PG59" and is stamped on page 0.
    ''' </summary>
    Private Sub RasterizaHuellaEInstancia(formulario As Galvelor.AlviLia.MiroRen.Formul, RutaDestinoImagenes As String)
        Dim PrintAdapter As New NetTramitPrint
        PrintAdapter.Open(formulario)
        PrintAdapter.EspacioSeparacionTexto = NetTramitPrint.eEspacioSeparacionTexto.SEPARACION_PX1

        If Not RutaDestinoImagenes.EndsWith(Path.DirectorySeparatorChar) Then RutaDestinoImagenes &= Path.DirectorySeparatorChar
        Dim listaImagenes As List(Of stImagenMemoria)

        Dim textoHuella As String = String.Empty
        Dim rectHuella As Rectangle
        ExtraerDatosHuella(formulario, textoHuella, rectHuella)

        'Rasterizarización del formulario con las huellas
        listaImagenes = PrintAdapter.ExportarCuestionarioMemTiffAmpliado(False, 300, NetTramitPrint.ePrintPaginasEspeciales.MARGINAL_INFERIOR)
        If listaImagenes.Count = 0 Then
            listaImagenes = PrintAdapter.ExportarCuestionarioMemTiffAmpliado(False, 300, NetTramitPrint.ePrintPaginasEspeciales.SIN_PAGINAS_ESPECIALES)
        End If

        Dim fichpdf As String = FormularioActual.NombreFicheroHuellaCertificadoPDFPrevio
        ConvertirAPDF(listaImagenes, RutaDestinoImagenes & fichpdf, textoHuella, rectHuella, 0)

        listaImagenes.Clear()

        listaImagenes = PrintAdapter.ExportarCuestionarioMemTiffAmpliado(False, 300, NetTramitPrint.ePrintPaginasEspeciales.SIN_PAGINAS_ESPECIALES)
        fichpdf = FormularioActual.NombreFicheroInstanciaHuellaPDFPrevio
        ConvertirAPDF(listaImagenes, RutaDestinoImagenes & fichpdf, textoHuella, rectHuella, 3)

        listaImagenes.Clear()

        listaImagenes = PrintAdapter.ExportarCuestionarioMemTiffAmpliado(False, 300, NetTramitPrint.ePrintPaginasEspeciales.SIN_PAGINAS_ESPECIALES)
        ' Walks backwards so RemoveAt does not shift indexes that are still to be checked.
        For i = listaImagenes.Count - 1 To 0 Step -1
            Dim textoDIR3 As String = "PG59"
            If listaImagenes(i).nombre = textoDIR3 Then
                listaImagenes.RemoveAt(i)
            End If
        Next

        fichpdf = FormularioActual.NombreFicheroHuellaPDF
        ConvertirAPDF(listaImagenes, RutaDestinoImagenes & fichpdf, textoHuella, rectHuella, 0)

    End Sub

    ''' <summary>
    ''' Adds one PDF page per image in list order, builds the whole document in memory, then writes
    ''' or overwrites the file in one call.
    ''' </summary>
    Private Shared Sub ConvertirAPDF(listaTiffs As List(Of stImagenMemoria), pathPDF As String, _
                                     huella As String, recthuella As Rectangle, pag As Integer)
        Dim SytaRio As New Galvelor.SytaRio.SytaRioCrea
        Dim numPag As Integer = 0
        SytaRio.InicialitzarPDF(Galvelor.SytaRio.SytaRioCrea.eTipoPDF.HASH_IMAGENES, "", "", "", "", "", Nothing)
        For Each img As Galvelor.alviLia.Visor.Negocio.stImagenMemoria In listaTiffs
            Dim ms As New MemoryStream
            ms.Write(img.contenido, 0, img.contenido.Length)
            ' Only the page whose index equals pag gets the hash text, and only when the text is
            ' not empty; every other image is inserted plain.
            If numPag = pag AndAlso String.IsNullOrEmpty(huella) = False Then
                'Almacenar posición de la huella
                Dim txt As New Galvelor.SytaRio.Estructuras.TextoPosicion
                ' Courier at size 5, drawn inside the rectangle taken from the form's hash visual.
                txt.FuenteTamano = 5
                txt.FuenteTipo = Galvelor.SytaRio.Estructuras.TipoFuente.eTipofuente.Courier
                txt.Rect = recthuella
                txt.Text = huella
                txt.textEscribir = True
                txt.TextVisible = True
                Dim listaImagen As New List(Of Galvelor.SytaRio.Estructuras.TextoPosicion)
                listaImagen.Add(txt)

                SytaRio.InsertarImatgeIText(ms, listaImagen)
            Else
                SytaRio.InsertarImatge(ms)
            End If
            numPag += 1
        Next

        SytaRio.FinalitzarPDF()

        File.WriteAllBytes(pathPDF, SytaRio.PdfOnMemory.ToArray)
    End Sub

#End Region

End Class
End Namespace
