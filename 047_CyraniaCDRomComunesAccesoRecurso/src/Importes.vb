Imports System.Globalization

Namespace Global.Cyrania.CDRom.Comunes.Importes

    ''' <summary>
    ''' Importes tal como se muestran en pantalla: formato es-ES, con separador de miles "." y
    ''' decimal ",", sin ceros decimales sobrantes.
    ''' </summary>
    Public Module Importes

        ''' <summary>
        ''' 1234567,5 da "1.234.567,5". Con numDecimalesMax se redondea antes a ese número de
        ''' decimales.
        ''' </summary>
        Public Function Importe2StringVisualizacion(ByVal importe As Decimal, Optional ByVal numDecimalesMax As Integer? = Nothing) As String
            If numDecimalesMax.HasValue AndAlso numDecimalesMax.Value >= 0 Then
                importe = Math.Round(importe, numDecimalesMax.Value, MidpointRounding.AwayFromZero)
            End If
            Dim formato As NumberFormatInfo = CType(New CultureInfo("es-ES").NumberFormat.Clone(), NumberFormatInfo)
            formato.NumberDecimalDigits = DecimalesSignificativos(importe)
            formato.NumberNegativePattern = 1
            Return importe.ToString("N", formato)
        End Function

        ''' <summary>
        ''' Lee un importe escrito como lo muestra Importe2StringVisualizacion. Falla si el texto
        ''' no es un número o lleva más decimales que numDecimales.
        ''' </summary>
        Public Function StringVisualizacion2Importe(ByVal texto As String, ByVal numDecimales As Integer, ByRef importe As Decimal) As Boolean
            Dim valor As Decimal
            If texto Is Nothing OrElse Not Decimal.TryParse(texto.Trim(), NumberStyles.Number, New CultureInfo("es-ES"), valor) Then
                Return False
            End If
            If DecimalesSignificativos(valor) > Math.Max(numDecimales, 0) Then
                Return False
            End If
            importe = valor
            Return True
        End Function

        Private Function DecimalesSignificativos(ByVal valor As Decimal) As Integer
            ' Dividir por 1,000... quita los ceros finales de la escala del Decimal.
            Dim normalizado As Decimal = valor / 1.0000000000000000000000000000D
            Return (Decimal.GetBits(normalizado)(3) >> 16) And &HFF
        End Function

    End Module

End Namespace
