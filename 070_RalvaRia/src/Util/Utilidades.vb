Namespace Util
    Class Utilidades

        ''' <summary>
        ''' Example: five elements and index 2 give a four-element array with items 0, 1, 3, 4. An
        ''' out-of-range index returns False and leaves arr as it was. The copies assume a zero
        ''' lower bound, and one element yields an empty array.
        ''' </summary>
        Public Shared Function ArrayRemoveAt(Of T)(ByRef arr As T(), index As Integer) As Boolean
            Dim uBound As Integer = arr.GetUpperBound(0)
            Dim lBound As Integer = arr.GetLowerBound(0)
            Dim arrLen As Integer = uBound - lBound

            If index < lBound OrElse index > uBound Then Return False
            Dim outArr(arrLen - 1) As T     'Un elemento menos

            ' Copiar los elementos hasta antes del que se va a borrar
            Array.Copy(arr, 0, outArr, 0, index)

            ' Copiar los elementos posteriores al que se va a borrar
            Array.Copy(arr, index + 1, outArr, index, uBound - index)

            arr = outArr    'Actualizar el array

            Return True
        End Function

        ''' <summary>
        ''' Avanzar de control en control al pulsar ENTER o TAB
        ''' </summary>
        ''' <param name="f">Form origen</param>
        Public Shared Sub AvanceControlesForm(f As Form, sender As Object, e As System.Windows.Forms.KeyEventArgs)
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                ' Moves forward among tab stops, into nested controls, wrapping from the last
                ' control to the first.
                f.SelectNextControl(sender, True, True, True, True)
            End If
        End Sub

        ''' <summary>
        ''' Evento para controles que sólo admiten valores numéricos (ENTEROS)
        ''' </summary>
        Public Shared Sub evSoloNumeros(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
            ' Control characters keep Backspace and clipboard shortcuts working, and separators
            ' let spaces through, so the text may hold more than digits. Char.IsDigit also accepts
            ' non-ASCII decimal digits.
            If Char.IsDigit(e.KeyChar) Then
                e.Handled = False
            ElseIf Char.IsControl(e.KeyChar) Then
                e.Handled = False
            ElseIf Char.IsSeparator(e.KeyChar) Then
                e.Handled = False
            Else
                e.Handled = True
            End If

        End Sub

        ''' <summary>
        ''' Comprobar si lo que se ha introducido en un COMBO esta en la Lista
        ''' </summary>
        Public Shared Sub evVerificarContenidoCombo(sender As Object, e As System.EventArgs)
            ' The sender must be a ComboBox, or the assignment fails.
            Dim cm As New ComboBox
            cm = sender

            If cm.Text <> String.Empty Then
                ' FindStringExact ignores case, so an item typed in other case passes. Empty text
                ' is never checked.
                If cm.FindStringExact(cm.Text) < 0 Then
                    MGeneral.Idioma.MostrarMensaje(cIdioma.enumMensajes.VerificarElementoLista, MessageBoxIcon.Warning, MessageBoxButtons.OK, Nothing, Nothing, Nothing)
                    cm.Focus()
                End If
            End If

        End Sub


        Public Shared Sub CursorEspera(ByVal f As Form, EnEspera As Boolean)
            If EnEspera Then
                f.Cursor = Cursors.WaitCursor
            Else
                f.Cursor = Cursors.Default
            End If
        End Sub

        Public Shared Sub ControlHabilitado(ByVal c As Control, ByVal Habilitado As Boolean)
            c.Enabled = Habilitado
        End Sub


        ''' <summary>
        ''' Busca un control por su nombre en un formulario
        ''' </summary>
        Public Shared Function BuscaControlPorNombre(Formulario As Form, NombreControlBuscado As String) As Control
            ' Searches depth-first in Controls order and returns the first match. The form's own
            ' name is never compared. Returns Nothing when the name is absent or on error.
            Dim ResultadoSubControl As Control = Nothing

            Try
                For Each control As Control In Formulario.Controls
                    'Buscar en el control padre
                    ResultadoSubControl = BuscaSubControlPorNombre(control, NombreControlBuscado)
                    If Not ResultadoSubControl Is Nothing Then
                        'Se ha localizado, salir del bucle
                        Exit For
                    End If
                Next

                Return ResultadoSubControl
            Catch ex As Exception
                Return Nothing
            End Try


        End Function

        ''' <summary>
        ''' Call BuscaControlPorNombre to find a Control by name. This will
        ''' recursively search through An "enumerated" collection of Controls
        ''' (such as the Form.Controls property) And their sub-controls.
        ''' </summary>
        ''' <param name="Control">Formulario o control contenedor para su búsqueda</param>
        ''' <param name="NombreControlBuscado">Nombre del control que quiere buscar</param>
        Private Shared Function BuscaSubControlPorNombre(Control As Control, NombreControlBuscado As String) As Control
            Dim ResultadoSubControl As Control = Nothing

            Try
                'Busca en el nombre del control padre
                If Control.Name = NombreControlBuscado Then
                    Return Control
                End If

                For Each subcontrol As Control In Control.Controls
                    'Buscar en los subcontroles del control padre
                    ResultadoSubControl = BuscaSubControlPorNombre(subcontrol, NombreControlBuscado)
                    If Not ResultadoSubControl Is Nothing Then
                        'Se ha localizado, salir del bucle y retornar
                        Return ResultadoSubControl
                    End If
                Next

            Catch ex As Exception
            End Try

            Return ResultadoSubControl

        End Function

        Public Shared Sub AjustaTamanioTextBox(txt As TextBox)
            Dim iAncho As Integer = 0
            Dim iAlto As Integer = 0

            Try
                Using ObjetoGrafico As Graphics = txt.CreateGraphics()
                Dim myFont As Font = txt.Font

                ' The trailing "." is measured so trailing spaces, which MeasureString otherwise
                ' leaves out, still add width. Height uses the text alone. If measuring fails, the
                ' size is not changed.
                iAncho = CInt(ObjetoGrafico.MeasureString(txt.Text & ".", myFont).Width)
                iAlto = CInt(ObjetoGrafico.MeasureString(txt.Text, myFont).Height)

                txt.Width = iAncho
                txt.Height = iAlto

                txt.Refresh()
                End Using

            Catch ex As Exception
            End Try

        End Sub

    End Class

End Namespace
