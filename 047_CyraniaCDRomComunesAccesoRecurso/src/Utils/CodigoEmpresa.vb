Namespace Global.Cyrania.CDRom.Comunes.Utils

    ''' <summary>
    ''' Código de acceso que la entidad emisora entrega a cada empresa. El algoritmo de control
    ''' con que la entidad genera los códigos no está en el proyecto: aquí solo se comprueba la
    ''' forma que esperan los llamantes (número entero positivo, el que clsEnvio pasa por CInt).
    ''' </summary>
    Public NotInheritable Class CodigoEmpresa

        Private Sub New()
        End Sub

        Public Shared Function VerificaCodigoCBA(ByVal codigo As String) As Boolean
            Return EsCodigoNumerico(codigo)
        End Function

        Public Shared Function VerificaCodigoCBT(ByVal codigo As String) As Boolean
            Return EsCodigoNumerico(codigo)
        End Function

        ''' <summary>
        ''' Texto del código con que se nombra el fichero de envío anual.
        ''' </summary>
        Public Shared Function ObtenerLiteralCodigoCBA(ByVal codigo As Integer) As String
            Return codigo.ToString()
        End Function

        Private Shared Function EsCodigoNumerico(ByVal codigo As String) As Boolean
            Dim valor As Integer
            If String.IsNullOrEmpty(codigo) Then Return False
            For Each c As Char In codigo
                If Not Char.IsDigit(c) Then Return False
            Next
            Return Integer.TryParse(codigo, valor) AndAlso valor > 0
        End Function

    End Class

End Namespace
