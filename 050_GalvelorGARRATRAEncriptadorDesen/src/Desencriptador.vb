Imports System.Security.Cryptography
Imports System.Text
Imports System.IO
Imports System.Security.Cryptography.Pkcs
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Permissions

Public Class Desencriptador
    'Para gestionar todos los certificados de multiclave en el almacen de certificados
    Private arrCertificats As New List(Of clsCertificats)
    Private x509Store As New X509Store("My", StoreLocation.CurrentUser)

    'GESTIÓN DE CERTIFICADOS MULTICLAVE EN EL ALMACEN DE CERTIFICADOS
    'Función a llamar para cargar los certificados de multiclave que estan en la ruta  
    '********************************************************************************************

    Public Sub CarregarCertificats(ByVal strPathCertificats As String, ByVal strClavePrivada As String)
        Try
            'Inicializamos el array de certificados en caso de que ya tuviese datos
            '*********************************************************
            arrCertificats.Clear()

            'Comprobaciones
            '*********************************************************
            If Len(Path.GetFileName(strPathCertificats)) > 0 AndAlso Not File.Exists(strPathCertificats) Then
                Throw New Exception("El sistema no puede hallar el archivo de clave privada '" & strPathCertificats & "'")
            End If

            Dim arCerts() As String
            If Len(Path.GetFileName(strPathCertificats)) > 0 Then
                ReDim arCerts(0)
                arCerts(0) = strPathCertificats
            Else
                Dim strRuta As String = Path.GetDirectoryName(strPathCertificats)
                If Len(strRuta) = 0 Then strRuta = strPathCertificats
                If Not strRuta.EndsWith("\") Then strRuta &= "\"
                arCerts = System.IO.Directory.GetFiles(strRuta, "*.pfx")
            End If

            If arCerts.Length = 0 Then
                Throw New Exception("El directorio '" & strPathCertificats & "' no contiene ningún certificado.")
            End If

            'Carga de los certificados pfx que hay en la ruta dada
            '*********************************************************
            For Each cert As String In arCerts
                CarregarCertificat(cert, strClavePrivada, False, "")
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    'Modifica el campo clave de los certificados de multiclave que estan en la ruta
    '********************************************************************************************

    Public Sub ModificarClaveMultiple(ByVal strPathCertificats As String, ByVal strClavePrivada As String, ByVal strNuevaClavePrivada As String)
        Try
            'Inicializamos el array de certificados en caso de que ya tuviese datos
            '*********************************************************
            arrCertificats.Clear()

            'Comprobaciones
            '*********************************************************
            If Len(Path.GetFileName(strPathCertificats)) > 0 AndAlso Not File.Exists(strPathCertificats) Then
                Throw New Exception("El sistema no puede hallar el archivo de clave privada '" & strPathCertificats & "'")
            End If

            Dim arCerts() As String
            If Len(Path.GetFileName(strPathCertificats)) > 0 Then
                ReDim arCerts(0)
                arCerts(0) = strPathCertificats
            Else
                Dim strRuta As String = Path.GetDirectoryName(strPathCertificats)
                If Len(strRuta) = 0 Then strRuta = strPathCertificats
                If Not strRuta.EndsWith("\") Then strRuta &= "\"
                arCerts = System.IO.Directory.GetFiles(strRuta, "*.pfx")
            End If

            If arCerts.Length = 0 Then
                Throw New Exception("El directorio '" & strPathCertificats & "' no contiene ningún certificado.")
            End If

            'Carga de los certificados pfx que hay en la ruta dada
            '*********************************************************
            For Each cert As String In arCerts
                CarregarCertificat(cert, strClavePrivada, True, strNuevaClavePrivada)
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    'Carrega el certificado pasado para almacenarlo en el array
    'Si modificarClave=true modifica la clave del pfx por la strNuevaClavePrivada
    '********************************************************************************************

    Private Sub CarregarCertificat(ByVal strPathCertificat As String, ByVal strClavePrivada As String, ByVal modificarClave As Boolean, ByVal strNuevaClavePrivada As String)
        Try
            Dim rawData As Byte() = File.ReadAllBytes(strPathCertificat)
            Dim Cert As New System.Security.Cryptography.X509Certificates.X509Certificate2(strPathCertificat, strClavePrivada, X509KeyStorageFlags.Exportable)

            'Si hay que modificar la clave del pfx
            '***********************************************************
            If modificarClave Then
                My.Computer.FileSystem.WriteAllBytes(strPathCertificat, Cert.Export(X509ContentType.Pfx, strNuevaClavePrivada), False)
                strClavePrivada = strNuevaClavePrivada
            End If

            'Creamos el objeto certificado de tipo clsCertificats
            '***********************************************************
            Dim objCertif As New clsCertificats
            objCertif.Certificat = My.Computer.FileSystem.ReadAllBytes(strPathCertificat)
            objCertif.PKs = strClavePrivada
            arrCertificats.Add(objCertif)
            objCertif = Nothing

        Catch ex As Exception
            Throw
        End Try
    End Sub

    'Carga todos los certificados del Array de clsCertificats en el almacen de certificados
    '********************************************************************************************

    Private Sub CarregarCertificatsSTORE()
        Dim X509Cert As X509Certificate2

        x509Store.Open(OpenFlags.ReadWrite)

        'Crear el objeto CMS
        '*****************************
        Dim CMSDec As New EnvelopedCms

        'Agregar los Certificados al objeto CMS y al alamacen de certificados
        '***********************************************************************
        Dim oEnum As IEnumerator = CType(arrCertificats.GetEnumerator(), IEnumerator)
        While oEnum.MoveNext()
            Dim objCertif As New clsCertificats

            objCertif = CType(oEnum.Current, clsCertificats)

            X509Cert = New X509Certificate2(objCertif.Certificat, objCertif.PKs)

            x509Store.Add(X509Cert)

            'Se agrega al objeto CMS
            '*****************************
            CMSDec.Certificates.Add(X509Cert)
        End While
    End Sub

    'Descarga todos los certificados del Array de clsCertificats en el almacen de certificados
    '********************************************************************************************

    Private Sub DesCarregarCertificatsSTORE()
        Dim X509Cert As X509Certificate2

        Try
            x509Store.Open(OpenFlags.ReadWrite)

            'Quita los Certificados del alamacen de certificados
            '***********************************************************************
            Dim oEnum As IEnumerator = CType(arrCertificats.GetEnumerator(), IEnumerator)
            While oEnum.MoveNext()
                Dim objCertif As New clsCertificats

                objCertif = CType(oEnum.Current, clsCertificats)

                X509Cert = New X509Certificate2(objCertif.Certificat, objCertif.PKs)

                x509Store.Remove(X509Cert)
            End While

        Catch ex As Exception
            Throw New CryptographicException(ex.Message)
        Finally
            x509Store.Close()
        End Try
    End Sub

    Public Sub desencriptarArchivoNuevo_RSA_AES(ByVal strArchivoOrigen As String, ByVal strArchivoDestino As String)
        Dim noEncontrado As Boolean = True

        Try
            'CARGAR LOS CERTIFICADOS EN EL ALMACEN DEL SISTEMA OPERATIVO
            CarregarCertificatsSTORE()

            'LEER EL ARCHIVO
            Dim strArchivo() As Byte = File.ReadAllBytes(strArchivoOrigen)

            Dim Desencriptado As New Boolean
            Desencriptado = False

            Dim X509Cert As X509Certificate2

            'Nos movemos por el almacen de certificados a la bÚsqueda de certificados de Clave Privada
            'para intentar desencriptar el simétrico
            Dim X509CertEnum As System.Collections.IEnumerator = x509Store.Certificates.GetEnumerator

            Dim AES As New RijndaelManaged

            'Objeto que almacenará el simétrico desencriptado
            Dim memoryStreamDecrypted As System.IO.MemoryStream = Nothing

            'Objeto que encriptará
            Dim CryptoStreamDecrypted As CryptoStream = Nothing

            Dim bytesDecrypted As Byte() = Nothing
            Dim arCMSContent(255) As Byte
            Dim arCMSdecMessage As Byte()
            If strArchivo.Length >= 256 Then
                Array.Copy(strArchivo, 0, arCMSContent, 0, 256)
            Else
                Throw New Exception("El tamaño del fichero no es válido")
            End If

            Dim varErr As Int32 = 0
            Do While X509CertEnum.MoveNext                  'Mientras que el array 'X509CertEnum' tenga certificados en el array que se están leyendo
                Dim numBytes As Integer = 0
                X509Cert = DirectCast(X509CertEnum.Current, X509Certificate2)          'Que X509Cert tenga el valor del certificado que se está leyendo

                If X509Cert.HasPrivateKey Then

                    'Inicio del try con CryptoStreamDecrypted
                    '-----------------------------------------------------------------------
                    Try

                        'Desencriptar el simétrico, que contiene la clave AES
                        '-----------------------------------------------------------------------
                        Dim bytesClaveAES As Byte() = CType(X509Cert.PrivateKey, RSACryptoServiceProvider).Decrypt(arCMSContent, True)

                        'Separamos la claveAES de la IV
                        '-----------------------------------------------------------------------
                        Dim key256 As Byte() = New Byte(31) {}
                        Dim initVector16 As Byte() = New Byte(15) {}
                        Array.Copy(bytesClaveAES, 0, key256, 0, 32)
                        Array.Copy(bytesClaveAES, 32, initVector16, 0, 16)

                        'Creamos el desencriptador
                        '-----------------------------------------------------------------------
                        Dim UnEncryptor As ICryptoTransform = AES.CreateDecryptor(key256, initVector16)

                        'Separamos el bloque AES del mensaje CMS
                        '-----------------------------------------------------------------------
                        arCMSdecMessage = New Byte(strArchivo.Length - 256 - 1) {}
                        bytesDecrypted = New Byte(arCMSdecMessage.Length) {}
                        Array.Copy(strArchivo, 256, arCMSdecMessage, 0, strArchivo.Length - 256)

                        'Realizamos la desencriptación y extraemos el texto plano del mensaje CMS
                        '-----------------------------------------------------------------------
                        memoryStreamDecrypted = New System.IO.MemoryStream(arCMSdecMessage)
                        CryptoStreamDecrypted = New CryptoStream(memoryStreamDecrypted, UnEncryptor, CryptoStreamMode.Read)
                        numBytes = CryptoStreamDecrypted.Read(bytesDecrypted, 0, bytesDecrypted.Length)

                        Desencriptado = True
                    Catch
                        Desencriptado = False
                    Finally
                        If memoryStreamDecrypted IsNot Nothing Then
                            memoryStreamDecrypted.Close()
                        End If
                        If CryptoStreamDecrypted IsNot Nothing Then
                            CryptoStreamDecrypted.Close()
                        End If
                    End Try
                    'Fin del try con CryptoStreamDecrypted
                    '-----------------------------------------------------------------------

                    'Grabar el archivo si se ha desencriptado con este certificado
                    '-----------------------------------------------------------------------
                    If Desencriptado AndAlso numBytes > 0 Then
                        'Grabarlo en el archivo destino, sólo los bytes descifrados
                        ReDim Preserve bytesDecrypted(numBytes - 1)
                        File.WriteAllBytes(strArchivoDestino, bytesDecrypted)
                        noEncontrado = False
                        Exit Do
                    End If
                End If
            Loop
            If noEncontrado Then
                Throw New CryptographicException("RSA_AES: no se ha encontrado ningún archivo de clave Privada válido.")
            End If
        Catch ex As Exception
            Throw
        Finally
            DesCarregarCertificatsSTORE()
        End Try
    End Sub

    Public Sub desencriptarArchivoBDERSA(ByVal strArchivoOrigen As String, ByVal strArchivoDestino As String)
        Dim noEncontrado As Boolean = True

        Try
            'Cargar los certificados en el almacen del Sistema Operativo
            CarregarCertificatsSTORE()

            'Leer el archivo
            Dim strArchivo() As Byte = My.Computer.FileSystem.ReadAllBytes(strArchivoOrigen)

            Dim Desencriptado As New Boolean
            Desencriptado = False

            Dim X509Cert As X509Certificate2

            'Recorrer el almacen de certificados para probar con cada Certificado a desencriptar el Archivo
            Dim X509CertEnum As System.Collections.IEnumerator = x509Store.Certificates.GetEnumerator

            Do While X509CertEnum.MoveNext
                Try
                    X509Cert = DirectCast(X509CertEnum.Current, X509Certificate2)

                    'Crear el Objeto CMS
                    Dim CMSDec As New EnvelopedCms

                    'Agregar el Certificado al objeto CMS
                    CMSDec.Certificates.Add(X509Cert)

                    'Codificar el Archivo recuperado
                    CMSDec.Decode(strArchivo)

                    Try

                        'Intentar desencriptar el Archivo
                        CMSDec.Decrypt()

                        Desencriptado = True

                    Catch

                        Desencriptado = False

                    End Try

                    'Grabar el archivo si se ha desencriptado con este certificado
                    If Desencriptado AndAlso CMSDec.ContentInfo.Content.Length > 0 Then
                        'Grabarlo en el archivo destino
                        My.Computer.FileSystem.WriteAllBytes(strArchivoDestino, CMSDec.ContentInfo.Content, False)
                        noEncontrado = False

                        Exit Do

                    End If

                Catch ex As Exception
                    Throw New CryptographicException(ex.Message)

                End Try
            Loop
            If noEncontrado Then
                Throw New CryptographicException("No se ha encontrado ningún archivo de clave Privada válido.")
            End If

        Catch ex As Exception
            Throw New CryptographicException(ex.Message)

        Finally
            DesCarregarCertificatsSTORE()
        End Try
    End Sub
    Private Sub desencriptarArchivoBDERSA(ByVal strArchivoOrigen As String, ByVal strArchivoDestino As String,
                                   ByVal strArchivoClavePrivada As String, ByVal strClaveParaPrivada As String)
        If Not File.Exists(strArchivoOrigen) Then
            Throw New Exception("El sistema no puede hallar el archivo origen '" & strArchivoOrigen & "'")
        End If
        If Len(strArchivoDestino) = 0 Then
            Throw New Exception("No se ha especificado el archivo destino")
        End If
        If Len(Path.GetFileName(strArchivoClavePrivada)) > 0 AndAlso Not File.Exists(strArchivoClavePrivada) Then
            Throw New Exception("El sistema no puede hallar el archivo de clave privada '" & strArchivoClavePrivada & "'")
        End If

        Dim arClaves() As String
        If Len(Path.GetFileName(strArchivoClavePrivada)) > 0 Then
            ReDim arClaves(0)
            arClaves(0) = strArchivoClavePrivada
        Else
            Dim strRuta As String = Path.GetDirectoryName(strArchivoClavePrivada)
            If Len(strRuta) = 0 Then strRuta = strArchivoClavePrivada
            If Not strRuta.EndsWith("\") Then strRuta &= "\"
            arClaves = System.IO.Directory.GetFiles(strRuta, "*.pfx")
        End If

        If arClaves.Length = 0 Then
            Throw New Exception("El sistema no puede hallar el archivo de clave privada.")
        End If

        Dim arBytesArchivoOrigen() As Byte = My.Computer.FileSystem.ReadAllBytes(strArchivoOrigen)

        Dim sinClaveValida As Boolean = True
        For Each claves As String In arClaves
            Dim X509Cert As X509Certificate2

            Try
                'Crear un certificado a partir del certificado PKCS#12 (PFX)
                X509Cert = New X509Certificate2(claves.ToString, strClaveParaPrivada)

            Catch ex As CryptographicException
                X509Cert = Nothing
            End Try

            If X509Cert IsNot Nothing Then
                Dim Desencriptado As Boolean

                Try
                    'Agregar el certificado al almacén del Sistema Operativo
                    Dim x509Store As New X509Store("My", StoreLocation.CurrentUser)
                    x509Store.Open(OpenFlags.ReadWrite)
                    x509Store.Add(X509Cert)

                    'Crear el Objeto CMS
                    Dim CMSDec As New EnvelopedCms

                    'Agregar el Certificado al objeto CMS
                    CMSDec.Certificates.Add(X509Cert)

                    Try
                    'Codificar el Archivo recuperado
                    CMSDec.Decode(arBytesArchivoOrigen)

                    Try

                        'Intentar desencriptar el Archivo
                        CMSDec.Decrypt()

                        Desencriptado = True

                    Catch ex As Exception
                        Desencriptado = False
                    End Try

                    Finally
                    'Quitar el Certificado del almacén del Sistema Operativo
                    x509Store.Remove(X509Cert)
                    x509Store.Close()
                    End Try

                    'Grabar el archivo si se ha desencriptado con este certificado
                    If Desencriptado AndAlso CMSDec.ContentInfo.Content.Length > 0 Then
                        'Grabarlo en el archivo destino
                        My.Computer.FileSystem.WriteAllBytes(strArchivoDestino, CMSDec.ContentInfo.Content, False)
                        sinClaveValida = False
                        Exit For
                    End If
                Catch ex As Exception
                    Throw New CryptographicException("Clave Privada:'" & claves.ToString() & "' " & vbCrLf & ex.Message)
                End Try
            End If
        Next

        If sinClaveValida Then
            Throw New CryptographicException("No se ha encontrado ningún archivo de clave Privada válido.")
        End If
    End Sub

    Public Function desencriptarStringBDERSA(ByVal strOrigen As String,
                                              ByVal strArchivoClavePrivada As String, ByVal strClaveParaPrivada As String) As String
        Dim des As String = ""

        If Len(Path.GetFileName(strArchivoClavePrivada)) > 0 AndAlso Not File.Exists(strArchivoClavePrivada) Then
            Throw New Exception("El sistema no puede hallar el archivo de clave privada '" & strArchivoClavePrivada & "'")
        End If

        Dim arClaves() As String
        If Len(Path.GetFileName(strArchivoClavePrivada)) > 0 Then
            ReDim arClaves(0)
            arClaves(0) = strArchivoClavePrivada
        Else
            Dim strRuta As String = Path.GetDirectoryName(strArchivoClavePrivada)
            If Len(strRuta) = 0 Then strRuta = strArchivoClavePrivada
            If Not strRuta.EndsWith("\") Then strRuta &= "\"
            arClaves = System.IO.Directory.GetFiles(strRuta, "*.pfx")
        End If

        If arClaves.Length = 0 Then
            Throw New Exception("El sistema no puede hallar el archivo de clave privada.")
        End If

        Dim codificacionUtf8 As New System.Text.UTF8Encoding(False)
        Dim arBytesArchivoOrigen() As Byte = Convert.FromBase64String(strOrigen)

        Dim sinClaveValida As Boolean = True
        For Each claves As String In arClaves
            Dim X509Cert As X509Certificate2

            Try
                'Crear un certificado a partir del certificado PKCS#12 (PFX)
                X509Cert = New X509Certificate2(claves.ToString, strClaveParaPrivada)

            Catch ex As CryptographicException
                X509Cert = Nothing
            End Try

            If X509Cert IsNot Nothing Then
                Dim Desencriptado As Boolean

                Try
                    'Agregar el certificado al almacén del Sistema Operativo
                    Dim x509Store As New X509Store("My", StoreLocation.CurrentUser)
                    x509Store.Open(OpenFlags.ReadWrite)
                    x509Store.Add(X509Cert)

                    'Crear el Objeto CMS
                    Dim CMSDec As New EnvelopedCms

                    'Agregar el Certificado al objeto CMS
                    CMSDec.Certificates.Add(X509Cert)

                    Try
                    'Codificar el Archivo recuperado
                    CMSDec.Decode(arBytesArchivoOrigen)

                    Try

                        'Intentar desencriptar el Archivo
                        CMSDec.Decrypt()

                        Desencriptado = True

                    Catch ex As Exception
                        Desencriptado = False
                    End Try

                    Finally
                    'Quitar el Certificado del almacén del Sistema Operativo
                    x509Store.Remove(X509Cert)
                    x509Store.Close()
                    End Try

                    'Grabar el archivo si se ha desencriptado con este certificado
                    If Desencriptado AndAlso CMSDec.ContentInfo.Content.Length > 0 Then
                        'Grabarlo en el archivo destino
                        des = codificacionUtf8.GetString(CMSDec.ContentInfo.Content)
                        sinClaveValida = False
                        Exit For
                    End If
                Catch ex As Exception
                    Throw New CryptographicException("Clave Privada:'" & claves.ToString() & "' " & vbCrLf & ex.Message)
                End Try
            End If
        Next

        If sinClaveValida Then
            Throw New CryptographicException("No se ha encontrado ningún archivo de clave Privada válido.")
        End If

        Return des
    End Function

    Public Sub desencriptarArchivoCYRANIA3DES(ByVal strNIF As String, ByVal strCODIGO_EMPRESA As String,
                                         ByVal strArchivoOrigen As String, ByVal strArchivoDestino As String)
        If Not File.Exists(strArchivoOrigen) Then
            Throw New Exception("El sistema no puede hallar el archivo origen '" & strArchivoOrigen & "'")
        End If
        If Len(strArchivoDestino) = 0 Then
            Throw New Exception("No se ha especificado el archivo destino")
        End If
        If Len(strNIF) = 0 Then
            Throw New Exception("No se ha especificado el CIF")
        End If
        If Len(strCODIGO_EMPRESA) = 0 Then
            Throw New Exception("No se ha especificado el Código de empresa")
        End If

        Try
            Dim objDES As New SymmetricEncryption
            Dim objPermut As New Permuta
            Dim strClaveParaDES As String = objPermut.permutacionCadenas(strNIF, strCODIGO_EMPRESA)
            My.Computer.FileSystem.WriteAllBytes(strArchivoDestino, objDES.Decrypt(My.Computer.FileSystem.ReadAllBytes(strArchivoOrigen), strClaveParaDES), False)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Function desencriptarMemoriaCYRANIA3DES(ByVal strNIF As String, ByVal strCODIGO_EMPRESA As String,
                                         ByVal arByteArchivoOrigen() As Byte) As Byte()

        If Len(strNIF) = 0 Then
            Throw New Exception("No se ha especificado el CIF")
        End If
        If Len(strCODIGO_EMPRESA) = 0 Then
            Throw New Exception("No se ha especificado el Código de empresa")
        End If

        Dim ar() As Byte

        Try
            Dim objDES As New SymmetricEncryption
            Dim objPermut As New Permuta
            Dim strClaveParaDES As String = objPermut.permutacionCadenas(strNIF, strCODIGO_EMPRESA)
            ar = objDES.Decrypt(arByteArchivoOrigen, strClaveParaDES)
        Catch ex As Exception
            Throw ex
        End Try

        Return ar
    End Function

End Class
