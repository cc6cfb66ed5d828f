' Wraps a Negocio.NodeArbreNavegacio item as a tree node and derives its text, image index and
' colour from that item. It keeps them in step through the item's OnChange and OnSelect events.
' The constructor subscribes to both events and Dispose unsubscribes, so an undisposed node stays
' attached to the item's events. Properties of the Aplicacion passed in decide whether help
' padding is added to the text and whether the item's selection is mirrored into the tree.
Imports System.Windows.Forms
Imports Galvelor.alviLia.Visor.Negocio
Imports Galvelor.alviLia.Visor.Base

Public Class NodeArbreNavegacioNode : Inherits TreeNode : Implements IDisposable
    Public NodeArbreNavegacio As Negocio.NodeArbreNavegacio
    Private _aplicacio As Negocio.Aplicacion
    Private disposedValue As Boolean = False 'Per detectar crides redundants

    Public Sub New(ByVal item As Negocio.NodeArbreNavegacio, app As Negocio.Aplicacion)
        _aplicacio = app
        Me.NodeArbreNavegacio = item
        ' Eight trailing spaces widen the node's text bounds so ArbreNavegacio can paint its help
        ' icon there. ArbreNavegacio strips those characters again when it draws the selection.
        If _aplicacio.Propietats.MostrarAjudaEpigrafEnArbre AndAlso Not String.IsNullOrWhiteSpace(NodeArbreNavegacio.Ajuda) Then
            Me.Text = NodeArbreNavegacio.Text & "        "
        Else
            Me.Text = NodeArbreNavegacio.Text
        End If
        ' ElementNormal and ElementRelacionat share image 0 and ElementRecuperable uses 1. Any
        ' other type keeps the TreeNode default index.
        Select Case NodeArbreNavegacio.Tipus
            Case Negocio.NodeArbreNavegacio.eTipusNode.ElementNormal, Negocio.NodeArbreNavegacio.eTipusNode.ElementRelacionat
                Me.ImageIndex = 0
                Me.SelectedImageIndex = 0
            Case Negocio.NodeArbreNavegacio.eTipusNode.ElementRecuperable
                Me.ImageIndex = 1
                Me.SelectedImageIndex = 1
        End Select
        ' The colour is set once here and again on every OnChange.
        Me.ForeColor = DonaColor(Me.NodeArbreNavegacio)
        AfegirHandlers()
    End Sub

    Private Sub AfegirHandlers()
        AddHandler NodeArbreNavegacio.OnChange, AddressOf NodeArbreNavegacio_OnChange
        AddHandler NodeArbreNavegacio.OnSelect, AddressOf NodeArbreNavegacio_OnSelect
    End Sub

    Private Sub EliminarHandlers()
        RemoveHandler NodeArbreNavegacio.OnChange, AddressOf NodeArbreNavegacio_OnChange
        RemoveHandler NodeArbreNavegacio.OnSelect, AddressOf NodeArbreNavegacio_OnSelect
    End Sub

    ''' <summary>
    ''' Repeats the constructor's text and colour rules, so changes to the item's text, help or
    ''' enabled state show at once. Items of other types are ignored.
    ''' </summary>
    Private Sub NodeArbreNavegacio_OnChange(ByVal item As ItemBase, ByVal s As StringArgs)
        If TypeOf (item) Is Negocio.NodeArbreNavegacio Then
            With CType(item, Negocio.NodeArbreNavegacio)
                If _aplicacio.Propietats.MostrarAjudaEpigrafEnArbre AndAlso Not String.IsNullOrWhiteSpace(.Ajuda) Then
                    Me.Text = .Text & "        "
                Else
                    Me.Text = .Text
                End If
                Me.ForeColor = DonaColor(CType(item, Negocio.NodeArbreNavegacio))
            End With
        End If
    End Sub


    Private Sub NodeArbreNavegacio_OnSelect(ByVal item As ItemBase, ByVal e As System.EventArgs)
        ' Mirrors the item's Selected flag into the tree only when MarcarNodeSeleccionat is on and
        ' the node is attached to a TreeView.
        If _aplicacio.Propietats.MarcarNodeSeleccionat AndAlso TypeOf (item) Is Negocio.NodeArbreNavegacio Then
            If Not (TreeView Is Nothing) Then
                If item.Selected Then
                    ' Assigns SelectedNode only when it differs, which avoids a redundant
                    ' assignment.
                    If Not TreeView.SelectedNode Is Me Then
                        Me.TreeView.SelectedNode = Me
                    End If
                ElseIf TreeView.SelectedNode Is Me Then
                    ' Clears the tree selection only if this node holds it, so another node's
                    ' selection is left alone.
                    TreeView.SelectedNode = Nothing
                End If
            End If
        End If
    End Sub


    'IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' disposedValue makes repeated calls do nothing. The handlers are removed only when
        ' disposing is True.
        If Not Me.disposedValue Then
            If disposing Then EliminarHandlers()
        End If
        Me.disposedValue = True
    End Sub

    Private Function DonaColor(ByVal node As Negocio.NodeArbreNavegacio) As System.Drawing.Color
        Dim color As System.Drawing.Color
        ' Enabled items are drawn black and disabled ones gray.
        If node.Enabled Then
            color = Drawing.Color.Black
        Else
            color = Drawing.Color.Gray
        End If
        Return color
    End Function

#Region " IDisposable Support "
    ' Visual Basic agrega este código para implementar correctamente el modelo Disposable.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' No cambie este código. Ponga el código de limpieza en Dispose(ByVal disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
