' Sustituto de WSE 1.0 (Microsoft.Web.Services.Security.X509): el almacén de certificados del usuario
' y sus certificados con su clave RSA, tal como los usa 072, sobre el X509Store del sistema (en Mono,
' el almacén de ficheros bajo ~/.mono/certs).
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates

Namespace Microsoft.Web.Services.Security.X509

    Public Class X509CertificateStore
        Private ReadOnly _store As X509Store
        Private _certificados As New X509CertificateCollection

        Private Sub New(ByVal store As X509Store)
            _store = store
        End Sub

        Public Shared Function CurrentUserStore(ByVal storeName As String) As X509CertificateStore
            Return New X509CertificateStore(New X509Store(storeName, StoreLocation.CurrentUser))
        End Function

        Public Function Open() As Boolean
            Return Abrir(OpenFlags.ReadWrite)
        End Function

        Public Function OpenRead() As Boolean
            Return Abrir(OpenFlags.ReadOnly)
        End Function

        Private Function Abrir(ByVal modo As OpenFlags) As Boolean
            _store.Open(modo)
            _certificados = New X509CertificateCollection
            For Each c As X509Certificate2 In _store.Certificates
                _certificados.Add(New X509Certificate(c))
            Next
            Return True
        End Function

        Public Sub Close()
            _store.Close()
        End Sub

        Public ReadOnly Property Certificates As X509CertificateCollection
            Get
                Return _certificados
            End Get
        End Property
    End Class

    Public Class X509CertificateCollection
        Inherits System.Collections.ObjectModel.Collection(Of X509Certificate)
    End Class

    Public Class X509Certificate
        Inherits System.Security.Cryptography.X509Certificates.X509Certificate

        Private ReadOnly _certificado As X509Certificate2

        Public Sub New(ByVal certificado As X509Certificate2)
            MyBase.New(certificado)
            _certificado = certificado
        End Sub

        ''' <summary>
        ''' The private key when the store holds it, otherwise the public one.
        ''' </summary>
        Public ReadOnly Property Key As RSA
            Get
                If _certificado.HasPrivateKey Then Return _certificado.GetRSAPrivateKey()
                Return _certificado.GetRSAPublicKey()
            End Get
        End Property
    End Class

End Namespace
