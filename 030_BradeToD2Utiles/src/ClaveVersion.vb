Imports System.Globalization
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports Newtonsoft.Json

''' <summary>
''' Produces and reads back an encrypted version token. The four-argument constructor fills a
''' DatosClaveVersion with the local time, the executing assembly version, the metadata version and
''' build, the form type and Constantes.EjercicioAplicacion. It signs these with a SHA-256 hash of
''' exercise, time and base key, serializes them to JSON and encrypts the JSON with Rijndael into
''' Base64. The two-argument constructor runs the same path backwards and stores the CheckHash
''' result in DepositoD2, or False on any exception. Both directions depend on the shared KEY and
''' IV, and on CheckHash rebuilding the hashed text exactly as the first constructor built it.
''' </summary>
Public Class ClaveVersion

    ''' <summary>
    ''' Encryption and decryption both use this fixed pair, so a token reads back only where the
    ''' same KEY and IV are present. Changing either makes every token already issued fail to
    ''' decrypt, which leaves DepositoD2 False.
    ''' </summary>
    Private Shared ReadOnly KEY As Byte() = Convert.FromBase64String("LOAAZSXVJ0gR1G79Cj7Pyo1/CoYASj8xyPu6VjkO9fs=")
    Private Shared ReadOnly IV As Byte() = Convert.FromBase64String("nvqU38iMw5N8TRXTLU/lGw==")

    Public Class DatosClaveVersion
        Public Property Hash As String
        Public Property FechaLocal As String
        Public Property VersionD2 As String
        Public Property VersionMetadatos As String
        Public Property BuildMetadatos As Integer
        Public Property TipoFormulario As String
        Public Property Ejercicio As Integer
    End Class

    Public Property Datos As DatosClaveVersion
    Public Property Json As String
    Public Property JsonCifrado As String
    Public Property DepositoD2 As Boolean = True

    Private Sub New()
    End Sub

    Public Sub New(claveBaseHash As String, versionMetadatos As String, buildMetadatos As Integer, tipoFormulario As String)
        Me.Datos = New DatosClaveVersion()
        ' The invariant-culture text of the timestamp is both stored and hashed, so CheckHash must
        ' later see these exact characters. Formatting it with the current culture could give text
        ' that differs between machines.
        Me.Datos.FechaLocal = DateTimeOffset.Now.ToString(CultureInfo.InvariantCulture)
        Me.Datos.VersionD2 = Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
        Me.Datos.VersionMetadatos = versionMetadatos
        Me.Datos.BuildMetadatos = buildMetadatos
        Me.Datos.TipoFormulario = tipoFormulario
        Me.Datos.Ejercicio = Constantes.EjercicioAplicacion
        ' The hashed text is Ejercicio, then FechaLocal, then the base key, as ASCII bytes. Any
        ' non-ASCII character in the key becomes '?' before hashing, and CheckHash relies on this
        ' same order.
        Me.Datos.Hash = CalculoSHA256.ObtnerSHA256Base64_Byte(Encoding.ASCII.GetBytes(Me.Datos.Ejercicio.ToString + Me.Datos.FechaLocal + claveBaseHash))
        Me.Json = JsonConvert.SerializeObject(Me.Datos)
        Me.JsonCifrado = CifraClaveVersion(Me.Json)
    End Sub

    Public Sub New(claveVersionCifrada As String, claveBaseHash As String)
        Try
            Me.JsonCifrado = claveVersionCifrada
            ' DescifraClaveVersion returns Nothing instead of throwing, so the failure surfaces in
            ' deserialization or in CheckHash, and the Catch turns it into DepositoD2 = False.
            Me.Json = DescifraClaveVersion(claveVersionCifrada)
            Me.Datos = JsonConvert.DeserializeObject(Of DatosClaveVersion)(Me.Json)
            Me.DepositoD2 = CheckHash(claveBaseHash)
        Catch
            Me.DepositoD2 = False
        End Try
    End Sub

    Public Function CheckHash(clave2D As String) As Boolean
        Dim textoHash = Me.Datos.Ejercicio.ToString + Me.Datos.FechaLocal + clave2D
        Dim hashCalculado = CalculoSHA256.ObtnerSHA256Base64_Byte(Encoding.ASCII.GetBytes(textoHash))

        Return hashCalculado = Me.Datos.Hash
    End Function

    Private Shared Function CifraClaveVersion(json As String) As String
        Using rijndael As New RijndaelManaged()
            rijndael.Key = KEY
            rijndael.IV = IV

            Dim encryptor = rijndael.CreateEncryptor(rijndael.Key, rijndael.IV)

            Using ms As New MemoryStream()
                Using cs As New CryptoStream(ms, encryptor, CryptoStreamMode.Write)
                    Using sw As New StreamWriter(cs)
                        sw.Write(json)
                    End Using

                    ' ToArray is read only after the StreamWriter's Using has closed it together
                    ' with the CryptoStream, which writes the final padded block. Reading inside
                    ' that block would drop the tail of the ciphertext.
                    Return Convert.ToBase64String(ms.ToArray())
                End Using
            End Using

        End Using
    End Function

    Private Shared Function DescifraClaveVersion(claveVersionCifrada As String) As String
        Try
            Dim buffer = Convert.FromBase64String(claveVersionCifrada)

            Using rijndael As New RijndaelManaged()
                rijndael.Key = KEY
                rijndael.IV = IV

                Dim decryptor = rijndael.CreateDecryptor(rijndael.Key, rijndael.IV)

                Using ms As New MemoryStream(buffer)
                    Using cs As New CryptoStream(ms, decryptor, CryptoStreamMode.Read)
                        Using sr As New StreamReader(cs)
                            Return sr.ReadToEnd()
                        End Using
                    End Using
                End Using
            End Using
        Catch
            Return Nothing
        End Try
    End Function
End Class
