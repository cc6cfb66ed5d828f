' Draws tree node text by hand and, for nodes whose item has non-blank Ajuda, paints an extra
' image near the right edge of the node's text area. Each paint records that image's rectangle for
' the node in _iconBounds. The mouse-move and click handlers then hit-test those rectangles to
' switch to a hand cursor and to raise AdditionalIconClick. A node gets no rectangle until it has
' been painted with the icon, so hit-testing depends on an earlier paint.
Imports System.Windows.Forms

Public Class ArbreNavegacio
    Inherits TreeView

    Private _additionalIcon As Image
    ''' <summary>
    ''' Holds the last painted icon rectangle for each node. Paints add or overwrite entries, but
    ''' nothing in this class removes them, which is why the hit tests also check GetNodeAt.
    ''' </summary>
    Private _iconBounds As New Dictionary(Of TreeNode, Rectangle)
    ''' <summary>
    ''' Tracks whether the hand cursor is set, so Cursor is assigned only when the state actually
    ''' changes.
    ''' </summary>
    Private _isCursorHand As Boolean = False


    Public Sub New()
        MyBase.New()
        ' OwnerDrawText makes the control call OnDrawNode for node text while it keeps drawing
        ' lines, glyphs and images itself.
        DrawMode = TreeViewDrawMode.OwnerDrawText
    End Sub

    Public Property AdditionalIconHelp() As Image
        Get
            Return _additionalIcon
        End Get
        Set(ByVal value As Image)
            _additionalIcon = value
        End Set
    End Property

    Protected Overrides Sub OnDrawNode(ByVal e As DrawTreeNodeEventArgs)
        MyBase.OnDrawNode(e)
        ' Turning DrawDefault off stops the default text painting, so it doesn't overlap the text
        ' drawn here.
        e.DrawDefault = False

        Dim rect As Rectangle = e.Bounds
        rect.Offset(2, 0)
        ' A node without its own font is drawn in the tree's font.
        Dim nodeFont As Font = If(e.Node.NodeFont, Me.Font)
        TextRenderer.DrawText(e.Graphics, e.Node.Text, nodeFont, rect, e.Node.ForeColor)

        Dim additionalIconDrawn = False
        ' The icon appears only when an image is set, the node is a NodeArbreNavegacioNode and its
        ' item's Ajuda is not blank.
        If (_additionalIcon IsNot Nothing) AndAlso (TypeOf (e.Node) Is NodeArbreNavegacioNode) AndAlso Not String.IsNullOrWhiteSpace(CType(e.Node, NodeArbreNavegacioNode).NodeArbreNavegacio.Ajuda) Then
            ' The icon starts 20 pixels left of the text area's right edge; trailing spaces that
            ' NodeArbreNavegacioNode appends to the text widen that area to leave room.
            Dim nodeRight As Integer = e.Bounds.Right - 20
            ' Centres the icon vertically: for Top 40, Height 18 and an icon height of 16, top =
            ' 40 + 2 \ 2 = 41.
            Dim top As Integer = e.Bounds.Top + (e.Bounds.Height - _additionalIcon.Height) \ 2


            Dim iconRect = New Rectangle(nodeRight, top, _additionalIcon.Width, _additionalIcon.Height)
            e.Graphics.DrawImage(_additionalIcon, iconRect)

            ' add the rect
            If _iconBounds.ContainsKey(e.Node) Then
                _iconBounds(e.Node) = iconRect
            Else
                _iconBounds.Add(e.Node, iconRect)
            End If
            additionalIconDrawn = True
        End If

        If e.Node.IsSelected Then
            Dim rect2 As Rectangle = e.Bounds
            Dim cad As String = e.Node.Text
            If (additionalIconDrawn) Then
                ' Drops the last eight characters, the padding spaces, so the highlight covers
                ' only the visible text and not the icon.
                cad = cad.Substring(0, cad.Length - 8)
            End If
            ' Adds 4 pixels so the highlight slightly exceeds the measured text width.
            rect2.Width = TextRenderer.MeasureText(e.Graphics, cad, nodeFont).Width + 4
            e.Graphics.FillRectangle(SystemBrushes.Highlight, rect2)
            TextRenderer.DrawText(e.Graphics, cad, nodeFont, rect2, SystemColors.HighlightText)
        End If
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)

        Dim hasCurrentLocation = False
        For Each iconKvp As KeyValuePair(Of TreeNode, Rectangle) In _iconBounds
            ' Both the rectangle and GetNodeAt must agree, so a stale rectangle left by a node
            ' that has since moved doesn't match.
            If iconKvp.Value.Contains(e.Location) AndAlso GetNodeAt(e.Location) Is iconKvp.Key Then
                If Not _isCursorHand Then
                    Me.Cursor = Cursors.Hand
                    _isCursorHand = True
                End If
                hasCurrentLocation = True
                Exit For
            End If
        Next

        ' Restores the default cursor once the pointer leaves every icon.
        If Not hasCurrentLocation AndAlso _isCursorHand Then
            Me.Cursor = Cursors.Default
            _isCursorHand = False
        End If
    End Sub

    Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
        MyBase.OnMouseClick(e)

        For Each iconKvp As KeyValuePair(Of TreeNode, Rectangle) In _iconBounds
            If iconKvp.Value.Contains(e.Location) AndAlso GetNodeAt(e.Location) Is iconKvp.Key Then
                ' Only the first matching node raises the event, carrying the mouse button, click
                ' count and coordinates.
                OnAdditionalIconClick(New TreeNodeMouseClickEventArgs(iconKvp.Key, e.Button, e.Clicks, e.X, e.Y))
                Exit For
            End If
        Next
    End Sub


    Public Event AdditionalIconClick As TreeNodeMouseClickEventHandler

    Protected Overridable Sub OnAdditionalIconClick(e As TreeNodeMouseClickEventArgs)
        RaiseEvent AdditionalIconClick(Me, e)
    End Sub

End Class
