' Shows category buttons stacked around a ListView. Clicking a button loads that category's rows
' into the list, and a double-click on a row is reported through the DoubleClick event.
' AgregarCategoria creates each button, stores its rows in the button's Tag and keeps the button
' in arrayBotones. CambiarCategoria is reached by a click or by SeleccionarCategoria; it marks the
' active button, re-docks the others and calls CargarElementos, which rebuilds the columns and
' items. Lista.Tag holds the active category name, which the double-click handler reads back.
Imports Galvelor.GARRATRA.Controles.Botones
Imports Galvelor.GARRATRA.Controles.GestorMensajes

Namespace Seleccion

    <System.ComponentModel.ToolboxItem(True)> _
    Public NotInheritable Class ListaCategorizada

        ''' <summary>
        ''' Raised only when exactly one row is selected, with the row's first cell and the category
        ''' name loaded in the list.
        ''' </summary>
        Public Event DoubleClick As EventHandler(Of DoubleClickEventArgs)

        ''' <summary>
        ''' Sets the starting selected and unselected colors that AgregarCategoria copies into each
        ''' new button.
        ''' </summary>
        Public Sub New()

            'El Diseñador de Windows Forms requiere esta llamada.
            InitializeComponent()

            'Agregar cualquier inicialización después de la llamada a InitializeComponent()
            cColorSeleccionado = Util.ColorAzul()
            cColorDeseleccionado = Color.FromKnownColor(KnownColor.Control)
        End Sub

        ''' <summary>
        ''' Payload for DoubleClick that cannot be changed after construction: the first cell text
        ''' of the row and the category whose rows were loaded.
        ''' </summary>
        Public NotInheritable Class DoubleClickEventArgs
            Inherits EventArgs

            Private mIdentificador As String
            Private mCategoria As String

            Public Sub New(ByVal id As String, ByVal categoriaSeleccionada As String)
                Me.mIdentificador = id
                Me.mCategoria = categoriaSeleccionada
            End Sub

            Public ReadOnly Property Identificador() As String
                Get
                    Return mIdentificador
                End Get
            End Property

            Public ReadOnly Property Categoria() As String
                Get
                    Return mCategoria
                End Get
            End Property

        End Class

#Region " Métodos "

        ''' <summary>
        ''' Copied into each button when AgregarCategoria creates it, so setting it afterwards
        ''' leaves existing buttons with their old color.
        ''' </summary>
        Private cColorSeleccionado As Color
        <System.ComponentModel.DefaultValue(GetType(Color), "102, 102, 153")> _
        Public Property ColorSeleccionado() As Color
            Get
                Return cColorSeleccionado
            End Get
            Set(ByVal Value As Color)
                cColorSeleccionado = Value
            End Set
        End Property

        Private cColorDeseleccionado As Color
        <System.ComponentModel.DefaultValue(GetType(Color), "Control")> _
        Public Property ColorDeseleccionado() As Color
            Get
                Return cColorDeseleccionado
            End Get
            Set(ByVal Value As Color)
                cColorDeseleccionado = Value
            End Set
        End Property

        ''' <summary>
        ''' Buttons in insertion order; this order decides which buttons go above or below the
        ''' active one in CambiarCategoria.
        ''' </summary>
        Private arrayBotones() As BotonSeleccion = New BotonSeleccion() {}
        ''' <summary>
        ''' elementos should hold one String array per row. The button is not selected when added,
        ''' so the list stays unchanged until a click or SeleccionarCategoria.
        ''' </summary>
        Public Sub AgregarCategoria(ByVal categoria As String, ByVal elementos As ArrayList)
            Dim btn As New BotonSeleccion()
            btn.Dock = DockStyle.Bottom
            btn.ColorSeleccionado = ColorSeleccionado
            btn.ColorDeseleccionado = ColorDeseleccionado
            btn.Text = categoria
            btn.Tag = elementos
            Me.Controls.Add(btn)  'Añadimos el botón al control para que se descargue al hacer un Dispose
            AddHandler btn.Click, AddressOf CambiarCategoria
            ' Grows the array by one slot, e.g. from length 2 to 3, and the new button goes into
            ' the last index.
            ReDim Preserve arrayBotones(arrayBotones.Length)
            arrayBotones(arrayBotones.Length - 1) = btn
            Lista.BringToFront()
        End Sub

        ''' <summary>
        ''' Matches the button text exactly; with no match the current list stays as it is.
        ''' </summary>
        Public Sub SeleccionarCategoria(ByVal categoria As String)
            For Each btn As BotonSeleccion In arrayBotones
                If btn.Text = categoria Then
                    CambiarCategoria(btn, New EventArgs())
                End If
            Next
        End Sub

        Public Sub VaciarCategorias()
            For Each btn As BotonSeleccion In arrayBotones
                Me.Controls.Remove(btn)
                btn.Dispose()
            Next
            ' Leaves an empty array, so the next added button lands at index 0.
            ReDim arrayBotones(-1)
            Lista.Items.Clear()
            Lista.Columns.Clear()
        End Sub

        ''' <summary>
        ''' Walks the buttons in insertion order. Those before the sender dock to the top and are
        ''' brought forward, while those after it dock to the bottom and are sent back. With A, B, C
        ''' and B clicked, A goes to the top and B and C stay at the bottom. Layout is suspended so
        ''' the re-docking is applied once, in the Finally block, even after an error.
        ''' </summary>
        Private Sub CambiarCategoria(ByVal sender As Object, ByVal e As EventArgs)
            Try
                Me.SuspendLayout()
                Dim seleccionado As Boolean = False
                For Each btn As BotonSeleccion In arrayBotones
                    If btn Is sender Then
                        btn.Seleccionado = True
                        seleccionado = True
                        btn.Dock = DockStyle.Bottom
                        CargarElementos(btn)
                    Else
                        btn.Seleccionado = False

                        If seleccionado Then
                            btn.Dock = DockStyle.Bottom  'Los que están debajo de la ficha activa, los agrupamos abajo
                            btn.SendToBack()
                        Else
                            btn.Dock = DockStyle.Top  'Los que estan encima los agrupamos arriba
                            btn.BringToFront()
                        End If
                    End If
                Next
                Lista.BringToFront()
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            Finally
                Me.ResumeLayout()
            End Try
        End Sub

        Private Sub Lista_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Lista.DoubleClick
            If Lista.SelectedItems.Count = 1 Then
                ' The identifier always comes from the first column, which CargarColumnas makes
                ' zero wide when a row has several values.
                Dim identificador As String = Lista.SelectedItems(0).SubItems(0).Text()
                RaiseEvent DoubleClick(Me, New DoubleClickEventArgs(identificador, Lista.Tag.ToString()))
            End If
        End Sub

        ''' <summary>
        ''' The tooltip shows the second and third cells on two lines, or only the second cell, or
        ''' the first cell when the row has a single cell. It is reset only when its text changes,
        ''' so moving over the same row does not update it again.
        ''' </summary>
        Private Sub Lista_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Lista.MouseMove
            Try
                Dim item As ListViewItem = Lista.GetItemAt(e.X, e.Y)
                Dim texto As String
                If item IsNot Nothing Then
                    If item.SubItems.Count > 2 Then
                        texto = item.SubItems(1).Text & vbNewLine & item.SubItems(2).Text
                    ElseIf item.SubItems.Count > 1 Then
                        texto = item.SubItems(1).Text
                    Else
                        texto = item.SubItems(0).Text
                    End If
                Else
                    texto = ""
                End If
                If TlTip.GetToolTip(Lista) <> texto Then
                    TlTip.SetToolTip(Lista, texto)
                End If

            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

        ''' <summary>
        ''' Uses the control's width, not the list's. A single column takes the whole width;
        ''' otherwise the columns after the first share it equally and the first keeps its width.
        ''' </summary>
        Private Sub Lista_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Lista.Resize
            If Lista.Columns.Count = 1 Then
                Lista.Columns(0).Width = Me.Width
            Else
                For Each columna As ColumnHeader In Lista.Columns
                    If columna IsNot Lista.Columns(0) Then
                        columna.Width = CInt(Me.Width / (Lista.Columns.Count - 1))
                    End If
                Next
            End If
        End Sub

        Private Sub CargarElementos(ByVal btn As BotonSeleccion)
            ' Lista.Tag is set before loading, so a category with no rows still has its name
            ' stored.
            Dim elementos As ArrayList = CType(btn.Tag, ArrayList)
            Lista.Tag = btn.Text
            Lista.Items.Clear()
            Lista.Columns.Clear()
            If elementos IsNot Nothing Then
                ' Each element must be a String array. Columns are built from the first array
                ' only, so later rows with more cells get no columns for the extra cells.
                For Each item() As String In elementos
                    If Lista.Columns.Count = 0 Then
                        CargarColumnas(item)
                    End If
                    Dim itemLista As New ListViewItem(item)
                    Lista.Items.Add(itemLista)
                Next
            End If
        End Sub

        Private Sub CargarColumnas(ByVal items() As String)
            If items IsNot Nothing Then
                Dim columna As ColumnHeader
                For c As Integer = 0 To items.Length - 1
                    columna = New ColumnHeader()
                    ' With several values the first column is zero wide; e.g. three values and
                    ' width 300 give widths 0, 150, 150. A single value gets the full width.
                    If Lista.Columns.Count = 0 AndAlso items.Length > 1 Then
                        columna.Width = 0
                    ElseIf items.Length = 1 Then
                        columna.Width = Me.Width
                    Else
                        columna.Width = CInt(Me.Width / (items.Length - 1))
                    End If
                    Lista.Columns.Add(columna)
                Next
            End If
        End Sub

#End Region

    End Class
End Namespace
