''' <summary>
''' Encodes text by finding each upper-cased character in alphabet39 and expanding the csa entry at
''' the same index through the base CB_GALVELOR. The output is the last csa entry, one entry per
''' character, then the last entry again, joined with no separator. subTipus is not read. Empty
''' input returns True with an empty string.
''' </summary>
Public Class PrileRaCODE39
    Inherits PrileRa

    Private alphabet39 As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ-. $/+%"

    ''' <summary>
    ''' csa has one more entry than alphabet39 has characters. The extra last entry, at csa.Length -
    ''' 1, serves only as the start and end pattern, so no input character can produce it.
    ''' </summary>
    Private csa() As String = {"1112212111", "2112111121", "1122111121", "2122111111", _
        "1112211121", "2112211111", "1122211111", "1112112121", "2112112111", _
        "1122112111", "2111121121", "1121121121", "2121121111", "1111221121", _
        "2111221111", "1121221111", "1111122121", "2111122111", "1121122111", _
        "1111222111", "2111111221", "1121111221", "2121111211", "1111211221", _
        "2111211211", "1121211211", "1111112221", "2111112211", "1121112211", _
        "1111212211", "2211111121", "1221111121", "2221111111", "1211211121", _
        "2211211111", "1221211111", "1211112121", "2211112111", "1221112111", _
        "1212121111", "1212111211", "1211121211", "1112121211", "1211212111"}

    Protected Overrides Function codificar(ByVal codi_cs As String, ByVal subTipus As subTipo, ByRef codi_code39 As String) As Boolean

        Dim i, dat As Integer

        Dim nb As String = ""
        codi_code39 = ""
        If String.IsNullOrEmpty(codi_cs) Then Return True

        '--- Codifiquem el patró d'inici: ---
        If Not CB_GALVELOR(csa.Length - 1, csa, nb) Then
            codi_code39 = "ERROR"
            Return False
        End If

        codi_code39 &= nb

        '--- Codifiquem els caràcters: ---
        For i = 0 To codi_cs.Length - 1
            ' Input is upper-cased. Characters outside alphabet39 give -1, which CB_GALVELOR
            ' rejects, so the result becomes "ERROR".
            dat = Me.alphabet39.IndexOf(codi_cs.ToUpper.Chars(i))
            If Not CB_GALVELOR(dat, csa, nb) Then
                codi_code39 = "ERROR"
                Return False
            End If
            codi_code39 &= nb
        Next

        '--- Codifiquem el patró de final: ---
        If Not CB_GALVELOR(csa.Length - 1, csa, nb) Then
            codi_code39 = "ERROR"
            Return False
        End If

        codi_code39 &= nb

        Return True
    End Function


    Protected Overrides Function tamanyoCB_GALVELOR(ByVal nb As String, ByVal index As String) As Boolean
        ' Each expansion must be exactly 13 modules long, or CB_GALVELOR fails and codificar
        ' returns "ERROR". index is not used.
        If nb.Length <> 13 Then Return False
        Return True
    End Function
End Class
