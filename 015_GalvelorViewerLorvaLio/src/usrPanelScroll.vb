''' <summary>
''' Lays out LorvaLio thumbnail viewers in a TableLayoutPanel and re-raises their events as panel
''' events. CarregarImatges first clears the grid with DescarregarImatges, then builds one viewer
''' per image with AgregaVisor, records each path's position in IdsIndexTH, and sizes the rows with
''' Resituar. Selection and focus are handled through each viewer's IsSelected, HasFocus and
''' ResetSelected flags, while Globals supplies the column count, the selected key and feature
''' flags. EliminaVisor keeps the positions in IdsIndexTH in step with Table.Controls when a viewer
''' is removed.
''' </summary>
Public Class usrPanelScroll
    ''' <summary>
    ''' Maps an image path to that viewer's position in Table.Controls. Because it is Shared, every
    ''' panel instance reads, fills and clears the same map.
    ''' </summary>
    Private Shared IdsIndexTH As Hashtable = New Hashtable
    Public Event CarregaImatgeEvent(ByVal pathThumbnail As String)
    Public Event ProgressBarEvent As EventHandler
    Public Event IniCreaThumbnailEvent As EventHandler
    Public Event FiCreaThumbnailEvent As EventHandler
    Public Event ImgSelectedChange(ByVal index As String)
    Public Event ImgDelete(ByVal index As String)
    Public Event ImgInsert(ByVal indexOrigen As String, ByVal indexDesti As String)
    Public Function NumeroColumnes() As Integer
        Return (Table.ColumnCount)
    End Function
    Public Function NumeroVisors() As Integer
        Return (Table.Controls.Count)
    End Function
    Public Function LimitImatges() As Integer
        Return (100)
    End Function
    Public Function NumeroImatges() As Integer
        'Torna el numero total de imatges carregades (inclou les pendents de carregar)
        If ImgsPendientes IsNot Nothing Then
            ' ImgsPendientes is set to an empty list after each load and to Nothing on unload, so
            ' in practice this returns the viewer count.
            Return (Table.Controls.Count + ImgsPendientes.Count)
        Else
            Return (Table.Controls.Count)
        End If
    End Function
    ''' <summary>
    ''' Returns paths in Table.Controls order. The cast assumes every control in the table is a
    ''' LorvaLio.
    ''' </summary>
    Public Function DonaPathsIsSelecteds() As ArrayList
        Dim llista As New ArrayList
        For Each newcontrol As Control In Table.Controls
            If CType(newcontrol, LorvaLio).IsSelected Then
                llista.Add(CType(newcontrol, LorvaLio).PathImatge)
            End If
        Next
        Return llista
    End Function
    ''' <summary>
    ''' Stores the key as the shared selection, clears every viewer's selection, then looks up the
    ''' key's position in IdsIndexTH to mark that viewer focused and selected. An unknown or Nothing
    ''' key leaves every viewer as it was.
    ''' </summary>
    Public Sub SetFocusOnTh(ByVal index As String)
        Globals.IndexImgSelected = index
        If Globals.IndexImgSelected IsNot Nothing AndAlso IdsIndexTH.ContainsKey(index) Then
            desSelecciona(IdsIndexTH(index))

        End If
        If index IsNot Nothing AndAlso IdsIndexTH.ContainsKey(index) Then
            DirectCast(Table.Controls(IdsIndexTH(index)), LorvaLio).HasFocus = True
            DirectCast(Table.Controls(IdsIndexTH(index)), LorvaLio).IsSelected = True
        End If
    End Sub
    ''' <summary>
    ''' Resets only the shared count, the selected key and the map. The viewers stay in the table.
    ''' </summary>
    Public Shared Sub EliminaIMGS()
        Globals.ImgCount = 0
        Globals.IndexImgSelected = String.Empty
        IdsIndexTH.Clear()
    End Sub
    ''' <summary>
    ''' Adds or removes ColumnStyles one at a time so that styles and ColumnCount stay paired. Going
    ''' from 2 to 4 columns runs two add steps. A count of zero or less keeps the current columns,
    ''' but rows are still recomputed.
    ''' </summary>
    Public Sub EstablirNumeroColumnes()
        Dim numcolumns As Integer = 0
        numcolumns = Globals.NumColumnas
        If numcolumns > 0 Then
            If numcolumns > Table.ColumnCount Then
                'Afegeix columnes a la taula
                While numcolumns > Table.ColumnCount
                    Table.ColumnStyles.Add(New ColumnStyle)
                    Table.ColumnCount += 1
                End While
            ElseIf numcolumns < Table.ColumnCount Then
                'Esborra columnes de la figura
                While numcolumns < Table.ColumnCount
                    Table.ColumnStyles.RemoveAt(Table.ColumnCount - 1)
                    Table.ColumnCount -= 1
                End While
            End If
        End If
        Me.Resituar(False)
        Table.ResumeLayout()
    End Sub
    ''' <summary>
    ''' The viewer loads its image before it joins the table, and Dock Fill makes it fill its cell.
    ''' </summary>
    Private Sub AgregaVisor(ByVal img() As Byte, ByVal index As String)
        Dim uctobj As New LorvaLio
        AddHandler uctobj.CarregaImatgeEvent, AddressOf Visor_CarregaImatgeEvent
        AddHandler uctobj.GotFocus, AddressOf Visor_GotFocus
        AddHandler uctobj.LostFocus, AddressOf Visor_LostFocus
        AddHandler uctobj.SeleccionaFinsEvent, AddressOf Visor_SeleccionaFinsEvent
        AddHandler uctobj.DesIsSelectedots, AddressOf Visor_DesIsSelectedots
        AddHandler uctobj.IniCreaThumbnailEvent, AddressOf Visor_IniCreaThumbnail
        AddHandler uctobj.FiCreaThumbnailEvent, AddressOf Visor_FiCreaThumbnail
        ' Removing before adding keeps a single subscription from this panel to the shared event,
        ' however many viewers are added.
        RemoveHandler Globals.NumColchanged, AddressOf EstablirNumeroColumnes
        AddHandler Globals.NumColchanged, AddressOf EstablirNumeroColumnes
        AddHandler uctobj.EliminaTHSeleccionado, AddressOf EliminaVisor
        AddHandler uctobj.GetPathDesti, AddressOf GetPathdesti
        uctobj.Dock = DockStyle.Fill
        uctobj.CarregaImatge(img, index)
        Table.Controls.Add(uctobj)
        uctobj.Margin = New Padding(1)
    End Sub

    ''' <summary>
    ''' The origin passed on is the shared Globals.pathOrigen, not this handler's PathOrigen
    ''' argument.
    ''' </summary>
    Private Sub GetPathdesti(ByVal PathOrigen As String, ByVal PathDesti As String)
        RaiseEvent ImgInsert(Globals.pathOrigen, PathDesti)
        PathOrigen = String.Empty
        PathDesti = String.Empty

    End Sub
    Public Shared Sub CerrarThUC()
    End Sub
    ''' <summary>
    ''' Compares the key with the part of each stored key before the first "-", and removes only the
    ''' first match from the map. The viewer itself stays in the table. Leaving at once also avoids
    ''' enumerating Keys after the Hashtable has changed.
    ''' </summary>
    Public Sub DeleteImg(ByVal key As String)
        Dim index As String
        Try
            For Each val As Object In IdsIndexTH.Keys
                index = CStr(val.Split("-")(0))
                If key = index Then
                    IdsIndexTH.Remove(val)
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Function CheckKey(ByVal key As String) As Boolean
        Try
            CheckKey = False
            If IdsIndexTH.ContainsKey(key) Then CheckKey = True
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' pathImatges must hold at least as many entries as imatges, since both are read at the same
    ''' position. Each path becomes both the viewer's key and its entry in IdsIndexTH, in load
    ''' order.
    ''' </summary>
    Public Sub CarregarImatges(ByVal imatges As ArrayList, Optional ByVal pathImatges As ArrayList = Nothing)
        Dim contador As Integer
        Dim tmppathImatges As ArrayList = New ArrayList()
        DescarregarImatges()
        EstablirNumeroColumnes()
        Table.SuspendLayout()
        ' When Globals already holds a list, tmppathImatges is that same object, so the new paths
        ' are appended to the old ones. The Clear further down empties that old object only after
        ' Globals has been given a copy.
        If Globals.PathImatges IsNot Nothing Then tmppathImatges = Globals.PathImatges
        If IdsIndexTH IsNot Nothing Then IdsIndexTH.Clear()
        contador = 0
        While contador < imatges.Count()
            Try
                AgregaVisor(imatges(contador), CStr(pathImatges(contador)))
                tmppathImatges.Insert(tmppathImatges.Count, pathImatges(contador))
                ' A duplicate path makes Hashtable.Add throw. The exception ends the load after
                ' that viewer has already been added to the table.
                IdsIndexTH.Add(pathImatges(contador), contador)
            Catch ex As Exception
                Throw ex
            Finally
                contador += 1
            End Try
        End While
        Globals.PathImatges = New ArrayList(tmppathImatges)
        tmppathImatges.Clear()
        ' An empty list marks that nothing is still pending.
        Me.ImgsPendientes = New ArrayList()
        Resituar(False)
        Table.ResumeLayout()
        If NumeroVisors() > 0 Then
            Try
                ' Reports the first viewer's path, so a host can show the first image right after
                ' loading.
                RaiseEvent CarregaImatgeEvent(CType(Table.Controls(0), LorvaLio).PathImatge)
            Catch ex As Exception
                Throw ex
            End Try
        End If
    End Sub

    Private ImgsPendientes As ArrayList = Nothing 'Tarja per saber quants fitxers falten per carregar
    Public Sub DescarregarImatges()
        Table.SuspendLayout()
        Dim i As Integer
        ' Goes from last to first so that RemoveAt never shifts an index that is still to be
        ' visited. Every handler added in AgregaVisor is unhooked before the viewer is disposed.
        For i = Table.Controls.Count - 1 To 0 Step -1
            RemoveHandler CType(Table.Controls(i), LorvaLio).CarregaImatgeEvent, AddressOf Visor_CarregaImatgeEvent
            RemoveHandler CType(Table.Controls(i), LorvaLio).GotFocus, AddressOf Visor_GotFocus
            RemoveHandler CType(Table.Controls(i), LorvaLio).LostFocus, AddressOf Visor_LostFocus
            RemoveHandler DirectCast(Me.Table.Controls(i), LorvaLio).IniCreaThumbnailEvent, AddressOf Visor_IniCreaThumbnail
            RemoveHandler DirectCast(Me.Table.Controls(i), LorvaLio).FiCreaThumbnailEvent, AddressOf Visor_FiCreaThumbnail
            RemoveHandler CType(Table.Controls(i), LorvaLio).SeleccionaFinsEvent, AddressOf Visor_SeleccionaFinsEvent
            RemoveHandler CType(Table.Controls(i), LorvaLio).DesIsSelectedots, AddressOf Visor_DesIsSelectedots
            RemoveHandler DirectCast(Me.Table.Controls(i), LorvaLio).EliminaTHSeleccionado, AddressOf EliminaVisor
            RemoveHandler DirectCast(Me.Table.Controls(i), LorvaLio).GetPathDesti, AddressOf GetPathdesti
            Dim visor As Control = Table.Controls(i)
            Table.Controls.RemoveAt(i)
            visor.Dispose()
        Next
        ' Drops this panel's subscription to the shared static event, which would otherwise keep a
        ' reference to the panel.
        RemoveHandler Globals.NumColchanged, AddressOf EstablirNumeroColumnes
        Table.ResumeLayout()
        ImgsPendientes = Nothing
    End Sub
    Public Sub RefrescarThumbNail(ByVal path As String)

    End Sub
    ''' <summary>
    ''' Column widths come from integer division, so 3 columns get 33 percent each. Each row is 1.3
    ''' times a column's width: a 300-pixel table with 3 columns gives rows of 130. The row count is
    ''' rounded up, so 7 viewers in 3 columns need 3 rows.
    ''' </summary>
    Private Sub Resituar(ByVal bSuspendLayout As Boolean)
        Dim i As Integer
        Table.SuspendLayout()
        For i = 0 To Table.ColumnCount - 1
            Table.ColumnStyles(i).SizeType = SizeType.Percent
            Table.ColumnStyles(i).Width = CSng(100 \ Table.ColumnCount)
        Next
        Table.RowStyles.Clear()
        Table.RowCount = 0
        Dim mida As Single
        mida = CSng((Table.Width / Table.ColumnCount) * 1.3)
        For i = 1 To CInt(System.Math.Ceiling(Table.Controls.Count / Table.ColumnCount))
            Table.RowStyles.Add(New RowStyle(SizeType.Absolute, mida))
            Table.RowCount += 1
        Next i
        Table.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Matches by path and handles the first match only. Every stored position after the removed
    ''' one moves down by one, so with the viewer at 2 removed, the entry at 4 becomes 3.
    ''' </summary>
    Private Sub EliminaVisor(ByVal path As String)
        Dim obj As LorvaLio
        For Each obj In Table.Controls
            If obj.PathImatge = path Then
                Dim pos As Integer = Table.Controls.IndexOf(obj)
                obj.Dispose()
                Table.Controls.Remove(obj)
                IdsIndexTH.Remove(path)
                ' The keys are copied first, because changing a Hashtable value while enumerating
                ' its live Keys collection throws.
                For Each k As Object In New ArrayList(IdsIndexTH.Keys)
                    If CInt(IdsIndexTH(k)) > pos Then IdsIndexTH(k) = CInt(IdsIndexTH(k)) - 1
                Next
                RaiseEvent ImgDelete(path)
                Exit For
            End If
        Next
    End Sub
    Public Sub New()
        InitializeComponent()
    End Sub
    Public Sub SuspendreLayout()
        Table.SuspendLayout()
    End Sub
    Public Sub ResumirLayout()
        Table.ResumeLayout()
    End Sub
    Private Sub Visor_CarregaImatgeEvent(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent CarregaImatgeEvent(CType(sender, LorvaLio).PathImatge)
        Me.ActiveControl = CType(sender, Control)
    End Sub
    ''' <summary>
    ''' Acts only when Globals.raiseEventimgchanged is set. It clears every selection, reports the
    ''' current shared key and marks the sender focused. Errors are shown in a message box, and the
    ''' cursor is restored in Finally.
    ''' </summary>
    Private Sub Visor_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tmpcursor As Cursor = Me.Cursor
        Try
            Me.Cursor = Cursors.WaitCursor
            If Globals.raiseEventimgchanged Then
                ' The step is skipped while the mouse is down, so a click does not clash with
                ' range selection; keyboard arrow moves still take this path.
                If Not CType(sender, LorvaLio).m_MouseIsDown Then
                    'Si `pico rapido amb el mouse i el onEnter xoca
                    'amb el SeleccionaFinsEvent, aplica que el control que funciona
                    'Si amb el teclat les fletxes,segueix funcionant
                    'BugId [NUMBER1.007]'
                    desSelecciona(0)
                    RaiseEvent ImgSelectedChange(Globals.IndexImgSelected)
                    Globals.IndexImgSelected = Globals.IndexImgSelected
                    CType(sender, LorvaLio).HasFocus = True
                End If
            End If
        Catch error_ As Exception
            MessageBox.Show(error_.Message, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = tmpcursor
        End Try
    End Sub
    Private Sub Visor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tmpcursor As Cursor = Me.Cursor
        Try
            Me.Cursor = Cursors.WaitCursor
            CType(sender, LorvaLio).HasFocus = False
        Catch error_ As Exception
            MessageBox.Show(error_.Message, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = tmpcursor
        End Try
    End Sub
    Private Sub Visor_DesIsSelectedots(ByVal sender As Object, ByVal e As System.EventArgs)
        For Each uct As Control In Me.Table.Controls
            CType(uct, LorvaLio).IsSelected = False
        Next
    End Sub
    ''' <summary>
    ''' Finds the position of the focused viewer and of the sender, then selects everything between
    ''' them. With focus at 5 and the sender at 2, viewers 2 to 5 are selected. If either position
    ''' is missing, nothing changes.
    ''' </summary>
    Private Sub Visor_SeleccionaFinsEvent(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim index_of_that_with_focus As Integer = -1
        Dim index_uc As Integer = -1
        For i As Integer = 0 To Table.Controls.Count - 1
            If CType(Table.Controls(i), LorvaLio).HasFocus Then index_of_that_with_focus = i
            If Table.Controls(i) Is sender Then index_uc = i
            If index_of_that_with_focus >= 0 AndAlso index_uc >= 0 Then
                SeleccionarRang(System.Math.Min(index_of_that_with_focus, index_uc), System.Math.Max(index_of_that_with_focus, index_uc))
                Exit For
            End If
        Next
    End Sub

    Private Sub Visor_ImgSelectedChange()
        'Poso aquest Sub perque no es xoco amb el onEnter, trigar, pico...
        RaiseEvent ImgSelectedChange(Globals.IndexImgSelected)
    End Sub

    ''' <summary>
    ''' Re-raised with the panel as sender, so listeners see the panel rather than the individual
    ''' viewer.
    ''' </summary>
    Private Sub Visor_IniCreaThumbnail(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent IniCreaThumbnailEvent(Me, e)
    End Sub
    Private Sub Visor_FiCreaThumbnail(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent FiCreaThumbnailEvent(Me, e)
    End Sub
    ''' <summary>
    ''' Row heights depend on the table's width, so every resize recomputes them.
    ''' </summary>
    Private Sub usrPanelScroll_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Dim tmpcursor As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        Resituar(True)
        Me.Cursor = tmpcursor
    End Sub
    ''' <summary>
    ''' Both ends are included.
    ''' </summary>
    Private Sub SeleccionarRang(ByVal iniFocus As Integer, ByVal fiFocus As Integer)
        Dim i As Integer
        For i = iniFocus To fiFocus
            CType(Table.Controls(i), LorvaLio).IsSelected = True
        Next
    End Sub
    ''' <summary>
    ''' Clears the selection on every viewer, whatever iniFocus holds.
    ''' </summary>
    Public Sub desSelecciona(ByVal iniFocus As Integer)
        Dim i As Integer
        For i = 0 To Table.Controls.Count - 1
            CType(Table.Controls(i), LorvaLio).ResetSelected = True
        Next i
    End Sub
End Class
