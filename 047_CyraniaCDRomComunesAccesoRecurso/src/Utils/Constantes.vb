Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones

Namespace Global.Cyrania.CDRom.Comunes.Utils

    Public NotInheritable Class Constantes

        ''' <summary>
        ''' Año de publicación del CD. El cuestionario anual es del año siguiente y el trimestral
        ''' de dos años después.
        ''' </summary>
        Public Const cAnyo_PublicacionCD As Integer = 2024

        ''' <summary>
        ''' These codes are spelled exactly like the CBA and CBT enum members.
        ''' </summary>
        Public Const cstCodTipoCuestCBA As String = "CBA"
        Public Const cstCodTipoCuestCBT As String = "CBT"

        ''' <summary>
        ''' The dictionary is keyed by enum value, so aliases such as Anual and CBA share one entry.
        ''' </summary>
        Private Shared _ejerciciosActuales As New Dictionary(Of enumTipoCuestionario, Integer)

        Private Sub New()
        End Sub

        ''' <summary>
        ''' El ejercicio fijado con EstablecerEjercicioActualCuestionario o, si no se fijó,
        ''' cAnyo_PublicacionCD + 1 para CBA y + 2 para CBT.
        ''' </summary>
        Public Shared Function EjercicioActualCuestionario(ByVal tipoCuestionario As enumTipoCuestionario) As Integer
            ' A stored ejercicio wins over the computed default. Example: with 2024 and nothing
            ' stored, CBA gives 2025 and CBT gives 2026. Any value that is not CBA falls through
            ' to the +2 case.
            If _ejerciciosActuales.ContainsKey(tipoCuestionario) Then
                Return _ejerciciosActuales(tipoCuestionario)
            End If
            If tipoCuestionario = enumTipoCuestionario.CBA Then
                Return cAnyo_PublicacionCD + 1
            End If
            Return cAnyo_PublicacionCD + 2
        End Function

        Public Shared Sub EstablecerEjercicioActualCuestionario(ByVal ejercicio As Integer, ByVal tipoCuestionario As enumTipoCuestionario)
            ' Assigning through the indexer adds or replaces the entry, so the last call for a
            ' type wins.
            _ejerciciosActuales(tipoCuestionario) = ejercicio
        End Sub

        ''' <summary>
        ''' Alias members reach the same cases. Only an integer cast outside 0–2 gets to the Throw.
        ''' </summary>
        Public Shared Function SubtipoEnum2String(ByVal subtipo As enumSubTipoCuestionario) As String
            Select Case subtipo
                Case enumSubTipoCuestionario.Normal
                    Return "N"
                Case enumSubTipoCuestionario.Reducido
                    Return "R"
                Case enumSubTipoCuestionario.Transportistas
                    Return "T"
            End Select
            Throw New ArgumentException("Subtipo de cuestionario no válido: " & subtipo.ToString())
        End Function

        Public Shared Function SubtipoString2Enum(ByVal subtipo As String) As enumSubTipoCuestionario
            ' The match is exact and case-sensitive, so "n" or " N" throws. Nothing also matches
            ' no case and throws ArgumentException.
            Select Case subtipo
                Case "N"
                    Return enumSubTipoCuestionario.Normal
                Case "R"
                    Return enumSubTipoCuestionario.Reducido
                Case "T"
                    Return enumSubTipoCuestionario.Transportistas
            End Select
            Throw New ArgumentException("Subtipo de cuestionario no válido: " & subtipo)
        End Function

    End Class

End Namespace
