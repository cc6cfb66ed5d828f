Imports System.IO

Namespace Util
''' <summary>
''' Classe con funciones de pasar de un fichero binario a cadena base64 y viceversa
''' </summary>
''' <remarks></remarks>
Friend Class Base64

    ''' <summary>
    ''' Dada una cadena de texto en un determinado charset la pasa a una cadena base64
    ''' </summary>
    ''' <param name="CadenaOrigen">Cadena de texto a pasar a base64</param>
    ''' <param name="NombreCodificacion">Codificación de la cadena de texto</param>
    ''' <returns>La cadena en base 64</returns>
    ''' <remarks></remarks>
    Public Function CadenaACadenaBase64(ByVal CadenaOrigen As String, ByVal NombreCodificacion As String) As String

        Try
            ' Any failure, such as an unknown encoding name or a null string, returns an empty
            ' string instead of raising an error.
            CadenaACadenaBase64 = Convert.ToBase64String(System.Text.Encoding.GetEncoding(NombreCodificacion).GetBytes(CadenaOrigen))

        Catch ex As Exception
            CadenaACadenaBase64 = String.Empty
        End Try


    End Function

    ''' <summary>
    ''' Dada una cadena en base64 la pasa a una cadena de texto con una determinada codificación
    ''' </summary>
    ''' <param name="CadenaBase64">Cadena en base64 para pasar a cadena de texto</param>
    ''' <param name="NombreCodificacion">Codificación que se necesita en la cadena de texto</param>
    ''' <returns>Nos devuelve una cadena de texto</returns>
    ''' <remarks></remarks>
    Public Function CadenaBase64ACadena(ByVal CadenaBase64 As String, ByVal NombreCodificacion As String) As String
        ' Unlike the encoding direction, errors here reach the caller. Text that is not valid
        ' Base64 raises a FormatException.
        Try
            Dim buffer() As Byte
            buffer = Convert.FromBase64String(CadenaBase64)
            CadenaBase64ACadena = System.Text.Encoding.GetEncoding(NombreCodificacion).GetString(buffer)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    '''  Pasa un ficheo en datos binarios a una cadena de texto en base 64
    ''' </summary>
    ''' <param name="PathFicheroOrigen">Path completo del fichero</param>
    ''' <returns>Nos devuelve una cadena con el contenido del fichero en Base 64</returns>
    ''' <remarks></remarks>
    Public Function FicheroBinarioACadenaBase64(ByVal PathFicheroOrigen As String) As String

        ' A path that Formato.ValorNulo flags returns an empty string without touching the disk.
        If Formato.ValorNulo(PathFicheroOrigen) Then
            FicheroBinarioACadenaBase64 = String.Empty
            Exit Function
        End If


        Try

            Dim CadenaDevolver As String = String.Empty
            Dim objficOrigen As New FileStream(PathFicheroOrigen, FileMode.Open, FileAccess.Read)
            Dim objBufferedStream As New BufferedStream(objficOrigen)
            ' VB array bounds are inclusive, so this holds exactly Length bytes. An empty file
            ' gives an empty array and an empty result.
            Dim ArrayOrigen(objBufferedStream.Length - 1) As Byte

            objBufferedStream.Read(ArrayOrigen, 0, CType(objBufferedStream.Length, Integer))

            objficOrigen.Close()
            objBufferedStream.Flush()
            objBufferedStream.Close()

            FicheroBinarioACadenaBase64 = Convert.ToBase64String(ArrayOrigen)


        Catch ex As Exception
            ' A missing or unreadable file also ends here, so an empty result does not tell an
            ' empty file from a failed read.
            FicheroBinarioACadenaBase64 = String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Pasa un fichero en base64 a un fichero binario
    ''' </summary>
    ''' <param name="inFileName">Path del fichero en base64</param>
    ''' <param name="outFileName">Path del fichero a crear</param>
    ''' <returns>True o false si se convierte o no</returns>
    ''' <remarks></remarks>
    Public Function FicheroBase64AFicheroBinario(ByVal inFileName As String, ByVal outFileName As String) As Boolean
        Dim Correcto As Boolean = False

        ' IgnoreWhiteSpaces lets line-wrapped Base64 files decode. Every 4 input characters give
        ' up to 3 output bytes.
        Dim ConversionBase64 As New System.Security.Cryptography.FromBase64Transform(System.Security.Cryptography.FromBase64TransformMode.IgnoreWhiteSpaces)
        Dim ArrayConvertido(ConversionBase64.OutputBlockSize - 1) As Byte
        ' The files are opened outside the Try, so a missing input or unwritable output raises an
        ' exception instead of returning False.
        Dim objFicheroInput As New System.IO.FileStream(inFileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Dim objFicheroOutput As System.IO.FileStream = Nothing
        Try
            objFicheroOutput = New System.IO.FileStream(outFileName, System.IO.FileMode.Create, System.IO.FileAccess.Write)
        Catch
            objFicheroInput.Close()
            Throw
        End Try
        Dim ArrayConvertir(objFicheroInput.Length - 1) As Byte
        Dim Posicion As Integer

        Try
            objFicheroInput.Read(ArrayConvertir, 0, ArrayConvertir.Length)
            Posicion = 0

            ' The loop stops while more than 4 bytes remain, so the last 1 to 4 always reach
            ' TransformFinalBlock, which handles the = padding. With 8 characters, one block goes
            ' through the loop and 4 go to the final call.
            While (ArrayConvertir.Length - Posicion) > 4
                Dim BytesConvertidos As Integer = ConversionBase64.TransformBlock(ArrayConvertir, Posicion, 4, ArrayConvertido, 0)
                Posicion = Posicion + 4
                objFicheroOutput.Write(ArrayConvertido, 0, BytesConvertidos)
            End While

            ArrayConvertido = ConversionBase64.TransformFinalBlock(ArrayConvertir, Posicion, ArrayConvertir.Length - Posicion)
            objFicheroOutput.Write(ArrayConvertido, 0, ArrayConvertido.Length)

            Correcto = True

        Catch ex As Exception
            Correcto = False
        Finally
            ConversionBase64.Clear()
            objFicheroInput.Close()
            objFicheroOutput.Close()
        End Try

        Return Correcto

    End Function

    ''' <summary>
    ''' Pasa un fichero de datos binario a cadena en base 64
    ''' </summary>
    ''' <param name="pathFicheroBinario">Path completo del fichero a leer</param>
    ''' <param name="pathFicheroDestino">Path completo donde se guardará el fichero</param>
    ''' <returns>True o false con el resultado</returns>
    ''' <remarks></remarks>
    Public Function FicheroBinarioAFicheroBase64(ByVal pathFicheroBinario As String, ByVal pathFicheroDestino As String) As Boolean
        Dim retorno As Boolean = False

        ' A missing source returns False before the destination file is created.
        If System.IO.File.Exists(pathFicheroBinario) Then
            Dim objFicheroOrigen As New System.IO.FileStream(pathFicheroBinario, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            Dim objFicheroDestino As System.IO.FileStream = Nothing
            Try
                objFicheroDestino = New System.IO.FileStream(pathFicheroDestino, System.IO.FileMode.Create, System.IO.FileAccess.Write)
            Catch
                objFicheroOrigen.Close()
                Throw
            End Try
            Dim ConversionBase64 As New System.Security.Cryptography.ToBase64Transform
            Dim ArrayConvertido(ConversionBase64.OutputBlockSize - 1) As Byte
            Dim ArrayConvertir(objFicheroOrigen.Length - 1) As Byte

            Try
                objFicheroOrigen.Read(ArrayConvertir, 0, ArrayConvertir.Length)
                ' ToBase64Transform reports False here, so this branch is the one that writes the
                ' output.
                If ConversionBase64.CanTransformMultipleBlocks = False Then
                    Dim Posicion As Integer = 0
                    Dim cantidadPorVolta As Integer = ConversionBase64.InputBlockSize 'cantidad de byte enviados en cada vuelta
                    ' Each pass advances 3 input bytes and writes 4 Base64 characters. A 7-byte
                    ' file takes two passes and leaves 1 byte for TransformFinalBlock, giving 12
                    ' characters with == padding.
                    While (ArrayConvertir.Length - Posicion) > cantidadPorVolta
                        ConversionBase64.TransformBlock(ArrayConvertir, Posicion, (ArrayConvertir.Length - Posicion), ArrayConvertido, 0)
                        Posicion += ConversionBase64.InputBlockSize
                        objFicheroDestino.Write(ArrayConvertido, 0, ConversionBase64.OutputBlockSize)
                    End While

                    ArrayConvertido = ConversionBase64.TransformFinalBlock(ArrayConvertir, Posicion, ArrayConvertir.Length - Posicion)
                    objFicheroDestino.Write(ArrayConvertido, 0, ArrayConvertido.Length)
                End If
                retorno = True

            Catch ex As Exception
                retorno = False
            Finally

                ' ToBase64Transform can be reused, so Clear is skipped for it.
                If ConversionBase64.CanReuseTransform = False Then
                    ConversionBase64.Clear()
                End If


                objFicheroOrigen.Close()
                objFicheroDestino.Close()
            End Try
        End If

        Return retorno
    End Function

    Public Function CadenaBase64AFicheroBinario(ByVal CadenaBase64 As String, ByVal PathFicheroDestino As String) As Boolean

        ' Empty data or an empty destination returns False before any file is touched.
        If Formato.ValorNulo(CadenaBase64) Then
            CadenaBase64AFicheroBinario = False
            Exit Function
        End If

        If Formato.ValorNulo(PathFicheroDestino) Then
            CadenaBase64AFicheroBinario = False
            Exit Function
        End If


        Try
            Dim buffer() As Byte
            buffer = Convert.FromBase64String(CadenaBase64)

            Dim fs As New System.IO.FileStream(PathFicheroDestino, FileMode.Create, FileAccess.Write)
            fs.Write(buffer, 0, buffer.Length)
            fs.Close()

            CadenaBase64AFicheroBinario = True

        Catch ex As Exception
            CadenaBase64AFicheroBinario = False
        End Try
    End Function

End Class
End Namespace
