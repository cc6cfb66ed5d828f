Option Strict On
Option Explicit On

Imports Galvelor.AlviLia
Imports Cyrania.CDRom.Depuracion.Interfaz

''' <summary>
''' Entorno de depuración sin la caché de formularios: los cuestionarios de una empresa que se
''' tienen a mano, por tipo, ejercicio y trimestre.
''' </summary>
Public Class DiccFvEjerTipo
    Inherits EntornDepuracio

    Private fvs As New Dictionary(Of String, FormulValor)

    Private Shared Function Clave(ByVal idCuest As IDInstCuest) As String
        Return idCuest.COD_TIPO_CUESTIONARIO & "|" & idCuest.COD_EJERCICIO.ToString & "|" & idCuest.COD_TRIMESTRE.ToString
    End Function

    Public Sub Anadir(ByVal idCuest As IDInstCuest, ByVal fv As FormulValor)
        fvs(Clave(idCuest)) = fv
    End Sub

    ''' <summary>
    ''' Nothing si no se tiene el cuestionario.
    ''' </summary>
    Public Function DameFv(ByVal idCuest As IDInstCuest) As FormulValor
        Dim fv As FormulValor = Nothing
        fvs.TryGetValue(Clave(idCuest), fv)
        Return fv
    End Function
End Class
