Public Class NIF
    ''' <summary>
    ''' Indexed by number Mod 23, so it must keep exactly 23 characters in this order, one per
    ''' remainder 0 to 22.
    ''' </summary>
    Private Shared DigitsB As String = "TRWAGMYFPDXBNJZSQVHLCKE"

    ''' <summary>
    ''' Indica si el identificador es un CIF/NIF/NIE válido.
    ''' </summary>
    ''' <param name="identificador">Identificador a comprobar, ya sea un CIF, NIF o NIE.</param>
    ''' <returns>Boolean</returns>
    Public Shared Function Comprobar_CIF_NIF_NIE(identificador As String) As Boolean
        ' Negative results mean a recognised shape whose control character does not match, so only
        ' values above zero count as valid.
        Return (Valida_CIF_NIF_NIE(identificador) > 0)
    End Function

    ''' <summary>
    ''' Indica si el valor cumple las condiciones de valor de NIF válido.
    ''' </summary>
    ''' <param name="identificador">Identificador a comprobar, ya sea un CIF, NIF o NIE.</param>
    ''' <returns>Boolean</returns>
    Public Shared Function Comprobar_NIF(identificador As String) As Boolean
        ' This also accepts identifiers starting with K, L or M, since that branch returns 1 as
        ' well.
        Return (Valida_CIF_NIF_NIE(identificador) = 1)
    End Function

    ''' <summary>
    ''' Indica si el valor es un CIF válido.
    ''' </summary>
    ''' <param name="identificador">Identificador a comprobar, ya sea un CIF, NIF o NIE.</param>
    ''' <returns>Boolean</returns>
    Public Shared Function Comprobar_CIF(identificador As String) As Boolean
        Return (Valida_CIF_NIF_NIE(identificador) = 2)
    End Function

    ''' <summary>
    ''' Indica si el valor cumple las condiciones de valor de NIE válido.
    ''' </summary>
    ''' <param name="identificador">Identificador a comprobar, ya sea un CIF, NIF o NIE.</param>
    ''' <returns>Boolean</returns>
    Public Shared Function Comprobar_NIE(identificador As String) As Boolean
        Return (Valida_CIF_NIF_NIE(identificador) = 3)
    End Function

    ''' <summary>
    ''' Indica si el valor es un CIF/NIF/NIE válido.
    ''' </summary>
    ''' <returns>0 ==> No es ni NIF, ni CIF, ni NIE.
    ''' <para>1 ==> Es un NIF.</para>
    ''' <para>2 ==> Es un CIF.</para>
    ''' <para>3 ==> Es un NIE.</para>
    ''' </returns>
    Private Shared Function Valida_CIF_NIF_NIE(identificador As String) As Integer

        ' The identifier must not be Nothing, because ToUpper is called on it directly.
        identificador = identificador.ToUpper
        If Not Text.RegularExpressions.Regex.Match(identificador, "((^[A-Z]{1}[0-9]{7}[A-Z0-9]{1}$|^[T]{1}[0-9]{8}$)|^[0-9]{8}[A-Z]{1}$)").Success Then Return 0
        'El control de certidumbre es incompleto, a falta de mayor documentación y confirmación del algoritmo.

        Dim digitos(8) As String
        ' The pattern above only lets through strings of exactly 9 characters, so every Substring
        ' here is in range.
        For i As Integer = 0 To 8
            digitos(i) = identificador.Substring(i, 1)
        Next

        If Text.RegularExpressions.Regex.Match(identificador, "(^[0-9]{8}[A-Z]{1}$)").Success Then 'Es un NIF
            Dim n8 As Integer = CType(identificador.Substring(0, 8), Integer)

            ' For example, 12345678 Mod 23 = 14, which selects "Z", so "12345678Z" is accepted.
            If digitos(8) = DigitsB.Substring(n8 Mod 23, 1) Then
                Return 1
            Else
                Return -1
            End If
        Else
            'Calcular el Dígito de Control.
            'Se suman todas las cifras que ocupen posiciones pares en la "sumaPares",
            'y se acumulan en una variable "sumaPares".
            Dim sumaPares As Integer = CType(digitos(2), Integer) + CType(digitos(4), Integer) + CType(digitos(6), Integer)
            'Se multiplica cada uno de los dígitos en posiciones impares por 2.
            Dim n, m As String
            For i As Integer = 1 To 7 Step 2
                ' Padding to two characters lets a doubled digit be split into tens and units. For
                ' example, 7 doubles to "14" and adds 1 + 4 = 5.
                n = CType(2 * CType(digitos(i), Integer), String).PadLeft(2, "0").Substring(0, 1)
                m = CType(2 * CType(digitos(i), Integer), String).PadLeft(2, "0").Substring(1, 1)
                sumaPares += CType(n, Integer) + CType(m, Integer)
            Next
            'Se calcula la suma del resultado para obtener la "sumaTotal" ajustando el número de la derecha.
            Dim dcontrol As Integer = 10 - (sumaPares Mod 10)

            'Con el dígito de control calculado se evalúa el primer carácter de la entrada del CIF.
            If Text.RegularExpressions.Regex.Match(identificador, "^[KLM]{1}").Success Then
                Dim n7 As Integer = CType(identificador.Substring(1, 7), Integer)
                If digitos(8) = DigitsB.Substring(n7 Mod 23, 1) Then
                    Return 1
                Else
                    Return -1
                End If
            ElseIf Text.RegularExpressions.Regex.Match(identificador, "^[PQS]{1}").Success Then
                ' dcontrol runs from 1 to 10, so this maps it to "A" through "J".
                If digitos(8) = Chr(64 + dcontrol).ToString Then
                    Return 2
                Else
                    Return -2
                End If
            ElseIf Text.RegularExpressions.Regex.Match(identificador, "^[ABEH]{1}").Success Then
                ' The last digit is taken so that a dcontrol of 10 is also accepted as "0".
                If digitos(8) = Chr(64 + dcontrol).ToString Or digitos(8) = dcontrol.ToString.Substring(dcontrol.ToString.Length - 1, 1) Then
                    Return 2
                Else
                    Return -2
                End If
            ElseIf Text.RegularExpressions.Regex.Match(identificador, "^[CDFGJNRUVW]{1}").Success Then
                If digitos(8) = Chr(64 + dcontrol).ToString Or digitos(8) = dcontrol.ToString.Substring(dcontrol.ToString.Length - 1, 1) Then
                    Return 2
                Else
                    Return -2
                End If
            ElseIf Text.RegularExpressions.Regex.Match(identificador, "^[XYZ]{1}").Success Then
                Dim s As String
                ' digitos(8) was read before this replacement, so a trailing X, Y or Z is still
                ' compared as a letter.
                s = identificador.Replace("X", "0").Replace("Y", "1").Replace("Z", "2")
                Dim n8 As Integer = CType(s.Substring(0, 8), Integer)
                If digitos(8) = DigitsB.Substring(n8 Mod 23, 1) Then
                    Return 3
                Else
                    Return -3
                End If
            Else
                ' A leading T followed by 8 digits passes the pattern but ends here as 0.
                Return 0
            End If

        End If

    End Function

End Class
