' Stamps a logo image and one line of text onto the first page of a PDF held in memory and returns
' the new PDF bytes. Both functions follow the same path: read the source bytes with a PdfReader,
' attach a PdfStamper that writes to a MemoryStream, convert pixel measures to PDF points using
' the supplied DPI, draw the text and then the image inside an optional content layer on page 1's
' over content, and close the stamper before reading the stream. One function takes explicit pixel
' positions; the other centres the logo and text as a block across the page width at a given
' height above the bottom edge.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO

Public Class EvneniaAfegirCapaSegell

    Dim pdfMS As MemoryStream
    Dim docPdf As iTextSharp.text.Document
    Dim CBPdf As PdfContentByte
    Dim CapaSegell As PdfLayer
    Dim wtr As PdfWriter


#Region "AFEGIR LOGOTIP"

    ''' <summary>
    ''' Afegir un fitxer d'imatge que contindrà el logo que s'ha d'inserir al fitxer pdf que es vol firmar
    ''' </summary>
    ''' <param name="PdfByContent">Array de bytes del pdf origen</param>
    ''' <param name="bytesImatgeLogo">Array de bytes que constitueix la imatge logo formatada que s'inserirà en el fitxer de sortida</param>
    ''' <param name="Xdpi">Dpis en la X que farem servir per calcular la posició del logo al document pdf</param>
    ''' <param name="Ydpi">Dpis en la Y que farem servir per calcular la posició del logo al document pdf</param>
    ''' <param name="ImgPosX">Posició de la imatge logo a inserir dins del pdf</param>
    ''' <param name="ImgPosY">Posició de la imatge logo a inserir dins del pdf</param>
    ''' <param name="Text">Text que s'inserirà al document pdf</param>
    ''' <param name="MidaFont">Mida del Text que s'inserirà al document pdf</param>
    ''' <param name="FontText">Tipus de font (Utils.eTipusFont) del text a insertar al document pdf</param>
    ''' <param name="textEsNegreta">Indica si el text és en negreta (True) o no (False)</param>
    ''' <param name="TextPosX">Posició inicial on s'inserirà el Text al pdf</param>
    ''' <param name="TextPosY">Posició inicial on s'inserirà el Text al pdf</param>
    Public Function AfegirLogoIText(ByVal PdfByContent() As Byte, _
                                    ByVal bytesImatgeLogo() As Byte, _
                                    ByVal Xdpi As Integer, _
                                    ByVal Ydpi As Integer, _
                                    ByVal ImgPosX As Integer, _
                                    ByVal ImgPosY As Integer, _
                                    ByVal Text As String, _
                                    ByVal MidaFont As Integer, _
                                    ByVal FontText As Utils.eTipusFont, _
                                    ByVal textEsNegreta As Boolean, _
                                    ByVal TextPosX As Integer, _
                                    ByVal TextPosY As Integer) As Byte()

        ' The Catch only rethrows, so any failure in reading the PDF, decoding the image or
        ' creating the font reaches the caller unchanged.
        Try
            Dim ReaderPrincipal As PdfReader
            Dim StamperPrincipal As PdfStamper
            Dim MSFrontal As MemoryStream
            Dim OverContent As PdfContentByte
            Dim fitxerImatgeLogo As Image


            ReaderPrincipal = New PdfReader(PdfByContent)

            MSFrontal = New MemoryStream()
            MSFrontal.SetLength(0)

            ' The stamper copies the source document into MSFrontal, but the finished file is only
            ' written there when the stamper is closed.
            StamperPrincipal = New PdfStamper(ReaderPrincipal, MSFrontal)

            OverContent = StamperPrincipal.GetOverContent(1) 'Aplicam el logo a la pàgina 1 del fitxer pdf

            fitxerImatgeLogo = Image.GetInstance(bytesImatgeLogo)

            ' Pixel coordinates become PDF points (1/72 inch): ImgPosX 300 at Xdpi 150 is 2
            ' inches, so posX = 144. The result is rounded into an Integer, so an Xdpi or Ydpi of
            ' zero gives an infinite value that throws an OverflowException.
            Dim posX As Integer = ImgPosX / Xdpi * 72.0!
            Dim posY As Integer = ImgPosY / Ydpi * 72.0!

            ' The image is fitted into the box it would fill when printed at the given DPI; for
            ' example, 300 by 150 pixels at 150 dpi becomes 144 by 72 points.
            fitxerImatgeLogo.ScaleToFit(fitxerImatgeLogo.Width / Xdpi * 72.0!, fitxerImatgeLogo.Height / Ydpi * 72.0!)
            fitxerImatgeLogo.SetAbsolutePosition(posX, posY)


            Dim Font As BaseFont = Nothing
            ' Arial maps to the standard Helvetica font. None of the three fonts is embedded, and
            ' text is encoded as CP1252. Any FontText value outside these three cases leaves Font
            ' as Nothing.
            Select Case FontText
                Case Utils.eTipusFont.Arial
                    If textEsNegreta = True Then
                        Font = BaseFont.CreateFont(BaseFont.HELVETICA_BOLD, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    Else
                        Font = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    End If
                Case Utils.eTipusFont.Courier
                    If textEsNegreta = True Then
                        Font = BaseFont.CreateFont(BaseFont.COURIER_BOLD, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    Else
                        Font = BaseFont.CreateFont(BaseFont.COURIER, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    End If
                Case Utils.eTipusFont.TimesNewRoman
                    If textEsNegreta = True Then
                        Font = BaseFont.CreateFont(BaseFont.TIMES_BOLD, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    Else
                        Font = BaseFont.CreateFont(BaseFont.TIMES_ROMAN, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    End If
            End Select

            Dim PWr As PdfWriter = StamperPrincipal.Writer

            Dim plCapaSegell As PdfLayer
            Dim CBAmpli As PdfContentByte
            Dim posicioXText As Integer
            Dim posicioYText As Integer

            ' Everything drawn between BeginLayer and EndLayer belongs to this optional content
            ' group, which PDF viewers can show or hide as a layer named "Logo de la Signatura".
            plCapaSegell = New PdfLayer("Logo de la Signatura", PWr)
            CBAmpli = StamperPrincipal.GetOverContent(1)

            CBAmpli.BeginLayer(plCapaSegell)
            CBAmpli.SaveState()

            CBAmpli.BeginText()
            ' Text positions use the same pixel-to-point conversion as the image. Because the PDF
            ' origin is the bottom-left corner, TextPosY counts upward from the bottom of the
            ' page.
            posicioXText = TextPosX / Xdpi * 72.0!
            posicioYText = TextPosY / Ydpi * 72.0!
            CBAmpli.MoveText(posicioXText, posicioYText)
            CBAmpli.SetFontAndSize(Font, MidaFont)
            CBAmpli.ShowText(Text)
            CBAmpli.EndText()

            ' The image is added after the text, so the logo is painted on top wherever the two
            ' overlap. This inner SaveState/RestoreState pair brackets only the image drawing.
            CBAmpli.SaveState()
            CBAmpli.AddImage(fitxerImatgeLogo)
            CBAmpli.RestoreState()

            ' This matches the outer SaveState made before the text, so saves and restores are
            ' balanced before the layer ends.
            CBAmpli.RestoreState()
            CBAmpli.EndLayer()
            CBAmpli.Stroke()

            ' Closing the stamper writes the complete PDF into MSFrontal, so this call must come
            ' before ToArray.
            StamperPrincipal.Close()

            Return MSFrontal.ToArray


        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Stamps the page the same way as AfegirLogoIText, but computes the positions itself. The logo
    ''' and the text to its right are centred as a block across page 1's width, and the logo's
    ''' bottom edge sits distanciaFons points above the page bottom.
    ''' </summary>
    Public Function AfegirLogoITextCentrat(ByVal PdfByContent() As Byte, _
                                        ByVal bytesImatgeLogo() As Byte, _
                                        ByVal Xdpi As Integer, _
                                        ByVal Ydpi As Integer, _
                                        ByVal Text As String, _
                                        ByVal MidaFont As Integer, _
                                        ByVal FontText As Utils.eTipusFont, _
                                        ByVal textEsNegreta As Boolean, _
                                        ByVal distanciaFons As Integer) As Byte()

        Try


            Dim ReaderPrincipal As PdfReader
            Dim StamperPrincipal As PdfStamper
            Dim MSFrontal As MemoryStream
            Dim OverContent As PdfContentByte
            Dim fitxerImatgeLogo As Image
            Dim textAmple As Integer
            Dim textAlt As Integer
            Dim xInici As Integer
            Dim yInici As Integer
            Dim XPosTextSegell As Integer
            Dim YPosTextSegell As Integer
            Dim midesFitxerOriginal As System.Drawing.Size
            Dim psizeLong As System.Drawing.Size

            ReaderPrincipal = New PdfReader(PdfByContent)

            MSFrontal = New MemoryStream()
            MSFrontal.SetLength(0)

            StamperPrincipal = New PdfStamper(ReaderPrincipal, MSFrontal)

            OverContent = StamperPrincipal.GetOverContent(1)

            fitxerImatgeLogo = Image.GetInstance(bytesImatgeLogo)


            ' This is the same pixel-to-point fit as in AfegirLogoIText. The layout below
            ' recomputes the scaled size from Width and Height instead of reading it back from the
            ' image.
            fitxerImatgeLogo.ScaleToFit(fitxerImatgeLogo.Width * 72.0! / Xdpi, fitxerImatgeLogo.Height * 72.0! / Ydpi)

            'Obtenir el tamany del Text que s'ha d'inserir
            psizeLong = Utils.ObtenirLongitudText(FontText, MidaFont, textEsNegreta, Text, Xdpi)

            ' Page 1's size is requested with 72 as the last argument, and its Width is then
            ' compared directly with point values.
            midesFitxerOriginal = Utils.ObtenirAmpleAltPagina(PdfByContent, 1, 72)

            ' The block's left edge is half the space left after the text and logo widths. For
            ' example, a 612-point page, 200-point text and a 144-point logo give (612 - 200 -
            ' 144) / 2 = 134. If the block is wider than the page, the result is clamped to 0 and
            ' the block starts at the left edge.
            If (((midesFitxerOriginal.Width - psizeLong.Width) - (fitxerImatgeLogo.Width * 72.0! / Xdpi)) / 2.0! < 0) Then
                xInici = 0
            Else
                xInici = (midesFitxerOriginal.Width - psizeLong.Width - fitxerImatgeLogo.Width * 72.0! / Xdpi) / 2.0!
            End If

            ' distanciaFons is used directly as points with no DPI conversion, unlike the pixel
            ' positions in AfegirLogoIText.
            YPosTextSegell = distanciaFons
            ' The text starts 5 points to the right of the logo. Continuing the example, 5 + 134 +
            ' 144 = 283.
            XPosTextSegell = 5 + xInici + (fitxerImatgeLogo.Width * 72.0! / Xdpi)
            ' The text is centred vertically against the logo. With a 72-point-high logo,
            ' 12-point-high text and distanciaFons 40, the result is 40 + (72 - 12) / 2 = 70.
            yInici = distanciaFons + ((fitxerImatgeLogo.Height * 72.0! / Ydpi - psizeLong.Height) / 2.0!)

            fitxerImatgeLogo.SetAbsolutePosition(xInici, YPosTextSegell)

            Dim Font As BaseFont = Nothing
            Select Case FontText
                Case Utils.eTipusFont.Arial
                    If textEsNegreta = True Then
                        Font = BaseFont.CreateFont(BaseFont.HELVETICA_BOLD, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    Else
                        Font = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    End If
                Case Utils.eTipusFont.Courier
                    If textEsNegreta = True Then
                        Font = BaseFont.CreateFont(BaseFont.COURIER_BOLD, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    Else
                        Font = BaseFont.CreateFont(BaseFont.COURIER, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    End If
                Case Utils.eTipusFont.TimesNewRoman
                    If textEsNegreta = True Then
                        Font = BaseFont.CreateFont(BaseFont.TIMES_BOLD, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    Else
                        Font = BaseFont.CreateFont(BaseFont.TIMES_ROMAN, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    End If
            End Select

            Dim PWr As PdfWriter = StamperPrincipal.Writer

            Dim plCapaSegell As PdfLayer
            Dim CBAmpli As PdfContentByte

            plCapaSegell = New PdfLayer("Logo de la Signatura", PWr)
            CBAmpli = StamperPrincipal.GetOverContent(1)

            CBAmpli.BeginLayer(plCapaSegell)
            CBAmpli.SaveState()

            CBAmpli.BeginText()
            ' MoveText at the start of a text block is measured from the page origin, so these
            ' values act as absolute page coordinates.
            CBAmpli.MoveText(XPosTextSegell, yInici)
            CBAmpli.SetFontAndSize(Font, MidaFont)
            CBAmpli.ShowText(Text)
            CBAmpli.EndText()

            CBAmpli.SaveState()
            CBAmpli.AddImage(fitxerImatgeLogo)
            CBAmpli.RestoreState()

            CBAmpli.RestoreState()
            CBAmpli.EndLayer()
            CBAmpli.Stroke()

            ' As in AfegirLogoIText, Close must run before ToArray so that the returned bytes
            ' contain the stamped page.
            StamperPrincipal.Close()

            Return MSFrontal.ToArray


        Catch ex As Exception
            Throw
        End Try
    End Function



#End Region


End Class
