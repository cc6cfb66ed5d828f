' Shows a floating list of an image's edit versions, built from the action text that mgr returns
' for each version number. Toolbar buttons and list clicks raise Undo, ReDo, lvSelectionChanged
' and DelVersion to the owner, and iActual holds the current-version index that both sides read.
' After each change the form recomputes which buttons are enabled and restyles the rows at or
' after iActual. The owner sets mgr, ImgIndex and maxVersions before calling AddlwItem, then calls
' VersionSelect to move the marker. The window drops to half opacity when the pointer leaves and
' becomes opaque on enter or move.
Imports system
Imports System.Windows.Forms
Imports System.Drawing
Imports Galvelor.Viewer.IEvneniaViewer

Public Class frmFloatingHistory
    Public mgr As Galvelor.Viewer.IEvneniaViewer.IEvneniaImgManager
    Public ImgIndex As Integer
    ''' <summary>
    ''' Zero-based row index of the current version, read by GetFocus, AjustarImgNavigation and
    ''' ItalicText.
    ''' </summary>
    Public iActual As Integer
    ''' <summary>
    ''' Number of versions AddlwItem asks mgr for, starting at version 0; it is rewritten with the
    ''' row count after a build and after each deletion.
    ''' </summary>
    Public maxVersions As Integer
    Public FlipMode As EvneniaImgFlipMode
    Public RotateMode As EvneniaImgRotateMode
    Public Crop As String
    ''' <summary>
    ''' When False, the argument-less GetFocus does nothing and VersionSelect hides the form;
    ''' closing resets it to False.
    ''' </summary>
    Public bShowVersionList As Boolean
    Public lvHistArray As ListView
    Private _lwItemActual As ListViewItem
    ''' <summary>
    ''' Font for rows in the normal state; ItalicText reuses the same family and size.
    ''' </summary>
    Private _prototypeFont As String = "Microsoft Sans Serif"
    Private _sizeFont As Integer = 8
    Private _fontStyle As FontStyle = FontStyle.Regular

    Public Event Undo()
    Public Event ReDo()
    Public Event lvSelectionChanged()
    Public Event DelVersion()
    Public Event LooseFocus()
    Public Event HideHistory()

    ''' <summary>
    ''' Order matters: every row is reset first, so rows left italic by an earlier, higher iActual
    ''' go back to normal before the new range is marked.
    ''' </summary>
    Private Sub FitlvHistroyText()
        RegularText()
        ItalicText()
    End Sub
    Private Sub RegularText()
        Dim entries As Integer = lvHistory.Items.Count
        ' Covers indexes Count-1 down to 1, so row 0 is never restyled here; with 4 rows it
        ' touches rows 3, 2 and 1.
        While entries > 1
            Dim fontMngt As ListViewItem
            fontMngt = lvHistory.Items(entries - 1)
            With fontMngt
                .Font = New System.Drawing.Font(_prototypeFont, _sizeFont, _fontStyle)
            End With
            entries -= 1
            fontMngt.ForeColor = Color.Black
        End While
    End Sub
    Private Sub ItalicText()
        Dim iCurrent As Integer = iActual
        Dim entries As Integer = lvHistory.Items.Count
        ' Marks the current row and every later one, but never row 0: with 5 rows and iActual 2 it
        ' styles rows 4, 3 and 2, and with iActual 0 it styles rows 4 through 1.
        While (entries > 1 AndAlso entries > iActual)
            Dim fontMngt As ListViewItem
            fontMngt = lvHistory.Items(entries - 1)
            With fontMngt
                .Font = New System.Drawing.Font(_prototypeFont, _sizeFont, FontStyle.Italic)
            End With
            entries -= 1
            fontMngt.ForeColor = Color.Brown
        End While
    End Sub
    ''' <summary>
    ''' The returned numbers are positions in ImageList, in the order its keys are set. 99 means the
    ''' text matched nothing, and Additem then adds the entry with no icon. Texts are compared with the current
    ''' language resources, so the manager's action text must use the same language.
    ''' </summary>
    Private Function FitIcoListView(ByVal sTextAction As String) As Integer
        If sTextAction = My.Resources.erLanguage.mnuEditCrop Then Return 0
        If sTextAction = My.Resources.erLanguage.mnuImageRotate & " " & My.Resources.erLanguage.mnuImageRotate90 Then Return 1
        If sTextAction = My.Resources.erLanguage.mnuImageRotate & " " & My.Resources.erLanguage.mnuImageRotate180 Then Return 2
        If sTextAction = My.Resources.erLanguage.mnuImageRotate & " " & My.Resources.erLanguage.mnuImageRotate270 Then Return 3
        If sTextAction = My.Resources.erLanguage.mnuImageFlip & " " & My.Resources.erLanguage.mnuImageFlipHz Then Return 4
        If sTextAction = My.Resources.erLanguage.mnuImageFlip & " " & My.Resources.erLanguage.mnuImageFlipVt Then Return 5
        If sTextAction = "Original" Then Return 6
        If sTextAction = "Plugin" Then Return 6
        Return 99
    End Function
    Private Sub GetTransparency()
        Me.Opacity = 0.5
        RaiseEvent LooseFocus()
    End Sub
    Private Sub LooseTransparency()
        Me.Opacity = 1
        Me.Focus()
    End Sub
    Private Sub AjustarImgNavigation()
        Dim icountFiles As Integer
        icountFiles = lvHistory.Items.Count
        ' Example with 3 rows: iActual 0 enables only Next and Last, and iActual 2 enables only
        ' First, Prev and Del.
        tsbHistFirst.Enabled = (iActual > 0)
        tsbHistPrev.Enabled = (iActual > 0)
        tsbHistNext.Enabled = (iActual + 1 < icountFiles)
        tsbHistLast.Enabled = (iActual + 1 < icountFiles)
        tsbHistDel.Enabled = (iActual > 0)
    End Sub
    Private Sub GetFocus()
        If bShowVersionList Then
            lvHistory.Items(iActual).Selected = True
            lvHistory.Items(iActual).Focused = True
        End If
    End Sub
    ''' <summary>
    ''' The parameter shadows the field, so this overload selects the given row without changing
    ''' iActual and ignores bShowVersionList.
    ''' </summary>
    Public Sub GetFocus(ByVal iActual As Integer)
        lvHistory.Items(iActual).Selected = True
        lvHistory.Items(iActual).Focused = True
    End Sub
    Private Sub tsbHistPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbHistPrev.Click
        ' iActual is not changed here; RaiseEvent runs the handlers first, so the selection and
        ' buttons follow whatever iActual holds once they return.
        RaiseEvent Undo()
        GetFocus()
        AjustarImgNavigation()
        FitlvHistroyText()
    End Sub
    Private Sub tsbHistNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbHistNext.Click
        RaiseEvent ReDo()
        GetFocus()
        AjustarImgNavigation()
        FitlvHistroyText()
    End Sub
    Private Sub tsbHistFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbHistFirst.Click
        ' iActual is set before the event is raised, so lvSelectionChanged handlers see the new
        ' index.
        iActual = 0
        GetFocus()
        RaiseEvent lvSelectionChanged()
        AjustarImgNavigation()
        FitlvHistroyText()
    End Sub
    Private Sub tsbHistLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbHistLast.Click
        iActual = lvHistory.Items.Count - 1
        GetFocus()
        RaiseEvent lvSelectionChanged()
        AjustarImgNavigation()
        FitlvHistroyText()
    End Sub
    Private Sub tsbHistDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbHistDel.Click
        Dim iSelectedVer As Integer
        Dim iTotal As Integer
        Dim lwSelected As ListViewItem = lvHistory.FocusedItem
        ' The focused row takes priority, and iActual is used only when no row has focus.
        If lwSelected Is Nothing Then iSelectedVer = iActual Else iSelectedVer = lwSelected.Index
        iActual = iSelectedVer
        iTotal = lvHistory.Items.Count
        removeVersion(iSelectedVer, iTotal)
    End Sub
    Private Sub removeVersion(ByVal iSelectedVer As Integer, ByVal iTotal As Integer)
        Dim litem As ListViewItem

        ' Removes the selected row and every row after it, but never row 0: with 5 rows and
        ' version 2 selected, rows 4, 3 and 2 go and maxVersions becomes 2.
        While (iTotal > 1) AndAlso iTotal > iSelectedVer
            ' Vamos eliminando las versiones posteriores 
            litem = lvHistory.Items(iTotal - 1)
            lvHistory.Items.Remove(litem)
            iTotal = iTotal - 1
            maxVersions = iTotal
        End While
        RaiseEvent DelVersion()
        AjustarImgNavigation()
        GetFocus()
    End Sub
    Public Sub CleanHistory()
        ' Clear drops the columns as well as the rows, and Additem writes the width of Columns(0),
        ' so one column is added back.
        lvHistory.Clear()
        Action = New ColumnHeader
        lvHistory.Columns.AddRange(New ColumnHeader() {Action})
    End Sub
    Private Sub Additem(ByVal version As Integer)
        ' The list position equals the version number passed in, because AddlwItem adds versions
        ' in ascending order.
        Dim action As String = mgr.GetAction(ImgIndex, version).ToString
        Dim InsertIco As Integer = FitIcoListView(action)
        ' An image index of -1 gives the row no icon.
        If InsertIco = 99 Then InsertIco = -1
        Dim litem As New ListViewItem(action, InsertIco)
        lvHistory.Columns.Item(0).Width = Me.Width - 10
        lvHistory.Items.Add(litem)
    End Sub
    Private Sub DeleteOldHistory()
        Dim i As Integer
        i = lvHistory.Items.Count
        ' Removes rows only and keeps the column, unlike CleanHistory.
        While (i > 0)
            Dim litem As ListViewItem
            litem = lvHistory.Items(i - 1)
            lvHistory.Items.Remove(litem)
            i = i - 1
        End While
    End Sub
    Public Sub InvalidarNavigation()
        tsbHistDel.Enabled = False
        tsbHistFirst.Enabled = False
        tsbHistLast.Enabled = False
        tsbHistNext.Enabled = False
        tsbHistPrev.Enabled = False
    End Sub
    Public Sub AddlwItem()
        ' SmallImageList must be set to the same ImageList whose positions FitIcoListView returns.
        lvHistory.SmallImageList = ImageList
        lvHistory.FullRowSelect = True
        lvHistory.GridLines = False
        lvHistory.MultiSelect = False
        lvHistory.View = View.Details
        lvHistory.HeaderStyle = ColumnHeaderStyle.None
        DeleteOldHistory()
        ' With maxVersions 0 the loop adds nothing and the list stays empty.
        For i As Integer = 0 To maxVersions - 1
            Additem(i)
        Next
        ' Buttons are computed from the current iActual, which is not reset by the rebuild.
        AjustarImgNavigation()
        GetTransparency()
        FitlvHistroyText()
        ' Entries with an unknown action are added with no icon, so list positions match the
        ' version numbers passed to GetAction.
        maxVersions = lvHistory.Items.Count
    End Sub
    ''' <summary>
    ''' The argument is stored in iActual, not in the ImgIndex field that this parameter shadows.
    ''' </summary>
    Public Sub VersionSelect(ByVal ImgIndex As Integer)
        iActual = ImgIndex
        AjustarImgNavigation()
        GetTransparency()
        FitlvHistroyText()
        If bShowVersionList Then
            GetFocus()
        Else
            Me.Hide()
        End If
    End Sub
    Private Sub FloatingHistory_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' HideHistory is also raised from the Disposed handler, so a close followed by disposal
        ' can raise it twice.
        Try
            Me.Hide()
            System.GC.Collect()
            bShowVersionList = False
            RaiseEvent HideHistory()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub tsHistory_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsHistory.MouseEnter
        LooseTransparency()
    End Sub
    Private Sub tsHistory_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsHistory.MouseLeave
        GetTransparency()
    End Sub
    Private Sub frmFloatingHistory_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        RaiseEvent HideHistory()
    End Sub
    Private Sub FloatingHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The form always opens at a fixed screen position and starts semi-transparent.
        Me.Location = New Point(750, 80)
        GetTransparency()
    End Sub
    Private Sub FloatingHistory_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        LooseTransparency()
    End Sub
    Private Sub FloatingHistory_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        GetTransparency()
    End Sub
    Private Sub lvHistory_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvHistory.MouseClick
        Dim lwSelected As ListViewItem = lvHistory.FocusedItem
        ' Relies on the click having given a row focus, so that FocusedItem is the clicked row.
        iActual = lwSelected.Index
        RaiseEvent lvSelectionChanged()
        AjustarImgNavigation()
        FitlvHistroyText()
    End Sub
    Private Sub lvHistory_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvHistory.MouseEnter
        LooseTransparency()
    End Sub
    Private Sub lvHistory_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvHistory.MouseLeave
        GetTransparency()
    End Sub
End Class
