Namespace Global.Cyrania.CDRom.Comunes.Utils

    Public NotInheritable Class Cif

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Comprueba forma y dígito de control del CIF (Galvelor.GARRATRA.Utiles.NIF).
        ''' </summary>
        Public Shared Function ComprobarCIF(ByVal cif As String) As Boolean
            Return Galvelor.GARRATRA.Utiles.NIF.Comprobar_CIF(cif)
        End Function

    End Class

End Namespace
