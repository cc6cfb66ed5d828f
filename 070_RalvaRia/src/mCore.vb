' Declares module mCore with a private flag and InicializaReferenciasEnsamblados.
Imports System.Reflection
Imports RalvaRia.Util
Imports RalvaRia.meDoc

Public Module mCore
    Private _inicializadas As Boolean = False
    Public Sub InicializaReferenciasEnsamblados()

    End Sub

End Module
