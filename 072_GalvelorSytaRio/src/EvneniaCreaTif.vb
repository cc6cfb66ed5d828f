''' <summary>
''' Capçaleres TIFF per a dades d'imatge ja comprimides, que s'escriuen just després de la capçalera.
''' </summary>
Public Class EvneniaCreaTif

    ''' <summary>
    ''' Little-endian header and IFD for one strip of CCITT Group 4 data (1 bit, 0 = white) of
    ''' longitudDades bytes placed right after the header. Resolutions of 0 are left out.
    ''' </summary>
    Public Shared Function CreaTifHeaderCcitG4(ByVal ample As Integer, ByVal alt As Integer, ByVal longitudDades As Integer,
                                               ByVal resolucioX As Integer, ByVal resolucioY As Integer) As Byte()
        Dim entrades As New List(Of Integer())
        entrades.Add({256, 4, ample})           ' ImageWidth
        entrades.Add({257, 4, alt})             ' ImageLength
        entrades.Add({258, 3, 1})               ' BitsPerSample
        entrades.Add({259, 3, 4})               ' Compression: CCITT T.6
        entrades.Add({262, 3, 0})               ' PhotometricInterpretation: WhiteIsZero
        entrades.Add({273, 4, 0})               ' StripOffsets, fixed below
        entrades.Add({277, 3, 1})               ' SamplesPerPixel
        entrades.Add({278, 4, alt})             ' RowsPerStrip
        entrades.Add({279, 4, longitudDades})   ' StripByteCounts
        If resolucioX > 0 AndAlso resolucioY > 0 Then
            entrades.Add({282, 5, resolucioX})  ' XResolution
            entrades.Add({283, 5, resolucioY})  ' YResolution
            entrades.Add({296, 3, 2})           ' ResolutionUnit: inch
        End If

        Dim finalIfd As Integer = 8 + 2 + entrades.Count * 12 + 4
        Dim racionals As Integer = If(resolucioX > 0 AndAlso resolucioY > 0, 16, 0)
        Dim ms As New IO.MemoryStream
        Dim bw As New IO.BinaryWriter(ms)
        bw.Write(New Byte() {73, 73, 42, 0})
        bw.Write(8)
        bw.Write(CShort(entrades.Count))
        Dim posRacional As Integer = finalIfd
        For Each e As Integer() In entrades
            bw.Write(CShort(e(0)))
            bw.Write(CShort(e(1)))
            bw.Write(1)
            If e(0) = 273 Then
                bw.Write(finalIfd + racionals)
            ElseIf e(1) = 5 Then
                bw.Write(posRacional)
                posRacional += 8
            ElseIf e(1) = 3 Then
                bw.Write(CShort(e(2)))
                bw.Write(CShort(0))
            Else
                bw.Write(e(2))
            End If
        Next
        bw.Write(0)
        If racionals > 0 Then
            bw.Write(resolucioX) : bw.Write(1)
            bw.Write(resolucioY) : bw.Write(1)
        End If
        bw.Flush()
        Return ms.ToArray
    End Function

End Class
