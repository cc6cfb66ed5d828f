' Keeps one process-wide GestorDepuracion shared by all callers; code must assign it through
' Instancia before any read.
Option Strict On

Public Class singletonGestorDepuracion

    Private Shared pGestorDepuracionApp As GestorDepuracion
    Public Shared Property Instancia() As GestorDepuracion
        Get
            If pGestorDepuracionApp Is Nothing Then
                Throw New System.Exception("Error de programación. Hay que asignar un GestorDepuracion al singletonGestorDepuracion.")
            End If
            Return pGestorDepuracionApp
        End Get
        Set(value As GestorDepuracion)
            ' Setting Nothing is allowed and makes the next read throw again.
            pGestorDepuracionApp = value
        End Set
    End Property

End Class
