''' <summary>
''' Holds fixed development settings (a local directory, paired input XML file names, two access
''' codes, an output file name and a security-file extension) alongside one function and an enum
''' that tells one billing data set from two.
''' </summary>
Friend Class cDesarrollo
#Region "Constantes"

    Private Const kDirectorioDesarrollo As String = "C:\VBNET2012\RalvaRia\Desarrollo"
    Private Const keDocRespuestaSolicitud As String = "eDocRespuestaSolicitudInicial.xml"
    Private Const kxmlDatosFacturacion01 As String = "DatosFacturacion01.xml"
    Private Const kxmlDatosFacturacion02 As String = "DatosFacturacion02.xml"
    Private Const kxmlIdentificacionPresentante01 As String = "IdentificacionPresentante01.xml"
    Private Const kxmlIdentificacionPresentante02 As String = "IdentificacionPresentante02.xml"
    Private Const kCodAccesoNif01 As String = "22890"
    Private Const kCodAccesoNif02 As String = "22891"
    Private Const kxmlSalida As String = "eDocRespuestaSolicitud.xml"
    ''' <summary>
    ''' The extension includes its leading dot, so it can be appended directly to a base file name.
    ''' </summary>
    Private Const kExtensionFicheroSeguridad As String = ".SEG"

#End Region
#Region "Public"
    ''' <summary>
    ''' Always returns String.Empty, because the local is set to it and returned unchanged, so
    ''' callers get a zero-length string and never Nothing.
    ''' </summary>
    Friend Function GeneraeDocRespuestaSolicitudTramite() As String

        Dim _cadena As String
        _cadena = String.Empty
        Return _cadena

    End Function


#End Region

    ''' <summary>
    ''' ConDosDatosDeFacturacion takes the next value, 2. No member has the default value 0, so an
    ''' unset variable of this type matches neither name.
    ''' </summary>
    Private Enum eTipoRespuesta
        ConUnDatoDeFacturacion = 1
        ConDosDatosDeFacturacion
    End Enum

End Class
