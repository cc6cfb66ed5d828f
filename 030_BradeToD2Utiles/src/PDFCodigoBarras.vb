Imports ZXing
Imports System.Collections.Generic
Imports iTextSharp.text.pdf
Imports System.Runtime.InteropServices
Imports Galvelor.GARRATRA.PDF.PdfImage

Public Class PDFCodigoBarras

    Private Const LONGITUD_MD5 As Integer = 26
    Private Const LONGITUD_SHA256 As Integer = 44

    ''' <summary>
    ''' Dada una instancia de System.Drawing.Image (supuetamente de un pdf) busca
    ''' si está contenida en un codigo 2D (QR) la información de la huella 
    ''' </summary>
    ''' <param name="img">Imagen del PDF</param>
    ''' <returns></returns>
    Private Shared Function ExisteHuella(ByVal img As System.Drawing.Image) As Boolean

        Dim mainSurface As System.Drawing.Bitmap = Nothing
        Try
            ' Decoding works on a copy of the image, which is disposed in Finally even when
            ' decoding throws.
            mainSurface = New System.Drawing.Bitmap(img)
            Dim reader = New BarcodeReader()
            reader.AutoRotate = True
            reader.TryInverted = True
            reader.Options = New ZXing.Common.DecodingOptions()
            reader.Options.TryHarder = True
            reader.Options.PossibleFormats = New List(Of BarcodeFormat)
            ' Only QR codes are searched. Rotation, inverted colours and the slower TryHarder mode
            ' widen detection at the cost of speed.
            reader.Options.PossibleFormats.Add(ZXing.BarcodeFormat.QR_CODE)

            ' Este código lee varios barcodes
            Dim resultados() As ZXing.Result = reader.DecodeMultiple(mainSurface)
            If resultados IsNot Nothing Then
                For Each result In resultados
                    Dim huella As String = result.Text
                    ' A fingerprint is recognised by text length alone: 26 or 27, or 44 or 45
                    ' characters. The content is not inspected, and the first matching QR code
                    ' ends the search.
                    If huella.Length = LONGITUD_MD5 Or huella.Length = 27 Or result.Text.Length = LONGITUD_SHA256 Or huella.Length = 45 Then
                        Return True
                    End If
                Next result
            End If

        Catch ex As Exception
            'then exception occurred 
        Finally
            If mainSurface IsNot Nothing Then
                mainSurface.Dispose()
            End If
        End Try

        ' Also reached when decoding throws, so a failure is treated as no fingerprint.
        Return False
    End Function

    ''' <summary>
    ''' Dada una ruta a un PDF fiera o no
    ''' </summary>
    ''' <param name="pdf">Ruta del PDF que se desea analizar</param>
    ''' <returns>True o false en funcion de si esta firmado o no</returns>
    Public Shared Function PdfFirmado(ByVal pdf As String) As Boolean
        Dim estaFirmado As Boolean = False
        Dim reader As PdfReader = Nothing
        Dim acroFields As AcroFields
        Dim nombreFirma As String

        Try
            reader = New PdfReader(pdf)
            acroFields = reader.AcroFields
            ' Buscamos en todas las firmas del pdf, hay con nombre y sin nombre asi que...
            For Each nombreFirma In acroFields.GetSignatureNames()
                estaFirmado = True
            Next
        Catch e As Exception
            'no hay firma o no se ha podido saber si hay o no
        Finally
            If reader IsNot Nothing Then
                reader.Close()
            End If
        End Try
        Return estaFirmado
    End Function

    Public Shared Function HuellaEnPDF(ByVal pdf As String) As Boolean
        Dim pdfReader As PdfReader
        Dim nPagina As Integer
        Dim imgs As List(Of System.Drawing.Image)

        Try
            pdfReader = New PdfReader(pdf)
        Catch ex As Exception
            Return False
        End Try

        ' Pages are numbered from 1. An error on one page skips only that page, and the first
        ' fingerprint found ends the scan.
        Try
        For nPagina = 1 To pdfReader.NumberOfPages
            imgs = Nothing
            Try
                imgs = ExtraccionImagenes.ExtraerImagenesPagina(pdfReader.GetPageN(nPagina), pdfReader)
                For Each img In imgs
                    If ExisteHuella(img) Then
                        Return True
                    End If
                Next
            Catch ex As Exception
                ' No muestro el error.
            Finally
                If imgs IsNot Nothing Then
                    For Each img In imgs
                        img.Dispose()
                    Next
                End If
            End Try

        Next
        Finally
            pdfReader.Close()
        End Try

        Return False
    End Function

End Class
