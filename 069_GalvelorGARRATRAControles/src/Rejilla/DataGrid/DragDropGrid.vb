Namespace Rejilla.DataGrid
Friend NotInheritable Class DragDropGrid
    Inherits DataGridView

    Sub New()
        MyBase.AllowUserToOrderColumns = False
        MyBase.ReadOnly = True
        MyBase.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        MyBase.SetStyle(ControlStyles.DoubleBuffer, True)
        MyBase.ResizeRedraw = True
    End Sub


#Region "Métodos avanzados"


    ''' <summary>
    ''' Devuelve el estilo con el que se dibuja la celda rowIndex-colunmnIndex
    ''' </summary>
    ''' <param name="rowIndex"></param>
    ''' <param name="columnIndex"></param>
    ''' <returns></returns>
    ''' <remarks>Para que se pueda dibujar, debo crear unos parámetros que no me importan, intento dejarlos vacíos.</remarks>
    Friend Function PintarCelda(ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByVal valor As Object) As DataGridViewCellStyle
        'Obtengo aquí el estilo de la fila


        Dim style As DataGridViewCellStyle
        'se selecciona o se integra el defaultCEllStyle de la fila con el inherited para obtener el correcto
        'NOTA IMPORTANTE : cuando el evento CellFormatting se produce, el inheritedCellStyle de la Fila aún no está
        ' determinado y por tanto, tiene los datos por defecto del grid.

        If MyBase.Rows(rowIndex).HasDefaultCellStyle Then
            ' The row's own style is copied, so handlers that change the event's CellStyle leave
            ' the row itself unchanged. The row's own style is used when it has one, otherwise its
            ' inherited style.
            style = New DataGridViewCellStyle(MyBase.Rows(rowIndex).DefaultCellStyle)
        Else
            style = New DataGridViewCellStyle(MyBase.Rows(rowIndex).InheritedStyle)
        End If

        'Obtengo el estilo de la fila
        Using graficos As Graphics = Me.CreateGraphics
        Dim eventoPintarCelda As New DataGridViewCellPaintingEventArgs(Me, graficos,
                   New Rectangle(0, 0, Nothing, Nothing),
                                                                                 New Rectangle(0, 0, Nothing, Nothing),
                                                                                 rowIndex,
                                                                                 columnIndex,
                                                                                 DataGridViewElementStates.Displayed,
                                                                                 valor,
                                                                                 Nothing,
                                                                                 "", style,
                                                                                 Nothing,
                                                                                 DataGridViewPaintParts.All)

        ' Raising CellPainting lets the grid's handlers recolour the cell for the given value. The
        ' bounds passed are empty because only the style is read back.
        MyBase.OnCellPainting(eventoPintarCelda)

        ' This is the copied style as the handlers left it, or unchanged if no handler touched it.
        Return eventoPintarCelda.CellStyle
        End Using
    End Function


#End Region '############################################################################################################ 

End Class
End Namespace
