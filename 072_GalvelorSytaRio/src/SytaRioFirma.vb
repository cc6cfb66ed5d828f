Imports System.Collections
Imports System.IO
Imports iTextSharp
Imports iTextSharp.text.pdf


Imports Microsoft.Web.Services
Imports Microsoft.Web.Services.Security
Imports Microsoft.Web.Services.Security.X509
Imports System.Security
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Xml

Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.PKCS

Imports Org.BouncyCastle.X509
Imports Org.BouncyCastle.Crypto


Imports Org.BouncyCastle.Pkcs
Imports Org.BouncyCastle.X509.Store

Imports Org.BouncyCastle.Asn1.X509
Imports Org.BouncyCastle.Security


Imports Galvelor.SytaRio.EvneniaTimeStamp

''' <summary>
''' Signs PDF documents with iTextSharp using an RSA key and a certificate chain held by the nested
''' EvneniaCert, and reports on signatures already present in a PDF. An EvneniaCert fills its Chain
''' and Akp either from a PKCS#12 file or from a certificate in the current user's My store. A
''' PDFSigner overload hands that EvneniaCert to this object, and FirmaPDFiText reads Akp and Chain
''' to apply a certified signature whose reason, contact and location come from arguments or from a
''' MetaData instance. MetaData keeps its entries in one Shared dictionary, which every
''' FirmaPDFiText overload also passes to the stamper as extra document information. The Verify
''' overloads print each signature's checks to the console against the store's certificates, while
''' ValidaFirmaPdf returns one Boolean judged against the Root stores and six expected issuer
''' values. New leaves myCert unset, so a PDFSigner overload carrying a certificate must run before
''' any FirmaPDFiText call.
''' </summary>
Public Class SytaRioFirma

    ''' <summary>
    ''' Holds signature metadata as named properties over a single Shared dictionary. A value set
    ''' through one instance is therefore visible through every other instance, through Info, and in
    ''' the MoreInfo entries that each FirmaPDFiText overload writes.
    ''' </summary>
    Public Class MetaData

        ''' <summary>
        ''' Shared by the whole process, so replacing it through Info changes what every MetaData
        ''' instance and every later signing call sees.
        ''' </summary>
        Shared _info As New System.util.NullValueDictionary(Of String, String)
        ''' <summary>
        ''' Returns the live dictionary object itself rather than a copy, so edits made by callers
        ''' land directly in the entries later written as MoreInfo.
        ''' </summary>
        Public Shared Property Info() As System.util.INullValueDictionary(Of String, String)
            Get
                Return _info
            End Get

            Set(ByVal value As System.util.INullValueDictionary(Of String, String))
                _info = value
            End Set
        End Property


        ''' <summary>
        ''' Stored under the key Contacte, so the same key and value also end up among the document
        ''' information entries of every file signed afterwards.
        ''' </summary>
        Public Property Contacte() As String
            Get
                Return Info("Contacte")
            End Get
            Set(ByVal value As String)
                Info("Contacte") = value
            End Set
        End Property


        ''' <summary>
        ''' Stored under the key Reason; the path-based FirmaPDFiText also copies this value into
        ''' the signature's own reason field.
        ''' </summary>
        Public Property Reason() As String
            Get
                Return Info("Reason")
            End Get
            Set(ByVal value As String)
                Info("Reason") = value
            End Set
        End Property


        ''' <summary>
        ''' Stored under the key Location; the path-based FirmaPDFiText also copies it into the
        ''' signature appearance.
        ''' </summary>
        Public Property Location() As String
            Get
                Return Info("Location")
            End Get
            Set(ByVal value As String)
                Info("Location") = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the same Shared dictionary object that Info returns, not a snapshot of its
        ''' contents.
        ''' </summary>
        Public Function GetMetada() As System.util.INullValueDictionary(Of String, String)
            Return _info
        End Function

        ''' <summary>
        ''' Empties the Shared dictionary, which removes the values for every instance at once. No
        ''' value is ever assigned to the result, so callers always receive False.
        ''' </summary>
        Public Function clearMetada() As Boolean
            _info.Clear()

        End Function
    End Class


    ''' <summary>
    ''' Signing material that every FirmaPDFiText overload reads through Akp and Chain. It stays
    ''' Nothing until PDFSigner(Cert) or PDFSigner(Cert, md) runs.
    ''' </summary>
    Private myCert As EvneniaCert
    ''' <summary>
    ''' Read only by the path-based FirmaPDFiText, which takes reason, contact and location from it.
    ''' It is set through PDFSigner(md) or PDFSigner(Cert, md).
    ''' </summary>
    Private _metadata As MetaData

    ''' <summary>
    ''' Creates the signer with no certificate and no metadata; both are supplied afterwards through
    ''' the PDFSigner overloads.
    ''' </summary>
    Sub New()

    End Sub

    Sub PDFSigner()
    End Sub

    ''' <summary>
    ''' Replaces the certificate used for signing and leaves any metadata set earlier in place.
    ''' </summary>
    Sub PDFSigner(ByVal Cert As EvneniaCert)
        myCert = Cert
    End Sub
    ''' <summary>
    ''' Sets only the metadata, so a certificate given earlier stays in place.
    ''' </summary>
    Sub PDFSigner(ByVal md As MetaData)
        _metadata = md
    End Sub
    ''' <summary>
    ''' Sets both at once, equivalent to calling the two single-argument overloads one after the
    ''' other.
    ''' </summary>
    Sub PDFSigner(ByVal Cert As EvneniaCert, ByVal md As MetaData)
        myCert = Cert
        _metadata = md
    End Sub

    ''' <summary>
    ''' Opens the current user's My store for reading, takes the certificate at index 0 and exports
    ''' its RSA parameters, private part included, into a local provider. Export with True needs an
    ''' exportable private key; without one the export throws CryptographicException.
    ''' </summary>
    Private Sub GetCertificate()
        Dim rsaKey As New RSACryptoServiceProvider

        Dim myCer As Microsoft.Web.Services.Security.X509.X509Certificate
        Dim CurrentUSerStore As Microsoft.Web.Services.Security.X509.X509CertificateStore
        Dim rsap As System.Security.Cryptography.RSAParameters


        CurrentUSerStore = _
        Microsoft.Web.Services.Security.X509.X509CertificateStore.CurrentUserStore("My")


        CurrentUSerStore.OpenRead()
        myCer = CurrentUSerStore.Certificates(0)
        rsap = myCer.Key.ExportParameters(True)

        rsaKey.ImportParameters(rsap)


    End Sub

    ''' <summary>
    ''' Prints the same signature report as Verify() but always reads the file
    ''' c:\tmp\Signada.out.pdf.
    ''' </summary>
    Private Sub verify2()

        Dim certificates As Microsoft.Web.Services.Security.X509.X509CertificateCollection
        Dim store As Microsoft.Web.Services.Security.X509.X509CertificateStore = _
                   Microsoft.Web.Services.Security.X509.X509CertificateStore.CurrentUserStore("My")

        store.Open()

        certificates = store.Certificates
        Console.Out.WriteLine("Existeixen " & certificates.Count.ToString & " certificats en la Windows certificate store")

        ' carreguem en un array tots els certificats de la store, llavors haurem de cercar amb quin podem desxifrar
        Dim bcertstore As New Org.BouncyCastle.X509.X509CertificateParser
        Dim bcerts As New List(Of Org.BouncyCastle.X509.X509Certificate)

        For Each mSign As Microsoft.Web.Services.Security.X509.X509Certificate In certificates
            Dim cert As Org.BouncyCastle.X509.X509Certificate
            cert = bcertstore.ReadCertificate(mSign.GetRawCertData)
            bcerts.Add(cert)

        Next

        Dim PdfRdrAcroFieldsFile As RandomAccessFileOrArray = Nothing
        Dim PdfRdr As PdfReader = Nothing
        Dim PdfAFields As AcroFields
        Dim firmanames As IList(Of String)

        PdfRdrAcroFieldsFile = _
          New RandomAccessFileOrArray("c:\tmp\Signada.out.pdf")

        PdfRdr = New PdfReader(PdfRdrAcroFieldsFile, Nothing)
        PdfAFields = PdfRdr.AcroFields
        firmanames = PdfAFields.GetSignatureNames

        Dim i As Integer = 0
        For i = 0 To firmanames.Count - 1
            Dim name As String = firmanames.Item(i).ToString

            Console.Out.WriteLine("Nom Signatura : " & name)
            Console.Out.WriteLine("Signatura fima tot el doc: " & _
                         PdfAFields.SignatureCoversWholeDocument(name).ToString)
            Console.Out.WriteLine("Revisió de documento: " & _
             PdfAFields.GetRevision(name).ToString & " de " & _
             PdfAFields.TotalRevisions.ToString)
            Dim pkcs7 As PdfPKCS7 = PdfAFields.VerifySignature(name)
            Dim date1 As Date = pkcs7.SignDate
            Dim certs() As Org.BouncyCastle.X509.X509Certificate = pkcs7.Certificates
            Console.Out.WriteLine("Nom: " & _
                        PdfPKCS7.GetSubjectFields(pkcs7.SigningCertificate) _
                        .GetField("CN"))
            Console.Out.WriteLine("Document modificat: " & (Not pkcs7.Verify).ToString)

            Dim err() As Object = _
              PdfPKCS7.VerifyCertificates(certs, bcerts, _
                                          Nothing, Nothing)

            If err Is Nothing Then Console.Out.WriteLine("Certificat verificat contra la KeyStore") _
            Else Console.Out.WriteLine("Certificat denegat: " & err(1).ToString)


        Next

    End Sub

    ''' <summary>
    ''' Reports on the fixed file c:\prova.out.pdf. For each signature it prints whether it covers
    ''' the whole file, its revision, the signer's CN, whether the signed bytes changed, and whether
    ''' the chain reaches a certificate from the current user's My store. Nothing is returned; all
    ''' results go to the console.
    ''' </summary>
    Sub Verify()

        Dim certificates As Microsoft.Web.Services.Security.X509.X509CertificateCollection
        Dim store As Microsoft.Web.Services.Security.X509.X509CertificateStore = _
                   Microsoft.Web.Services.Security.X509.X509CertificateStore.CurrentUserStore("My")

        ' The whole store is loaded so that every certificate in it can serve as a reference for
        ' the chain check further down.
        store.Open()

        certificates = store.Certificates
        Console.Out.WriteLine("Existeixen " & certificates.Count.ToString & " certificats en la Windows certificate store")

        ' carreguem en un array tots els certificats de la store, llavors haurem de cercar amb quin podem desxifrar
        Dim bcertstore As New Org.BouncyCastle.X509.X509CertificateParser
        ' Each store certificate is re-parsed from its DER bytes into a BouncyCastle certificate,
        ' because PdfPKCS7.VerifyCertificates takes its reference set in that form.
        Dim bcerts As New List(Of Org.BouncyCastle.X509.X509Certificate)

        For Each mSign As Microsoft.Web.Services.Security.X509.X509Certificate In certificates
            Dim cert As Org.BouncyCastle.X509.X509Certificate
            cert = bcertstore.ReadCertificate(mSign.GetRawCertData)
            bcerts.Add(cert)

        Next

        Dim PdfRdrAcroFieldsFile As RandomAccessFileOrArray = Nothing
        Dim PdfRdr As PdfReader = Nothing
        Dim PdfAFields As AcroFields
        Dim firmanames As IList(Of String)

        ' The file is opened with no owner password. The reader then builds the AcroFields that
        ' supply the signature names.
        PdfRdrAcroFieldsFile = _
          New RandomAccessFileOrArray("c:\prova.out.pdf")

        PdfRdr = New PdfReader(PdfRdrAcroFieldsFile, Nothing)
        PdfAFields = PdfRdr.AcroFields
        ' Lists only signature fields that actually carry a signature. When the PDF has none, the
        ' loop below is skipped and only the store count is printed.
        firmanames = PdfAFields.GetSignatureNames

        Dim i As Integer = 0
        For i = 0 To firmanames.Count - 1
            Dim name As String = firmanames.Item(i).ToString

            Console.Out.WriteLine("Nom Signatura : " & name)
            ' Prints False when later revisions were appended after this signature, for example
            ' when a second signature was added on top of it.
            Console.Out.WriteLine("Signatura firma tot el doc: " & _
                         PdfAFields.SignatureCoversWholeDocument(name).ToString)
            ' Prints this signature's revision against the total, for example 1 de 2 for the first
            ' of two incremental signatures.
            Console.Out.WriteLine("Revisió de documento: " & _
             PdfAFields.GetRevision(name).ToString & " de " & _
             PdfAFields.TotalRevisions.ToString)
            ' Parses the signature's PKCS#7 contents; the signing certificate and its embedded
            ' chain used below are read from this object.
            Dim pkcs7 As PdfPKCS7 = PdfAFields.VerifySignature(name)
            Dim date1 As Date = pkcs7.SignDate
            Dim certs() As Org.BouncyCastle.X509.X509Certificate = pkcs7.Certificates
            Console.Out.WriteLine("Nom: " & _
                        PdfPKCS7.GetSubjectFields(pkcs7.SigningCertificate) _
                        .GetField("CN"))
            ' Verify is True when the recomputed digest matches the signed one, so the printed
            ' value is inverted: Document modificat: False means the signed bytes are intact.
            Console.Out.WriteLine("Document modificat: " & (Not pkcs7.Verify).ToString)

            ' No CRLs and no date are given, so the chain is checked against the store
            ' certificates at the current time. Nothing means success; otherwise element 1 holds
            ' the failure message printed below.
            Dim err() As Object = _
              PdfPKCS7.VerifyCertificates(certs, bcerts, _
                                          Nothing, Nothing)

            If err Is Nothing Then Console.Out.WriteLine("Certificat verificat contra la KeyStore") _
            Else Console.Out.WriteLine("Certificat denegat: " & err(1).ToString)


        Next

    End Sub


    ''' <summary>
    ''' Produces the same report as Verify() for a PDF at the caller's path.
    ''' </summary>
    Sub Verify(ByVal pathPDF As String)

        Dim certificates As Microsoft.Web.Services.Security.X509.X509CertificateCollection
        Dim store As Microsoft.Web.Services.Security.X509.X509CertificateStore = _
                   Microsoft.Web.Services.Security.X509.X509CertificateStore.CurrentUserStore("My")

        store.Open()

        certificates = store.Certificates
        Console.Out.WriteLine("Existeixen " & certificates.Count.ToString & " certificats en la Windows certificate store")

        ' carreguem en un array tots els certificats de la store, llavors haurem de cercar amb quin podem desxifrar
        Dim bcertstore As New Org.BouncyCastle.X509.X509CertificateParser
        Dim bcerts As New List(Of Org.BouncyCastle.X509.X509Certificate)

        For Each mSign As Microsoft.Web.Services.Security.X509.X509Certificate In certificates
            Dim cert As Org.BouncyCastle.X509.X509Certificate
            cert = bcertstore.ReadCertificate(mSign.GetRawCertData)
            bcerts.Add(cert)

        Next

        Dim PdfRdrAcroFieldsFile As RandomAccessFileOrArray = Nothing
        Dim PdfRdr As PdfReader = Nothing
        Dim PdfAFields As AcroFields
        Dim firmanames As IList(Of String)

        PdfRdrAcroFieldsFile = _
          New RandomAccessFileOrArray(pathPDF)

        PdfRdr = New PdfReader(PdfRdrAcroFieldsFile, Nothing)
        PdfAFields = PdfRdr.AcroFields
        firmanames = PdfAFields.GetSignatureNames

        Dim i As Integer = 0
        For i = 0 To firmanames.Count - 1
            Dim name As String = firmanames.Item(i).ToString

            Console.Out.WriteLine("Nom Signatura : " & name)
            Console.Out.WriteLine("Signatura firma tot el doc: " & _
                         PdfAFields.SignatureCoversWholeDocument(name).ToString)
            Console.Out.WriteLine("Revisió de documento: " & _
             PdfAFields.GetRevision(name).ToString & " de " & _
             PdfAFields.TotalRevisions.ToString)
            Dim pkcs7 As PdfPKCS7 = PdfAFields.VerifySignature(name)
            Dim date1 As Date = pkcs7.SignDate
            Dim certs() As Org.BouncyCastle.X509.X509Certificate = pkcs7.Certificates
            Console.Out.WriteLine("Nom: " & _
                        PdfPKCS7.GetSubjectFields(pkcs7.SigningCertificate) _
                        .GetField("CN"))
            Console.Out.WriteLine("Document modificat: " & (Not pkcs7.Verify).ToString)

            Dim err() As Object = _
              PdfPKCS7.VerifyCertificates(certs, bcerts, _
                                          Nothing, Nothing)

            If err Is Nothing Then Console.Out.WriteLine("Certificat verificat contra la KeyStore") _
            Else Console.Out.WriteLine("Certificat denegat: " & err(1).ToString)


        Next

    End Sub

    ''' <summary>
    ''' Produces the same report for a PDF held in memory; the stream is read through a
    ''' RandomAccessFileOrArray instead of a file path.
    ''' </summary>
    Sub Verify(ByVal PdfMemStr As MemoryStream)

        Dim certificates As Microsoft.Web.Services.Security.X509.X509CertificateCollection
        Dim store As Microsoft.Web.Services.Security.X509.X509CertificateStore = _
                   Microsoft.Web.Services.Security.X509.X509CertificateStore.CurrentUserStore("My")

        store.Open()

        certificates = store.Certificates
        Console.Out.WriteLine("Existeixen " & certificates.Count.ToString & " certificats en la Windows certificate store")

        ' carreguem en un array tots els certificats de la store, llavors haurem de cercar amb quin podem desxifrar
        Dim bcertstore As New Org.BouncyCastle.X509.X509CertificateParser
        Dim bcerts As New List(Of Org.BouncyCastle.X509.X509Certificate)

        For Each mSign As Microsoft.Web.Services.Security.X509.X509Certificate In certificates
            Dim cert As Org.BouncyCastle.X509.X509Certificate
            cert = bcertstore.ReadCertificate(mSign.GetRawCertData)
            bcerts.Add(cert)

        Next

        Dim PdfRdrAcroFieldsFile As RandomAccessFileOrArray = Nothing
        Dim PdfRdr As PdfReader = Nothing
        Dim PdfAFields As AcroFields
        Dim firmanames As IList(Of String)

        PdfRdrAcroFieldsFile = _
          New RandomAccessFileOrArray(PdfMemStr, False)

        PdfRdr = New PdfReader(PdfRdrAcroFieldsFile, Nothing)
        PdfAFields = PdfRdr.AcroFields
        firmanames = PdfAFields.GetSignatureNames

        Dim i As Integer = 0
        For i = 0 To firmanames.Count - 1
            Dim name As String = firmanames.Item(i).ToString

            Console.Out.WriteLine("Nom Signatura : " & name)
            Console.Out.WriteLine("Signatura firma tot el doc: " & _
                         PdfAFields.SignatureCoversWholeDocument(name).ToString)
            Console.Out.WriteLine("Revisió de documento: " & _
             PdfAFields.GetRevision(name).ToString & " de " & _
             PdfAFields.TotalRevisions.ToString)
            Dim pkcs7 As PdfPKCS7 = PdfAFields.VerifySignature(name)
            Dim date1 As Date = pkcs7.SignDate
            Dim certs() As Org.BouncyCastle.X509.X509Certificate = pkcs7.Certificates
            Console.Out.WriteLine("Nom: " & _
                        PdfPKCS7.GetSubjectFields(pkcs7.SigningCertificate) _
                        .GetField("CN"))
            Console.Out.WriteLine("Document modificat: " & (Not pkcs7.Verify).ToString)

            Dim err() As Object = _
              PdfPKCS7.VerifyCertificates(certs, bcerts, _
                                          Nothing, Nothing)

            If err Is Nothing Then Console.Out.WriteLine("Certificat verificat contra la KeyStore") _
            Else Console.Out.WriteLine("Certificat denegat: " & err(1).ToString)


        Next

    End Sub

    ''' <summary>
    ''' Produces the same report from a reader the caller already opened. No file or stream is
    ''' opened here, and the reader is left open, which FirmaPDFiText(PdfReader, ...) relies on when
    ''' it stamps that same reader next.
    ''' </summary>
    Sub Verify(ByVal PdfRdr As PdfReader)

        Dim certificates As Microsoft.Web.Services.Security.X509.X509CertificateCollection
        Dim store As Microsoft.Web.Services.Security.X509.X509CertificateStore = _
                   Microsoft.Web.Services.Security.X509.X509CertificateStore.CurrentUserStore("My")

        store.Open()

        certificates = store.Certificates
        Console.Out.WriteLine("Existeixen " & certificates.Count.ToString & " certificats en la Windows certificate store")

        ' carreguem en un array tots els certificats de la store, llavors haurem de cercar amb quin podem desxifrar
        Dim bcertstore As New Org.BouncyCastle.X509.X509CertificateParser
        Dim bcerts As New List(Of Org.BouncyCastle.X509.X509Certificate)

        For Each mSign As Microsoft.Web.Services.Security.X509.X509Certificate In certificates
            Dim cert As Org.BouncyCastle.X509.X509Certificate
            cert = bcertstore.ReadCertificate(mSign.GetRawCertData)
            bcerts.Add(cert)

        Next

        Dim PdfAFields As AcroFields
        Dim firmanames As IList(Of String)

        PdfAFields = PdfRdr.AcroFields
        firmanames = PdfAFields.GetSignatureNames

        Dim i As Integer = 0
        For i = 0 To firmanames.Count - 1
            Dim name As String = firmanames.Item(i).ToString

            Console.Out.WriteLine("Nom Signatura : " & name)
            Console.Out.WriteLine("Signatura firma tot el doc: " & _
                         PdfAFields.SignatureCoversWholeDocument(name).ToString)
            Console.Out.WriteLine("Revisió de documento: " & _
             PdfAFields.GetRevision(name).ToString & " de " & _
             PdfAFields.TotalRevisions.ToString)
            Dim pkcs7 As PdfPKCS7 = PdfAFields.VerifySignature(name)
            Dim date1 As Date = pkcs7.SignDate
            Dim certs() As Org.BouncyCastle.X509.X509Certificate = pkcs7.Certificates
            Console.Out.WriteLine("Nom: " & _
                        PdfPKCS7.GetSubjectFields(pkcs7.SigningCertificate) _
                        .GetField("CN"))
            Console.Out.WriteLine("Document modificat: " & (Not pkcs7.Verify).ToString)

            Dim err() As Object = _
              PdfPKCS7.VerifyCertificates(certs, bcerts, _
                                          Nothing, Nothing)

            If err Is Nothing Then Console.Out.WriteLine("Certificat verificat contra la KeyStore") _
            Else Console.Out.WriteLine("Certificat denegat: " & err(1).ToString)


        Next

    End Sub

    ''' <summary>
    ''' Signs the document held by an open reader and returns the signed bytes in a new
    ''' MemoryStream. The signature report is printed first. Then a signing stamper is created over
    ''' the same reader, the key and chain from myCert are applied, the text fields are set, and
    ''' Close writes the signature. Unlike the MemoryStream overload, this one assigns no SignDate.
    ''' </summary>
    Function FirmaPDFiText(ByVal inputPDFRdr As PdfReader, ByVal SigRazon As String, ByVal SigContact _
                            As String, ByVal SigUbicacion As String, ByVal SigVisible As Boolean) As MemoryStream
        ' Created before the Try so that the Catch can close and dispose it when signing fails.
        Dim outputPDF As MemoryStream = New MemoryStream

        Try
            ' A failed check is only printed, so it does not stop signing; an exception thrown
            ' while verifying does stop it, through the Catch below.
            Verify(inputPDFRdr)

            ' Returns a stamper set up for signing. Nothing reaches outputPDF until Close runs.
            Dim PdfStamp As PdfStamper = PdfStamper.CreateSignature(inputPDFRdr, outputPDF, "\"c)
            ' The Shared MetaData dictionary becomes the output's document information, so values
            ' left there by earlier calls also appear in this file.
            PdfStamp.MoreInfo = SytaRioFirma.MetaData.Info


            Dim PdfAppearance As PdfSignatureAppearance
            PdfAppearance = PdfStamp.SignatureAppearance

            ' indiquem la firma en el PDF
            PdfAppearance.SetCrypto(myCert.Akp, myCert.Chain, Nothing, PdfSignatureAppearance.WincerSigned)

            ' damunt informació sobre la firma
            PdfAppearance.Reason = SigRazon
            PdfAppearance.Contact = SigContact
            PdfAppearance.Location = SigUbicacion

            ' visible ?
            If SigVisible Then
                ' The box spans x 100 to 250 and y 800 to 850 points on page 1, giving a visible
                ' signature 150 points wide and 50 high. Without this call the signature has no
                ' visible appearance.
                PdfAppearance.SetVisibleSignature(New iTextSharp.text.Rectangle(100, 800, 250, 850), 1, Nothing)
            End If

            ' no es pot modificar el PDF
            PdfAppearance.CertificationLevel = PdfSignatureAppearance.CERTIFIED_NO_CHANGES_ALLOWED

            ' Close computes and embeds the signature, so every appearance setting, including the
            ' certification level above, must be made before this line. It also closes outputPDF;
            ' a closed MemoryStream still returns its bytes through ToArray.
            PdfStamp.Close()




            Return outputPDF

        Catch ex As Exception

            ' Releases the buffer before rethrowing. Throw without an argument keeps the original
            ' stack trace for the caller.
            If Not outputPDF Is Nothing Then
                outputPDF.Close()
                outputPDF.Dispose()
            End If

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Signs a PDF supplied as a MemoryStream and returns a new stream holding the signed document.
    ''' When verificar is True, the signature report is printed first. A copy of the result is also
    ''' written to firmat.pdf in the user's temp folder, replacing that file on every call.
    ''' </summary>
    Function FirmaPDFiText(ByVal inputPDF As MemoryStream, ByVal SigRazon As String, ByVal SigContact _
                         As String, ByVal SigUbicacion As String, ByVal SigVisible As Boolean, ByVal verificar As Boolean) As MemoryStream
        Dim outputPDF As MemoryStream = New MemoryStream

        Try

            If verificar Then
                Verify(inputPDF)
            End If

            Dim PdfRdrAcroFieldsFile As RandomAccessFileOrArray = Nothing
            Dim PdfRdr As PdfReader = Nothing

            PdfRdrAcroFieldsFile = _
              New RandomAccessFileOrArray(inputPDF, False)

            ' The stamper below signs this fresh reader over the input stream, not the caller's
            ' stream directly.
            PdfRdr = New PdfReader(PdfRdrAcroFieldsFile, Nothing)

            Dim PdfStamp As PdfStamper = PdfStamper.CreateSignature(PdfRdr, outputPDF, "\"c)

            PdfStamp.MoreInfo = SytaRioFirma.MetaData.Info

            Dim PdfAppearance As PdfSignatureAppearance
            PdfAppearance = PdfStamp.SignatureAppearance

            ' indiquem la firma en el PDF
            PdfAppearance.SetCrypto(myCert.Akp, myCert.Chain, Nothing, PdfSignatureAppearance.WincerSigned)

            ' damunt informació sobre la firma
            PdfAppearance.Reason = SigRazon
            PdfAppearance.Contact = SigContact
            PdfAppearance.Location = SigUbicacion
            ' posa la data de la firma
            PdfAppearance.SignDate = DateTime.Now

            ' visible ?
            If SigVisible Then
                ' Uses the same 150 by 50 point box on page 1 as the reader overload.
                PdfAppearance.SetVisibleSignature(New iTextSharp.text.Rectangle(100, 800, 250, 850), 1, Nothing)
            End If

            ' no es pot modificar el PDF
            PdfAppearance.CertificationLevel = PdfSignatureAppearance.CERTIFIED_NO_CHANGES_ALLOWED

            PdfStamp.Close()

            ' ToArray still works after Close has closed the stream, so the temp copy holds the
            ' complete signed bytes.
            System.IO.File.WriteAllBytes(System.IO.Path.Combine(System.IO.Path.GetTempPath(), "firmat.pdf"), outputPDF.ToArray)

            Return outputPDF

        Catch ex As Exception

            If Not outputPDF Is Nothing Then
                outputPDF.Close()
                outputPDF.Dispose()
            End If

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Signs the file at inputPDF, writes the signed bytes to outputPDF and returns 0 on success;
    ''' any failure is rethrown. Reason, contact and location come from _metadata instead of
    ''' arguments, so PDFSigner must have set both a certificate and metadata before this call.
    ''' </summary>
    Function FirmaPDFiText(ByVal inputPDF As String, ByVal outputPDF As String) As Integer

        Try
            Dim msOut As New System.IO.MemoryStream

            Dim PdfRdrAcroFieldsFile As RandomAccessFileOrArray = Nothing
            Dim PdfRdr As PdfReader = Nothing

            PdfRdrAcroFieldsFile = _
              New RandomAccessFileOrArray(inputPDF)

            ' The stamper uses this reader, which reads the input file by path.
            PdfRdr = New PdfReader(PdfRdrAcroFieldsFile, Nothing)

            Dim pdfBytes() As Byte
            pdfBytes = System.IO.File.ReadAllBytes(inputPDF)


            Dim PdfR As New PdfReader(pdfBytes)

            Dim PdfStamp As PdfStamper = PdfStamper.CreateSignature(PdfRdr, msOut, "\"c)
            PdfStamp.MoreInfo = SytaRioFirma.MetaData.Info

            ' now based on demand, change values for signatureAppearance
            Dim PdfAppearance As PdfSignatureAppearance
            PdfAppearance = PdfStamp.SignatureAppearance

            ' indiquem la firma en el PDF
            PdfAppearance.SetVisibleSignature(New iTextSharp.text.Rectangle(100, 200, 50, 250), 1, Nothing)
            ' Appearance properties can be set in any order here because nothing is written until
            ' Close.
            PdfAppearance.CertificationLevel = PdfSignatureAppearance.CERTIFIED_NO_CHANGES_ALLOWED

            ' The signature date is the machine's local time at this moment.
            PdfAppearance.SignDate = DateTime.Now

            ' damunt informació sobre la firma
            PdfAppearance.Reason = _metadata.Reason
            PdfAppearance.Contact = _metadata.Contacte
            PdfAppearance.Location = _metadata.Location

            ' visible?
            PdfAppearance.SetVisibleSignature(New iTextSharp.text.Rectangle(100, 200, 50, 250), 1, Nothing)
            ' SetCrypto comes last in this overload. The order is free as long as it precedes
            ' Close.
            PdfAppearance.SetCrypto(myCert.Akp, myCert.Chain, Nothing, PdfSignatureAppearance.WincerSigned)

            PdfStamp.Close()

            ' WriteAllBytes creates or overwrites outputPDF with the buffered result. If signing
            ' throws earlier, the output file is left untouched.
            System.IO.File.WriteAllBytes(outputPDF, msOut.ToArray)

            Return 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Re-encodes a System.Drawing image as JPEG in memory and wraps those bytes as an iTextSharp
    ''' image. The cast requires the argument to be a Bitmap; any other Image subtype throws
    ''' InvalidCastException.
    ''' </summary>
    Private Function ImageToByte(ByVal byImg As System.Drawing.Image) As iTextSharp.text.Image

        Dim ms As New System.IO.MemoryStream
        Dim bm As System.Drawing.Bitmap
        bm = CType(byImg, System.Drawing.Bitmap)
        bm.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
        Return iTextSharp.text.Image.GetInstance(ms.ToArray)

    End Function

    ''' <summary>
    ''' Holds the material a signature needs: Akp, a BouncyCastle private key, and Chain, with the
    ''' signing certificate at index 0. Each constructor fills them from a different source: a
    ''' PKCS#12 file with its password, the current user's My store searched by an issuer string, or
    ''' a store certificate passed in.
    ''' </summary>
    Public Class EvneniaCert

        ''' <summary>
        ''' Set only by the path and password constructor; every other constructor leaves both as
        ''' empty strings.
        ''' </summary>
        Private _path As String = ""
        Private _password As String = ""

        ''' <summary>
        ''' Private key passed to PdfSignatureAppearance.SetCrypto and to FirmatimeStamp. It stays
        ''' Nothing until a constructor's loader sets it.
        ''' </summary>
        Private _akp As AsymmetricKeyParameter
        ''' <summary>
        ''' Signer certificate first. Store-based loaders put only that single certificate here,
        ''' while the PKCS#12 loader copies the whole chain from the file.
        ''' </summary>
        Private _chain() As Org.BouncyCastle.X509.X509Certificate
        ''' <summary>
        ''' DER bytes of the store certificate, kept by the ProcessaCertDeKeyStore overloads.
        ''' </summary>
        Private _certBytes() As Byte


        ''' <summary>
        ''' Leaves Chain and Akp as Nothing, so this object cannot sign until one of the loaders
        ''' fills them.
        ''' </summary>
        Sub New()

        End Sub

        ''' <summary>
        ''' Looks up the current user's My store by issuer string and uses the first match.
        ''' </summary>
        Sub New(ByVal IdClauPublica As String)
            ProcessaCertDeKeyStore(IdClauPublica)
        End Sub

        ''' <summary>
        ''' Loads the key and chain from the PKCS#12 file immediately, so a wrong path or password
        ''' surfaces as an exception from this constructor.
        ''' </summary>
        Sub New(ByVal cpath As String, ByVal cpassword As String)
            _path = cpath
            _password = cpassword

            processaCert()
        End Sub

        ''' <summary>
        ''' Uses the given store certificate directly; its private key must be exportable.
        ''' </summary>
        Sub New(ByVal certificat As Microsoft.Web.Services.Security.X509.X509Certificate)
            ProcessaCertDeKeyStore(certificat)

        End Sub


        ''' <summary>
        ''' Returns the internal array itself, so changes made through it alter what this object
        ''' signs with.
        ''' </summary>
        Public ReadOnly Property Chain() As Org.BouncyCastle.X509.X509Certificate()
            Get
                Return _chain
            End Get
        End Property

        Public ReadOnly Property Akp() As AsymmetricKeyParameter
            Get
                Return _akp
            End Get
        End Property

        ''' <summary>
        ''' Empty unless the object came from the path and password constructor.
        ''' </summary>
        Public ReadOnly Property Password() As String
            Get
                Return _password
            End Get
        End Property

        Public ReadOnly Property Path() As String
            Get
                Return _path
            End Get

        End Property


        ''' <summary>
        ''' Searches the current user's My store by Subject and puts the matching certificate's
        ''' BouncyCastle form in _chain(0).
        ''' </summary>
        Private Sub ProvaCert(ByVal IdClauPublica As String)
            Dim rsaKey As New RSACryptoServiceProvider
            Dim aliasname As String

            Dim certBC As Org.BouncyCastle.X509.X509Certificate
            Dim chain() As X509CertificateEntry

            Dim tot As X509CertificateEntry

            Dim pkcs12Store As Pkcs12Store

            'Mi Keystore
            Dim i As Integer = 0
            Dim isFound As Boolean = False
            Dim encontro As Integer = 0
            Dim enumerator As IEnumerator
            Dim certificate As Microsoft.Web.Services.Security.X509.X509Certificate = Nothing

            Dim cp As RSAParameters

            Dim CurrentUSerStore As Microsoft.Web.Services.Security.X509.X509CertificateStore
            CurrentUSerStore = _
            Microsoft.Web.Services.Security.X509.X509CertificateStore.CurrentUserStore("My")

            CurrentUSerStore.OpenRead()

            enumerator = CurrentUSerStore.Certificates.GetEnumerator
            ' And evaluates both operands, so MoveNext runs before Not isFound is checked. On a
            ' match, the Exit While ends the loop without that extra call, and encontro holds the
            ' number of certificates passed before the match.
            While enumerator.MoveNext And Not isFound
                certificate = CType(enumerator.Current, Microsoft.Web.Services.Security.X509.X509Certificate)

                If certificate.Subject = IdClauPublica Then
                    isFound = True
                    Exit While
                End If

                encontro = encontro + 1
            End While


            ' False exports only the public modulus and exponent.
            cp = certificate.Key.ExportParameters(False)

            rsaKey.ImportParameters(cp)

            Dim certP As Org.BouncyCastle.X509.X509CertificateParser

            certP = New Org.BouncyCastle.X509.X509CertificateParser
            certBC = certP.ReadCertificate(certificate.GetRawCertData)

            'añadimos el cert público al chain
            ReDim Preserve _chain(0)
            _chain(0) = certBC


            pkcs12Store = New Pkcs12StoreBuilder().Build()


            ' añadimos el certificat al stream pkcs12
            pkcs12Store = New Pkcs12StoreBuilder().Build()
            pkcs12Store.GetCertificate("IdClauPublica")
            aliasname = String.Empty

            tot = New X509CertificateEntry(certBC)
            pkcs12Store.SetCertificateEntry(aliasname, tot)
            pkcs12Store.SetCertificateEntry(rsaKey.CspKeyContainerInfo.UniqueKeyContainerName, tot)

            For Each aliasname In pkcs12Store.Aliases
                If pkcs12Store.IsKeyEntry(aliasname) Then
                    Exit For
                End If
            Next

            ' obtenemos la clave privada pkcs12Store.GetKey(aliasname).Key
            _akp = pkcs12Store.GetKey(aliasname).Key


            'Make certificate chain and add to PDF chain
            chain = pkcs12Store.GetCertificateChain(aliasname)

            ' necesitamos guardar la public key en el chain
            For i = 0 To chain.Length - 1
                ReDim Preserve _chain(i)
                _chain(i) = chain(i).Certificate

            Next

        End Sub

        ''' <summary>
        ''' Uses the System.Security X509Store instead of the WSE store. It keeps in _chain(0) the
        ''' BouncyCastle form of the last certificate whose Subject equals IdClauPublica,
        ''' overwriting earlier matches. Akp is not touched here.
        ''' </summary>
        Private Sub Processa2(ByVal IdClauPublica As String)

            Dim certBC As Org.BouncyCastle.X509.X509Certificate

            Dim store As X509Store
            Dim certs As X509Certificate2Collection
            Dim certificat As X509Certificate2

            Dim certP As Org.BouncyCastle.X509.X509CertificateParser

            'construimos la store desde CurrentUser
            store = New X509Store("MY", StoreLocation.CurrentUser)

            'abrimos la store y buscamos
            store.Open(OpenFlags.OpenExistingOnly)

            Dim myCert As Microsoft.Web.Services.Security.X509.X509Certificate = Nothing

            certs = store.Certificates()
            certP = New Org.BouncyCastle.X509.X509CertificateParser

            Dim listcerts As ArrayList = New ArrayList
            Dim mbyte() As Byte

            For Each certificat In certs
                If certificat.Subject = IdClauPublica Then
                    mbyte = certificat.GetRawCertData()
                    certBC = certP.ReadCertificate(mbyte)
                    listcerts.Add(certBC)

                    'añadimos el cert público al chain
                    ReDim Preserve _chain(0)
                    ' ReDim Preserve _chain(0) creates the array or shrinks it to a single
                    ' element, so a three-certificate chain loaded earlier is cut to one before
                    ' this slot is overwritten.
                    _chain(0) = certBC

                End If

            Next


        End Sub

        ''' <summary>
        ''' Exports the full RSA parameters of the store certificate at index 1, the second in the
        ''' store, into a local provider.
        ''' </summary>
        Private Sub GetCertificate()
            Dim rsaKey As New RSACryptoServiceProvider


            Dim myCer As Microsoft.Web.Services.Security.X509.X509Certificate
            Dim CurrentUSerStore As Microsoft.Web.Services.Security.X509.X509CertificateStore
            Dim rsap As System.Security.Cryptography.RSAParameters


            CurrentUSerStore = _
            Microsoft.Web.Services.Security.X509.X509CertificateStore.CurrentUserStore("My")


            CurrentUSerStore.OpenRead()
            myCer = CurrentUSerStore.Certificates(1)
            rsap = myCer.Key.ExportParameters(True)

            rsaKey.ImportParameters(rsap)


        End Sub

        ''' <summary>
        ''' Finds the first certificate in the current user's My store whose Issuer equals
        ''' IdClauPublica. It stores that certificate's DER bytes, puts it alone in Chain, and
        ''' rebuilds its RSA private key as a BouncyCastle CRT key in Akp. When nothing matches,
        ''' Chain and Akp keep their previous values. A key export failure is rethrown after the
        ''' store has been closed.
        ''' </summary>
        Private Sub ProcessaCertDeKeyStore(ByVal IdClauPublica As String)
            Dim KeyStor As Microsoft.Web.Services.Security.X509.X509CertificateStore = Nothing
            Try

                KeyStor = Microsoft.Web.Services.Security.X509.X509CertificateStore.CurrentUserStore("My")

                Dim myCert As Microsoft.Web.Services.Security.X509.X509Certificate = Nothing

                Dim certP As Org.BouncyCastle.X509.X509CertificateParser

                certP = New Org.BouncyCastle.X509.X509CertificateParser
                Dim encontrado As Boolean = False
                Dim i As Integer = 0
                Dim enumerator As IEnumerator
                KeyStor.Open()

                enumerator = KeyStor.Certificates.GetEnumerator()
                ' Because And evaluates both sides, MoveNext still advances once more after a
                ' match before the loop ends; the matched certificate has already been processed
                ' by then.
                While enumerator.MoveNext And Not encontrado

                    myCert = CType(enumerator.Current, Microsoft.Web.Services.Security.X509.X509Certificate)

                    ' Matches on Issuer, not Subject. ExisteEnKeyStore checks Subject, so the two
                    ' can give different answers for the same string.
                    If myCert.Issuer = IdClauPublica Then
                        encontrado = True
                        ' recuperamos el certificado correcto de la store
                        _certBytes = myCert.GetRawCertData()

                        Dim certBC As Org.BouncyCastle.X509.X509Certificate
                        certBC = certP.ReadCertificate(_certBytes)

                        'añadimos el cert público al chain
                        ReDim Preserve _chain(0)
                        _chain(0) = certBC

                        Dim rsa As New RSACryptoServiceProvider

                        ' True also exports D, P, Q and the CRT values. A key marked
                        ' non-exportable makes this throw CryptographicException.
                        Dim rsap As RSAParameters = myCert.Key.ExportParameters(True)
                        rsa.ImportParameters(rsap)

                        ' Sign 1 reads each big-endian byte array as a positive magnitude, so a
                        ' leading byte with its top bit set is not taken as a negative number.
                        Dim Modulus As Org.BouncyCastle.Math.BigInteger = New Org.BouncyCastle.Math.BigInteger(1, rsap.Modulus)
                        Dim PubExp As Org.BouncyCastle.Math.BigInteger = New Org.BouncyCastle.Math.BigInteger(1, rsap.Exponent)
                        Dim PrivExp As Org.BouncyCastle.Math.BigInteger = New Org.BouncyCastle.Math.BigInteger(1, rsap.D)
                        Dim P As Org.BouncyCastle.Math.BigInteger = New Org.BouncyCastle.Math.BigInteger(1, rsap.P)
                        Dim Q As Org.BouncyCastle.Math.BigInteger = New Org.BouncyCastle.Math.BigInteger(1, rsap.Q)
                        Dim Dp As Org.BouncyCastle.Math.BigInteger = New Org.BouncyCastle.Math.BigInteger(1, rsap.DP)
                        Dim Dq As Org.BouncyCastle.Math.BigInteger = New Org.BouncyCastle.Math.BigInteger(1, rsap.DQ)
                        Dim InverseQ As Org.BouncyCastle.Math.BigInteger = New Org.BouncyCastle.Math.BigInteger(1, rsap.InverseQ)

                        Dim clauPrivada As Org.BouncyCastle.Crypto.Parameters.RsaPrivateCrtKeyParameters

                        ' The CRT form carries every RSAParameters field and is an
                        ' AsymmetricKeyParameter, the type that SetCrypto accepts as the signing
                        ' key.
                        clauPrivada = New Org.BouncyCastle.Crypto.Parameters.RsaPrivateCrtKeyParameters(Modulus, PubExp, PrivExp, P, Q, Dp, Dq, InverseQ)

                        _akp = clauPrivada

                    End If

                End While


            Catch ex As System.Security.Cryptography.CryptographicException
                Throw
            Finally
                ' Runs on both success and failure so the store handle is always released.
                KeyStor.Close()
            End Try



        End Sub

        ''' <summary>
        ''' Applies the same conversion as the string overload, but to a certificate the caller
        ''' already holds, so no store is opened or searched.
        ''' </summary>
        Private Sub ProcessaCertDeKeyStore(ByVal certificat As Microsoft.Web.Services.Security.X509.X509Certificate)

            Try
                Dim certP As Org.BouncyCastle.X509.X509CertificateParser
                certP = New Org.BouncyCastle.X509.X509CertificateParser

                _certBytes = certificat.GetRawCertData()

                Dim certBC As Org.BouncyCastle.X509.X509Certificate
                certBC = certP.ReadCertificate(_certBytes)

                'añadimos el cert público al chain
                ReDim Preserve _chain(0)
                _chain(0) = certBC

                Dim rsa As New RSACryptoServiceProvider

                ' Requires an exportable private key; otherwise CryptographicException is thrown
                ' and rethrown unchanged.
                Dim rsap As RSAParameters = certificat.Key.ExportParameters(True)
                rsa.ImportParameters(rsap)

                Dim Modulus As Org.BouncyCastle.Math.BigInteger = New Org.BouncyCastle.Math.BigInteger(1, rsap.Modulus)
                Dim PubExp As Org.BouncyCastle.Math.BigInteger = New Org.BouncyCastle.Math.BigInteger(1, rsap.Exponent)
                Dim PrivExp As Org.BouncyCastle.Math.BigInteger = New Org.BouncyCastle.Math.BigInteger(1, rsap.D)
                Dim P As Org.BouncyCastle.Math.BigInteger = New Org.BouncyCastle.Math.BigInteger(1, rsap.P)
                Dim Q As Org.BouncyCastle.Math.BigInteger = New Org.BouncyCastle.Math.BigInteger(1, rsap.Q)
                Dim Dp As Org.BouncyCastle.Math.BigInteger = New Org.BouncyCastle.Math.BigInteger(1, rsap.DP)
                Dim Dq As Org.BouncyCastle.Math.BigInteger = New Org.BouncyCastle.Math.BigInteger(1, rsap.DQ)
                Dim InverseQ As Org.BouncyCastle.Math.BigInteger = New Org.BouncyCastle.Math.BigInteger(1, rsap.InverseQ)

                Dim clauPrivada As Org.BouncyCastle.Crypto.Parameters.RsaPrivateCrtKeyParameters

                clauPrivada = New Org.BouncyCastle.Crypto.Parameters.RsaPrivateCrtKeyParameters(Modulus, PubExp, PrivExp, P, Q, Dp, Dq, InverseQ)

                _akp = clauPrivada


            Catch ex As System.Security.Cryptography.CryptographicException
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Returns True when any certificate in the current user's My store has a Subject equal to
        ''' IdClauPublica, and False for an empty store or when nothing matches.
        ''' </summary>
        Public Function ExisteEnKeyStore(ByVal IdClauPublica As String) As Boolean
            Dim KeyStor As Microsoft.Web.Services.Security.X509.X509CertificateStore = Nothing
            Dim encontrado As Boolean = False
            Try

                KeyStor = Microsoft.Web.Services.Security.X509.X509CertificateStore.CurrentUserStore("My")

                Dim myCert As Microsoft.Web.Services.Security.X509.X509Certificate = Nothing

                Dim certP As Org.BouncyCastle.X509.X509CertificateParser

                certP = New Org.BouncyCastle.X509.X509CertificateParser

                Dim i As Integer = 0
                Dim enumerator As IEnumerator
                KeyStor.Open()

                enumerator = KeyStor.Certificates.GetEnumerator()
                ' The loop ends after the first match because encontrado is tested on each pass.
                While enumerator.MoveNext And Not encontrado

                    myCert = CType(enumerator.Current, Microsoft.Web.Services.Security.X509.X509Certificate)

                    If myCert.Subject = IdClauPublica Then
                        encontrado = True
                    End If

                End While
                Return (encontrado)

            Catch ex As System.Security.Cryptography.CryptographicException
                Throw
            Finally
                ' Closes the store whether the search succeeded or threw.
                KeyStor.Close()
            End Try
        End Function

        ''' <summary>
        ''' Returns True when at least one signature in the PDF bytes passes three checks together.
        ''' The signed bytes must be unchanged, the chain must verify against the Root stores at the
        ''' signature's own date, and the issuer values must match the six expected strings in
        ''' order. BuildisOK is only ever set to True, so one passing signature is enough, and a PDF
        ''' without signatures returns False. Progress is printed to the console as in Verify.
        ''' </summary>
        Public Function ValidaFirmaPdf(ByVal memstream As Byte(), ByVal Id_C As String, ByVal Id_O As String, ByVal Id_L As String, ByVal Id_OU As String, ByVal Id_OU2 As String, ByVal Id_OU3 As String) As Boolean

            Dim BuildisOK As Boolean = False
            Try


                Dim PdfR As New PdfReader(memstream)


                Dim PdfAFields As AcroFields
                Dim firmanames As IList(Of String)

                PdfAFields = PdfR.AcroFields
                firmanames = PdfAFields.GetSignatureNames

                ' carreguem els certificats de confiança (Root) de l'usuari i de la màquina, contra els quals es verifica la cadena
                Dim bcerts As New List(Of Org.BouncyCastle.X509.X509Certificate)
                ' Reference roots come from both the user's and the machine's Root stores, so a
                ' root present in either location is accepted.
                For Each ubicacio As StoreLocation In {StoreLocation.CurrentUser, StoreLocation.LocalMachine}
                    Dim store As New X509Store(StoreName.Root, ubicacio)
                    store.Open(OpenFlags.ReadOnly)
                    For Each certificat As X509Certificate2 In store.Certificates
                        ' Each root is re-parsed from DER into BouncyCastle form for
                        ' VerifyCertificates.
                        bcerts.Add(New Org.BouncyCastle.X509.X509CertificateParser().ReadCertificate(certificat.RawData))
                    Next
                    store.Close()
                Next

                Dim i As Integer = 0
                For i = 0 To firmanames.Count - 1
                    Dim name As String = firmanames.Item(i).ToString

                    Console.Out.WriteLine("Nom Signatura : " & name)
                    Console.Out.WriteLine("Signatura firma tot el doc: " & _
                                 PdfAFields.SignatureCoversWholeDocument(name).ToString)
                    Console.Out.WriteLine("Revisió de documento: " & _
                     PdfAFields.GetRevision(name).ToString & " de " & _
                     PdfAFields.TotalRevisions.ToString)
                    Dim pkcs7 As PdfPKCS7 = PdfAFields.VerifySignature(name)
                    ' Values of the signer's issuer distinguished name, in the order they appear
                    ' in the name. Each value's position decides which expected argument it is
                    ' compared with.
                    Dim CertsRevocatList As IList(Of String) = pkcs7.SigningCertificate.IssuerDN.GetValueList
                    Dim Certslist As System.Collections.IEnumerator

                    Certslist = CertsRevocatList.GetEnumerator

                    ' A bound of 6 gives seven slots, 0 to 6, and only the first six are compared
                    ' below.
                    Dim ArrayRevocada(6) As String
                    Dim indice As Integer = 0
                    ' Copies values by position: an issuer with six values fills indexes 0 to 5 in
                    ' name order, and a seventh value lands at index 6, which is never compared.
                    While Certslist.MoveNext
                        ArrayRevocada.SetValue(DirectCast(Certslist.Current, String), indice)
                        indice = indice + 1
                    End While

                    ' AndAlso short-circuits, so the chain and name checks run only when the
                    ' digest matches. Passing SignDate checks validity at signing time rather than
                    ' now. An issuer with fewer than six values leaves Nothing in the trailing
                    ' slots, and VB string comparison treats Nothing as equal to an empty string,
                    ' so an empty expected argument matches a missing value.
                    If pkcs7.Verify() AndAlso _
                    PdfPKCS7.VerifyCertificates(pkcs7.Certificates, bcerts, Nothing, pkcs7.SignDate) Is Nothing AndAlso _
                    (Id_C = ArrayRevocada(0)) AndAlso _
                    (Id_O = ArrayRevocada(1)) AndAlso _
                    (Id_L = ArrayRevocada(2)) AndAlso _
                    (Id_OU = ArrayRevocada(3)) AndAlso _
                    (Id_OU2 = ArrayRevocada(4)) AndAlso _
                    (Id_OU3 = ArrayRevocada(5)) Then

                        BuildisOK = True

                    End If
                Next

                Return BuildisOK

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Passes this object's Chain and Akp, the input and output paths, the visibility flag and
        ''' the server URL to UtilsFirma.FirmaPdfVerisign, so the object must already hold a loaded
        ''' key.
        ''' </summary>
        Public Sub FirmatimeStamp(ByVal PdfEntrada As String, ByVal pdfSortida As String, _
                                  ByVal signaturaVisible As Boolean, ByVal UrlServidor As String)

            Dim myUtils As New SytaRio.EvneniaTimeStamp.UtilsFirma()
            myUtils.FirmaPdfVerisign(Me.Chain, Me.Akp, PdfEntrada, pdfSortida, signaturaVisible, UrlServidor)

        End Sub

        ' llegir un certificat com a stream - a tenir en compte
        Private Shared Sub LlegirCert()
            ' Shows the currently valid certificates from the current user's My store in a
            ' selection dialog. For each chosen certificate it prints details and opens it in the
            ' system certificate viewer.
            Try

                Dim store As X509Store = New X509Store("MY", StoreLocation.CurrentUser)
                store.Open(OpenFlags.OpenExistingOnly)

                'Find the certificate we'll use to sign
                Dim FullCertCollection As X509Certificate2Collection = store.Certificates
                ' FindByTimeValid with DateTime.Now keeps only certificates whose validity period
                ' includes this moment. False returns those matches even when their chain does not
                ' validate.
                Dim fcCollection As X509Certificate2Collection = FullCertCollection.Find(X509FindType.FindByTimeValid, DateTime.Now, False)
                Dim scollection As X509Certificate2Collection = X509Certificate2UI.SelectFromCollection(fcCollection, "Test Certificate Select", "Select a certificate from the following list to get information on that certificate", X509SelectionFlag.MultiSelection)
                Console.WriteLine("Number of certificates: {0}{1}", scollection.Count, Environment.NewLine)
                Dim x509 As X509Certificate2
                Dim s As Byte()

                For Each x509 In scollection
                    s = x509.RawData
                    Console.WriteLine("Content Type: {0}{1}", X509Certificate2.GetCertContentType(s), Environment.NewLine)
                    Console.WriteLine("Friendly Name: {0}{1}", x509.FriendlyName, Environment.NewLine)
                    Console.WriteLine("Certificate Verified?: {0}{1}", x509.Verify(), Environment.NewLine)
                    Console.WriteLine("Simple Name: {0}{1}", x509.GetNameInfo(X509NameType.SimpleName, True), Environment.NewLine)
                    Console.WriteLine("Signature Algorithm: {0}{1}", x509.SignatureAlgorithm.FriendlyName, Environment.NewLine)
                    Console.WriteLine("Private Key: {0}{1}", x509.PrivateKey.ToXmlString(False), Environment.NewLine)
                    Console.WriteLine("Public Key: {0}{1}", x509.PublicKey.Key.ToXmlString(False), Environment.NewLine)
                    Console.WriteLine("Certificate Archived?: {0}{1}", x509.Archived, Environment.NewLine)
                    Console.WriteLine("Length of Raw Data: {0}{1}", x509.RawData.Length, Environment.NewLine)
                    X509Certificate2UI.DisplayCertificate(x509)
                    ' Reset releases the certificate's resources once it has been shown.
                    x509.Reset()
                Next
                store.Close()
            Catch e As CryptographicException
                ' A CryptographicException from the store or from any certificate stops the
                ' listing and prints a single message.
                Console.WriteLine("Information could not be written out for this certificate.")
            End Try

        End Sub

        ' Funció que processa el certificat que cal utilitzar per firmar el pdf
        ' s'ha de fer seguint estandards ISO. en funció del tipus de certificat utilitzarem un mètode o un altre

        Private Sub processaCert()
            ' Loads the PKCS#12 file at _path with _password and takes the first alias that holds
            ' a private key. That key goes into Akp, and the alias's certificate chain is copied
            ' into Chain. This runs during construction, so the path and password must be valid
            ' then.
            Dim aliasname As String = String.Empty

            Dim pkcs12Store As Pkcs12Store = New Pkcs12StoreBuilder().Build()
            Dim chain() As X509CertificateEntry

            ' Opened read-only; FileMode.Open throws if the file does not exist.
            Dim fis1 As Stream = New System.IO.FileStream(_path, FileMode.Open, FileAccess.Read)
            ' A wrong password makes Load throw, and the exception propagates out of the
            ' constructor.
            pkcs12Store.Load(fis1, _password.ToCharArray)

            ' This will find the first key.
            For Each aliasname In pkcs12Store.Aliases

                ' Exit For stops on the first alias that carries a private key, and aliasname then
                ' names it for GetKey and GetCertificateChain.
                If pkcs12Store.IsKeyEntry(aliasname) Then
                    Exit For
                End If
            Next

            ' obtenemx privatekey, el certificat 
            _akp = pkcs12Store.GetKey(aliasname).Key

            'Make certificate chain and add to PDF chain
            chain = pkcs12Store.GetCertificateChain(aliasname)

            ' necesitamos guardar la public key en el chain
            For i As Object = 0 To chain.Length - 1
                ' ReDim Preserve grows the array by one element on each pass while keeping earlier
                ' entries. For a three-certificate chain the array is sized 1, then 2, then 3,
                ' with the signer at index 0.
                ReDim Preserve _chain(i)
                _chain(i) = chain(i).Certificate

            Next

        End Sub

        ''' <summary>
        ''' Has an empty body, so calling it does nothing.
        ''' </summary>
        Public Sub GetAParameters()


        End Sub

    End Class


End Class
