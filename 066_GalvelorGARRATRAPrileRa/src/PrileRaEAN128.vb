''' <summary>
''' Encodes text as a start entry chosen by subTipus, then entry 102, then one entry per character
''' (A, B) or per digit pair (C), then a check entry and entry 106. Each entry is expanded by the
''' base CB_GALVELOR. A running weighted sum of the entry indexes gives the check entry. Any index
''' or length the table check rejects leaves "ERROR" and returns False.
''' </summary>
Public Class PrileRaEAN128
    Inherits PrileRa

    ''' <summary>
    ''' Holds 107 patterns, indexes 0 to 106. Index 106 is the only seven-digit entry, which is why
    ''' tamanyoCB_GALVELOR allows it a different module count.
    ''' </summary>
    Private csa() As String = {"212222", "222122", "222221", "121223", "121322", "131222", "122213", "122312", _
        "132212", "221213", "221312", "231212", "112232", "122132", "122231", "113222", _
        "123122", "123221", "223211", "221132", "221231", "213212", "223112", "312131", _
        "311222", "321122", "321221", "312212", "322112", "322211", "212123", "212321", _
        "232121", "111323", "131123", "131321", "112313", "132113", "132311", "211313", _
        "231113", "231311", "112133", "112331", "132131", "113123", "113321", "133121", _
        "313121", "211331", "231131", "213113", "213311", "213131", "311123", "311321", _
        "331121", "312113", "312311", "332111", "314111", "221411", "431111", "111224", _
        "111422", "121124", "121421", "141122", "141221", "112214", "112412", "122114", _
        "122411", "142112", "142211", "241211", "221114", "413111", "241112", "134111", _
        "111242", "121142", "121241", "114212", "124112", "124211", "411212", "421112", _
        "421211", "212141", "214121", "412121", "111143", "111341", "131141", "114113", _
        "114311", "411113", "411311", "113141", "114131", "311141", "411131", "211412", _
        "211214", "211232", "2331112"}

    Protected Overrides Function codificar(ByVal codi_cs As String, ByVal subTipus As subTipo, ByRef codi_ean128 As String) As Boolean

        Dim chksum As Double
        Dim patro_inici, tipoCod As Integer

        Dim nb As String = ""

        codi_ean128 = ""
        ' A and B both start at 104 and read one character per step, but only A upper-cases first.
        ' C starts at 105 and reads two digits per step. Empty input returns True before any
        ' pattern is written.
        Select Case subTipus
            Case subTipo.A
                '--- Codificamos los caracteres según Tipo A: ---
                patro_inici = 104
                tipoCod = 1
                If String.IsNullOrEmpty(codi_cs) Then Return True
                codi_cs = codi_cs.ToUpper
            Case subTipo.B
                '--- Codificamos los caracteres según Tipo B: ---
                patro_inici = 104
                tipoCod = 1
                If String.IsNullOrEmpty(codi_cs) Then Return True
            Case subTipo.C
                '--- Codificamos los caracteres según Tipo C: ---
                patro_inici = 105
                tipoCod = 2
                If String.IsNullOrEmpty(codi_cs) Then Return True
                ' Mod 2 gives 1, which converts to True, for odd lengths. A leading "0" is then
                ' added, so "123" is coded as 01 and 23, and Chars(i + 1) always exists in the
                ' loop.
                If codi_cs.Length Mod 2 Then codi_cs = "0" & codi_cs
        End Select

        '--- Codificamos el patrón de inicio: ---
        If Not CB_GALVELOR(patro_inici, csa, nb) Then
            codi_ean128 = "ERROR"
            Return False
        End If
        codi_ean128 &= nb

        '--- Empezamos a calcular el checksum: ---
        chksum = chksum + patro_inici

        '--- Codificamos el Code Shifter: ---
        If Not CB_GALVELOR(102, csa, nb) Then
            codi_ean128 = "ERROR"
            Return False
        End If
        codi_ean128 &= nb

        '--- Acumulamos el checksum: ---
        chksum = chksum + 102

        Dim tipoStartAux As String
        Dim i, dat As Integer

        '--- Codificamos los caracteres: ---
        For i = 0 To codi_cs.Length - 1 Step tipoCod

            ' For A and B the index is the character code minus 32, so "A" (65) gives 33. Codes
            ' below 32 or above 138 give an index CB_GALVELOR rejects.
            If tipoCod = 1 Then
                '--- Obtengo el carácter ASCII que realmente devuelve el lector - 32: ---
                dat = Asc(codi_cs.Chars(i)) - 32
            Else
                ' In C, a pair with any non-digit stops the encoding with "ERROR".
                If Not Char.IsDigit(codi_cs.Chars(i)) OrElse Not Char.IsDigit(codi_cs.Chars(i + 1)) Then
                    codi_ean128 = "ERROR"
                    Return False
                End If
                tipoStartAux = codi_cs.Chars(i)
                dat = Char.GetNumericValue(codi_cs.Chars(i)) * 10
                tipoStartAux = codi_cs.Chars(i + 1)
                dat += Char.GetNumericValue(codi_cs.Chars(i + 1))
            End If

            If Not CB_GALVELOR(dat, csa, nb) Then
                codi_ean128 = "ERROR"
                Return False
            End If
            codi_ean128 &= nb

            '--- Acumulamos el checksum: ---
            chksum = chksum + ((i / tipoCod) + 2) * dat
        Next

        '--- Codificamos el código de comprobación: ---
        dat = chksum Mod 103

        ' The check index is the start index, plus 102 with weight 1, plus each data index times
        ' its position plus 2, all taken Mod 103. For subTipo C and "1234": 105 + 102 + 12 × 2 +
        ' 34 × 3 = 333, and 333 Mod 103 = 24.
        If Not CB_GALVELOR(dat, csa, nb) Then
            codi_ean128 = "ERROR"
            Return False
        End If
        codi_ean128 &= nb

        '--- Codificamos el patrón final: ---
        If Not CB_GALVELOR(106, csa, nb) Then
            codi_ean128 = "ERROR"
            Return False
        End If
        codi_ean128 &= nb

        Return True
    End Function

    Protected Overrides Function tamanyoCB_GALVELOR(ByVal nb As String, ByVal index As String) As Boolean
        ' Entry 106 must expand to 13 modules and every other entry to 11. Any other length fails
        ' the whole encoding.
        If index <> csa.Length - 1 Then
            If nb.Length <> 11 Then Return False
        Else
            If nb.Length <> 13 Then Return False
        End If

        Return True
    End Function
End Class
