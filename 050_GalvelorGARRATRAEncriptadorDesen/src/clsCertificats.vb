''' <summary>
''' Un certificado PFX cargado por CarregarCertificats: su contenido y la clave que lo abre.
''' </summary>
Public Class clsCertificats
    Public Certificat As Byte()
    Public PKs As String
End Class
