''' <summary>
''' Groups six string constants whose values match their own names, so callers share one spelling of
''' each.
''' </summary>
Friend Class ObjetosIdioma
    Public Const Formularios As String = "Formularios"
    Public Const Reportes As String = "Reportes"
    Public Const Menu As String = "Menu"
    Public Const Mensajes As String = "Mensajes"
    Public Const Maestro As String = "Maestro"
    Public Const MensajesReglas As String = "MensajesReglas"
End Class
