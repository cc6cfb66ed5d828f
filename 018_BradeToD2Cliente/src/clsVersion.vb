''' <summary>
''' Plain data holder pairing an application name and version text with a mandatory flag and
''' comments.
''' </summary>
Public Class clsVersion
    Public Aplicacion As String
    Public Version As String
    Public Obligatoria As Boolean
    Public Comentarios As String

    Public Sub New(ByVal ap As String, ByVal ver As String, ByVal obl As Boolean, ByVal com As String)
        Aplicacion = ap
        Version = ver
        Obligatoria = obl
        Comentarios = com
    End Sub
End Class
