' Checks whether a file may be accepted, based on its extension and, for images, PDF and ZIP
' files, on its content. ArchivoValido is the entry point: the path-based overload enforces a size
' limit and opens the file, then hands the open stream to the stream overload. The stream overload
' picks a validator by extension. Each validator returns False and fills the ByRef error text with
' a Spanish message on rejection. Images are limited to 300 dpi and a DIN-A3 physical size; TIFFs
' are also rejected when LZW-compressed or when their JPEG parts can't be extracted.
Imports Galvelor.GARRATRA.Tiff
Imports iTextSharp.text.pdf

Public Class ValidacionFicheros

    ''' <summary>
    ''' GetAttributes throws if the path doesn't exist, so callers should pass an existing file.
    ''' </summary>
    Shared Function FicheroOculto(ByVal path As String) As Boolean
        If (System.IO.File.GetAttributes(path) And System.IO.FileAttributes.Hidden) = System.IO.FileAttributes.Hidden Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' extensionesPosibles is a semicolon-separated list without dots, e.g. "jpg;PDF". Matching
    ''' ignores case, so "scan.JPG" matches the entry "jpg".
    ''' </summary>
    Shared Function ExtensionValida(ByVal fichero As String, ByVal extensionesPosibles As String) As Boolean
        Dim aExtensiones() As String = extensionesPosibles.Split(";"c)
        For Each extension In aExtensiones
            If System.IO.Path.GetExtension(fichero).ToUpper = "." & extension.ToUpper Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' tamañoMaximo is in megabytes, and 0 or less disables the size check. Example: 5 gives a
    ''' limit of 5 * 1024 * 1024 = 5,242,880 bytes.
    ''' </summary>
    Shared Function ArchivoValido(ByVal fichero As String, ByVal tamañoMaximo As Integer, ByRef strError As String) As Boolean
        ' Thumbs.db files are accepted without being opened or checked.
        If fichero.ToUpper.EndsWith("THUMBS.DB") Then
            Return True
        End If

        Dim fs As New System.IO.FileStream(fichero, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Try
            If tamañoMaximo > 0 AndAlso fs.Length > tamañoMaximo * 1024 * 1024 Then
                strError = String.Format("El tamaño del fichero {0} supera el máximo permitido de {1} Megabytes", fichero, tamañoMaximo.ToString())
                Return False
            End If

            ' Delegates the content checks while the stream is still open; the Finally below
            ' closes it after the result is known.
            Return ArchivoValido(fichero, fs, strError)
        Finally
            fs.Close()
            fs.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' An extension outside the supported list returns False without touching strError, so callers
    ''' see no message for that case.
    ''' </summary>
    Shared Function ArchivoValido(ByVal fichero As String, ByVal contenido As IO.Stream, ByRef strError As String) As Boolean


        Select Case System.IO.Path.GetExtension(fichero).ToUpper
            Case ".JPEG", ".JPG", ".TIF", ".TIFF"
                Return ValidarFicheroImagen(fichero, contenido, strError)
            Case ".PDF"
                Return ValidarFicheroPDF(fichero, contenido, strError)
            Case ".TXT"
                Return ValidarFicheroTexto(fichero, contenido, strError)
            Case ".ZIP"
                Return ValidarFicheroZIP(fichero, contenido, strError)
            Case ".XHTML"
                Return ValidarFicheroHTML(fichero, contenido, strError)
            Case Else
                Return False
        End Select

    End Function


    ''' <summary>
    ''' Any exception not handled below reaches the final Catch and becomes a generic "incorrect
    ''' format" message.
    ''' </summary>
    Private Shared Function ValidarFicheroImagen(ByVal nombreFichero As String, ByVal contenido As IO.Stream, ByRef msgError As String) As Boolean
        Try
            If nombreFichero.ToUpper.EndsWith("JPG") OrElse _
                nombreFichero.ToUpper.EndsWith("JPEG") Then
                Dim imagen As New Bitmap(contenido)

                ' Resolution is in dots per inch; above 300 on either axis the image is rejected.
                If imagen.HorizontalResolution > 300 OrElse _
                    imagen.VerticalResolution > 300 Then
                    imagen.Dispose()
                    msgError = "La imagen '" & System.IO.Path.GetFileName(nombreFichero) & "' no tiene un formato correcto. La resolución supera los 300 píxels por pulgada."
                    Return False
                ElseIf imagen.Width / imagen.HorizontalResolution > 11.69291338582677 OrElse _
                    imagen.Height / imagen.VerticalResolution > 16.53543307086614 Then
                    imagen.Dispose()
                    msgError = "La imagen '" & System.IO.Path.GetFileName(nombreFichero) & "' no tiene un formato correcto. El tamaño es superior a un DIN-A3."
                    Return False
                Else
                    imagen.Dispose()
                    Return True
                End If
            ElseIf nombreFichero.ToUpper.EndsWith("TIF") OrElse _
                    nombreFichero.ToUpper.EndsWith("TIFF") Then
                Dim imagen As Bitmap = Nothing
                Try
                    ' GDI+ decoding is tried first; if it fails, or any later check in this block
                    ' throws, the Catch falls back to the TIFF library.
                    imagen = New Bitmap(contenido)

                    If imagen.HorizontalResolution > 300 OrElse _
                        imagen.VerticalResolution > 300 Then
                        imagen.Dispose()
                        msgError = "La imagen '" & System.IO.Path.GetFileName(nombreFichero) & "' no tiene un formato correcto. La resolución supera los 300 píxels por pulgada."
                        Return False
                    ElseIf imagen.Width / imagen.HorizontalResolution > 11.69291338582677 OrElse _
                        imagen.Height / imagen.VerticalResolution > 16.53543307086614 Then
                        imagen.Dispose()
                        msgError = "La imagen '" & System.IO.Path.GetFileName(nombreFichero) & "' no tiene un formato correcto. El tamaño es superior a un DIN-A3."
                        Return False
                    ElseIf Tiff_LZW(contenido) Then
                        imagen.Dispose()
                        msgError = "La imagen '" & System.IO.Path.GetFileName(nombreFichero) & "' no tiene un formato correcto. Es un formato LZW."
                        Return False
                    Else
                        imagen.Dispose()
                        Return True
                    End If
                Catch ex As Exception
                    If imagen IsNot Nothing Then imagen.Dispose()

                    ' Fallback for TIFFs that Bitmap can't load; the checks are repeated using the
                    ' first page's stored resolution and first image.
                    Dim tiffReader As New Galvelor.GARRATRA.Tiff.TIFFReader(contenido)
                    Dim tiffDocument As Galvelor.GARRATRA.Tiff.TIFFDocument = tiffReader.Read(False)
                    Try

                    ' A document with no pages is rejected before Pages(0) is accessed below.
                    If tiffDocument.PageCount = 0 Then
                        tiffReader.Close()

                        msgError = "El archivo TIF '" & System.IO.Path.GetFileName(nombreFichero) & "' no contiene ninguna imagen."
                        Return False
                    End If

                    If tiffDocument.Pages(0).PageTIFFInfo.XResolution > 300 OrElse _
                        tiffDocument.Pages(0).PageTIFFInfo.YResolution > 300 Then
                        tiffReader.Close()

                        msgError = "La imagen '" & System.IO.Path.GetFileName(nombreFichero) & "' no tiene un formato correcto. La resolución supera los 300 píxels por pulgada."
                        Return False
                    ElseIf tiffDocument.Pages(0).Images(0).Width / tiffDocument.Pages(0).PageTIFFInfo.XResolution > 11.69291338582677 OrElse _
                        tiffDocument.Pages(0).Images(0).Height / tiffDocument.Pages(0).PageTIFFInfo.YResolution > 16.53543307086614 Then
                        tiffReader.Close()

                        msgError = "La imagen '" & System.IO.Path.GetFileName(nombreFichero) & "' no tiene un formato correcto. El tamaño es superior a un DIN-A3."
                        Return False
                    ElseIf Not TiffJpegValido(tiffDocument) Then
                        tiffReader.Close()

                        msgError = "La imagen '" & System.IO.Path.GetFileName(nombreFichero) & "' no tiene un formato correcto. Imposible extraer la imagen."
                        Return False
                    ElseIf Tiff_LZW(contenido) Then
                        tiffReader.Close()

                        msgError = "La imagen '" & System.IO.Path.GetFileName(nombreFichero) & "' no tiene un formato correcto. Es un formato LZW."
                        Return False
                    Else
                        tiffReader.Close()
                        Return True
                    End If
                    Catch
                        ' The reader is closed before rethrowing; the outer Catch then turns the
                        ' exception into the generic format message.
                        tiffReader.Close()
                        Throw
                    End Try
                End Try
            Else
                msgError = "La imagen '" & System.IO.Path.GetFileName(nombreFichero) & "' no tiene un tipo válido."
                Return False
            End If
        Catch
            msgError = "La imagen '" & System.IO.Path.GetFileName(nombreFichero) & "' no tiene un formato correcto."
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only the first page's compression is examined. For the two JPEG compression kinds, the value
    ''' returned by ExtraerJpgs must equal the number of byte arrays it left in the list, or the
    ''' image is treated as not extractable.
    ''' </summary>
    Private Shared Function TiffJpegValido(ByVal tifDocument As Galvelor.GARRATRA.Tiff.TIFFDocument) As Boolean
        If tifDocument.Pages(0).PageTIFFInfo.Compression = TIFFInfo.TIFFCompression.JPEGTIFF_JPEG OrElse _
            tifDocument.Pages(0).PageTIFFInfo.Compression = TIFFInfo.TIFFCompression.JPEGTIFF_OLD Then
            Dim listaJpgs As New List(Of Byte())
            If tifDocument.ExtraerJpgs(listaJpgs) <> listaJpgs.Count Then
                Return False
            Else
                Return True
            End If
        Else
            'El tema de la imagen grande en varias partes solo se da con JPEG
            Return True
        End If
    End Function

    ''' <summary>
    ''' Opens its own reader on the stream and closes it in the Finally, even though Read or the
    ''' page access may throw. Only page 0's compression is compared with LZW.
    ''' </summary>
    Private Shared Function Tiff_LZW(ByVal contenido As IO.Stream) As Boolean
        Dim tiffReader As New Galvelor.GARRATRA.Tiff.TIFFReader(contenido)
        Dim tiffDocumento As Galvelor.GARRATRA.Tiff.TIFFDocument = tiffReader.Read(False)

        Try
            Return (tiffDocumento.Pages(0).PageTIFFInfo.Compression = TIFFInfo.TIFFCompression.LZW)
        Finally
            tiffReader.Close()
        End Try
    End Function

    ''' <summary>
    ''' Only the extension is checked, and the content is never read. When reached through
    ''' ArchivoValido, the extension already matched ".TXT", so this returns True.
    ''' </summary>
    Private Shared Function ValidarFicheroTexto(ByVal nombreFichero As String, ByVal contenido As IO.Stream, ByRef msgError As String) As Boolean
        If System.IO.Path.GetExtension(nombreFichero).ToUpper = ".TXT" Then
            Return True
        Else
            msgError = "El fichero '" & System.IO.Path.GetFileName(nombreFichero) & "' no tiene extensión 'txt'."

            Return False
        End If
    End Function

    Private Shared Function ValidarFicheroPDF(ByVal nombreFichero As String, ByVal contenido As IO.Stream, ByRef msgError As String) As Boolean
        Try
            ' Parsing failures, including damaged files, fall to the Catch and yield the PDF
            ' format message.
            Dim docPDF As New PdfReader(contenido)

            ' Encrypted PDFs are rejected even when they parse correctly.
            If docPDF.IsEncrypted() Then
                msgError = "El fichero '" & System.IO.Path.GetFileName(nombreFichero) & "' tiene algún tipo de cifrado."
                Return False
            End If
            Return True
        Catch
            msgError = "El fichero '" & System.IO.Path.GetFileName(System.IO.Path.GetFileName(nombreFichero)) & "' no tiene un formato correcto de 'PDF'."
            Return False
        End Try
    End Function

    Private Shared Function ValidarFicheroZIP(ByVal nombreFichero As String, ByVal contenido As IO.Stream, ByRef msgError As String) As Boolean
        Try
            If System.IO.Path.GetExtension(nombreFichero).ToUpper <> ".ZIP" Then
                msgError = "El fichero '" & System.IO.Path.GetFileName(nombreFichero) & "' no tiene extensión 'zip'."
                Return False
            Else
                Try
                    ' The archive is fully decompressed in memory only to prove it is readable;
                    ' the result is discarded, and any exception marks the file as not
                    ' decompressible.
                    BradeTo.D2.Utiles.Comprimir.DescomprimirEnMemoria(contenido)
                Catch ex As Exception
                    msgError = "El fichero '" & System.IO.Path.GetFileName(nombreFichero) & "' no se ha podido descomprimir."
                    Return False
                End Try

                ' On success the error text is cleared here; the other validators leave it
                ' unchanged when they accept a file.
                msgError = ""
                Return True
            End If
        Catch
            msgError = "El fichero '" & System.IO.Path.GetFileName(nombreFichero) & "' no tiene un formato correcto de 'ZIP'."
            Return False
        End Try
    End Function


    ''' <summary>
    ''' As with text files, only the extension is checked. Reached through ArchivoValido, it always
    ''' returns True.
    ''' </summary>
    Private Shared Function ValidarFicheroHTML(ByVal nombreFichero As String, ByVal contenido As IO.Stream, ByRef msgError As String) As Boolean
        If System.IO.Path.GetExtension(nombreFichero).ToUpper = ".XHTML" Then
            Return True
        Else
            msgError = "El fichero '" & System.IO.Path.GetFileName(nombreFichero) & "' no tiene extensión 'xhtml'."

            Return False
        End If
    End Function

End Class
