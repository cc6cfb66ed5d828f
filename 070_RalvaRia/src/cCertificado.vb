''' <summary>
''' Wraps one certificate from the current user's personal store, holding its subject, issuer,
''' serial number, display name, a localized description and the X509Certificate2 itself.
''' ObtenerListaCertificados reads the store and builds one instance per date-valid certificate,
''' sorted through CompareTo by full subject. Each Seleccionar method rebuilds that list, takes the
''' first entry matching its key and copies that entry's fields into the calling instance through
''' AsignaValoresCertificado. A selection therefore depends on the store contents at call time, and
''' a False result leaves the instance unchanged.
''' </summary>
Friend Class cCertificado
    Implements IComparable

    ''' <summary>
    ''' One-based position of the certificate in the store's enumeration order, set before sorting,
    ''' so it need not match its index in the sorted list.
    ''' </summary>
    Private _codigo As Integer
    ''' <summary>
    ''' Holds the full Subject distinguished name, not just the CN value; the bare CN goes into
    ''' _nombre.
    ''' </summary>
    Private _cn As String
    Private _issuer As String
    Private _serialnumber As String
    Private _nombre As String
    Private _descripciondetallada As String
    Private _Certificate2 As System.Security.Cryptography.X509Certificates.X509Certificate2

    Public Property Codigo As Integer
        Get
            Return _codigo
        End Get
        Set(value As Integer)
            _codigo = value
        End Set
    End Property

    Public Property CN As String
        Get
            Return _cn
        End Get
        Set(value As String)
            _cn = value
        End Set
    End Property

    Public Property Issuer As String
        Get
            Return _issuer
        End Get
        Set(value As String)
            _issuer = value
        End Set
    End Property

    Public Property SerialNumber As String
        Get
            Return _serialnumber
        End Get
        Set(value As String)
            _serialnumber = value
        End Set
    End Property

    Public Property Nombre As String
        Get
            Return _nombre
        End Get
        Set(value As String)
            _nombre = value
        End Set
    End Property

    Public Property DescripcionDetallada As String
        Get
            Return _descripciondetallada
        End Get
        Set(value As String)
            _descripciondetallada = value
        End Set
    End Property

    Public Property Certificate2 As System.Security.Cryptography.X509Certificates.X509Certificate2
        Get
            Return _Certificate2
        End Get
        Set(value As System.Security.Cryptography.X509Certificates.X509Certificate2)
            _Certificate2 = value
        End Set
    End Property

    ''' <summary>
    ''' Orders instances by the full Subject string so List.Sort arranges certificates by subject.
    ''' An argument that is not a cCertificado makes DirectCast throw. For example, subjects "CN=B"
    ''' and "CN=A" compare as 1, so "CN=A" sorts first.
    ''' </summary>
    Private Function ICompare_CompareTo(elOtro As Object) As Integer Implements IComparable.CompareTo
        Dim EstaInstancia As cCertificado
        EstaInstancia = DirectCast(elOtro, cCertificado)

        If Me.CN > EstaInstancia.CN Then
            Return 1
        ElseIf Me.CN < EstaInstancia.CN Then
            Return -1
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Looks up a certificate by the code ObtenerListaCertificados gave it. Codes are renumbered on
    ''' every read, so a code is only meaningful against the same store contents.
    ''' </summary>
    Public Function SeleccionarCertificadoPorCodigo(pCodigo As Integer) As Boolean
        Dim ListaCertificados As List(Of cCertificado)
        ' The new instance only serves to call ObtenerListaCertificados and is then reused as the
        ' loop variable; Me receives the values.
        Dim oCertificado As New cCertificado
        ListaCertificados = oCertificado.ObtenerListaCertificados()
        For Each oCertificado In ListaCertificados
            If oCertificado.Codigo = pCodigo Then
                AsignaValoresCertificado(oCertificado)
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Matches against the full Subject string held in CN, not the bare common name, and takes the
    ''' first match.
    ''' </summary>
    Public Function SeleccionarCertificadoPorCN(ByVal pCN As String) As Boolean
        Dim ListaCertificados As List(Of cCertificado)
        Dim oCertificado As New cCertificado
        ListaCertificados = oCertificado.ObtenerListaCertificados()
        For Each oCertificado In ListaCertificados
            If oCertificado.CN = pCN Then
                AsignaValoresCertificado(oCertificado)
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Both issuer and serial number must match; together they identify a certificate within its
    ''' issuing authority.
    ''' </summary>
    Public Function SeleccionarCertificadoPorIssuerYSerialNumber(ByVal pIssuer As String, ByVal pSerialNumber As String) As Boolean
        Dim ListaCertificados As List(Of cCertificado)
        Dim oCertificado As New cCertificado
        ListaCertificados = oCertificado.ObtenerListaCertificados()
        For Each oCertificado In ListaCertificados
            If oCertificado.Issuer = pIssuer And oCertificado.SerialNumber = pSerialNumber Then
                AsignaValoresCertificado(oCertificado)
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Compares the given text with GetCertHashString, the certificate's hexadecimal thumbprint, so
    ''' the caller must pass it in that same text form.
    ''' </summary>
    Public Function SeleccionarCertificadoPorHash(ByVal Hash As String) As Boolean
        Dim ListaCertificados As List(Of cCertificado)
        Dim oCertificado As New cCertificado
        ListaCertificados = oCertificado.ObtenerListaCertificados()
        For Each oCertificado In ListaCertificados
            If oCertificado.Certificate2.GetCertHashString = Hash Then
                AsignaValoresCertificado(oCertificado)
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Copies the matched entry into Me. The X509Certificate2 reference is shared with the entry,
    ''' not duplicated.
    ''' </summary>
    Private Sub AsignaValoresCertificado(ByVal elemento As cCertificado)
        _codigo = elemento.Codigo
        _cn = elemento.CN
        _issuer = elemento.Issuer
        _serialnumber = elemento.SerialNumber
        _nombre = elemento.Nombre
        _Certificate2 = elemento.Certificate2
    End Sub

    Public Function NO_UTILIZADA_ObtenerListaCertificadosCorpmeeFirma() As List(Of cCertificado)
        Return Nothing
    End Function

    ''' <summary>
    ''' Extracts one attribute value from a distinguished name. It finds the first occurrence of the
    ''' indicator and collects characters up to a comma, a null character or the end of the text.
    ''' For "CN=Example, O=Org" with "CN=", InStr returns 1, IniPos starts at 4 and the result is
    ''' "Example". If the indicator is absent, the result is an empty string.
    ''' </summary>
    Private Function ObtenerElementoCertificado(CERTIFICADO As String, IndicadorElemento As String) As String
        Try

            Dim tmpCad As String
            Dim Pos, IniPos As Integer

            tmpCad = ""

            Pos = InStr(1, CERTIFICADO, IndicadorElemento)
            If Pos > 0 Then
                IniPos = Pos + Len(IndicadorElemento)
                ' Mid is one-based, so IniPos runs from just past the indicator to
                ' Len(CERTIFICADO). The length test comes first so Mid is never read past the end.
                Do Until IniPos > Len(CERTIFICADO) OrElse Mid(CERTIFICADO, IniPos, 1) = "," OrElse Asc(Mid(CERTIFICADO, IniPos, 1)) = 0
                    tmpCad = tmpCad & Mid(CERTIFICADO, IniPos, 1)
                    IniPos = IniPos + 1
                Loop
            End If

            ObtenerElementoCertificado = tmpCad
        Catch ex As Exception
            ' Any failure yields an empty string, so a malformed subject leaves Nombre and the
            ' description blank instead of aborting the listing.
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Lists certificates from the personal store (StoreName.My) whose dates cover the current time. With
    ''' validOnly False, FindByTimeValid checks dates only, not the chain or revocation.
    ''' OpenExistingOnly makes a missing store fail instead of creating it, and any error returns
    ''' the list collected so far, possibly empty.
    ''' </summary>
    Public Function ObtenerListaCertificados() As List(Of cCertificado)
        Dim ListaCertificados As List(Of cCertificado)
        Dim oTmpCertificado As cCertificado

        Dim X509Store As System.Security.Cryptography.X509Certificates.X509Store
        Dim x509ColCerts As System.Security.Cryptography.X509Certificates.X509Certificate2Collection
        Dim x509Cert As System.Security.Cryptography.X509Certificates.X509Certificate2
        Dim IdxCertificado As Integer

        ' The list is created before the Try so that both Catch branches can return whatever was
        ' collected before the failure.
        ListaCertificados = New List(Of cCertificado)

        IdxCertificado = 0

        Try

            X509Store = New System.Security.Cryptography.X509Certificates.X509Store(System.Security.Cryptography.X509Certificates.StoreName.My, System.Security.Cryptography.X509Certificates.StoreLocation.CurrentUser)
            ' OpenExistingOnly keeps the open from creating a personal store that does not exist;
            ' a missing store raises an exception, which yields an empty list.
            X509Store.Open(Security.Cryptography.X509Certificates.OpenFlags.OpenExistingOnly)

            ' Fecha de hoy.
            ' Cogemos todos los certificados del Store de "CERTIFICADOS PERSONALES" del Usuario Actual. 
            x509ColCerts = X509Store.Certificates.Find(System.Security.Cryptography.X509Certificates.X509FindType.FindByTimeValid, DateTime.Now, False)
            X509Store.Close()

            IdxCertificado = 0
            ' Codes are assigned in the collection's order: the first certificate gets 1, the
            ' second 2, and so on.
            For Each x509Cert In x509ColCerts
                oTmpCertificado = New cCertificado
                IdxCertificado = IdxCertificado + 1
                oTmpCertificado.Codigo = IdxCertificado
                oTmpCertificado.CN = x509Cert.Subject
                oTmpCertificado.Issuer = x509Cert.Issuer
                oTmpCertificado.SerialNumber = x509Cert.SerialNumber

                ' The display name is the CN attribute parsed from the subject; an empty string if
                ' the subject has no "CN=".
                oTmpCertificado.Nombre = ObtenerElementoCertificado(x509Cert.Subject, "CN=")

                Dim TextoDescripcion As String
                ' Builds a four-line localized text, each line ending in NewLine: issued to,
                ' issued by, serial number, and the validity range from the effective and
                ' expiration date strings.
                TextoDescripcion = MGeneral.Idioma.ObtenerMensaje(RalvaRia.cIdioma.enumMensajes.EmitidoPara, ObtenerElementoCertificado(x509Cert.Subject, "CN=")) & System.Environment.NewLine
                TextoDescripcion = TextoDescripcion & MGeneral.Idioma.ObtenerMensaje(RalvaRia.cIdioma.enumMensajes.EmitidoPor, x509Cert.Issuer) & System.Environment.NewLine
                TextoDescripcion = TextoDescripcion & MGeneral.Idioma.ObtenerMensaje(RalvaRia.cIdioma.enumMensajes.NumeroDeSerie, x509Cert.SerialNumber) & System.Environment.NewLine
                TextoDescripcion = TextoDescripcion & MGeneral.Idioma.ObtenerMensaje(RalvaRia.cIdioma.enumMensajes.ValidoDesdeHasta, x509Cert.GetEffectiveDateString, x509Cert.GetExpirationDateString) & System.Environment.NewLine
                oTmpCertificado.DescripcionDetallada = TextoDescripcion
                oTmpCertificado.Certificate2 = x509Cert
                ListaCertificados.Add(oTmpCertificado)
            Next

            X509Store.Close()

            ' Sort uses the IComparable implementation above, so the returned list is in subject
            ' order, not code order.
            ListaCertificados.Sort()

            Return ListaCertificados

        Catch ex As System.Security.Cryptography.CryptographicException
            ' Store and certificate errors are not raised to callers; an empty list then makes
            ' every Seleccionar method return False.
            Return ListaCertificados
        Catch ex1 As Exception
            Return ListaCertificados
        End Try

    End Function

End Class
