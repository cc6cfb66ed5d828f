Imports iTextSharp.text.pdf

Namespace EvneniaTimeStamp

    ''' <summary>
    ''' Signatura de PDF amb segell de temps d'un servidor RFC 3161.
    ''' </summary>
    Public Class UtilsFirma

        ''' <summary>
        ''' Signs PdfEntrada into pdfSortida with the VeriSign filter and a detached PKCS#7 that
        ''' carries a time-stamp token from the TSA at UrlServidor. A visible signature goes on page
        ''' 1 at the rectangle FirmaPDFiText uses.
        ''' </summary>
        Public Sub FirmaPdfVerisign(ByVal chain As Org.BouncyCastle.X509.X509Certificate(), ByVal akp As Org.BouncyCastle.Crypto.AsymmetricKeyParameter,
                                    ByVal PdfEntrada As String, ByVal pdfSortida As String, ByVal signaturaVisible As Boolean, ByVal UrlServidor As String)

            Dim tsc As New TsaClientBouncyCastle(UrlServidor)
            Dim reader As New PdfReader(PdfEntrada)

            Using sortida As New System.IO.FileStream(pdfSortida, System.IO.FileMode.Create)
                Dim stamper As PdfStamper = PdfStamper.CreateSignature(reader, sortida, "\"c)
                Dim sap As PdfSignatureAppearance = stamper.SignatureAppearance
                sap.SetCrypto(Nothing, chain, Nothing, PdfSignatureAppearance.VerisignSigned)
                sap.SignDate = DateTime.Now
                If signaturaVisible Then
                    sap.SetVisibleSignature(New iTextSharp.text.Rectangle(100, 800, 250, 850), 1, Nothing)
                End If

                Dim dic As New PdfSignature(PdfName.VerisignPpkvs, PdfName.AdbePkcs7Detached)
                dic.Date = New PdfDate(sap.SignDate)
                dic.Name = PdfPkcs7.GetSubjectFields(chain(0)).GetField("CN")
                sap.CryptoDictionary = dic

                ' Room for the PKCS#7 with the token, written as hex in /Contents.
                Dim reserva As Integer = 8192 + tsc.GetTokenSizeEstimate()
                Dim exclusions As New System.util.NullValueDictionary(Of PdfName, Integer)
                exclusions(PdfName.Contents) = reserva * 2 + 2
                sap.PreClose(exclusions)

                ' The range stream ends its reads with -1 rather than 0.
                Dim rang As System.IO.Stream = sap.RangeStream
                Dim dades As New System.IO.MemoryStream
                Dim bloc(8191) As Byte
                Dim llegits As Integer = rang.Read(bloc, 0, bloc.Length)
                While llegits > 0
                    dades.Write(bloc, 0, llegits)
                    llegits = rang.Read(bloc, 0, bloc.Length)
                End While
                Dim hash As Byte() = Org.BouncyCastle.Security.DigestUtilities.CalculateDigest("SHA256", dades.ToArray)

                Dim sgn As New PdfPkcs7(akp, chain, Nothing, "SHA256", False)
                Dim atributs As Byte() = sgn.GetAuthenticatedAttributeBytes(hash, sap.SignDate, Nothing)
                sgn.Update(atributs, 0, atributs.Length)
                Dim pkcs7 As Byte() = sgn.GetEncodedPkcs7(hash, sap.SignDate, tsc, Nothing)

                Dim contingut(reserva - 1) As Byte
                Array.Copy(pkcs7, contingut, pkcs7.Length)
                Dim dic2 As New PdfDictionary
                dic2.Put(PdfName.Contents, New PdfString(contingut).SetHexWriting(True))
                sap.Close(dic2)
            End Using

        End Sub

    End Class

End Namespace
