Imports System.Globalization

Namespace Global.Cyrania.CDRom.Comunes.Utils

    Public NotInheritable Class Fechas

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Lee una fecha "dd/MM/yyyy", la forma en que clsConfigurador guarda las fechas de los
        ''' trimestres.
        ''' </summary>
        Public Shared Function Cadena2Fecha(ByVal cadena As String) As Date
            Return Date.ParseExact(cadena.Trim(), "dd'/'MM'/'yyyy", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Fechas de fin de los cuatro trimestres de un ejercicio que cierra en fechaCierre: el
        ''' cuarto es el cierre y cada uno de los anteriores cae tres meses antes. Si el cierre es
        ''' fin de mes, los trimestres también lo son (31/12 da 31/03, 30/06, 30/09 y 31/12).
        ''' </summary>
        Public Shared Sub DameFechasTrimestres(ByVal fechaCierre As Date, ByRef fechaTrimestre1 As Date, ByRef fechaTrimestre2 As Date, ByRef fechaTrimestre3 As Date, ByRef fechaTrimestre4 As Date)
            fechaTrimestre1 = FechaTrimestre(fechaCierre, -9)
            fechaTrimestre2 = FechaTrimestre(fechaCierre, -6)
            fechaTrimestre3 = FechaTrimestre(fechaCierre, -3)
            fechaTrimestre4 = fechaCierre.Date
        End Sub

        Private Shared Function FechaTrimestre(ByVal fechaCierre As Date, ByVal meses As Integer) As Date
            Dim fecha As Date = fechaCierre.Date.AddMonths(meses)
            If fechaCierre.Day = Date.DaysInMonth(fechaCierre.Year, fechaCierre.Month) Then
                fecha = New Date(fecha.Year, fecha.Month, Date.DaysInMonth(fecha.Year, fecha.Month))
            End If
            Return fecha
        End Function

    End Class

End Namespace
