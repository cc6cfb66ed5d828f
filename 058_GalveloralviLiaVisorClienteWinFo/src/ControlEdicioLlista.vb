' Edits a field whose values come from a fixed list, showing display texts in a combo box while a
' parallel list of codes supplies the edited value. The constructor fills both lists behind a
' leading empty entry, selects the field's stored value or its default, and subscribes to the
' field's change event so later changes move the selection. The Disposed handler removes that
' subscription. Relocating scales font and size by zoom, and opening the drop-down widens it to
' the longest item, clipped to the current screen's working area.
Imports System.Collections.Generic
Imports System.Drawing
Imports Galvelor.alviLia.Visor.Negocio

Public Class ControlEdicioLlista
    Inherits ControlBase

    ''' <summary>
    ''' Parallel to comboEdicio.Items, so index i in both refers to the same entry; index 0 is the
    ''' empty entry added by the constructor.
    ''' </summary>
    Private llistaCodis As List(Of String)

    Public Sub New(ByVal app As Aplicacion, ByVal c As Camp, ByVal rect As Rectangle, ByVal zoom As Double)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_aplicacio = app
        m_camp = c
        ' The field's event holds a reference to this control until the Disposed handler removes
        ' it.
        AddHandler CType(c, Galvelor.alviLia.Visor.Base.ItemBase).OnChange, AddressOf Camp_OnChange
        ' A help item is added only when there is help text; otherwise the context menu is removed
        ' entirely.
        If m_camp.DescripcioAjuda <> String.Empty Then
            Dim mItem As New ToolStripMenuItem(My.Resources.Strings.ControlEdicioLlista_ContextMenuStrip_MenuAjuda)
            AddHandler mItem.Click, AddressOf cmdAjuda_Click
            comboEdicio.ContextMenuStrip.Items.Add(mItem)
        Else
            comboEdicio.ContextMenuStrip = Nothing
        End If
        Me.CanviaLocalitzacio(rect, zoom)

        Dim llistaValors() As String
        Dim codisLlista() As String

        llistaCodis = New List(Of String)

        llistaValors = m_camp.ObtenirValorsLlista
        codisLlista = m_camp.ObtenirCodisLlista

        ' The empty first entry lets the value be cleared and shifts every list position by one.
        ' The loop reads codisLlista(i) for each value, so the code array needs at least as many
        ' entries as the value array.
        comboEdicio.Items.Add(String.Empty)
        llistaCodis.Add(String.Empty)
        For i As Integer = 0 To llistaValors.Length - 1
            comboEdicio.Items.Add(llistaValors(i))
            llistaCodis.Add(codisLlista(i))
        Next

        ' True makes an empty stored value fall back to the field's default entry.
        EstablirValorLlista(m_camp.ValorInternVCExpr, True)

        comboEdicio.SelectAll()
    End Sub
    Public Overrides Sub CanviaLocalitzacio(ByVal rect As Rectangle, ByVal zoom As Double)
        MyBase.CanviaLocalitzacio(rect, zoom)
        Me.SuspendLayout()
        ' Pixel size scales with zoom: a base size of 12 at zoom 1.5 gives 18 px.
        comboEdicio.Font = New System.Drawing.Font("Arial", Convert.ToInt32((m_aplicacio.Propietats.MidaFontControl * zoom)), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        ' Tall enough for about ten rows of the current font.
        comboEdicio.DropDownHeight = comboEdicio.Font.Height * 10
        ' Width grows by 15 px per zoom unit: rect width 100 at zoom 2 gives 130.
        Me.Size = New System.Drawing.Size(rect.Width + CInt(15 * zoom), rect.Height)
        Me.Location = rect.Location

        Me.ResumeLayout()

        comboEdicio.Focus()
    End Sub
    Public Overrides Sub CopiarContingut()
        Dim val As String
        Dim obj As Object

        ' Copies the display text, not the code; nothing is copied for the empty entry or when
        ' nothing is selected.
        obj = comboEdicio.SelectedItem
        If obj Is Nothing Then
            val = String.Empty
        Else
            val = obj.ToString
        End If

        If val <> String.Empty Then
            Clipboard.SetText(val)
        End If

    End Sub
    Public Overrides Sub EnganxarContingut()
        'Res
    End Sub
    Public Overrides Sub TallarContingut()
    End Sub

    Public Overrides ReadOnly Property ValorEditat() As String
        Get
            Dim obj As Object
            Dim codi As String

            ' The selected index maps straight into llistaCodis, so the empty entry yields an
            ' empty code.
            obj = comboEdicio.SelectedItem
            If obj Is Nothing Then
                codi = String.Empty
            Else
                codi = llistaCodis(comboEdicio.SelectedIndex)
            End If

            Return codi
        End Get
    End Property

    Private Sub EstablirValorLlista(ByVal valor As String, ByVal establirValorDefecte As Boolean)
        If valor = String.Empty Then
            If establirValorDefecte Then
                Dim IndValorDefecte As Integer

                ' The field's default index counts real entries from 0, so +1 skips the empty
                ' entry; a default of -1 gives 0 and selects nothing.
                IndValorDefecte = m_camp.IndexValorDefecteLlista + 1

                If IndValorDefecte > 0 AndAlso IndValorDefecte < comboEdicio.Items.Count Then
                    comboEdicio.SelectedIndex = IndValorDefecte
                End If
            End If
            Return
        End If

        Dim index As Integer

        ' Exact, case-sensitive match against codes; the numeric fallback below runs only when
        ' this fails.
        index = llistaCodis.IndexOf(valor)

        If index >= 0 Then
            comboEdicio.SelectedIndex = index
            Return
        End If

        ' Numeric fields match codes by numeric value, so a stored "05" selects code "5"; if
        ' nothing matches, the selection stays unchanged.
        If (m_camp.TipusCamp = Camp.eTipusCamp.Camp_numero OrElse m_camp.TipusCamp = Camp.eTipusCamp.Camp_integer) Then
            If IsNumeric(valor) Then
                For index = 0 To llistaCodis.Count - 1
                    If IsNumeric(llistaCodis(index)) AndAlso Convert.ToDouble(valor) = Convert.ToDouble(llistaCodis(index)) Then
                        comboEdicio.SelectedIndex = index
                        Return
                    End If
                Next
            End If
        End If

    End Sub

    Private Sub comboEdicio_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles comboEdicio.PreviewKeyDown
        Dim tecla As Keys

        tecla = e.KeyData
        ' Up and Down stay with the combo box so they change the selection; any other key goes to
        ' TractaMovimentCamps.
        Select Case tecla
            Case Keys.Up, Keys.Down
            Case Else
                TractaMovimentCamps(tecla)
        End Select
    End Sub
    Private Sub cmdAjuda_Click(ByVal sender As Object, ByVal e As EventArgs)
        MostrarAjuda()
    End Sub
    Private Sub ControlEdicioLlista_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
        If m_camp IsNot Nothing Then
            RemoveHandler CType(m_camp, Galvelor.alviLia.Visor.Base.ItemBase).OnChange, AddressOf Camp_OnChange
        End If
    End Sub
    Private Sub Camp_OnChange(ByVal sender As Object, ByVal e As System.EventArgs)
        ' False here means that when the field's value becomes empty, the current selection is
        ' left as it is rather than reset to the default.
        EstablirValorLlista(Me.Camp.ValorInternVCExpr, False)
    End Sub

    Private Sub comboEdicio_DropDown(sender As Object, e As EventArgs) Handles comboEdicio.DropDown
        Dim senderComboBox As ComboBox = CType(sender, ComboBox)
        Dim width As Integer = senderComboBox.DropDownWidth
        Dim g As Graphics = senderComboBox.CreateGraphics()
        Dim font As Font = senderComboBox.Font
        ' Scrollbar space is added only when the items exceed MaxDropDownItems.
        Dim vertScrollBarWidth As Integer = If(senderComboBox.Items.Count > senderComboBox.MaxDropDownItems, SystemInformation.VerticalScrollBarWidth, 0)

        Dim newWidth As Integer
        ' The width only grows from the current DropDownWidth: with 120 set and a longest item
        ' measuring 150, it becomes 150.
        For Each s As String In senderComboBox.Items
            newWidth = CInt(g.MeasureString(s, font).Width + vertScrollBarWidth)  ' Add space for the scrollbar.
            If width < newWidth Then
                width = newWidth
            End If
        Next
        g.Dispose()

        Dim p As Point = PointToCurrentScreen(Me.ClientRectangle.Location)

        Dim workingWidth As Integer = Screen.FromControl(Me).WorkingArea.Width
        Dim dropDownWidth As Integer
        If p.X + width < workingWidth Then
            dropDownWidth = width
        Else
            ' Clips to the working area with a 5 px margin: p.X 1700, workingWidth 1920 gives 215.
            dropDownWidth = workingWidth - p.X - 5
        End If

        ' A non-positive result, when the control starts within 5 px of the right edge, leaves the
        ' width unchanged.
        If dropDownWidth > 0 Then
            senderComboBox.DropDownWidth = dropDownWidth
        End If

    End Sub
    ''' <summary>
    ''' Screen point (2500, 300) on a monitor whose bounds start at x 1920 gives (580, 300),
    ''' comparable with that screen's working-area width.
    ''' </summary>
    Private Function PointToCurrentScreen(ByVal location As System.Drawing.Point) As System.Drawing.Point
        Dim screenBounds As System.Drawing.Rectangle = Screen.FromControl(Me).Bounds
        Dim screenPoint As System.Drawing.Point = Me.PointToScreen(location)
        Return New Point(screenPoint.X - screenBounds.X, screenPoint.Y - screenBounds.Y)
    End Function


End Class
