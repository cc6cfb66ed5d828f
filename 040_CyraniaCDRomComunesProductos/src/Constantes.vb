''' <summary>
''' Shared constant names for content directories and numbered output file name patterns.
''' </summary>
Friend Class Constantes

    Public Const cDirectorioPregrabado As String = "PREGRABADO"
    Public Const cDirectorioDuplicado As String = "DUPLICADO"

    Public Const cDirectorioEstudioCifrado As String = "ESTUDIOCIFR"
    Public Const cDirectorioEstudioSinCifrar As String = "ESTUDIO"

    ''' <summary>
    ''' The {0} slot is a composite-format placeholder, so formatting with 3 yields Disquete3.xml.
    ''' </summary>
    Public Const cNombreFicheroDupliPre As String = "Disquete{0}.xml"
    Public Const cNombreFicheroEstudio As String = "Estudio{0}.pdf"
End Class
