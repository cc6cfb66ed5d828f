Public Class SituacionRespectoISPXP
    Public Enum SituacionISPXP
        NoAplicable = 0
        Situacion1 = 1
        Situacion2 = 2
        Situacion3 = 3
        Situacion4 = 4
        Situacion5 = 5
        Situacion6 = 6
        Situacion7 = 7
    End Enum
    Public Shared MensajeError As String = "El tipo de fichero no se corresponde con la situación seleccionada. Consulte el documento Guía de Cumplimentación del Informe País por País (ISPxP) en la dirección:" & vbCrLf & "https://sede.example/documentacion-descargas"

    Public Shared Function ConvertirAEnumSituacion(ByVal valor As Integer) As SituacionISPXP
        ' Verifica si el valor existe dentro del enum (sin valores duplicados)
        If Not [Enum].IsDefined(GetType(SituacionISPXP), valor) Then
            ' Lanza una excepción si el valor no corresponde a una situación válida
            Throw New ArgumentException($"El valor {valor} no corresponde a ninguna SituacionISPXP válida.", NameOf(valor))
        End If

        ' Realiza la conversión sin alteraciones
        Return CType(valor, SituacionISPXP)
    End Function
    Public Shared Function EsExtensionValida(ByVal situacion As SituacionISPXP, ByVal extension As String) As Boolean
        ' Verifica que la extensión no sea nula o vacía
        If String.IsNullOrWhiteSpace(extension) Then
            Return False
        End If

        ' Estandariza la extensión eliminando puntos iniciales y convirtiéndola a mayúsculas
        Dim extensionNormalizada As String = extension.TrimStart("."c).ToUpperInvariant()

        ' Valida si la extensión corresponde a alguno de los valores permitidos
        Return ObtenerExtensionesValidas(situacion).Contains(extensionNormalizada)
    End Function

    Public Shared Function ObtenerExtensionesValidas(ByVal situacion As SituacionISPXP) As List(Of String)
        Dim extensionesValidas As New List(Of String)
        ' Retorna una lista de extensiones válidas basadas en la situación
        Select Case situacion
            Case SituacionISPXP.Situacion1
                extensionesValidas.Add("XHTML")
            Case SituacionISPXP.Situacion2
                extensionesValidas.Add("XHTML")
            Case SituacionISPXP.Situacion3
                extensionesValidas.Add("XHTML")
                extensionesValidas.Add("PDF")
            Case SituacionISPXP.Situacion4
                extensionesValidas.Add("XHTML")
                extensionesValidas.Add("PDF")
            Case SituacionISPXP.Situacion5
                extensionesValidas.Add("XHTML")
                extensionesValidas.Add("PDF")
            Case SituacionISPXP.Situacion6
                extensionesValidas.Add("PDF")
            Case SituacionISPXP.Situacion7
                extensionesValidas.Add("PDF")
            Case SituacionISPXP.NoAplicable
                extensionesValidas.Add("XHTML")
        End Select
        Return extensionesValidas
    End Function

End Class
