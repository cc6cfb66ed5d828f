Imports System.ComponentModel

Namespace Seleccion
    <ToolboxItem(True)> _
    Public Class Lista
        Inherits System.Windows.Forms.UserControl

#Region " Código generado por el Diseñador de Windows Forms "

        Public Sub New()
            MyBase.New()

            'El Diseñador de Windows Forms requiere esta llamada.
            InitializeComponent()

            'Agregue cualquier inicialización después de la llamada a InitializeComponent()
            bEnabled = True
            bListaPlegada = False
            bMostrarCheckTodos = True
            bPlegable = True
            lblTitulo.BackColor = Util.ColorAzul()
        End Sub

#End Region

#Region "Declaraciones"

        Private anchos() As Double

        Private bEnabled As Boolean
        Private bListaPlegada As Boolean
        Private bMostrarCheckTodos As Boolean
        Private bPlegable As Boolean
        Public Event InsertarEvent As System.EventHandler
        Public Event EliminarEvent As System.ComponentModel.CancelEventHandler

#End Region

#Region "Propiedades"

        ''' <summary>
        ''' Asigna un Titulo a la Lista.
        ''' </summary>
        <DefaultValue("")> _
        Public Property Titulo() As String
            Get
                Return lblTitulo.Text
            End Get
            Set(ByVal Value As String)
                lblTitulo.Text = Value
            End Set
        End Property

        ''' <summary>
        ''' Habilita o Deshabilita la Lista
        ''' </summary>
        <DefaultValue(True)> _
        Public Shadows Property Enabled() As Boolean
            Get
                ' Assigning to the property name sets the getter's return value.
                Enabled = bEnabled
            End Get
            Set(ByVal Value As Boolean)
                bEnabled = Value
                ' FullRowSelect doubles as the enabled flag that CambiarBackColor reads, so it
                ' must be set before that call.
                lstLista.FullRowSelect = Value
                PanelBotones.Visible = Value
                btnEliminar.Enabled = Value
                btnInsertar.Enabled = Value
                If Value Then
                    lstLista.BackColor = Color.White
                    PanelCheck.BackColor = Color.White
                    PanelCheck.Visible = MostrarCheckTodos
                Else
                    lstLista.BackColor = Color.FromKnownColor(KnownColor.Control)
                    PanelCheck.BackColor = Color.FromKnownColor(KnownColor.Control)
                    ' Disabled and unchecked hides the panel even when MostrarCheckTodos is True.
                    PanelCheck.Visible = CheckedTodos
                End If
                chkTodos.Visible = Value
                lblTodos.Visible = Not Value
                CambiarBackColor()
            End Set
        End Property

        ''' <summary>
        ''' Muestra o Oculta el checkTodos
        ''' </summary>
        <DefaultValue(True)> _
        Public Property MostrarCheckTodos() As Boolean
            Get
                Return bMostrarCheckTodos
            End Get
            Set(ByVal Value As Boolean)
                bMostrarCheckTodos = Value
                PanelCheck.Visible = Value
            End Set
        End Property

        ''' <summary>
        ''' Asigna un Titulo (Texto) al checkTodos
        ''' </summary>
        <DefaultValue("Todos")> _
        Public Property TituloCheckTodos() As String
            Get
                Return chkTodos.Text
            End Get
            Set(ByVal Value As String)
                chkTodos.Text = Value
                lblTodos.Text = Value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o Establece el estado del checkTodos
        ''' </summary>
        <DefaultValue(False)> _
        Public Property CheckedTodos() As Boolean
            Get
                Return chkTodos.Checked
            End Get
            Set(ByVal Value As Boolean)
                ' Visibility is set before Checked because changing Checked raises CheckedChanged,
                ' which folds or unfolds the list. Setting the same value raises nothing.
                If Enabled Then
                    PanelCheck.Visible = MostrarCheckTodos
                Else
                    ' When disabled, the check panel stays visible only while checked. lblTodos
                    ' then shows the caption as plain text.
                    PanelCheck.Visible = Value
                End If
                chkTodos.Checked = Value
            End Set
        End Property

        ''' <summary>
        ''' Muestra u Oculta el texto en los botones de la lista
        ''' </summary>
        <DefaultValue(False)> _
        Public Property MostrarTextoBotones() As Boolean
            Get
                Return btnEliminar.MostrarTexto
            End Get
            Set(ByVal Value As Boolean)
                btnEliminar.MostrarTexto = Value
                btnInsertar.MostrarTexto = Value
                btnEliminar.AutoSize = Value
                btnInsertar.AutoSize = Value
                If Not Value Then
                    ' Without text the buttons are made square plus padding, e.g. height 24 with
                    ' padding 3 and 3 gives width 30.
                    btnEliminar.Width = btnEliminar.Height + btnEliminar.DockPadding.Left + btnEliminar.DockPadding.Right
                    btnInsertar.Width = btnInsertar.Height + btnInsertar.DockPadding.Left + btnInsertar.DockPadding.Right
                End If
            End Set
        End Property

        ''' <summary>
        ''' Determina si la lista admitirá plegar o no.
        ''' </summary>
        <DefaultValue(True)> _
        Public Property Plegable() As Boolean
            Get
                Return bPlegable
            End Get
            Set(ByVal Value As Boolean)
                bPlegable = Value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene el Item Seleccionado en la Lista.
        ''' </summary>
        ReadOnly Property ItemSeleccionado() As ArrayList
            Get
                ' Returns Nothing unless exactly one row is selected. Otherwise it returns every
                ' subitem text in column order.
                If lstLista.SelectedItems.Count = 1 Then
                    Dim arOutput As New ArrayList
                    For Each subItem As System.Windows.Forms.ListViewItem.ListViewSubItem In lstLista.SelectedItems(0).SubItems
                        arOutput.Add(subItem.Text)
                    Next
                    Return arOutput
                Else
                    Return Nothing
                End If
            End Get
        End Property

#End Region

#Region "Procedimientos Públicos"

        ''' <summary>
        ''' Elimina todos los items de la lista.
        ''' </summary>
        Public Sub QuitarItems()
            lstLista.BeginUpdate()
            lstLista.Items.Clear()
            lstLista.EndUpdate()
        End Sub

        ''' <summary>
        ''' Indica si hay items o no.
        ''' </summary>
        Public Function HayItems() As Boolean
            Return lstLista.Items.Count > 0
        End Function

        ''' <summary>
        ''' Obtiene todos los items de la lista
        ''' </summary>
        Public Function ObtenerItems() As ArrayList
            ' Each entry is an ArrayList of the row's subitem texts in column order.
            Dim arFilas As New ArrayList

            For Each Fila As ListViewItem In lstLista.Items
                Dim arSubItems As New ArrayList
                For Each subItem As System.Windows.Forms.ListViewItem.ListViewSubItem In Fila.SubItems
                    arSubItems.Add(subItem.Text)
                Next
                arFilas.Add(arSubItems)
            Next

            Return arFilas
        End Function

#Region " Establecer Items "

        ''' <summary>
        ''' Establece un conjunto de Columnas para la Lista.
        ''' </summary>
        Public Sub EstablecerColumnas(ByVal columnas() As ColumnHeader)
            lstLista.Columns.Clear()
            OrdenarPorToolStripMenuItem.DropDownItems.Clear()
            ' Columns are cleared first so columna.Index after Add is the position in the passed
            ' array and matches the slot in anchos.
            ReDim anchos(columnas.Length - 1)
            For Each columna As ColumnHeader In columnas
                lstLista.Columns.Add(columna)
                ' A column gets a sort entry only if both its width and the control's width are
                ' above zero. Otherwise its fraction is 0 and it shrinks to zero width on the next
                ' resize.
                If Me.Width > 0 AndAlso columna.Width > 0 Then
                    ' Store the width as a fraction of the control's width, e.g. 150 of 300 gives
                    ' 0.5, so PanelLista_SizeChanged can rescale it.
                    anchos(columna.Index) = columna.Width / Me.Width
                    Dim menuItemColumna As New ToolStripMenuItem(columna.Text, Nothing, AddressOf OrdenColumnaClick)
                    ' The tag carries the column index that OrdenColumnaClick passes to
                    ' ListViewComparador.
                    menuItemColumna.Tag = columna.Index
                    OrdenarPorToolStripMenuItem.DropDownItems.Add(menuItemColumna)
                Else
                    anchos(columna.Index) = 0
                End If
            Next
        End Sub

        ''' <summary>
        ''' Añade a la lista la fila o filas indicadas en el parámetro filas del DataRow.
        ''' Los nombres de las columnas del DataRow deben coincidir con los textos de las columnas de la Lista.
        ''' </summary>
        ''' <param name="filas">Fila o Filas a Insertar</param>
        ''' <param name="indiceFila">Índice donde se sacará el texto a comprobar.</param>
        ''' <param name="comprobarExistencia">Indica si hay que comprobar la no existencia en la Lista.</param>
        Public Sub EstablecerItems(ByVal filas() As DataRow, ByVal indiceFila As Integer, ByVal comprobarExistencia As Boolean)
            lstLista.BeginUpdate()

            For Each fila As DataRow In filas
                Dim bContiene As Boolean
                If comprobarExistencia Then
                    ' Column header texts are used as DataRow column names, so every header must
                    ' exist in the row's table or the indexer throws.
                    bContiene = Contiene(fila(lstLista.Columns(indiceFila).Text).ToString, indiceFila)
                Else
                    bContiene = False
                End If

                If Not bContiene Then
                    Dim fils(lstLista.Columns.Count - 1) As String
                    For intCont As Integer = 0 To lstLista.Columns.Count - 1
                        fils(intCont) = fila(lstLista.Columns(intCont).Text).ToString()
                    Next

                    ' Added inside the loop, so Contiene also catches duplicates within the same
                    ' batch.
                    lstLista.Items.Add(New ListViewItem(fils))
                End If
            Next

            ' New items get the background that matches the current enabled state.
            CambiarBackColor()

            lstLista.EndUpdate()
        End Sub

        ''' <summary>
        ''' Añade a la lista la fila indicada en el parámetro fila del DataRow.
        ''' </summary>
        ''' <param name="fila">Fila a Insertar</param>
        ''' <param name="indicefila">Índice donde se sacará el texto a comprobar.</param>
        ''' <param name="comprobarExistencia">Indica si hay que comprobar la no existencia en la Lista.</param>
        Public Sub EstablecerItem(ByVal fila As DataRow, ByVal indicefila As Integer, ByVal comprobarExistencia As Boolean)
            Dim rows(0) As DataRow
            rows(0) = fila
            EstablecerItems(rows, indicefila, comprobarExistencia)
        End Sub

        ''' <summary>
        ''' Añade a la lista la fila o filas indicadas en el parámetro filas del XmlDocument.
        ''' </summary>
        ''' <param name="nodoList">Fila o Filas a Insertar</param>
        ''' <param name="indiceFila">Índice donde se sacará el texto a comprobar.</param>
        ''' <param name="comprobarExistencia">Indica si hay que comprobar la no existencia en la Lista.</param>
        Public Sub EstablecerItems(ByVal nodoList As System.Xml.XmlNodeList, ByVal indiceFila As Integer, ByVal comprobarExistencia As Boolean)
            lstLista.BeginUpdate()

            For Each node As System.Xml.XmlNode In nodoList
                Dim bContiene As Boolean
                If comprobarExistencia Then
                    ' The duplicate check compares the node's InnerText with column indiceFila,
                    ' whichever column actually shows InnerText.
                    bContiene = Contiene(node.InnerText, indiceFila)
                Else
                    bContiene = False
                End If

                If Not bContiene Then
                    Dim fils(lstLista.Columns.Count - 1) As String

                    For i As Integer = 0 To lstLista.Columns.Count - 1
                        ' The column named like the node gets its InnerText. A column named like
                        ' an attribute gets that attribute's value, and any other column stays
                        ' empty.
                        If lstLista.Columns(i).Text = node.Name Then
                            fils(i) = node.InnerText
                        ElseIf Not node.Attributes(lstLista.Columns(i).Text) Is Nothing Then
                            fils(i) = node.Attributes(lstLista.Columns(i).Text).Value
                        Else
                            fils(i) = ""
                        End If
                    Next

                    lstLista.Items.Add(New ListViewItem(fils))
                End If
            Next

            CambiarBackColor()

            lstLista.EndUpdate()
        End Sub

        ''' <summary>
        ''' Comprueba si la Lista contiene el texto indicado en la columna indicada por el argumento indice.
        ''' </summary>
        ''' <param name="texto">Texto a buscar.</param>
        ''' <param name="indice">Índice de la Columna donde buscar</param>
        ''' <returns>Devuelve True si la encuentra y False en caso contrario</returns>
        Function Contiene(ByVal texto As String, ByVal indice As Integer) As Boolean
            For Each item As ListViewItem In lstLista.Items
                ' Exact string equality. Every item must have a subitem at indice.
                If item.SubItems(indice).Text = texto Then
                    Return True
                End If
            Next
            Return False
        End Function

#End Region

#End Region

#Region "Procedimientos Privados"

        Private Sub btnInsertar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInsertar.Click
            ' ordeno que se lance el evento InsertarEvent
            RaiseEvent InsertarEvent(Me, e)
        End Sub

        Private Sub btnEliminar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEliminar.Click
            ' A handler can set Cancel to keep the selected rows.
            Dim args As New System.ComponentModel.CancelEventArgs(False)

            RaiseEvent EliminarEvent(Me, args)

            If Not args.Cancel Then
                For Each listitem As ListViewItem In lstLista.SelectedItems
                    listitem.Remove()
                Next
            End If
        End Sub

        Private Sub chkTodos_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTodos.CheckedChanged
            ' Checking the "all" box collapses the list, and unchecking it opens the list again.
            If chkTodos.Checked Then
                Plegar()
            Else
                Desplegar()
            End If
        End Sub

        ''' <summary>
        ''' While folded only the width follows the panel, so a resize does not reopen the list.
        ''' Widths come from the fractions in anchos, e.g. 0.5 on a 400-pixel list gives a 200-pixel
        ''' column.
        ''' </summary>
        Private Sub PanelLista_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelLista.SizeChanged
            If Not bListaPlegada Then
                lstLista.Size = PanelLista.Size
            Else
                lstLista.Width = PanelLista.Width
            End If
            If Not anchos Is Nothing AndAlso anchos.Length > 0 Then
                For Each columna As ColumnHeader In lstLista.Columns
                    columna.Width = lstLista.Width * anchos(columna.Index)
                Next
            End If
        End Sub

        Private Sub OrdenColumnaClick(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim menuItemClicado As ToolStripMenuItem = sender
            Dim menuItemActual As ToolStripMenuItem
            For Each menuItemActual In OrdenarPorToolStripMenuItem.DropDownItems
                If Not menuItemClicado Is menuItemActual Then
                    menuItemActual.Checked = False
                End If
            Next

            menuItemClicado.Checked = True

            ' Create custom sorter for the chosen column and establish it
            ' as the new listview sorting method
            lstLista.ListViewItemSorter = New ListViewComparador(menuItemClicado.Tag, Me.lstLista.Sorting)
            lstLista.Sort()
        End Sub

        Private Sub CambiarBackColor()
            'cambiamos el fondo de la listView y de sus items según esté habilitada o no
            If lstLista.FullRowSelect Then
                lstLista.BackColor = Color.White
            Else
                lstLista.BackColor = Color.FromKnownColor(KnownColor.Control)
            End If

            ' Every subitem gets the same background as the list, so rows follow the enabled or
            ' disabled look.
            For Each lstItem As ListViewItem In lstLista.Items
                For Each lstSubitem As ListViewItem.ListViewSubItem In lstItem.SubItems
                    If lstLista.FullRowSelect Then
                        lstSubitem.BackColor = Color.White
                    Else
                        lstSubitem.BackColor = Color.FromKnownColor(KnownColor.Control)
                    End If
                Next
            Next
        End Sub

#Region "Plegable"
        Private Sub Plegar()
            If bPlegable Then
                bListaPlegada = True
                If Me.Visible AndAlso Me.Enabled Then
                    Dim num As Integer = DamePaso()

                    ' Each step sleeps on the calling thread, so a fold takes about a hundred
                    ' steps of at least 1 ms each. The loop stops once the height is within one
                    ' step of zero.
                    Do While lstLista.Height > num
                        System.Threading.Thread.Sleep(1)
                        lstLista.Height = lstLista.Height - num
                    Loop
                End If
                ' Always set exactly, because the loop leaves a remainder and is skipped when the
                ' control is hidden or disabled.
                lstLista.Height = 0

                PanelBotones.Visible = False
            Else
                ' A list that cannot fold is disabled when checked instead of collapsing, and it
                ' keeps its height.
                lstLista.Enabled = False
                PanelBotones.Enabled = False
            End If
        End Sub


        Private Sub Desplegar()
            If bPlegable Then
                If Me.Enabled Then
                    PanelBotones.Visible = True
                End If

                If Me.Visible AndAlso Me.Enabled Then
                    Dim num As Integer = DamePaso()

                    ' Stops within one step of the full height. The assignment below sets the
                    ' exact height.
                    Do While lstLista.Height < (PanelLista.Height - num)
                        System.Threading.Thread.Sleep(1)
                        lstLista.Height = lstLista.Height + num
                    Loop
                End If

                lstLista.Height = PanelLista.Height

                ' Cleared only after the height is restored, so resizes during the unfold do not
                ' take the height from the panel.
                bListaPlegada = False
            Else
                lstLista.Enabled = True
                PanelBotones.Enabled = True
            End If
        End Sub

        ''' <summary>
        ''' One hundredth of the panel height, rounded up and at least 1, e.g. 250 gives 3 and 40
        ''' gives 1. At least 1 keeps the fold loops from running forever.
        ''' </summary>
        Private Function DamePaso() As Integer
            Dim paso As Integer = CType(Math.Ceiling(PanelLista.Height / 100), Integer)

            If 0 = paso Then
                paso = 1
            End If

            Return paso
        End Function

#End Region

#End Region

        ' Class to sort items by the text of the chosen column
        Private Class ListViewComparador
            Implements IComparer
            Private mIndiceColumna As Integer
            Private mOrdenacion As SortOrder

            ' Pass chosen column and sort order in 
            ' class constructor
            Friend Sub New(ByVal indiceColumna As Integer, ByVal ordenacion As SortOrder)
                mIndiceColumna = indiceColumna
                mOrdenacion = ordenacion
            End Sub

            ' IComparer interface implementation
            Friend Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
                Dim valor As Integer
                Dim Item1 As ListViewItem = x
                Dim Item2 As ListViewItem = y
                ' Get values from SubItems collection of 
                ' ListView.ListViewItem object 
                ' If chosen column is beyond the subitems bounds,  
                ' return empty string
                Dim texto1 As String
                ' Rows with fewer subitems than the column index sort as empty text.
                If Item1.SubItems.Count <= mIndiceColumna Then
                    texto1 = ""
                Else
                    texto1 = Item1.SubItems(mIndiceColumna).Text
                End If

                Dim texto2 As String
                If Item2.SubItems.Count <= mIndiceColumna Then
                    texto2 = ""
                Else
                    'otherwise, return corresponding string
                    texto2 = Item2.SubItems(mIndiceColumna).Text
                End If

                If mOrdenacion = SortOrder.Ascending Then
                    ' String.Compare uses the current culture, so numbers and dates sort as text,
                    ' e.g. "10" before "9".
                    valor = String.Compare(texto1, texto2)
                Else
                    valor = String.Compare(texto2, texto1)
                End If
                Return valor

            End Function
        End Class

    End Class
End Namespace
