' A user control that shows a title, a checked list and a "select all" checkbox, where ticking the
' checkbox collapses the list (or disables it when Plegable is False) and unticking brings it
' back. Items are loaded through EstablecerItems, from plain strings, from a column of DataRows,
' or by binding a DataTable. They are read back through Items, ItemsChecked and ChequearItem,
' which all compare on the display text when unbound and on the ValueMember column when bound. The
' shadowed Enabled only switches colours and visibility and makes ItemCheck revert user clicks.
' The shared flag bChequeandoPorPrograma still lets the checking methods change items while the
' control is in that read-only state.
#Region " Imports "

Imports System.Xml
Imports System.Drawing.Printing
Imports System.ComponentModel


#End Region

#Region " Listado "

Namespace Seleccion
<ToolboxItem(True)> Public Class ListaChecks

#Region " Declaraciones "

    ''' <summary>
    ''' Set at the start of Plegar and cleared only at the end of Desplegar, so
    ''' PanelLista_SizeChanged leaves the list height alone for the whole collapse and the expand
    ''' animation.
    ''' </summary>
    Private bListaPlegada As Boolean
    ''' <summary>
    ''' The control's own read-only flag; the base control's Enabled is never changed by this class.
    ''' </summary>
    Private bEnabled As Boolean
    ''' <summary>
    ''' True only around the SetItemChecked calls in DeschequearItems and ChequearItem, so ItemCheck
    ''' can tell code-driven changes from user clicks.
    ''' </summary>
    Private bChequeandoPorPrograma As Boolean
    Private bMostrarCheckTodos As Boolean
    Private bPlegable As Boolean


#End Region

#Region " Eventos "

    ''' <summary>
    ''' Raised from ItemCheck, before the checked state is stored, so handlers read the pending
    ''' state from e.NewValue.
    ''' </summary>
    Public Event CheckedChanged As ItemCheckEventHandler
    Public Event CheckedTodosChanged As EventHandler

#End Region

#Region " Contructor "

    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        bListaPlegada = False
        bEnabled = True
        bChequeandoPorPrograma = False
        bMostrarCheckTodos = True
        bPlegable = True

        lblTitulo.BackColor = ColorAzul()

    End Sub

#End Region

#Region " Propiedades "

    <DefaultValue("")> Property Titulo() As String
        Get
            Return lblTitulo.Text
        End Get
        Set(ByVal Value As String)
            lblTitulo.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' Shadows the base Enabled with Overloads; when False the select-all checkbox is replaced by
    ''' lblTodos, and PanelCheck stays visible only if the select-all box is ticked.
    ''' </summary>
    Public Overloads Property Enabled() As Boolean
        Get
            Return bEnabled
        End Get
        Set(ByVal Value As Boolean)
            bEnabled = Value
            If Value = True Then
                'normal
                listaChequeada.BackColor = Color.White
                PanelCheck.BackColor = Color.White
                PanelCheck.Visible = MostrarCheckTodos
            Else
                'no hay edicion
                listaChequeada.BackColor = Color.FromKnownColor(KnownColor.Control)
                PanelCheck.BackColor = Color.FromKnownColor(KnownColor.Control)
                PanelCheck.Visible = CheckedTodos
            End If
            chkTodos.Visible = Value
            lblTodos.Visible = Not Value
        End Set
    End Property
    <DefaultValue(True)> Property MostrarCheckTodos() As Boolean
        Get
            Return bMostrarCheckTodos
        End Get
        Set(ByVal Value As Boolean)
            bMostrarCheckTodos = Value
            PanelCheck.Visible = Value
        End Set
    End Property
    <DefaultValue("Todos")> Property TituloCheckTodos() As String
        Get
            Return chkTodos.Text
        End Get
        Set(ByVal Value As String)
            chkTodos.Text = Value
            lblTodos.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' Assigning a different value triggers chkTodos_CheckedChanged, so the list is collapsed or
    ''' expanded and CheckedTodosChanged is raised as well.
    ''' </summary>
    <DefaultValue(False)> Property CheckedTodos() As Boolean
        Get
            Return chkTodos.Checked
        End Get
        Set(ByVal Value As Boolean)
            If Me.Enabled Then
                PanelCheck.Visible = MostrarCheckTodos
            Else
                PanelCheck.Visible = Value
            End If
            chkTodos.Checked = Value
        End Set
    End Property
    ''' <summary>
    ''' Read by Plegar and Desplegar: False means the select-all box disables and re-enables the
    ''' list instead of changing its height.
    ''' </summary>
    <DefaultValue(True)> Property Plegable() As Boolean
        Get
            Return bPlegable
        End Get
        Set(ByVal Value As Boolean)
            bPlegable = Value
        End Set
    End Property

#End Region

#Region " Check Todos "

    Private Sub chkTodos_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTodos.CheckedChanged
        If chkTodos.Checked Then
            Plegar()
        Else
            Desplegar()
        End If
        RaiseEvent CheckedTodosChanged(Me, e)
    End Sub

#End Region

#Region " LIsta Items "

    ''' <summary>
    ''' In read-only mode a user click is undone by copying CurrentValue back into NewValue and no
    ''' event is raised; a change made by the checking methods passes and is reported.
    ''' </summary>
    Private Sub listaChequeada_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles listaChequeada.ItemCheck
        If Not Enabled Then
            If Not bChequeandoPorPrograma Then
                e.NewValue = e.CurrentValue
            Else
                RaiseEvent CheckedChanged(Me, e)
            End If
        Else
            RaiseEvent CheckedChanged(Me, e)
        End If
    End Sub
    ''' <summary>
    ''' Keeps the list filling the panel, but while it is collapsed only the width follows, so the
    ''' height stays 0.
    ''' </summary>
    Private Sub PanelLista_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelLista.SizeChanged
        If Not bListaPlegada Then
            listaChequeada.Size = PanelLista.Size
        Else
            listaChequeada.Width = PanelLista.Width
        End If
    End Sub

#End Region

#Region " Items Checked "

    ''' <summary>
    ''' Returns on the first checked item; an empty list gives False.
    ''' </summary>
    Function HayItemsChecked() As Boolean
        Dim i As Integer
        For i = 0 To listaChequeada.Items.Count - 1
            If listaChequeada.GetItemChecked(i) Then
                Return True
            End If
        Next i
        Return False
    End Function
    ''' <summary>
    ''' When bound, each item is a DataRowView and its ValueMember column is returned as text
    ''' instead of the shown text; with nothing checked the result is an empty ArrayList.
    ''' </summary>
    Function ItemsChecked() As ArrayList
        Dim resultado As New ArrayList
        Dim i As Integer
        For i = 0 To listaChequeada.Items.Count - 1
            If listaChequeada.GetItemChecked(i) Then
                If listaChequeada.DataSource Is Nothing Then
                    resultado.Add(listaChequeada.Items(i).ToString)
                Else
                    resultado.Add(CType(listaChequeada.Items(i), DataRowView).Item(listaChequeada.ValueMember).ToString)
                End If
            End If
        Next i
        Return resultado
    End Function
    ''' <summary>
    ''' Same conversion as ItemsChecked, applied to every item in the list's current order.
    ''' </summary>
    Function Items() As ArrayList
        Dim resultado As New ArrayList
        Dim i As Integer
        For i = 0 To listaChequeada.Items.Count - 1
            If listaChequeada.DataSource Is Nothing Then
                resultado.Add(listaChequeada.Items(i).ToString)
            Else
                resultado.Add(CType(listaChequeada.Items(i), DataRowView).Item(listaChequeada.ValueMember).ToString)
            End If
        Next i
        Return resultado
    End Function
    <DefaultValue(False)> Property OrdenadoAlfabeticamente() As Boolean
        Get
            Return listaChequeada.Sorted
        End Get
        Set(ByVal Value As Boolean)
            listaChequeada.Sorted = Value
        End Set
    End Property


#End Region

#Region " Establecer Items "

    ''' <summary>
    ''' Replaces the contents, so earlier checks are lost.
    ''' </summary>
    Sub EstablecerItems(ByVal items() As String)
        listaChequeada.Items.Clear()
        For Each item As String In items
            listaChequeada.Items.Add(item)
        Next
    End Sub
    Sub EstablecerItems(ByVal filas() As DataRow, ByVal columna As String)
        listaChequeada.Items.Clear()
        For Each fila As DataRow In filas
            listaChequeada.Items.Add(ESN(fila.Item(columna), ""))
        Next
    End Sub
    ''' <summary>
    ''' After binding, ItemsChecked, Items and ChequearItem work on the columnaId values rather than
    ''' on the shown text.
    ''' </summary>
    Sub EstablecerItems(ByVal tabla As DataTable, ByVal columnaId As String, ByVal columnaAMostrar As String)
        listaChequeada.DataSource = tabla
        listaChequeada.ValueMember = columnaId
        listaChequeada.DisplayMember = columnaAMostrar
    End Sub

#End Region

#Region " Des/Chequear Items "

    Sub DeschequearItems()
        Dim ii As Integer
        ' Without the flag, ItemCheck would undo these changes while the control is read-only.
        bChequeandoPorPrograma = True
        For ii = 0 To listaChequeada.Items.Count - 1
            listaChequeada.SetItemChecked(ii, False)
        Next
        bChequeandoPorPrograma = False
    End Sub
    Sub ChequearItems(ByVal nodoList As XmlNodeList)
        For Each nodo As XmlNode In nodoList
            ChequearItem(nodo.InnerText)
        Next
    End Sub
    Sub ChequearItems(ByVal items() As String)
        For Each item As String In items
            ChequearItem(item)
        Next
    End Sub
    Sub ChequearItems(ByVal filas() As DataRow, ByVal columna As String)
        For Each fila As DataRow In filas
            ChequearItem(fila.Item(columna).ToString)
        Next
    End Sub
    ''' <summary>
    ''' Checks only the first item whose key (its text when unbound, its ValueMember value when
    ''' bound) equals item; no match does nothing, and other items are never unchecked.
    ''' </summary>
    Sub ChequearItem(ByVal item As String)
        Dim ii As Integer
        Dim itemActual As String

        For ii = 0 To listaChequeada.Items.Count - 1
            If listaChequeada.DataSource Is Nothing Then
                itemActual = listaChequeada.Items(ii).ToString
            Else
                itemActual = CType(listaChequeada.Items(ii), DataRowView).Item(listaChequeada.ValueMember).ToString
            End If
            If itemActual = item Then
                bChequeandoPorPrograma = True
                listaChequeada.SetItemChecked(ii, True)
                bChequeandoPorPrograma = False
                Exit For
            End If
        Next

    End Sub

#End Region

#Region " Plegar lista "

    ''' <summary>
    ''' Animation runs only when visible and Enabled, shrinking by DamePaso per pass; e.g. a
    ''' 250-pixel panel gives a step of 3, and the loop stops once the height is 3 or less, after
    ''' which the height is forced to 0.
    ''' </summary>
    Private Sub Plegar()
        If bPlegable = True Then

            Dim paso As Integer

            bListaPlegada = True

            If Visible AndAlso Enabled Then
                paso = DamePaso()
                Do While listaChequeada.Height > paso
                    Threading.Thread.Sleep(1)
                    listaChequeada.Height -= paso
                Loop
            End If
            listaChequeada.Height = 0

        Else
            listaChequeada.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Grows by one step until within a step of the panel height, then snaps to the full height;
    ''' bListaPlegada is cleared only after that.
    ''' </summary>
    Private Sub Desplegar()
        If bPlegable = True Then

            Dim paso As Integer
            If Visible AndAlso Enabled Then
                paso = DamePaso()
                Do While listaChequeada.Height < PanelLista.Height - paso
                    Threading.Thread.Sleep(1)
                    listaChequeada.Height += paso
                Loop
            End If
            listaChequeada.Height = PanelLista.Height
            bListaPlegada = False

        Else
            listaChequeada.Enabled = True
        End If
    End Sub
    Private Function DamePaso() As Integer
        Dim resultado As Integer

        ' One hundredth of the panel height, rounded up: 250 gives 3, 50 gives 1; a 0 height gives
        ' 0, which is raised to 1 so the resize loops always advance.
        resultado = Math.Ceiling(PanelLista.Height / 100)
        If resultado = 0 Then resultado = 1
        Return resultado
    End Function


#End Region

End Class
End Namespace
#End Region
