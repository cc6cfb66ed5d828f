Imports System.Xml.Linq

''' <summary>
''' Fields start empty or False, so any element missing from the response leaves its default rather
''' than Nothing.
''' </summary>
Public Class InfoRespuesta
    Public CodigoRespuesta As String = ""
    Public DescripcionRespuesta As String = ""
    Public Id_Tramite As String = ""
    Public NombreFicheroDPRZIP As String = ""
    Public NombreFicheroNE As String = ""
    Public NombreFicheroAcuseEntrada As String = ""
    Public Reintentable As Boolean = False
    Public CodAccesoNif As String = ""
    Public PresentanteNombreConfirmado As String = ""
    Public PresentanteApellidosConfirmados As String = ""
    Public PresentanteCorreoElectronicoConfirmado As String = ""
End Class

Public Class RespuestaEnvio

#Region "Consultar respuesta del Servicio"

    ''' <summary>
    ''' Each field takes the first element anywhere in the document with that exact name. The names
    ''' carry no namespace, so elements inside a namespace are not matched, and Value returns the
    ''' concatenated text of the element and all its descendants.
    ''' </summary>
    Public Shared Function ConsultarXML(doc As XDocument) As InfoRespuesta
        Dim infRespuesta As New InfoRespuesta

        Dim resultado As XElement

        ' ElementAtOrDefault(0) yields Nothing when no element has the name, and the Nothing check
        ' then keeps the default.
        resultado = doc.Descendants("CodigoRespuesta").ElementAtOrDefault(0)
        If resultado IsNot Nothing Then
            infRespuesta.CodigoRespuesta = resultado.Value
        End If

        resultado = doc.Descendants("DescripcionRespuesta").ElementAtOrDefault(0)
        If resultado IsNot Nothing Then
            infRespuesta.DescripcionRespuesta = resultado.Value
        End If

        resultado = doc.Descendants("Id_Tramite").ElementAtOrDefault(0)
        If resultado IsNot Nothing Then
            infRespuesta.Id_Tramite = resultado.Value
        End If

        ' XML names are case sensitive, so only an element spelt NombreFicheroDPRZip fills
        ' NombreFicheroDPRZIP.
        resultado = doc.Descendants("NombreFicheroDPRZip").ElementAtOrDefault(0)
        If resultado IsNot Nothing Then
            infRespuesta.NombreFicheroDPRZIP = resultado.Value
        End If

        resultado = doc.Descendants("NombreFicheroNE").ElementAtOrDefault(0)
        If resultado IsNot Nothing Then
            infRespuesta.NombreFicheroNE = resultado.Value
        End If

        resultado = doc.Descendants("NombreFicheroAcuseEntrada").ElementAtOrDefault(0)
        If resultado IsNot Nothing Then
            infRespuesta.NombreFicheroAcuseEntrada = resultado.Value
        End If

        ' Reintentable becomes True only when the text upper-cases to exactly TRUE. 'true' and
        ' 'True' match, while ' true', '1' or an absent element leave it False.
        resultado = doc.Descendants("EnvioReintentable").ElementAtOrDefault(0)
        If resultado IsNot Nothing Then
            If resultado.Value.ToUpper = "TRUE" Then
                infRespuesta.Reintentable = True
            End If
        End If

        resultado = doc.Descendants("CodAccesoNif").ElementAtOrDefault(0)
        If resultado IsNot Nothing Then
            infRespuesta.CodAccesoNif = resultado.Value
        End If

        resultado = doc.Descendants("PresentanteNombreConfirmado").ElementAtOrDefault(0)
        If resultado IsNot Nothing Then
            infRespuesta.PresentanteNombreConfirmado = resultado.Value
        End If

        resultado = doc.Descendants("PresentanteApellidosConfirmados").ElementAtOrDefault(0)
        If resultado IsNot Nothing Then
            infRespuesta.PresentanteApellidosConfirmados = resultado.Value
        End If

        resultado = doc.Descendants("PresentanteCorreoElectronicoConfirmado").ElementAtOrDefault(0)
        If resultado IsNot Nothing Then
            infRespuesta.PresentanteCorreoElectronicoConfirmado = resultado.Value
        End If

        Return infRespuesta

    End Function

#End Region

End Class
