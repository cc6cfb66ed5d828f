' Sustituto de la librería com.renterix (lectura ASN.1 de certificados y sellos de tiempo), que no se
' puede obtener. Lee con BouncyCastle el certificado del firmante de una firma PKCS#7 (o un
' certificado X.509 suelto) y la hora de un sello de tiempo RFC 3161.
Imports Org.BouncyCastle.Cms
Imports Org.BouncyCastle.Tsp
Imports Org.BouncyCastle.X509

Namespace com.renterix

    Public Class ASN1CertificateX509
        Private _certificado As X509Certificate

        ''' <summary>Acepta un certificado o una firma PKCS#7; de ésta toma el certificado del firmante.</summary>
        Public Sub DecodeBase64(ByVal DatosB64 As String)
            Dim datos As Byte() = Convert.FromBase64String(DatosB64)
            Try
                Dim firma As New CmsSignedData(datos)
                For Each firmante As SignerInformation In firma.GetSignerInfos().GetSigners()
                    For Each cert As X509Certificate In firma.GetCertificates().EnumerateMatches(firmante.SignerID)
                        _certificado = cert
                        Return
                    Next
                Next
            Catch ex As CmsException
                _certificado = New X509CertificateParser().ReadCertificate(datos)
            End Try
        End Sub

        ''' <summary>Huella SHA-1 del certificado en hexadecimal mayúsculas (como X509Certificate2.GetCertHashString).</summary>
        Public Function GetCertHash() As String
            Return Org.BouncyCastle.Utilities.Encoders.Hex.ToHexString(Org.BouncyCastle.Security.DigestUtilities.CalculateDigest("SHA1", _certificado.GetEncoded())).ToUpperInvariant()
        End Function
    End Class

    Public Class ASN1TimeStampToken
        Private _token As TimeStampToken

        Public Sub DecodeBase64(ByVal DatosB64 As String)
            _token = New TimeStampToken(New CmsSignedData(Convert.FromBase64String(DatosB64)))
        End Sub

        ''' <summary>Hora del sello en UTC, como yyyyMMddHHmmss.</summary>
        Public Function GetGenTime() As String
            Return _token.TimeStampInfo.GenTime.ToUniversalTime.ToString("yyyyMMddHHmmss")
        End Function
    End Class

End Namespace
