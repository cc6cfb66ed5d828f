Imports System.Text.RegularExpressions
Imports System.Text

Namespace Util
Friend Class Formato
    Public Shared Function Detalleexception(ex As Exception) As String
        Dim resul As StringBuilder = New StringBuilder()
        With resul
            .Append(Environment.NewLine)
            ' Frame 1 is the method that called Detalleexception.
            .Append("En el método: " & New StackTrace().GetFrame(1).GetMethod().Name)
            .Append(Environment.NewLine)
            ' When there is an inner exception, both messages are joined, but the type, source and
            ' stack trace come only from the inner one.
            If ex.InnerException IsNot Nothing Then
                .Append("Tipo de excepción: ")
                .Append(String.Format("{0}", ex.InnerException.GetType().ToString()))
                .Append(Environment.NewLine)
                .Append(String.Format("{0}. {1}", ex.Message, ex.InnerException.Message))
                .Append(Environment.NewLine)
                .Append(String.Format("{0}", ex.InnerException.Source))
                .Append(Environment.NewLine)
                .Append(String.Format("{0}", ex.InnerException.StackTrace))
            Else
                .Append("Tipo de excepción: ")
                .Append(String.Format("{0}", ex.GetType().ToString()))
                .Append(Environment.NewLine)
                .Append(String.Format("{0}", ex.Message))
                .Append(Environment.NewLine)
                .Append(String.Format("{0}", ex.Source))
                .Append(Environment.NewLine)
                .Append(String.Format("{0}", ex.StackTrace))
            End If
        End With
        Return resul.ToString()
    End Function

    Public Shared Function DetalleExcepcion(ByVal ex As Exception) As String
        Dim mensaje As StringBuilder = New StringBuilder
        mensaje.Append(ex.ToString())
        Return mensaje.ToString()
    End Function

    ''' <summary>
    ''' Formatea un xml pasado en un cadena, por si se quiere visualizar bien un xml en un textbox multilinea
    ''' </summary>
    ''' <param name="docXml">documento xml que contiene el xml a formatear</param>
    ''' <returns>xml formateado en una cadena de texto</returns>
    ''' <remarks></remarks>
    Public Shared Function FormatearXml(ByVal docXml As Xml.XmlDocument) As String
        Try
            Dim sw As System.IO.StringWriter = New System.IO.StringWriter()
            Dim xtw As Xml.XmlTextWriter = New Xml.XmlTextWriter(sw)
            xtw.Formatting = Xml.Formatting.Indented
            ' Ten spaces per nesting level.
            xtw.Indentation = 10
            docXml.WriteTo(xtw)
            Return sw.ToString()
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Formatea un xml pasado en un cadena, por si se quiere visualizar bien un xml en un textbox multilinea
    ''' </summary>
    ''' <param name="xml">Xml pasado en una cadena de texto</param>
    ''' <returns>xml formateado en una cadena</returns>
    ''' <remarks></remarks>
    Public Shared Function FormatearXml(ByVal xml As String) As String
        Try
            Dim docXml As System.Xml.XmlDocument = New System.Xml.XmlDocument
            Try
                ' Text that does not parse as XML is returned unchanged instead of raising an
                ' error.
                docXml.LoadXml(xml)
            Catch ex As Exception
                'si no se puede ocargar el xml entonces quiere decir que no es un xml
                'y este método solo es para cargar xml
                Return xml
            End Try
            Dim sw As System.IO.StringWriter = New System.IO.StringWriter()
            Dim xtw As System.Xml.XmlTextWriter = New System.Xml.XmlTextWriter(sw)
            xtw.Formatting = System.Xml.Formatting.Indented
            xtw.Indentation = 10
            docXml.WriteTo(xtw)
            Return sw.ToString()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Devuelve una mascara  para que sirve para validar que se tecleen letras y números
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MascaraCifNif() As String
        Try
            ' The pattern has no ^ or $ anchors and allows zero characters. Whoever applies it
            ' decides whether it must cover the whole text.
            Return "[a-zA-Z0-9]*"
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Valida que el email introducido tenga el formato correcto
    ''' </summary>
    ''' <param name="email">Email a validar</param>
    ''' <returns>True o False con el resultado</returns>
    ''' <remarks></remarks>
    Public Shared Function ValidaEmail(ByVal email As String) As Boolean
        Try
            ' Requires a letter or digit at the start and a final dot segment of at least two
            ' letters or digits. A null email makes IsMatch throw, and the exception is rethrown.
            Dim expregul As Regex = New Regex("^[0-9a-zA-Z]+([\.-]?[0-9a-zA-Z\-_]+)*@[0-9a-zA-Z]+([\.-]?[0-9a-zA-Z]+)*(\.[0-9a-zA-Z]{2,})+$")
            If Not expregul.IsMatch(email) Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Valida que el telefono o fax introducido tenga el formato correcto
    ''' </summary>
    ''' <param name="tfnoFax">Telefono o número de fax</param>
    ''' <returns>True o False con el resultado</returns>
    ''' <remarks></remarks>
    Public Shared Function ValidaTfnoFax(ByVal tfnoFax As String) As Boolean
        Try
            Dim expregul As Regex = New Regex("^[0-9]{9}$")
            ' Spaces anywhere are removed first, so "912 345 678" passes. Exactly nine digits are
            ' required, with no prefix or other separators.
            If Not expregul.IsMatch(tfnoFax.Trim.Replace(" ", "")) Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Verifica que el texto pasado este compuesto solo por numeros
    ''' </summary>
    ''' <param name="Texto">texto a verificar que sean solo numeros</param>
    ''' <returns>True o False con el resultado</returns>
    ''' <remarks></remarks>
    Public Shared Function ValidaSoloNumeros(ByVal Texto As String) As Boolean
        Try
            ' The empty string passes. Nothing makes IsMatch throw, and the Catch returns False.
            Dim expregul As Regex = New Regex("^[0-9]*$")
            If Not expregul.IsMatch(Texto) Then
                Return False
            Else
                Return True
            End If
        Catch
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Verifica que el texto pasado este compuesto solo por letras y numeros
    ''' </summary>
    ''' <param name="Texto">texto a verificar que sean solo letras y numeros</param>
    ''' <returns>True o False con el resultado</returns>
    ''' <remarks></remarks>
    Public Shared Function ValidaSoloLetrasYNumeros(ByVal Texto As String) As Boolean
        Try
            ' Only ASCII letters are accepted, so ñ and accented vowels fail.
            Dim expregul As Regex = New Regex("^[A-Za-z0-9]*$")
            If Not expregul.IsMatch(Texto) Then
                Return False
            Else
                Return True
            End If
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Devuelve si el valor pasado es nulo, es decir, esta en blanco, vacio o es nulo cuando el campo es booleano
    ''' </summary>
    ''' <param name="valor">valor a comprobar que es nulo</param>
    ''' <returns>True o False en funcion del resultado</returns>
    ''' <remarks></remarks>
    Public Shared Function ValorNulo(valor As Object) As Boolean
        Try
            ' Nothing, DBNull, the empty string and DateTime.MinValue count as null. Spaces, 0 and
            ' False do not.
            If valor Is Nothing OrElse valor Is DBNull.Value Then
                Return True
            ElseIf TypeOf valor Is String Then
                If CStr(valor) = String.Empty Then
                    Return True
                Else
                    Return False
                End If
            ElseIf TypeOf valor Is System.DateTime Then
                If CDate(valor) = System.DateTime.MinValue Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Devuelve True si los valor1 y valor2 son distintos, false en caso contrario.
    ''' </summary>
    ''' <param name="valor1"> El primer objeto a comparar</param>
    ''' <param name="valor2"> El segundo objeto a comparar</param>
    ''' <param name="incluirNulos"> Si True se tienen en cuenta los objetos nulos, es decir, si uno de los valores es nulo, se devuelve True ya que se considera que ambos valores son distintos. Si False se ignoran los objetos nulos, y se devuelve false, que es lo mismo que decir que se consideran valores iguales. </param>
    ''' <returns>True o False en función del resultado</returns>
    ''' <remarks></remarks>
    Public Shared Function ValoresDistintos(valor1 As Object, valor2 As Object, incluirNulos As Boolean) As Boolean
        Try
            If (incluirNulos = True) Then
                ' Exactly one null side means the values differ, while two null sides count as
                ' equal.
                If (ValorNulo(valor1) Xor ValorNulo(valor2)) Then
                    Return True
                ElseIf (ValorNulo(valor1) AndAlso ValorNulo(valor2)) Then
                    Return False
                Else
                    Try
                        ' Comparison is by string form, so 1 and "1" are equal. A value CStr
                        ' cannot convert counts as different.
                        If CStr(valor1) <> CStr(valor2) Then
                            Return True
                        Else
                            Return False
                        End If
                    Catch ex As Exception
                        Return True
                    End Try
                End If
            Else
                ' With incluirNulos False, any null side makes the result False.
                If ((Not ValorNulo(valor1)) AndAlso (Not ValorNulo(valor2))) Then
                    Try
                        If CStr(valor1) <> CStr(valor2) Then
                            Return True
                        Else
                            Return False
                        End If
                    Catch ex As Exception
                        Return True
                    End Try
                End If
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function CadenaMayusculaUnSoloEspacio(cadenaOriginal As String) As String
        Dim cadenaFinal As String
        Dim i As Integer

        cadenaFinal = cadenaOriginal.ToUpper.Trim()

        i = 0
        ' The index is not advanced after a removal, so a run of spaces shrinks to one: "a   b"
        ' gives "A B". Only spaces are collapsed.
        While i < cadenaFinal.Length - 1
            If cadenaFinal(i) = " " And cadenaFinal(i + 1) = " " Then
                cadenaFinal = cadenaFinal.Remove(i, 1)
            Else
                i = i + 1
            End If
        End While

        Return cadenaFinal
    End Function


    ''' <summary>
    ''' Lee los campos de una cadena quitandole el separador indicado.
    ''' </summary>
    ''' <param name="cadena">Cadena de la que se van a sacar los campos.</param>
    ''' <param name="separador">Caracter que se usar´ápara separar los campos</param>
    ''' <returns>Un array con los campos de la cadena</returns>
    ''' <remarks></remarks>
    Public Shared Function LeeCamposDeCadena(cadena As String, separador As String) As String()
        Try
            ' separador is a regular expression, so characters such as ".", "|" or "\" must be
            ' escaped to be taken literally.
            Return Regex.Split(cadena, separador)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Redondea un número al segundo decimal
    ''' </summary>
    ''' <param name="importe"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function EuroRedondea(importe As Double) As Double
        Try
            ' Rounds to two decimals through a string in the current culture; for example, 3.14159
            ' gives 3.14. Format and CDbl both use that culture.
            Return CDbl(Format(importe, "0.##"))
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Transforma un número a su pronunciación es español
    ''' </summary>
    ''' <param name="numero">Número a transformar</param>
    ''' <param name="tipoTransf">Que tipo de transformación se va a realizar, si es un importe de tipo dinero se redondea, se le añade la moneda, etc. Si es un numero corriente no se redondea a dos decimales, etc. </param>
    ''' <returns>Cadena de texto con la pronunciación en español del número</returns>
    ''' <remarks></remarks>
    Public Shared Function NumeroALetras(numero As Double, tipoTransf As TipoTransfNumeroALetraEnum) As String

        Try
            ' The whole part must fit in Integer. CInt throws otherwise, and the exception is
            ' rethrown.
            If tipoTransf = TipoTransfNumeroALetraEnum.Importe Then
                ' Amounts are rounded to cents first, so the fractional part has at most two
                ' digits.
                numero = CDbl(Format(numero, "0.##"))
            End If
            ' Requires a current culture whose decimal separator is a comma, since CStr writes the
            ' current culture's separator and the split looks for ",".
            If CStr(numero).IndexOf(",") <> -1 Then

                Dim enteros As String = CStr(Math.Abs(numero)).Split(",")(0)
                Dim decimales As String = CStr(Math.Abs(numero)).Split(",")(1)
                Dim cadenaConvert As String

                ' As an amount, 21.5 gives decimales "5", which is padded to "50" so it reads as
                ' fifty cents rather than five.
                If tipoTransf = TipoTransfNumeroALetraEnum.Importe AndAlso decimales.Length = 1 Then
                    decimales = decimales & "0"
                End If

                If tipoTransf = TipoTransfNumeroALetraEnum.Importe Then
                    If CInt(enteros) > 1 Then
                        ' Replace turns "uno" into "un" before the currency noun, so "veintiuno"
                        ' becomes "veintiun euros".
                        cadenaConvert = PasaNumeroAPalabras(CInt(enteros), 1, 0, "M", "").Trim.Replace("uno", "un")
                        cadenaConvert = cadenaConvert & " euros con " & PasaNumeroAPalabras(CInt(decimales), 1, 0, "M", "").Trim()
                    Else
                        cadenaConvert = PasaNumeroAPalabras(CInt(enteros), 1, 0, "M", "").Trim.Replace("uno", "un")
                        cadenaConvert = cadenaConvert & " euro con " & PasaNumeroAPalabras(CInt(decimales), 1, 0, "M", "").Trim()
                    End If
                Else
                    ' Plain numbers use the feminine for the fraction to agree with décima,
                    ' centésima and so on. For example, 3.21 gives "tres con veintiuna
                    ' centésimas".
                    cadenaConvert = PasaNumeroAPalabras(CInt(enteros), 1, 0, "M", "").Trim() & " con " & PasaNumeroAPalabras(CInt(decimales), 1, 0, "F", "").Trim()
                End If

                If tipoTransf = TipoTransfNumeroALetraEnum.NumeroCorriente Then
                    ' The unit word follows the number of fractional digits. More than six digits
                    ' add no unit word.
                    Select Case decimales.Length
                        Case 1 : cadenaConvert = cadenaConvert & " décima"
                        Case 2 : cadenaConvert = cadenaConvert & " centésima"
                        Case 3 : cadenaConvert = cadenaConvert & " milésima"
                        Case 4 : cadenaConvert = cadenaConvert & " diezmilésima"
                        Case 5 : cadenaConvert = cadenaConvert & " cienmilésima"
                        Case 6 : cadenaConvert = cadenaConvert & " millonésima"
                    End Select

                    ' The unit word becomes plural when the fractional value is above 1, so 0.1
                    ' gives "décima" and 0.25 gives "centésimas".
                    If CInt(decimales) > 1 Then
                        cadenaConvert = cadenaConvert & "s"
                    End If
                ElseIf decimales.Length = 2 Then
                    cadenaConvert = cadenaConvert & " céntimo"
                    If CInt(decimales) > 1 Then
                        cadenaConvert = cadenaConvert & "s"
                    End If
                    cadenaConvert = cadenaConvert.Replace("uno", "un")
                End If

                ' The words are built from the absolute value, and the sign is added back here as
                ' "menos".
                If numero < 0 Then
                    cadenaConvert = "menos " & cadenaConvert
                End If
                Return cadenaConvert
            Else
                Dim cadenaConvert As String
                If tipoTransf = TipoTransfNumeroALetraEnum.Importe Then
                    cadenaConvert = PasaNumeroAPalabras(Math.Abs(numero), 1, 0, "M", "").Trim.Replace("uno", "un")
                    If CInt(Math.Abs(numero)) <> 1 Then
                        cadenaConvert = cadenaConvert & " euros"
                    Else
                        cadenaConvert = "un euro"
                    End If
                Else
                    cadenaConvert = PasaNumeroAPalabras(Math.Abs(numero), 1, 0, "M", "").Trim()
                End If
                If numero < 0 Then
                    cadenaConvert = "menos " & cadenaConvert
                End If
                Return cadenaConvert
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sustituye en la cadena pasada el caracter pasado 
    ''' </summary>
    ''' <param name="cadena">Cadena de texto a analizar</param>
    ''' <param name="sustituir">Caracter a sustituir, acepta cadenas de más de un caracter</param>
    ''' <param name="sustituirPor">Caracter por el que se va a cambiar, acepta cadenas de mas de un caracter</param>
    ''' <returns>cadena con el nuevo valor</returns>
    ''' <remarks></remarks>
    Public Shared Function CadenaSustituirCaracter(cadena As String, sustituir As String, sustituirPor As String) As String
        Try
            Return cadena.Replace(sustituir, sustituirPor)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Devuelve si un nie es extranjero 
    ''' </summary>
    ''' <param name="NIF"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function EsNIE(NIF As String) As Boolean
        ' The check is case-sensitive and works on the untrimmed value.
        If NIF.StartsWith("X") Then Return True
        If NIF.StartsWith("Y") Then Return True
        If NIF.StartsWith("Z") Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Verifica si el NIF pasado de persona fisica es correcto
    ''' </summary>
    ''' <param name="NIF">NIF a comprobar</param>
    ''' <returns>devuelve True o False segun si es NIF Válido o no</returns>
    ''' <remarks></remarks>
    Public Shared Function ValidaNIFFisicas(ByVal NIF As String) As Boolean
        Try
            '-- controlamos que tenga 9 caracteres ---
            If NIF.Trim.Length <> 9 Then
                Return False
            End If
            '-- convertimos a may--
            NIF = NIF.Trim.ToUpper()
            '-- comprobamos si es un CIF --
            Dim letraInicial As String = NIF.Substring(0, 1)
            Select Case letraInicial
                ' K, L and M are validated with the legal-entity check digit instead of the letter
                ' table.
                Case "K", "L", "M"
                    Return ValidaNIFJuridicas(NIF)
            End Select
            '-- No es un CIF debe ser una persona fisica --
            '-- debe tener como primer caracter un numero --
            If IsNumeric(letraInicial) = False Then
                Return False
            End If

            ' The first eight characters must all be digits. Otherwise CalcularLetraNIF returns ""
            ' and the check below fails.
            Dim numeroNif As String = NIF.Substring(0, 8)
            Dim letraNif As String = CalcularLetraNIF(numeroNif)
            If letraNif.Length <> 1 Then
                Return False
            End If

            If ((numeroNif + letraNif).ToUpper.Trim = NIF.ToUpper.Trim) Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Comprueba que el NIE pasado es correcto
    ''' </summary>
    ''' <param name="NIE">NIE a comprobar</param>
    ''' <returns>Devuelve true o false en función de si es un NIE correcto o no</returns>
    ''' <remarks></remarks>
    Public Shared Function ValidaNIE(ByVal NIE As String) As Boolean
        Try
            '-- controlamos que tenga 9 caracteres ---
            If NIE.Trim.Length <> 9 Then
                Return False
            End If
            '-- convertimos a may--
            NIE = NIE.Trim.ToUpper()

            Dim letraInicial As String = NIE.Substring(0, 1)
            Dim numeroNif As String
            Select Case letraInicial
                Case "X"
                    ' The leading X, Y or Z is replaced by 0, 1 or 2 in front of the seven digits.
                    ' For example, X1234567 is checked as 01234567; 1234567 mod 23 = 19, so the
                    ' valid NIE is X1234567L.
                    numeroNif = "0" + NIE.Substring(1, 7)
                Case "Y"
                    numeroNif = "1" + NIE.Substring(1, 7)
                Case "Z"
                    numeroNif = "2" + NIE.Substring(1, 7)
                Case Else
                    Return False
            End Select
            Dim letraNif As String = CalcularLetraNIF(numeroNif)
            If letraNif.Length <> 1 Then
                Return False
            End If
            ' The rebuilt value keeps the original X, Y or Z and is compared with the whole input.
            If ((NIE.Substring(0, 8) + letraNif).ToUpper.Trim = NIE.ToUpper.Trim) Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Verifica si el NIF pasado de persona juridica es correcto
    ''' </summary>
    ''' <param name="NIF">NIF a comprobar</param>
    ''' <returns>Devuelve True o FAlse segun si el NIF es Válido o no</returns>
    ''' <remarks></remarks>
    Public Shared Function ValidaNIFJuridicas(ByVal NIF As String) As Boolean
        Try
            If ValorNulo(NIF) Then
                Return False
            End If
            NIF = Trim(NIF)
            '-- controlamos que tenga 9 caracteres ---
            If NIF.Length <> 9 Then
                Return False
            End If

            '-- debe tener como segundo caracter un numero --
            If IsNumeric(Mid(NIF, 2, 7)) = False Then
                Return False
            End If
            Dim Tabla As String = "ABCDEFGHKLMPQSNJUVRW"

            NIF = UCase(NIF)
            '-- pos--
            Dim PrimerCaracter As String = Mid(NIF, 1, 1)
            '-- secuencia numerica--
            Dim SecuenciaNumerica As String = Mid(NIF, 2, 7)
            '-- digito de control--
            Dim DigitoControl As String = Mid(NIF, 9)

            '-- el primer caracter debe ser uno válido de tabla --
            If (InStr(Tabla, PrimerCaracter, CompareMethod.Binary)) = 0 Then
                Return False
            End If
            '--- sumatorio--
            Dim Sumatorio As Integer

            ' Digits in positions 1, 3, 5 and 7 are doubled and the digits of each result are
            ' added. Positions 2, 4 and 6 are added as they are. For 1234567:
            ' 2+2+6+4+(1+0)+6+(1+4) = 26.
            For X As Integer = 1 To 7
                '-- si es par la suma directa --
                If (X Mod 2) = 0 Then
                    Sumatorio = (Sumatorio + CInt(Mid(SecuenciaNumerica, X, 1)))
                Else
                    '-- si es impar multiplicar x 2 y al sumar sumaremos
                    '-- los dos digitos del resultado
                    Dim Resultado As Integer
                    Resultado = (CInt(Mid(SecuenciaNumerica, X, 1)) * 2)
                    Sumatorio = Sumatorio + (Resultado \ 10) + (Resultado Mod 10)
                End If

            Next X
            '-- solo el ultimo digito
            Sumatorio = (10 - (Sumatorio Mod 10)) Mod 10
            '-- Compruebo que cuadre con el digito de control --

            Dim DigitoGenerado As String

            Select Case PrimerCaracter
                ' These first letters take a letter as control. A value of 0 becomes 10, then
                ' Chr(64 + n) gives A for 1 up to J for 10, so 4 gives D.
                Case "P", "Q", "S", "N", "R", "W"
                    If Sumatorio = 0 Then
                        Sumatorio = 10
                    End If
                    Sumatorio = 64 + Sumatorio
                    DigitoGenerado = Chr(Sumatorio)
                Case "K", "L", "M"
                    If Sumatorio = 0 Then
                        Sumatorio = 10
                    End If
                    Sumatorio = 64 + Sumatorio
                    DigitoGenerado = Chr(Sumatorio)
                Case Else
                    ' Any other first letter from the table takes the digit itself, so A1234567
                    ' needs 4.
                    DigitoGenerado = CStr(Sumatorio)
            End Select

            ' The control character is compared exactly, so a letter-type NIF with a digit in that
            ' place never matches.
            If DigitoControl = DigitoGenerado Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Comprueba que el cif o NIF pasado es válido
    ''' </summary>
    ''' <param name="cifNif">CIF o NIF </param>
    ''' <returns>Devuelve true o false en función de si el cif o niF tienen un formato válido</returns>
    ''' <remarks></remarks>
    Public Shared Function ValidaCifNif(cifNif As String) As Boolean

        Try
            Dim expregulCif As Regex = New Regex("^[a-zA-Z][0-9]{7}[a-zA-Z0-9]$")
            Dim expregulNif As Regex = New Regex("^[0-9]{8}[a-zA-Z]{0,1}$")

            ' A letter, seven digits and a final letter or digit go to the legal-entity check.
            ' Eight digits with an optional letter go to the natural-person check, where eight
            ' digits without a letter fail its nine-character rule.
            If expregulCif.IsMatch(cifNif) Then
                Return ValidaNIFJuridicas(cifNif)
            ElseIf expregulNif.IsMatch(cifNif) Then
                Return ValidaNIFFisicas(cifNif)
            Else
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Formatea un campo de una cadena en función del tipo indicado
    ''' </summary>
    ''' <param name="valor">valor a formatear</param>
    ''' <param name="longitudResultado">longitud en bytes que va a tener la cadena con el valor a formatear</param>
    ''' <param name="tipoFormato">Formato que va a tener la cadena resultante</param>
    ''' <returns>Valor rellenado</returns>
    ''' <remarks></remarks>
    Public Shared Function FormatoCampo(valor As String, longitudResultado As Integer, tipoFormato As FormatoEnum) As String
        ' A format not handled below returns "".
        Dim resultado As String = String.Empty
        Try
            Select Case tipoFormato
                Case FormatoEnum.NombreEspacioDerecha
                    ' A value longer than longitudResultado is returned whole, never truncated.
                    If (longitudResultado < valor.Length) Then
                        resultado = valor
                    Else
                        resultado = valor + StrDup(longitudResultado - valor.Length, " ")
                    End If
                Case FormatoEnum.NumeroCerosIzquierda
                    If Not IsNumeric(valor) Then
                        ' Non-numeric input fills the whole field with zeros.
                        resultado = StrDup(longitudResultado, "0")
                    Else
                        If (longitudResultado < valor.Length) Then
                            resultado = valor
                        Else
                            resultado = StrDup(longitudResultado - valor.Length, "0") + valor
                        End If
                    End If
                Case FormatoEnum.NumeroCerosIzquierdaConDecimales
                    If Not IsNumeric(valor) Then
                        resultado = StrDup(longitudResultado, "0")
                    Else
                        ' The decimal comma is removed, leaving two implied decimals. For example,
                        ' 12.5 gives "12,50", then "1250", which is padded to 8 as "00001250".
                        ' This relies on a culture that uses a comma.
                        Dim cadenaFormateada As String = Format(CDbl(valor), "0.00").Replace(",", "")
                        If (longitudResultado < cadenaFormateada.Length) Then
                            resultado = cadenaFormateada
                        Else
                            resultado = StrDup(longitudResultado - cadenaFormateada.Length, "0") + cadenaFormateada
                        End If

                    End If
                Case FormatoEnum.FechaDDMMAAAAA
                    If Not IsDate(valor) Then
                        ' An invalid date gives blanks. A valid one is always 8 characters,
                        ' whatever longitudResultado is.
                        resultado = StrDup(longitudResultado, " ")
                    Else
                        resultado = CDate(valor).ToString("ddMMyyyy")
                    End If
                Case FormatoEnum.NombreEspacioIzquierda
                    If (longitudResultado < valor.Length) Then
                        resultado = valor
                    Else
                        resultado = StrDup(longitudResultado - valor.Length, " ") + valor
                    End If
            End Select

        Catch ex As Exception
            Throw ex
        End Try
        Return resultado
    End Function

    ''' <summary>
    ''' Convierte los caracteres especiales de una cadena ANSI a su código ASCII
    ''' </summary>
    ''' <param name="cadena">Cadena de texto original</param>
    ''' <returns>Cadena de texto convertida</returns>
    ''' <remarks></remarks>
    Public Shared Function CadenaAnsiAAscii(cadena As String) As String
        Try

            ' Trimming happens first, so lg and the indexes below refer to the trimmed text.
            cadena = cadena.Trim()
            Dim i As Integer
            Dim lg As Integer = cadena.Length
            Dim codigoAsciiOriginal As Integer
            For i = 1 To lg
                ' Asc and Chr go through the system default ANSI code page for codes above 127, so
                ' both the characters tested and those written depend on it.
                codigoAsciiOriginal = Asc(Mid(cadena, i, 1))

                If codigoAsciiOriginal = Asc("ª") Then
                    ' Each replacement swaps one character for one, so the length stays lg and
                    ' Right(cadena, lg - i) keeps the rest aligned.
                    cadena = Left(cadena, i - 1) & Chr(166) & Right(cadena, lg - i)
                    'traremos la º
                ElseIf codigoAsciiOriginal = Asc("º") Then
                    cadena = Left(cadena, i - 1) & Chr(167) & Right(cadena, lg - i)
                    'trataremos la ñ y Ñ
                ElseIf codigoAsciiOriginal = Asc("Ñ") Then
                    cadena = Left(cadena, i - 1) & Chr(165) & Right(cadena, lg - i)
                ElseIf codigoAsciiOriginal = Asc("ñ") Then
                    cadena = Left(cadena, i - 1) & Chr(164) & Right(cadena, lg - i)
                    'trataremos vocales acentuadas
                ElseIf codigoAsciiOriginal = Asc("á") Then
                    cadena = Left(cadena, i - 1) & Chr(160) & Right(cadena, lg - i)
                ElseIf codigoAsciiOriginal = Asc("é") Then
                    cadena = Left(cadena, i - 1) & Chr(130) & Right(cadena, lg - i)
                ElseIf codigoAsciiOriginal = Asc("í") Then
                    cadena = Left(cadena, i - 1) & Chr(161) & Right(cadena, lg - i)
                ElseIf codigoAsciiOriginal = Asc("ó") Then
                    cadena = Left(cadena, i - 1) & Chr(162) & Right(cadena, lg - i)
                ElseIf codigoAsciiOriginal = Asc("ú") Then
                    cadena = Left(cadena, i - 1) & Chr(163) & Right(cadena, lg - i)
                    'tratamiento de la crema
                ElseIf codigoAsciiOriginal = Asc("ü") Then
                    cadena = Left(cadena, i - 1) & Chr(129) & Right(cadena, lg - i)
                ElseIf codigoAsciiOriginal = Asc("Ü") Then
                    cadena = Left(cadena, i - 1) & Chr(154) & Right(cadena, lg - i)
                    'tratamiento de las letras mayúsculas acentuadas
                ElseIf codigoAsciiOriginal = Asc("Á") Then
                    ' Uppercase accented vowels lose their accent here, and CadenaAsciiAAnsi does
                    ' not restore it.
                    cadena = Left(cadena, i - 1) & "A" & Right(cadena, lg - i)
                ElseIf codigoAsciiOriginal = Asc("É") Then
                    cadena = Left(cadena, i - 1) & "E" & Right(cadena, lg - i)
                ElseIf codigoAsciiOriginal = Asc("Í") Then
                    cadena = Left(cadena, i - 1) & "I" & Right(cadena, lg - i)
                ElseIf codigoAsciiOriginal = Asc("Ó") Then
                    cadena = Left(cadena, i - 1) & "O" & Right(cadena, lg - i)
                ElseIf codigoAsciiOriginal = Asc("Ú") Then
                    cadena = Left(cadena, i - 1) & "U" & Right(cadena, lg - i)

                End If
            Next


            Return cadena
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Convierte los caracteres especiales de una cadena ASCII a su código ANSI
    ''' </summary>
    ''' <param name="cadena">Cadena de texto original</param>
    ''' <returns>Cadena de texto convertida</returns>
    ''' <remarks></remarks>
    Public Shared Function CadenaAsciiAAnsi(cadena As String) As String
        Try
            cadena = cadena.Trim()
            Dim i As Integer
            Dim lg As Integer = cadena.Length
            Dim codigoAsciiOriginal As Integer

            For i = 1 To lg
                codigoAsciiOriginal = Asc(Mid(cadena, i, 1))

                ' This reverses the codes written by CadenaAnsiAAscii. Each replacement keeps the
                ' length, so lg stays valid.
                Select Case codigoAsciiOriginal
                    ' Codes 155 to 159 are left as they are.
                    Case 155, 156, 157, 158, 159 ' Ñ ñ letras acentuadas pasadas de ansi al ascii
                    Case 166
                        cadena = Left(cadena, i - 1) & "ª" & Right(cadena, lg - i)
                    Case 167
                        cadena = Left(cadena, i - 1) & "º" & Right(cadena, lg - i)
                    Case 165
                        cadena = Left(cadena, i - 1) & "Ñ" & Right(cadena, lg - i)
                    Case 164
                        cadena = Left(cadena, i - 1) & "ñ" & Right(cadena, lg - i)

                    Case 160
                        cadena = Left(cadena, i - 1) & "á" & Right(cadena, lg - i)
                    Case 130
                        cadena = Left(cadena, i - 1) & "é" & Right(cadena, lg - i)
                    Case 161
                        cadena = Left(cadena, i - 1) & "í" & Right(cadena, lg - i)
                    Case 162
                        cadena = Left(cadena, i - 1) & "ó" & Right(cadena, lg - i)
                    Case 163
                        cadena = Left(cadena, i - 1) & "ú" & Right(cadena, lg - i)
                        'tratamiento de la crema
                    Case 129
                        cadena = Left(cadena, i - 1) & "ü" & Right(cadena, lg - i)
                    Case 154
                        cadena = Left(cadena, i - 1) & "Ü" & Right(cadena, lg - i)
                End Select
            Next


            Return cadena
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Separa un texto por saltos de Linea
    ''' </summary>
    ''' <param name="texto">Texto a separar en un array</param>
    ''' <returns>Array de Strings, cada una con una línea</returns>
    ''' <remarks></remarks>
    Public Shared Function SeparaTextoPorSaltoLinea(texto As String) As String()
        Try
            ' Null or empty text yields Nothing rather than an empty array.
            If ValorNulo(texto) Then
                Return Nothing
            End If

            ' En primer lugar, hacemos un trim a texto. Esto es muy importante porque disminuye
            ' la cantidad de espacios o saltos de línea que puede haber al principio o al final.
            texto = texto.Trim()

            ' Eliminamos todos los espacios de más que pueda haber
            Dim trimregex = New Regex(" {2,}")
            ' Runs of two or more spaces become one.
            texto = trimregex.Replace(texto, " ")

            ' Eliminamos todas las líneas en blanco extra que haya (es decir, palabras
            ' que solo tengan espacios separados por más de un salto de línea)
            Dim salto As Regex = New Regex("(\r\n){2,}")
            ' Only CRLF pairs count as line breaks, so a lone LF stays inside a line.
            texto = salto.Replace(texto, vbCrLf)

            ' El símbolo ^ significa 'Matching begin at the start of the string'
            Dim saltoinicio = New Regex("^(\r\n){1,}")
            texto = salto.Replace(texto, vbCrLf)

            ' El símbolo $ significa 'Matching begin at the end of the string'
            Dim saltofin = New Regex("(\r\n){1,}$")
            texto = salto.Replace(texto, vbCrLf)

            ' Hacemos otro trim porque ahora el texto se ha podido quedar sin saltos de línea
            ' al principio o al final.
            texto = texto.Trim()

            ' Text that was only spaces and line breaks also yields Nothing.
            If texto.Length = 0 Then
                Return Nothing
            End If

            ' Buscamos el primer salto de linea dentro de texto
            Dim lineas As String()
            Dim ilinea As Integer = 0
            Dim pos As Integer
            Do
                ilinea = ilinea + 1
                ' The array grows by one element per line.
                ReDim Preserve lineas(ilinea - 1)
                pos = texto.IndexOf(vbCrLf)
                If pos = -1 Then
                    ' Falta el ultimo salto
                    lineas(ilinea - 1) = texto
                    Exit Do
                Else
                    lineas(ilinea - 1) = texto.Substring(0, pos)
                    ' Skipping pos + 2 drops the CRLF pair itself. For example, "a" CRLF CRLF "b"
                    ' gives "a" and "b".
                    texto = texto.Substring(pos + 2)
                End If
            Loop Until 1 = 0
            Return lineas
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Convierte un objeto a long
    ''' </summary>
    ''' <param name="objToLng">Objeto a convertir</param>
    ''' <param name="longSiConversionNoPosible">Valor a devolver si la conversion no es posible</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvLng(objToLng As Object, Optional longSiConversionNoPosible As Long = 0) As Long
        Try
            If ValorNulo(objToLng) Then
                Return longSiConversionNoPosible
            ElseIf TypeOf objToLng Is Boolean Then
                ' Booleans map to 1 and 0, whereas CLng(True) would give -1.
                If CBool(objToLng) = True Then Return 1 Else Return 0
            Else
                ' Strings are parsed with the current culture. Out-of-range values and unreadable
                ' text return the default.
                Return CLng(objToLng)
            End If
        Catch
            Return longSiConversionNoPosible
        End Try
    End Function

    ''' <summary>
    ''' Convierte un objeto a byte
    ''' </summary>
    ''' <param name="objToByte">Objeto a convertir</param>
    ''' <param name="byteSiConversionNoPosible">Valor a devolver si la conversion no es posible</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvByte(objToByte As Object, Optional byteSiConversionNoPosible As Byte = 0) As Byte
        Try
            If ValorNulo(objToByte) Then
                Return byteSiConversionNoPosible
            Else
                Return CByte(objToByte)
            End If
        Catch
            Return byteSiConversionNoPosible
        End Try
    End Function

    ''' <summary>
    ''' Convierte un objeto a string
    ''' </summary>
    ''' <param name="objToStr"> Objeto a convertir</param>
    ''' <param name="cadenaSiConversionNoPosible"> Valor a devolver si la conversion no es posible</param>
    ''' <param name="formatoFecha">Formato en el que se convertirán las fechas que se encuentren entre objToStr.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvStr(objToStr As Object, Optional cadenaSiConversionNoPosible As String = "", Optional formatoFecha As String = "dd/MM/yyyy") As String
        Try
            If ValorNulo(objToStr) Then
                Return cadenaSiConversionNoPosible
            ElseIf TypeOf objToStr Is System.DateTime Then
                ' DateTime.MinValue never reaches this line; it counts as null and returns the
                ' default.
                Return CDate(objToStr).ToString(formatoFecha)
            Else
                Return CStr(objToStr)
            End If
        Catch
            Return cadenaSiConversionNoPosible
        End Try
    End Function

    ''' <summary>
    ''' Convierte un objeto a char
    ''' </summary>
    ''' <param name="objToChr">Objeto a convertir</param>
    ''' <param name="charSiConversionNoPosible">Valor a devolver si la conversion no es posible</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvChr(objToChr As Object, Optional charSiConversionNoPosible As Char = " ") As Char
        Try
            If ValorNulo(objToChr) Then
                Return charSiConversionNoPosible
            Else
                Return CChar(objToChr)
            End If
        Catch
            Return charSiConversionNoPosible
        End Try
    End Function

    ''' <summary>
    ''' Convierte un objeto a short
    ''' </summary>
    ''' <param name="objToShort">Objeto a convertir</param>
    ''' <param name="shortSiConversionNoPosible">Valor a devolver si la conversion no es posible</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvShort(objToShort As Object, Optional shortSiConversionNoPosible As Short = 0) As Short
        Try
            If ValorNulo(objToShort) Then
                Return shortSiConversionNoPosible
            ElseIf TypeOf objToShort Is Boolean Then
                If CBool(objToShort) = True Then Return 1 Else Return 0
            Else
                Return CShort(objToShort)
            End If
        Catch
            Return shortSiConversionNoPosible
        End Try
    End Function

    ''' <summary>
    ''' Convierte un objeto a integer
    ''' </summary>
    ''' <param name="objToInt">Objeto a convertir</param>
    ''' <param name="enteroSiConversionNoPosible">Valor a devolver si la conversion no es posible</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvInt(objToInt As Object, Optional enteroSiConversionNoPosible As Integer = 0) As Integer
        Try
            If ValorNulo(objToInt) Then
                Return enteroSiConversionNoPosible
            ElseIf TypeOf objToInt Is Boolean Then
                If CBool(objToInt) = True Then Return 1 Else Return 0
            Else
                ' CInt rounds fractions to the nearest even integer, so 2.5 gives 2 and 3.5 gives
                ' 4.
                Return CInt(objToInt)
            End If
        Catch ex As Exception
            Return enteroSiConversionNoPosible
        End Try
    End Function

    ''' <summary>
    ''' Convierte un objeto a double
    ''' </summary>
    ''' <param name="objToDbl">Objeto a convertir</param>
    ''' <param name="doubleSiConversionNoPosible">Valor a devolver si la conversion no es posible</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvDbl(objToDbl As Object, Optional doubleSiConversionNoPosible As Double = 0) As Double
        Try
            If ValorNulo(objToDbl) Then
                Return doubleSiConversionNoPosible
            ElseIf TypeOf objToDbl Is Boolean Then
                If CBool(objToDbl) = True Then Return 1 Else Return 0
            Else
                Return CDbl(objToDbl)
            End If
        Catch
            Return doubleSiConversionNoPosible
        End Try
    End Function

    ''' <summary>
    ''' Convierte un objeto a decimal
    ''' </summary>
    ''' <param name="objToDec">Objeto a convertir</param>
    ''' <param name="decimalSiConversionNoPosible">Valor a devolver si la conversion no es posible</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvDec(objToDec As Object, Optional decimalSiConversionNoPosible As Decimal = 0) As Decimal
        Try
            If ValorNulo(objToDec) Then
                Return decimalSiConversionNoPosible
            ElseIf TypeOf objToDec Is Boolean Then
                If CBool(objToDec) = True Then Return 1 Else Return 0
            Else
                Return CDec(objToDec)
            End If
        Catch
            Return decimalSiConversionNoPosible
        End Try
    End Function

    ''' <summary>
    ''' Convierte un objeto a DateTime
    ''' </summary>
    ''' <param name="objToDate">Objeto a convertir</param>
    ''' <param name="fechaSiConversionNoPosible">Valor a devolver si la conversion no es posible</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvDate(objToDate As Object, Optional ByVal fechaSiConversionNoPosible As System.DateTime = Nothing) As System.DateTime
        Try
            If ValorNulo(objToDate) Then
                ' The default Nothing here is DateTime.MinValue.
                Return fechaSiConversionNoPosible
            Else
                Return CDate(objToDate)
            End If
        Catch
            Return fechaSiConversionNoPosible
        End Try
    End Function

    ''' <summary>
    ''' Convierte un objeto a boolean
    ''' </summary>
    ''' <param name="objToBool">Objeto a convertir</param>
    ''' <param name="boolSiConversionNoPosible">Valor a devolver si la conversion no es posible</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvBool(objToBool As Object, Optional boolSiConversionNoPosible As Boolean = False) As Boolean
        Try
            If ValorNulo(objToBool) Then
                Return boolSiConversionNoPosible
            Else
                ' Non-zero numbers give True. Strings must read as True, False or a number.
                Return CBool(objToBool)
            End If
        Catch
            Return boolSiConversionNoPosible
        End Try
    End Function

    ''' <summary>
    ''' Redondea un importe.
    ''' </summary>
    ''' <param name="numero">Número a redondear.</param>
    ''' <param name="numDecimales">Precisión del redondeo.</param>
    ''' <returns>El importe redondeado a numDecimales decimales.</returns>
    ''' <remarks></remarks>
    Public Shared Function Redondea(numero As Decimal, numDecimales As Integer) As Decimal

        ' Negative places are treated as 0.
        If numDecimales < 0 Then
            numDecimales = 0
        End If
        ' n "#" places round to at most n decimals and drop trailing zeros, and 0 places round to
        ' a whole number. For example, Redondea(2.346, 2) gives 2.35. If the text cannot be read
        ' back, ConvDec gives 0.
        Dim format As String = "0." + StrDup(numDecimales, "#")
        Return ConvDec(Strings.Format(numero, format))
    End Function

    ''' <summary>
    ''' Formatea un numero Double a formato CurrentCulture.
    ''' </summary>
    ''' <param name="numero"></param>
    ''' <param name="numDecimales"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function FormatearNumero(numero As Double, numDecimales As Integer) As String
        If numDecimales < 0 Then
            numDecimales = 0
        End If
        ' Unlike Redondea, "0" places keep trailing zeros, so (2.5, 2) gives 2.50 with the current
        ' culture's separator.
        Dim format As String = "0." + StrDup(numDecimales, "0")
        Return Strings.Format(numero, format)
    End Function

    ''' <summary>
    ''' Redondea un importe.
    ''' </summary>
    ''' <param name="numero">Número a redondear.</param>
    ''' <param name="numDecimales">Precisión del redondeo.</param>
    ''' <returns>El importe redondeado a numDecimales decimales.</returns>
    ''' <remarks></remarks>
    Public Shared Function Redondea(numero As Double, numDecimales As Integer) As Double

        If numDecimales < 0 Then
            numDecimales = 0
        End If
        Dim format As String = "0." + StrDup(numDecimales, "#")
        Return ConvDbl(Strings.Format(numero, format))
    End Function


    ''' <summary>
    ''' Valida que la IP pasada es válida
    ''' </summary>
    ''' <param name="ip">ip a comprobar</param>
    ''' <returns>Devuelve True o False en funcion de si la Ip es correcta o no</returns>
    ''' <remarks></remarks>
    Public Shared Function ValidaIp(ip As String) As Boolean
        Try
            ' Whitespace around the address is allowed, and each part can have any number of
            ' digits. The range check below keeps each part between 0 and 255, and leading zeros
            ' such as 010 pass.
            Dim expReguIpHost As Regex = New Regex("^\s*\d+\.\d+\.\d+\.\d+\s*$")
            If expReguIpHost.IsMatch(ip) Then
                Dim octetos() As String = ip.Split(".")
                For Each octeto As String In octetos
                    ' -1 marks a part ConvInt cannot read, which then fails the range check.
                    If ConvInt(octeto, -1) < 0 OrElse ConvInt(octeto, -1) > 255 Then
                        Return False
                    End If
                Next

                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Valida que el puerto introducido esta en el rango aceptado
    ''' </summary>
    ''' <param name="puerto">Puerto a validar</param>
    ''' <returns>True o false en función del resultado</returns>
    ''' <remarks></remarks>
    Public Shared Function ValidaPuerto(puerto As Integer) As Boolean
        Try
            ' Both 0 and 65535 are accepted.
            If puerto >= 0 AndAlso puerto <= 65535 Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
#Region "Definiciones privadas"

    ''' <summary>
    ''' Comprueba si la letra de un NIF es la correcta
    ''' </summary>
    ''' <param name="nif"> NIF que va a comprobar</param>
    ''' <returns>La letra del nif correcta para esos 8 digitos, cadena vacía si algo ha salido mal</returns>
    ''' <remarks></remarks>
    Private Shared Function CalcularLetraNIF(nif As String) As String
        Try
            ' Exactly eight characters are required. Any non-digit makes CInt throw, and the empty
            ' result makes callers reject the number.
            If nif.Length <> 8 Then
                Return ""
            End If
            ' The letter is the character at position (number mod 23). For example, 12345678 mod
            ' 23 = 14, which gives Z. Mod 23 only ever reaches the first 23 characters of the
            ' list.
            Dim Lista As String = "TRWAGMYFPDXBNJZSQVHLCKET"
            Return Lista.Substring(CInt(nif) Mod 23, 1)
        Catch
            Return ""
        End Try
    End Function
#End Region

#Region "Transformación de número a letra"

    ''' <summary>
    ''' Escribe una centena pasada
    ''' </summary>
    ''' <param name="centena">centena a escribir</param>
    ''' <returns>centena en español</returns>
    ''' <remarks></remarks>
    Private Shared Function EscribirCentenas(centena As Integer) As String
        ' Returns only the stem that the caller completes with CIEN and TO/TOS/TAS. 1 gives an
        ' empty stem because 100 is CIEN on its own.
        Try
            Select Case centena
                Case 2 : Return "DOS"
                Case 3 : Return "TRES"
                Case 4 : Return "CUATRO"
                Case 5 : Return "QUINIEN"
                Case 6 : Return "SEIS"
                Case 7 : Return "SETE"
                Case 8 : Return "OCHO"
                Case 9 : Return "NOVE"
                Case Else : Return ""
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes 1 to 99 from its two digits, and a unit of 1 comes out as UN for the caller to
    ''' complete. For 0 and 0 it returns "", so callers only call it for a non-zero pair.
    ''' </summary>
    Private Shared Function EscribirDecenasUnidades(decena As Integer, unidad As Integer) As String
        Dim txtResultado As String = ""
        Try

            Dim txtDecenaUnidad As Integer = decena * 10 + unidad

            If decena = 1 Then ' son los numeros entre el 10 y el 19
                'los trataremos por aparte
                Select Case txtDecenaUnidad
                    Case 10 : txtResultado = "DIEZ"
                    Case 11 : txtResultado = "ONCE"
                    Case 12 : txtResultado = "DOCE"
                    Case 13 : txtResultado = "TRECE"
                    Case 14 : txtResultado = "CATORCE"
                    Case 15 : txtResultado = "QUINCE"
                    Case 16 : txtResultado = "DIECISEIS"
                    Case 17 : txtResultado = "DIECISIETE"
                    Case 18 : txtResultado = "DIECIOCHO"
                    Case 19 : txtResultado = "DIECINUEVE"
                End Select

                Return txtResultado
            Else
                If decena > 1 Then
                    Select Case decena
                        Case 2 : txtResultado = "VEINT"
                        Case 3 : txtResultado = "TREINTA"
                        Case 4 : txtResultado = "CUARENTA"
                        Case 5 : txtResultado = "CINCUENTA"
                        Case 6 : txtResultado = "SESENTA"
                        Case 7 : txtResultado = "SETENTA"
                        Case 8 : txtResultado = "OCHENTA"
                        Case 9 : txtResultado = "NOVENTA"
                    End Select
                End If

                If unidad = 0 Then
                    ' 20 alone is VEINTE, while 21 to 29 join VEINTI and the unit into one word.
                    If decena = 2 Then ' veinte - veinti
                        txtResultado = txtResultado + "E"
                    End If
                    Return txtResultado
                End If


                If decena = 2 Then

                    txtResultado = txtResultado + "I"

                ElseIf decena > 2 Then 'son los numeros mayores de veinte
                    ' From 31 on, tens and units are separate words joined by Y, for example
                    ' TREINTA Y DOS.
                    txtResultado = txtResultado + " Y "
                End If

                Select Case unidad
                    Case 1 : txtResultado = txtResultado + "UN"
                    Case 2 : txtResultado = txtResultado + "DOS"
                    Case 3 : txtResultado = txtResultado + "TRES"
                    Case 4 : txtResultado = txtResultado + "CUATRO"
                    Case 5 : txtResultado = txtResultado + "CINCO"
                    Case 6 : txtResultado = txtResultado + "SEIS"
                    Case 7 : txtResultado = txtResultado + "SIETE"
                    Case 8 : txtResultado = txtResultado + "OCHO"
                    Case 9 : txtResultado = txtResultado + "NUEVE"
                End Select
                Return txtResultado
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Spells a non-negative Integer in Spanish words and returns them lowercased. It can
    ''' optionally cut the text at a word boundary into a first portion limited by longPrimPorc and
    ''' the remainder.
    ''' </summary>
    Private Shared Function PasaNumeroAPalabras(numero As Integer, porcionCadena As Integer, longPrimPorc As Integer, genero As String, cadenaFinal As String) As String
        Try


            ' Zero is answered directly, because the code below produces no words for it.
            If numero = 0 Then
                Return "cero"
            End If
            Dim unidad, decena, centena, unidadDeMillar, decenaDeMillar, centenaDeMillar As Integer
            Dim unidadDeMillon, decenaDeMillon, centenaDeMillon, unidadDeMillarDeMillon As Integer

            Dim cifraDecenaUnidad As Integer
            Dim cifraDecenaUnidadDeMillar As Integer
            Dim cifraDecenaUnidadDeMillon As Integer

            Dim cifraCentenaDecenaUnidad As Integer
            Dim cifraCentenaDecenaUnidadDeMillar As Long
            Dim cifraCentenaDecenaUnidadDeMillon As Integer

            Dim numeroSinMillones As Long
            Dim longNumero As Integer
            Dim inicioNumerio As String

            Dim cifra As String
            Dim Millon As String
            Dim Total As String
            Dim txtCifra As String
            Dim txtTotal As String
            Dim i As Integer
            Dim longCifra As Integer

            txtTotal = String.Empty
            txtCifra = String.Empty

            genero = genero.ToUpper()

            ' Anything other than M or N is treated as feminine. That changes the ending of 1 and
            ' the hundreds ending (TAS instead of TOS).
            If genero <> "M" And genero <> "N" Then  ' Para devolverlo en el sexo Femenino
                genero = "F"
            End If

            ' porcionCadena selects the part to return: 1 for the first portion, 2 for the
            ' remainder.
            If porcionCadena > 2 Or porcionCadena < 1 Then
                porcionCadena = 1
            End If

            ' A first-portion length of zero or less switches to mode 3, which returns the whole
            ' text in one piece. Every call in NumeroALetras passes 0.
            If longPrimPorc <= 0 Then
                porcionCadena = 3
            End If

            ' Digits are read from the right, one per place, up to ten places (thousands of
            ' millions). Places the number does not reach stay 0.
            inicioNumerio = numero.ToString()
            longNumero = inicioNumerio.Length
            If longNumero >= 1 Then
                unidad = CInt(inicioNumerio.Substring(longNumero - 1, 1))
            End If
            If longNumero >= 2 Then
                decena = CInt(inicioNumerio.Substring(longNumero - 2, 1))
            End If
            If longNumero >= 3 Then
                centena = CInt(inicioNumerio.Substring(longNumero - 3, 1))
            End If
            If longNumero >= 4 Then
                unidadDeMillar = CInt(inicioNumerio.Substring(longNumero - 4, 1))
            End If
            If longNumero >= 5 Then
                decenaDeMillar = CInt(inicioNumerio.Substring(longNumero - 5, 1))
            End If
            If longNumero >= 6 Then
                centenaDeMillar = CInt(inicioNumerio.Substring(longNumero - 6, 1))
            End If
            If longNumero >= 7 Then
                unidadDeMillon = CInt(inicioNumerio.Substring(longNumero - 7, 1))
            End If
            If longNumero >= 8 Then
                decenaDeMillon = CInt(inicioNumerio.Substring(longNumero - 8, 1))
            End If
            If longNumero >= 9 Then
                centenaDeMillon = CInt(inicioNumerio.Substring(longNumero - 9, 1))
            End If
            If longNumero >= 10 Then
                unidadDeMillarDeMillon = CInt(inicioNumerio.Substring(longNumero - 10, 1))
            End If


            cifraDecenaUnidad = (decena * 10) + unidad
            cifraDecenaUnidadDeMillar = (decenaDeMillar * 10) + unidadDeMillar
            cifraDecenaUnidadDeMillon = (decenaDeMillon * 10) + unidadDeMillon

            cifraCentenaDecenaUnidadDeMillon = (unidadDeMillarDeMillon * 1000) + (centenaDeMillon * 100) + cifraDecenaUnidadDeMillon
            cifraCentenaDecenaUnidadDeMillar = (centenaDeMillar * 100) + cifraDecenaUnidadDeMillar
            cifraCentenaDecenaUnidad = (centena * 100) + cifraDecenaUnidad

            ' This is the part below one million; for example, 2005300 gives 5300. Zero here means
            ' an exact number of millions.
            numeroSinMillones = (cifraCentenaDecenaUnidadDeMillar * 1000) + cifraCentenaDecenaUnidad


            cifra = ""

            Total = ""
            If unidadDeMillarDeMillon > 1 Then
                Total = EscribirDecenasUnidades(0, unidadDeMillarDeMillon) + " "
            End If
            If unidadDeMillarDeMillon > 0 Then
                Total = Total + "MIL "
            End If

            ' Pasamos a letras el numero
            If centenaDeMillon > 0 Then
                ' Hundreds are built as stem + CIEN + TO/TOS: 2 gives DOS+CIEN+TOS, 5 gives
                ' QUINIEN+TOS without CIEN, and 1 gives CIEN, or CIENTO when more follows.
                ' Hundreds of millions always take TOS because millón is masculine.
                cifra = EscribirCentenas(centenaDeMillon)
                If centenaDeMillon <> 5 Then
                    cifra = cifra + "CIEN"
                End If
                If centenaDeMillon = 1 And cifraDecenaUnidadDeMillon > 0 Then
                    cifra = cifra + "TO"
                End If
                If centenaDeMillon > 1 Then
                    cifra = cifra + "TOS"
                End If
                If cifraDecenaUnidadDeMillon > 0 Then
                    cifra = cifra + " "
                End If
            End If


            Total = Total + cifra

            cifra = ""

            If cifraDecenaUnidadDeMillon > 0 Then
                cifra = EscribirDecenasUnidades(decenaDeMillon, unidadDeMillon)
                Total = Total + cifra
            End If

            If cifraCentenaDecenaUnidadDeMillon > 0 Then
                Total = Total.TrimEnd() + " MILLON"

            End If

            If cifraCentenaDecenaUnidadDeMillon > 1 Then
                Total = Total + "ES"
            End If

            ' With a trailing noun and an exact count of millions, DE is inserted between them.
            If (numeroSinMillones = 0) And (cadenaFinal > "") Then
                Total = Total + " DE"
            End If

            cifra = ""

            If centenaDeMillar > 0 Then
                cifra = EscribirCentenas(centenaDeMillar)
                If centenaDeMillar <> 5 Then
                    cifra = cifra + "CIEN"
                End If
                If centenaDeMillar = 1 And cifraDecenaUnidadDeMillar > 0 Then
                    cifra = cifra + "TO"
                End If
                If centenaDeMillar > 1 Then
                    If genero = "M" Then
                        cifra = cifra + "TOS"
                    Else
                        cifra = cifra + "TAS"
                    End If

                End If
                If cifraDecenaUnidadDeMillar > 0 Then
                    cifra = cifra + " "
                End If
            End If


            txtTotal = txtTotal + cifra

            cifra = ""

            If cifraDecenaUnidadDeMillar > 0 Then
                cifra = EscribirDecenasUnidades(decenaDeMillar, unidadDeMillar)
                ' A thousands group of exactly 1 writes only MIL, so 1000 reads "mil" and not "un
                ' mil".
                If cifraCentenaDecenaUnidadDeMillar <> 1 Then
                    txtTotal = txtTotal + cifra

                End If

                ' When the tens digit is 2 or more, a unit of 1 before MIL stays UN for masculine
                ' (VEINTIUN MIL), becomes UNA for feminine and UNO for neuter.
                If unidadDeMillar = 1 And decenaDeMillar > 1 Then
                    If genero = "F" Then
                        txtTotal = txtTotal + "A"

                    End If
                    If genero = "N" Then
                        txtTotal = txtTotal + "O"
                    End If

                End If

            End If

            If cifraCentenaDecenaUnidadDeMillar > 0 Then
                txtTotal = txtTotal + " MIL"

            End If

            cifra = ""

            If centena > 0 Then
                cifra = EscribirCentenas(centena)
                If centena <> 5 Then
                    cifra = cifra + "CIEN"
                End If
                If centena = 1 And cifraDecenaUnidad > 0 Then
                    cifra = cifra + "TO"

                End If
                If centena > 1 Then
                    If genero = "M" Then
                        cifra = cifra + "TOS"
                    Else
                        cifra = cifra + "TAS"
                    End If

                End If

                If cifraDecenaUnidad > 0 Then
                    cifra = cifra + " "
                End If

            End If

            txtCifra = txtCifra + cifra

            cifra = ""

            If cifraDecenaUnidad > 0 Then
                cifra = EscribirDecenasUnidades(decena, unidad)

                txtCifra = txtCifra + cifra

                ' A final 1 outside 11 comes back from EscribirDecenasUnidades as UN and is
                ' completed here. 21 gives VEINTIUNA for feminine and VEINTIUNO otherwise.
                If unidad = 1 And decena <> 1 Then
                    If genero = "F" Then
                        txtCifra = txtCifra + "A"
                    End If

                    If genero = "N" Then
                        txtCifra = txtCifra + "O"
                    End If

                    If genero = "M" Then
                        txtCifra = txtCifra + "O"
                    End If

                End If


            End If

            ' Neuter always ends with DE after the last group.
            If genero = "N" Then
                txtCifra = txtCifra + " DE"
            End If


            Total = Total.Trim
            txtTotal = txtTotal.Trim
            txtCifra = txtCifra.Trim

            Millon = Total
            If txtTotal > "" Then
                Millon = Millon & " " & txtTotal
            End If
            If txtCifra > "" Then
                Millon = Millon & " " & txtCifra
            End If
            If cadenaFinal > "" Then
                Millon = Millon & " " & cadenaFinal
            End If

            If porcionCadena = 3 Then
                Return Millon.ToLower()
            End If


            Millon = Millon.Trim

            Dim cadenaFinal1 As String = ""
            Dim cadenaFinal2 As String = ""
            Dim unlinea As String = ""
            Dim longitudLinea As Integer = 0
            Dim letra As String
            Dim principio As Integer = 1

            longCifra = Millon.Length

            For i = 1 To longCifra
                letra = Millon.Substring(i - 1, 1)
                unlinea = unlinea & letra
                If letra <> " " Then
                    longitudLinea = longitudLinea + 1
                Else

                    ' longitudLinea counts only the letters of the current word, while
                    ' cadenaFinal1 includes its spaces. Once a word would push the first portion
                    ' beyond longPrimPorc, everything from that word on goes to the second
                    ' portion.
                    If cadenaFinal1.Length + longitudLinea <= longPrimPorc Then
                        cadenaFinal1 = cadenaFinal1 & unlinea
                        principio = i + 1
                        longitudLinea = 0
                        unlinea = ""
                    Else
                        ' The second portion is taken from the full text, starting at the word
                        ' that did not fit.
                        cadenaFinal2 = Millon.Substring(principio - 1, longCifra - principio + 1)

                        ' Pushing i past longCifra ends the For loop early. After the loop, i
                        ' equals longCifra + 1 only when every character was visited, and the
                        ' check below depends on that.
                        i = longCifra + 2
                    End If
                End If
            Next
            ' The last word has no trailing space, so it is placed here. This only happens when
            ' the loop reached the end without the first portion overflowing.
            If i = longCifra + 1 Then
                If cadenaFinal1.Length + longitudLinea <= longPrimPorc Then
                    cadenaFinal1 = cadenaFinal1 & unlinea
                    principio = i + 1
                Else
                    cadenaFinal2 = Millon.Substring(principio - 1, longCifra - principio + 1)
                End If
            End If
            If porcionCadena = 2 Then
                Return cadenaFinal2.ToLower()
            End If

            Return cadenaFinal1.ToLower()
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

    Public Enum FormatoEnum
        NumeroCerosIzquierdaConDecimales = 0
        NombreEspacioDerecha = 1
        FechaDDMMAAAAA = 2
        NumeroCerosIzquierda = 3
        NombreEspacioIzquierda = 4
    End Enum

    Public Enum TipoTransfNumeroALetraEnum
        NumeroCorriente = 0
        Importe = 1
    End Enum

End Class
End Namespace
