Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Cuestionarios.Negocio

''' <summary>
''' Plain holder with public fields and no validation. By default tieneZip and tieneAtt are
''' False and tipoCertificado is PersonaJuridica, the first enum member.
''' </summary>
Public Class clsDatosEnvio

    Public Enum eTipoCertificado
        PersonaJuridica
        PersonaFisica
    End Enum
    Public idCuest As IDInstCuest
    Public codigoAcceso As String
    Public envioDesdeDepuracion As Boolean
    Public documentosCuestionario As clsDocumentosCuestionario
    Public directorioDestino As String
    Public trimestreSeleccionado As Integer

    'Los ficheros y comprimidos origen se almacenan dentro del directorio del cuestionario
    Public rutaDatOrigen As String
    Public rutaAttOrigen As String
    Public rutaZipOrigen As String

    Public rutaFicheroWebDestino As String
    Public tieneZip As Boolean
    Public tieneAtt As Boolean

    'Añadimos la selección del certificado digital al cuestionario
    Public tipoCertificado As eTipoCertificado
End Class
