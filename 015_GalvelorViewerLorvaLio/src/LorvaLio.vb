''' <summary>
''' A thumbnail control that shows an image from raw bytes, keyed by a path string, and keeps its
''' focus and selection state only as the background colours of two panels. The owner loads it
''' through CarregaImatge, reads PathImatge, and reacts to its events: focus gained, Shift range
''' selection, clearing other selections, deletion from the context menu and drop targets. Mouse
''' down sets the selection and arms a drag. Mouse move then drags the image and leaves the source
''' path in Globals.pathOrigen, which the drop handler on the target control reads back.
''' </summary>
Public Class LorvaLio

    Public Event CarregaImatgeEvent As EventHandler
    Public Event SeleccionaFinsEvent As EventHandler
    Public Event DesIsSelectedots As EventHandler

    Public Event IniCreaThumbnailEvent As EventHandler
    Public Event FiCreaThumbnailEvent As EventHandler
    ''' <summary>
    ''' Raw bytes from the last CarregaImatge call, turned into an image again on each load.
    ''' </summary>
    Private bimg() As Byte
    Public Event EliminaTHSeleccionado(ByVal path As String)
    Public Event GetPathDesti(ByVal pathOrigen As String, ByVal Desti As String)
    ''' <summary>
    ''' Key passed in as INDEX. It is also copied into Visor.Name, which MouseDown publishes as
    ''' Globals.IndexImgSelected.
    ''' </summary>
    Private cPath As String

    Public Sub New()

        ' Esta llamada es exigida por el Diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Visor.AllowDrop = Globals.DragDropTH
    End Sub

    ''' <summary>
    ''' Both fields must be set before calling the private overload, because it reads them instead
    ''' of taking parameters.
    ''' </summary>
    Public Sub CarregaImatge(ByVal img() As Byte, ByVal INDEX As String)
        bimg = img
        cPath = INDEX
        CarregaImatge()
    End Sub

    Private Sub CarregaImatge()
        ' The previous image is released before being replaced, and the tooltip text is cleared.
        DescarregaImatge()
        Visor.Image = Globals.ByteToImage(bimg)
        Visor.Name = cPath
        ' Each load increments Visor.Tag, so it counts the images loaded into this instance.
        Visor.Tag += 1
    End Sub


    Private Sub DescarregaImatge()
        TlTip.SetToolTip(Visor, "")
        Dim t As System.Drawing.Image
        t = Me.Visor.Image
        If t Is Nothing = False Then
            t.Dispose()
        End If
    End Sub

#Region "Propiedades"

    Public ReadOnly Property PathImatge() As String
        Get
            Return cPath
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes the same panFocus colour as HasFocus, but the setter never raises
    ''' CarregaImatgeEvent.
    ''' </summary>
    Public Property HasOuterFocus() As Boolean
        Get
            If panFocus.BackColor.Equals(Globals.ColorIsfocused) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If HasFocus = value Then Exit Property
            If value = True Then
                panFocus.BackColor = Globals.ColorIsfocused
                panFocus.Update()
            Else
                panFocus.BackColor = Globals.ColorNotfocused
                panFocus.Update()
            End If
        End Set
    End Property

    Public Property HasFocus() As Boolean
        Get
            If panFocus.BackColor.Equals(Globals.ColorIsfocused) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' The early exit means CarregaImatgeEvent fires only when focus changes from off to
            ' on. Setting True twice raises the event once.
            If HasFocus = value Then Exit Property
            If value = True Then
                panFocus.BackColor = Globals.ColorIsfocused
                panFocus.Update()
                RaiseEvent CarregaImatgeEvent(Me, New System.EventArgs)
            Else
                panFocus.BackColor = Globals.ColorNotfocused
                panFocus.Update()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Selection is stored only as EvneniaVisor_Fill_Panel's background colour.
    ''' </summary>
    Public Property IsSelected() As Boolean
        Get
            If EvneniaVisor_Fill_Panel.BackColor.Equals(Globals.ColorIsSelected) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If Me.IsSelected = value Then Exit Property
            If EvneniaVisor_Fill_Panel.BackColor.Equals(Globals.ColorIsSelected) And value = True Then
                Exit Property
            End If
            ' A panel showing ColorIsfocused keeps that colour when deselected, so the request is
            ' ignored.
            If EvneniaVisor_Fill_Panel.BackColor.Equals(Globals.ColorIsfocused) And value = False Then
                Exit Property
            End If
            If value = True Then
                EvneniaVisor_Fill_Panel.BackColor = Globals.ColorIsSelected
            Else
                EvneniaVisor_Fill_Panel.BackColor = System.Drawing.SystemColors.Control
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter ignores value and resets both panels. Afterwards the getter returns True, because
    ''' panFocus then has the default Control colour.
    ''' </summary>
    Public Property ResetSelected() As Boolean
        Get
            If Me.panFocus.BackColor.Equals(System.Drawing.SystemColors.Control) Then Return True
            Return False
        End Get
        Set(ByVal value As Boolean)
            panFocus.BackColor = System.Drawing.SystemColors.Control
            EvneniaVisor_Fill_Panel.BackColor = Globals.ColorNotfocused
        End Set
    End Property

#End Region

#Region "FuncionsClick"

    Private Sub IniCreaThumbnail()
        RaiseEvent IniCreaThumbnailEvent(Me, New System.EventArgs)
    End Sub

    Private Sub FiCreaThumbnail()
        RaiseEvent FiCreaThumbnailEvent(Me, New System.EventArgs)
    End Sub

    Private Sub Visor_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Visor.MouseClick
        Try
            ' The menu appears only when drag-and-drop of thumbnails is enabled, and it opens at
            ' the screen position of the cursor.
            If e.Button = MouseButtons.Right AndAlso Globals.DragDropTH = True Then
                cmnuTH.Show(New Point(Cursor.Position.X, Cursor.Position.Y))
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub Visor_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Visor.MouseDown
        Dim oldCursor As System.Windows.Forms.Cursor = Me.Cursor
        Dim oldselected As Boolean
        Try
            ' A drag is armed only when an image is loaded; MouseMove checks this flag.
            If Visor.Image Is Nothing = False Then
                m_MouseIsDown = True
            End If
            Globals.raiseEventimgchanged = True
            Globals.IndexImgSelected = Visor.Name

            If e.Button = MouseButtons.Left Then
                ' ModifierKeys is compared for equality, so Shift+Ctrl falls through to the
                ' plain-click branch.
                If Control.ModifierKeys = Keys.Shift Then
                    RaiseEvent SeleccionaFinsEvent(Me, New System.EventArgs)
                ElseIf Control.ModifierKeys = Keys.Control Then
                    Me.IsSelected = Not Me.IsSelected
                Else
                    ' The state is captured before the event because the owner's handler may clear
                    ' this control too. For example, if it was unselected, the owner clears the
                    ' others and this one becomes selected.
                    oldselected = Me.IsSelected
                    RaiseEvent DesIsSelectedots(Me, New System.EventArgs)
                    Me.IsSelected = Not oldselected
                End If
            End If

            ' The mouse arguments are passed on as plain EventArgs.
            MyBase.OnGotFocus(e)
        Catch ex As Exception
            ' Errors are shown to the user here instead of propagating out of the handler.
            MessageBox.Show(ex.Message, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = oldCursor
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Set in MouseDown when an image exists and cleared in MouseUp.
    ''' </summary>
    Public m_MouseIsDown As Boolean = False
    Private PathOrigen As String = String.Empty

    Private Sub Visor_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Visor.MouseMove
        If e.Button = MouseButtons.Left Then
            If m_MouseIsDown Then
                ' The source key is stored before DoDragDrop, which blocks until the drop ends, so
                ' the target's DragDrop handler can read it.
                Globals.pathOrigen = cPath
                Visor.DoDragDrop(Visor.Image, DragDropEffects.Copy Or DragDropEffects.Move)
            End If
        End If
    End Sub

    Private Sub pbImage_DragDrop1(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Visor.DragDrop

        Dim f As Image
        Try
            Me.Cursor = Cursors.WaitCursor
            f = CType(e.Data.GetData(DataFormats.Bitmap), Image)
            Visor.Image = f
            ' The owner receives the source and destination keys, so it can copy or move the
            ' underlying files.
            RaiseEvent GetPathDesti(Globals.pathOrigen, cPath)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub pbImage_DragEnter1(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Visor.DragEnter

        If e.Data.GetDataPresent(DataFormats.Bitmap) Then
            ' Especificamos que tipo de Efecto queremos (Copiar/Move)
            If e.KeyState = 9 Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.Move
            End If
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub pbImage_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Visor.MouseClick
        Try
            If e.Button = MouseButtons.Right AndAlso Globals.DragDropTH = True Then
                cmnuTH.Show(New Point(Cursor.Position.X, Cursor.Position.Y))
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub tsmTHEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmTHEliminar.Click
        ' The global flag is set before raising the event so the handler can check it.
        Globals.bPuedoEliminar = True
        RaiseEvent EliminaTHSeleccionado(cPath)
    End Sub

    Private Sub Visor_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Visor.MouseUp
        m_MouseIsDown = False
        ' Ends the armed drag and takes keyboard focus back to this control.
        Me.Focus()
    End Sub

End Class
