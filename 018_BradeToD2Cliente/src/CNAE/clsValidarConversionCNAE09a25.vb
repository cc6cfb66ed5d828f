Imports BradeTo.D2.Utiles

Namespace CNAE
    Public Class clsValidarConversionCNAE09a25

        ''' <summary>
        ''' Convierte el CNAE 09 seleccionado en otro perteneciente al CNAE25 
        ''' </summary>
        ''' <param name="cnae09Seleccionado">CNAE09 que se desea convertir a CNAE25</param>
        ''' <param name="cnae25">Propiedad donde se devolverá el código cnae25 mapeado</param>
        ''' <param name="descripcionCnae25">Propiedad donde se devolverá la descripción del cnae25 mapeado</param>
        ''' <param name="esBatch">Estado que indica si se ha llamado a la función desde la apliación batch</param>
        ''' <param name="MotivoNoConversion">contiene el motivo por el cual no se ha convertido el CNAEV9 a CNAE25</param>
        ''' <returns></returns>
        ''' <remarks>
        ''' Esta función se ha ubicado en el cliente y no en utiles para poder mostrar el formulario</remarks>
        Public Shared Function ConvertirCampoCNAE09(ByVal cnae09Seleccionado As String, ByRef cnae25 As String, ByRef descripcionCnae25 As String, ByVal esBatch As Boolean, _
                                                    ByRef MotivoNoConversion As String) As Boolean
            MotivoNoConversion = ""

            ' An already filled cnae25 short-circuits: there is no lookup, the description is left
            ' untouched, and the result is True. Repeat calls after a conversion change nothing.
            If cnae25 <> String.Empty Then
                Return True
            End If

            ' An empty CNAE09 is not an error. Both outputs are cleared and the result is True.
            If cnae09Seleccionado = String.Empty Then
                'No se ha informado ningún cnae09
                cnae25 = String.Empty
                descripcionCnae25 = String.Empty
                Return True
            End If

            Dim vCNAE25 As List(Of String) = clsCnaes25.Cnae9ACnae25(Constantes.EjercicioAplicacion, cnae09Seleccionado)

            ' No equivalence means False, with the reason in MotivoNoConversion and both outputs
            ' cleared.
            If vCNAE25.Count = 0 Then
                'Si no hay equivalencia devolveremos el mensaje de error correspondiente
                MotivoNoConversion = String.Format(My.Resources.Missatges.CNAE09NoRelacion05, cnae09Seleccionado)
                cnae25 = String.Empty
                descripcionCnae25 = String.Empty
                Return False
            ElseIf vCNAE25.Count = 1 Then
                'Si solo hay un cnae25 lo devolveremos
                cnae25 = vCNAE25(0)
                descripcionCnae25 = clsCnaes25.DameDescripcion(cnae25, Constantes.EjercicioAplicacion)
                descripcionCnae25 = clsCnaes25.TransformarDescripcion(descripcionCnae25)
                Return True
            Else
                'Si hay varias opciones se mostrarán al usuario
                If esBatch = True Then
                    'No se puede escoger un cnae25. 
                    cnae25 = String.Empty
                    descripcionCnae25 = String.Empty
                    MotivoNoConversion = String.Format(My.Resources.Missatges.CNAE25VariosBatch, cnae09Seleccionado)
                    Return False
                Else
                    Dim frmConversion As frmConversionCNAE09a25
                    frmConversion = New frmConversionCNAE09a25

                    frmConversion.CodigoCNAE09 = cnae09Seleccionado
                    frmConversion.DescripcionCNAE09 = clsCnaes.DameDescripcion(cnae09Seleccionado, Constantes.EjercicioAplicacion)
                    frmConversion.ListaCnaes25 = vCNAE25

                    ' Cancelling leaves cnae25 and the description as they were, with cnae25 empty
                    ' from the check above, and still returns True. Callers must test cnae25
                    ' rather than the return value.
                    If frmConversion.ShowDialog = Windows.Forms.DialogResult.OK Then
                        cnae25 = frmConversion.Codigo
                        descripcionCnae25 = frmConversion.Descripcion
                    End If
                    frmConversion.Dispose()
                    Return True
                End If
            End If
        End Function

    End Class
End Namespace
