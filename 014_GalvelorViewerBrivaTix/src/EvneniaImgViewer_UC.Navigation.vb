' Drives image browsing in the viewer control: combo boxes and toolbar buttons pick an image or a
' TIFF page, each pick is validated, loaded into pbImage through _mgr, and then the buttons,
' thumbnail focus, history window, plugins and zoom state are brought up to date. The image path
' runs ImgNavigation → ComboSelectionChange → ValidarCombo → SeleccionarImg or SeleccionarTIF,
' while page changes come in through tscboSelTif_TextChanged → TifComboSelectionChange →
' ValidarTifCombo. Every successful load ends in setImagenPintada, which marks the image loaded,
' hands it to the plugins and refreshes or hides the floating history. Settings are copied into
' the shared glob object by CheckPublicProperties at load time, and the navigation code reads them
' from there. Pan, the XOR-drawn zoom rectangle and the zoom preview share the scroll offsets
' _xMovement/_yMovement and the oldX/oldY, _DragStart and mouseMoving state.
Option Explicit On
Imports Galvelor.Viewer.IEvneniaViewer
Imports Galvelor.Viewer.IHost
Imports Galvelor.Viewer.IPlugIns

Partial Public Class EvneniaImgViewer_UC
       Inherits System.Windows.Forms.UserControl

#Region " Imagen Navigation Methods "
       ''' <summary>
       ''' Navigation is disabled first and turned back on only after the new image and its view
       ''' state are applied. When the selection is rejected, _oldIndexValue is set to -2 and the
       ''' method returns before any image work.
       ''' </summary>
       Private Sub ImgNavigation()
           DisableNavigation()
           Me.pbImage.SuspendLayout()

           If ComboSelectionChange() = False Then
               _oldIndexValue = -2
               DesHabilitarNav()
               EnableNavigation()
               Exit Sub
           Else
               ' The combo shows 1-based numbers, and the index used everywhere else is 0-based,
               ' so "3" becomes 2.
               _oldIndexValue = CInt(tscboSelImg.Text) - 1
           End If

           ' With the toolbar or both selector combos hidden, the combo text cannot be relied on,
           ' so the index falls back to the first image.
           If tsAdViewerUC.Visible = True AndAlso (tscboSelImg.Visible = True OrElse tscboSelNomImg.Visible = True) Then
               ImgIndex = CInt(tscboSelImg.Text) - 1
           Else
               ImgIndex = 0
           End If

           Try
               ' The thumbnail key is directory, image index and page index joined by "-". Since
               ' "-" binds tighter than "&", the subtraction runs before the join, giving e.g.
               ' "dir-2-0" for combo text "3".
               If _needImg Then UsrPanelScroll1.SetFocusOnTh(glob.sPathDirectorio & "-" & CInt(tscboSelImg.Text) - 1 & "-" & 0)
           Catch ex As Exception
               UsrPanelScroll1.setFocusOnTh(glob.sPathDirectorio & "-" & 1 & "-" & 0)
           End Try

           Try
               ' Buttons are adjusted before the name is read and NombreImgChanged is raised, so
               ' listeners see the new index and name together.
               AjustarNavigationButtons()
               _nombreImg = _mgr.GetNomImg(ImgIndex)
               RaiseEvent NombreImgChanged()

               keepImgfit()
               keepImgFlip()
               keepRotateMode()
               EnableNavigation()
               chekMenu()
               CheckZoom()
               ' Without KeepZoom, the scroll offsets and picture box size are reset and the image
               ' is fitted afresh; with it, the stored view mode and zoom are reapplied to the new
               ' image.
               If glob.KeepZoom = False Then
                   ResetearPocicionScroll()
                   fitLoad()
               Else
                   AjustarFit(glob.SetViewMode, False)
                   keepImgZoom()
               End If
               ' Forces a garbage collection once the image swap is done.
               System.GC.Collect()
           Catch ex As Exception
               Throw ex
           End Try

           Me.pbImage.ResumeLayout()
       End Sub
       ''' <summary>
       ''' Zeroes the saved pan offsets and collapses pbImage to 0×0, so the next fit starts from
       ''' the top-left with no leftover size.
       ''' </summary>
       Private Sub ResetearPocicionScroll()
           _xMovement = 0
           _yMovement = 0
           Me.pbImage.Width = 0
           Me.pbImage.Height = 0
	End Sub
       ''' <summary>
       ''' Returns False, the default, when glob.IsArrayImg is off or the combo text fails
       ''' validation. ImgNavigation treats that as "no navigation".
       ''' </summary>
       Private Function ComboSelectionChange() As Boolean
           If glob.IsArrayImg = False Then
               Exit Function
           End If

           Dim imgIdx As Integer
           Dim TifIdx As Integer
           '********* validar cbo
           If ValidarCombo() = False Then
               imgIdx = 1
               Return False
           End If
           Try
               imgIdx = CInt(tscboSelImg.ComboBox.Text) - 1
           Catch ex As Exception
               imgIdx = 1
           End Try
           ' The page index comes from SelTif and is used only when the manager reports the image
           ' as multi-page.
           TifIdx = SelTif()

           ' If isMultitif or the TIFF load throws, the image is loaded as a single image instead.
           Try
               If _mgr.isMultitif(imgIdx) = False Then
                   SeleccionarImg(imgIdx)
               Else
                   SeleccionarTIF(imgIdx, TifIdx)
               End If
           Catch ex As Exception
               SeleccionarImg(imgIdx)
           End Try
           ' Unless TakeZoom is set, the current picture box size is stored in glob after every
           ' load.
           If glob.TakeZoom = False Then
               glob.PbHeight = pbImage.Height
               glob.PbWidth = pbImage.Width
           End If

           ' The plugin treatment is propagated before setImagenPintada hands the new image to the
           ' plugins.
           If _parametros.PropagarPlugin = True Then _host.PropagarTratamientoPlugin()
           setImagenPintada()
           Return True

       End Function
       ''' <summary>
       ''' Accepts combo text only when it is numeric and within 1..Items.Count, and paints the
       ''' combo red when it is rejected. For example, with 5 items "6" or "0" is refused. When the
       ''' toolbar or both selector combos are hidden it returns True without looking at the text.
       ''' </summary>
       Private Function ValidarCombo() As Boolean
           Dim Maximo As Integer

           Maximo = tscboSelImg.ComboBox.Items.Count
           If tsAdViewerUC.Visible = False OrElse (tscboSelImg.Visible = False AndAlso tscboSelNomImg.Visible = False) Then
               ImgIndex = _ImgIndex
               Return True
           End If

           ' IsNumeric is checked first, so the CInt calls below cannot throw on text such as
           ' "abc", which jumps straight to NoVAlido.
           If IsNumeric(tscboSelImg.ComboBox.Text) = True Then
               If Trim(tscboSelImg.ComboBox.Text) = "" Then GoTo NoVAlido
               If tscboSelImg.ComboBox.Text Is System.DBNull.Value Then GoTo NoVAlido
               If CInt(tscboSelImg.ComboBox.Text) > Maximo Then
                   GoTo NoVAlido
               ElseIf CInt(tscboSelImg.ComboBox.Text) <= 0 Then
                   GoTo NoVAlido
               End If
               If Len(tscboSelImg.ComboBox.Text) = 0 Then GoTo NoVAlido
               GoTo Valid
NoVAlido:
               tscboSelImg.ComboBox.BackColor = Color.Red
               Return False
Valid:
               tscboSelImg.ComboBox.BackColor = Color.White
               Return True
           Else
               GoTo NoVAlido
           End If

       End Function
       ''' <summary>
       ''' Counterpart of ComboSelectionChange for the name combo. SelectedIndex is already 0-based,
       ''' so no conversion or range check is applied, and no plugin propagation is done. If nothing
       ''' is selected, SelectedIndex is -1 and that value is passed on as is.
       ''' </summary>
       Private Function ComboSelNomImgSelectionChange() As Boolean


           If glob.IsArrayImg = False Then
               Exit Function
           End If
           Dim imgIdx As Integer
           Dim TifIdx As Integer
           Try
               imgIdx = tscboSelNomImg.SelectedIndex
           Catch ex As Exception
               imgIdx = 1
           End Try

           TifIdx = SelTif()
           Try
               If _mgr.isMultitif(imgIdx) = False Then
                   SeleccionarImg(imgIdx)
               Else
                   SeleccionarTIF(imgIdx, TifIdx)
               End If
           Catch ex As Exception
               SeleccionarImg(imgIdx)
           End Try


           If glob.TakeZoom = False Then
               glob.PbHeight = pbImage.Height
               glob.PbWidth = pbImage.Width
           End If
           setImagenPintada()

           Return True

       End Function


#End Region

#Region " Tiff Navigation Methods "
       ''' <summary>
       ''' Only changes the page number text. The actual page load happens in
       ''' tscboSelTif_TextChanged, which this assignment triggers, and that handler's validation
       ''' rejects numbers past the last page.
       ''' </summary>
       Private Sub tsbTifPost_Click( _
         ByVal sender As System.Object, _
         ByVal e As System.EventArgs _
         ) Handles tsbTifPost.Click

           Dim i As Integer
           Try
               ExisteImatgeCargada()
               i = CInt(tscboSelTif.Text) + 1
               tscboSelTif.Text = CStr(i)
           Catch ex As Exception
               Throw ex
           End Try

       End Sub
       ''' <summary>
       ''' Same as tsbTifPost_Click but one page back. A result of 0 is refused by ValidarTifCombo's
       ''' lower bound.
       ''' </summary>
       Private Sub tsbTifAnt_Click( _
         ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
        ) Handles tsbTifAnt.Click

           Dim i As Integer
           Try
               ExisteImatgeCargada()
               i = CInt(tscboSelTif.Text) - 1
               tscboSelTif.Text = CStr(i)
           Catch ex As Exception
               Throw ex
           End Try
       End Sub
       ''' <summary>
       ''' Locks page and image navigation after an invalid page number. tscboSelTif itself stays
       ''' enabled, so the number can still be corrected.
       ''' </summary>
       Private Sub DesHabilitarTifNav()
           tsbTifAnt.Enabled = False
           tsbTifPost.Enabled = False

           tsbPrimera.Enabled = False
           tsbAnterior.Enabled = False
           tsbSiguiente.Enabled = False
           tsbUltima.Enabled = False

           tscboSelImg.Enabled = False
       End Sub
       ''' <summary>
       ''' Does nothing while tscboNumTh is disabled.
       ''' </summary>
       Private Sub tscboSelTif_TextChanged( _
                     ByVal sender As Object, _
                     ByVal e As EventArgs _
                   ) Handles tscboSelTif.TextChanged

           If tscboNumTh.Enabled = False Then Exit Sub

           DisableNavigation()


           If TifComboSelectionChange() = False Then
               DesHabilitarTifNav()
               EnableNavigation()
               Exit Sub
           End If

           ' Focuses the thumbnail for this image and page, both converted from the 1-based combo
           ' values, e.g. image "2", page "3" gives "dir-1-2".
           If _needImg Then UsrPanelScroll1.SetFocusOnTh(glob.sPathDirectorio & "-" & CInt(tscboSelImg.Text) - 1 & "-" & CInt(tscboSelTif.Text) - 1)

           AjustarImgNavigation()
           ' Runs after AjustarImgNavigation so the page buttons reflect the page just selected.
           FitTifNavigation()


           keepImgfit()
           keepImgFlip()
           keepRotateMode()
           EnableNavigation()
           chekMenu()
           CheckZoom()
           If glob.KeepZoom = False Then
               ResetearPocicionScroll()
               fitLoad()
           Else
               keepImgZoom()
           End If


           Me.pbImage.ResumeLayout()
       End Sub
       ''' <summary>
       ''' Enables the page buttons from the 1-based page number and the item count. With 3 pages on
       ''' page 1, back is off and forward is on; on page 3 it is the reverse.
       ''' </summary>
       Private Sub FitTifNavigation()
           Dim MaxTifs As Integer
           Dim CurrentTif As Integer

           CurrentTif = CInt(tscboSelTif.Text)
           MaxTifs = tscboSelTif.Items.Count

           tsbTifAnt.Enabled = CurrentTif > 1
           tsbTifPost.Enabled = CurrentTif < MaxTifs

       End Sub
       ''' <summary>
       ''' Loads the selected page of the image chosen in tscboSelImg. Both combo values are
       ''' converted from 1-based to 0-based before being passed to SeleccionarTIF.
       ''' </summary>
       Private Function TifComboSelectionChange() As Boolean
           Dim TifIdx As Integer
           '********* validar cbo

           If ValidarTifCombo() = False Then
               TifIdx = 0
               Return False
           End If

           TifIdx = CInt(tscboSelTif.ComboBox.Text) - 1
           SeleccionarTIF(CInt(tscboSelImg.ComboBox.Text) - 1, TifIdx)

           setImagenPintada()
           If glob.TakeZoom = False Then
               glob.PbHeight = pbImage.Height
               glob.PbWidth = pbImage.Width
           End If

           Return True

       End Function
       ''' <summary>
       ''' Applies the same 1..Items.Count rule as ValidarCombo but only resets the colour on
       ''' success and never paints it red. Exit Function returns False, so a hidden toolbar, a
       ''' hidden page combo or BuscarMultiTiff being off all count as a rejection.
       ''' </summary>
       Private Function ValidarTifCombo() As Boolean
           Dim Maximo As Integer

           Maximo = tscboSelTif.ComboBox.Items.Count
           If tsAdViewerUC.Visible = False Then Exit Function
           If tscboSelTif.Visible = False Then Exit Function
           If glob.BuscarMultiTiff = False Then Exit Function

           If IsNumeric(tscboSelTif.ComboBox.Text) = True Then
               If Trim(tscboSelTif.ComboBox.Text) = "" Then GoTo NoVAlido
               If tscboSelTif.ComboBox.Text Is System.DBNull.Value Then GoTo NoVAlido
               If CInt(tscboSelTif.ComboBox.Text) > Maximo Then
                   GoTo NoVAlido
               ElseIf CInt(tscboSelTif.ComboBox.Text) <= 0 Then
                   GoTo NoVAlido
               End If
               If Len(tscboSelTif.ComboBox.Text) = 0 Then GoTo NoVAlido
               GoTo Valid
NoVAlido:
               Return False
Valid:
               tscboSelTif.ComboBox.BackColor = Color.White
               Return True
           Else
               GoTo NoVAlido
           End If

       End Function
       ''' <summary>
       ''' Any failure from _mgr.GetTIF is raised again as a new Exception carrying only a fixed
       ''' message.
       ''' </summary>
       Private Sub SeleccionarTIF(ByVal ImgIndex As Integer, ByVal TifIndex As Integer)
           Try
               Me.pbImage.Image = _mgr.GetTIF(ImgIndex, TifIndex)
           Catch ex As Exception
               Throw New Exception("Error en el load de la imagen")
           End Try
       End Sub
#End Region

#Region "Version History Methods"
       ''' <summary>
       ''' Removes a version from the current image using the history form's maxVersions count, then
       ''' shows the version at maxVersions - 1. For example, with 4, version 3 is requested. If
       ''' none comes back, the picture stays as it is, but fit and undo/redo are still refreshed.
       ''' </summary>
       Private Sub lvDelVersion()
           Dim ImgIdx As Integer
           Dim maximo As Integer

           ' SelectedItem holds the 1-based number added by the combo, so subtracting 1 gives the
           ' image index. A negative result is clamped to 0.
           ImgIdx = CInt(tscboSelImg.ComboBox.SelectedItem - 1)
           If ImgIdx < 0 Then
               ImgIdx = 0
		End If

           maximo = _Frmhistory.maxVersions
           _mgr.RemoveVersion(ImgIdx, maximo)

           Dim imagen As Image = _mgr.GetVersion(ImgIdx, maximo - 1)
           If Not imagen Is Nothing Then
               pbImage.Image = imagen
               setImagenPintada()
		End If

           AjustarFit(glob.SetViewMode, False)
           AjustarUndoRedo()
       End Sub
       ''' <summary>
       ''' Shows the version picked in the history form. The form's iActual is stored in
       ''' glob.ImgActual before fetching, and the view is only refreshed when a version is
       ''' returned.
       ''' </summary>
       Private Sub lvSelectionChanged()
           Dim ImgIdx As Integer
           ImgIdx = CInt(tscboSelImg.ComboBox.SelectedItem - 1)

           If ImgIdx < 0 Then
               ImgIdx = 0
           End If

           glob.ImgActual = _Frmhistory.iActual
           Dim imagen As Image = _mgr.GetVersion(ImgIdx, glob.ImgActual)
           If Not imagen Is Nothing Then
               pbImage.Image = imagen
               setImagenPintada()
               AjustarNavigationButtons()
               AjustarFit(glob.SetViewMode, False)
           End If

       End Sub
       ''' <summary>
       ''' Steps through the current image's versions. True is passed for undo and False for redo,
       ''' and a Nothing result leaves the displayed image untouched.
       ''' </summary>
       Private Sub UndoRedo(ByVal bAntPost As Boolean)

           Dim ImgIdx As Integer
           ImgIdx = CInt(tscboSelImg.ComboBox.SelectedItem - 1)

           If ImgIdx < 0 Then
               ImgIdx = 0
           End If
           Dim imagen As Image = _mgr.GetVersion(ImgIdx, bAntPost)
           If Not imagen Is Nothing Then
               pbImage.Image = imagen
               setImagenPintada()
               AjustarNavigationButtons()
               AjustarFit(glob.SetViewMode, False)
           End If
       End Sub
       ''' <summary>
       ''' After stepping back, the history list is moved to the manager's current version id. The
       ''' form is then hidden again unless the version list is meant to be visible.
       ''' </summary>
       Private Sub tsbUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbUndo.Click
           Try
               ExisteImatgeCargada()
               UndoRedo(True)
               _Frmhistory.VersionSelect(_mgr.GetIdVersion(_ImgIndex))
               If glob.ShowVersionList = False Then
                   _Frmhistory.Hide()
               End If
           Catch ex As Exception
               Throw ex
           End Try
       End Sub
       Private Sub tsbRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRedo.Click
           Try
               ExisteImatgeCargada()
               UndoRedo(False)
               _Frmhistory.VersionSelect(_mgr.GetIdVersion(ImgIndex))
               If glob.ShowVersionList = False Then
                   _Frmhistory.Hide()
               End If
           Catch ex As Exception
               Throw ex
           End Try
       End Sub
#End Region

#Region " WZoom Menu Methods "
       ''' <summary>
       ''' The toggled CheckState is stored in a Boolean flag: Unchecked (0) becomes False and
       ''' Checked (1) becomes True.
       ''' </summary>
       Private Sub mnuWZoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWZoom.Click
           Try
               mnuWZoom.Checked = Not mnuWZoom.Checked
               glob.ShowFrmZoom = mnuWZoom.CheckState
               ExisteImatgeCargada()
               veureAmagarZoom()
           Catch ex As Exception
               Throw ex
           End Try

       End Sub
       ''' <summary>
       ''' Changes TopMost only while the zoom window is meant to be shown.
       ''' </summary>
       Private Sub ZoomTopMost()
           If glob.ShowFrmZoom = False Then Exit Sub
           _FrmZoom.TopMost = True
       End Sub
       Private Sub ZoomNotTopMost()
           If glob.ShowFrmZoom = False Then Exit Sub
           _FrmZoom.TopMost = False
       End Sub
       ''' <summary>
       ''' Brings the zoom menu check and the zoom window's visibility in line with
       ''' glob.ShowFrmZoom.
       ''' </summary>
       Private Sub ZoomWindowSate()
           Dim iEstadoForm As Integer

           Try

           Catch ex As Exception
               iEstadoForm = 1
           End Try
           If glob.ShowFrmZoom = True Then
               mnuWZoom.Checked = True
               _FrmZoom.Show()
           Else
               _FrmZoom.Hide()
               mnuWZoom.Checked = False
           End If
       End Sub
       ''' <summary>
       ''' Clears only the flag and the menu check and does not touch _Frmhistory itself.
       ''' </summary>
       Private Sub HideHistory()
           glob.ShowVersionList = False
           mnuWHistory.Checked = False
       End Sub
       Private Sub setUnDo()
           UndoRedo(True)
           Dim i As Integer = _mgr.GetIdVersion(ImgIndex)
       End Sub
       Private Sub setReDo()
           UndoRedo(False)
       End Sub
       Private Sub SetFocus()
           Me.Focus()
       End Sub
#End Region

#Region "Show method form"
       ''' <summary>
       ''' Copies the public and _parametros settings into glob, where the navigation and zoom code
       ''' read them. It is called from the Load handler before any image is fitted or Inicializar
       ''' runs.
       ''' </summary>
       Private Sub CheckPublicProperties()
           glob.ShowVersionList = AdViewerParametros.ShowVersionList
           glob.ShowColorShapeCrop = AdViewerParametros.ShowColorShapeCrop
           glob.InteractModePan = AdViewerParametros.InteractModePan

           '-| *** Parametros *****
           glob.KeepZoom = _parametros.KeepZoom
           glob.KeepCrop = _parametros.KeepCrop
           glob.KeepViewMode = _parametros.KeepViewMode
           glob.SetViewMode = _parametros.StartViewMode
           glob.KeepFlipMode = _parametros.KeepFlipMode
           glob.PropagarPlugin = _parametros.PropagarPlugin
           glob.KeepRotateMode = _parametros.KeepRotateMode
           TipusMilloraTiff = _parametros.TipusScaleToGray
           StatusStripIMG.Visible = _parametros.StatusStripBar
           glob.TakeZoom = _parametros.takeZoom
           glob.AllowZoomWindow = _parametros.AllowZommWindow
           glob.TakeMouseZoom = _parametros.TakeMouseZoom
           glob.CheckResolution = _parametros.CheckResolution
           glob.BuscarMultiTiff = _parametros.BuscarMultiTiff
           glob.TractarImgBNenImpresion = _parametros.TractarImgBNenImpresion
           glob.ResetMemoryFit = _parametros.ResetMemoryFit
           glob.EscalarImg = _parametros.EscalarImg

           glob.DoDragDropImg = _parametros.DoDragDropImg
           glob.DragDropTH = _thumbnail.DragDropTH
           ' With TakeZoom on, the picture box starts at the size saved in _parametros instead of
           ' the one recorded after each load.
           If glob.TakeZoom Then
               pbImage.Height = CInt(_parametros.PbHeight)
               pbImage.Width = CInt(_parametros.PbWidth)
               takePbImgDimension()
           End If

       End Sub
       ''' <summary>
       ''' Does nothing in the designer. Plugins are loaded before CheckPublicProperties runs, and
       ''' an image already assigned to pbImage is fitted directly; otherwise the viewer is
       ''' initialised.
       ''' </summary>
       Private Sub EvneniaImgViewer_UC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
           If Me.DesignMode = True Then Exit Sub
           If glob Is Nothing Then glob = New Globals
           pbImage.AllowDrop = True
           Me.AllowDrop = True

           LoadPlugIns(glob.PathPlugins)

           CheckPublicProperties()

           MostarCurrentCulture()
           PosicionarBotoneras()
           ThumbNailViewerEnabled()

           revisarMnuEvneniaViewer()

           If Me.pbImage.Image IsNot Nothing Then
               fitLoad()
               CheckZoom()
               chekMenu()
               takePbImgDimension()
           Else
               If Me.DesignMode = False Then Me.Inicializar()
		End If
       End Sub

       ''' <summary>
       ''' Creates the history form when it is missing or disposed, or reuses it, then pushes the
       ''' manager, view modes, crop, index and version count into it. The form is shown only when
       ''' the version list flag is on.
       ''' </summary>
       Private Sub FloatingHistory()
           Dim Maximo As Integer

           ExisteImatgeCargada()

           If (_Frmhistory Is Nothing OrElse _Frmhistory.IsDisposed) Then
               _Frmhistory = New frmFloatingHistory
               LoadResourceHistory()
           End If
           _Frmhistory.mgr = _mgr
           _Frmhistory.RotateMode = glob.RotateMode
           _Frmhistory.FlipMode = glob.SetFlipMode
           _Frmhistory.Crop = glob.Crop
           _Frmhistory.ImgIndex = ImgIndex
           _Frmhistory.bShowVersionList = glob.ShowVersionList
           Maximo = _mgr.GetVerCount(ImgIndex)
           _Frmhistory.maxVersions = Maximo
           _Frmhistory.iActual = _mgr.GetIdVersion(ImgIndex)
           _Frmhistory.AddlwItem()
           ' For a multi-page image, focus goes to the first entry and the form's navigation is
           ' invalidated. Otherwise the manager's current version is focused.
           If IsMultiTiff(pbImage.Image, False) Then
               _Frmhistory.GetFocus(0)
               _Frmhistory.InvalidarNavigation()
           Else
               _Frmhistory.GetFocus(_mgr.GetIdVersion(ImgIndex))
           End If

           _Frmhistory.BringToFront()
           ' The crop value is cleared after being handed over, so the next call passes an empty
           ' crop unless a new one is set.
           glob.Crop = String.Empty

           If glob.ShowVersionList = True Then _Frmhistory.Show()
       End Sub

       ''' <summary>
       ''' Common tail of every successful image change: it flags the image as loaded, feeds the
       ''' plugins and refreshes or hides the history window, then restores the default cursor.
       ''' </summary>
       Private Sub setImagenPintada()
           glob.ImgLoaded = True
           ImgToPlugins()

           If glob.ShowVersionList = True Then
               FloatingHistory()
               mnuWHistory.Checked = True
           Else
               _Frmhistory.Hide()
		End If
           Me.Cursor = Cursors.Default

       End Sub
       ''' <summary>
       ''' When the status strip is off, its 24 pixels are given back to the split container.
       ''' </summary>
       Private Sub setStatusStripBar()
           If _parametros.StatusStripBar = False Then
               SplitContainer1.Height = SplitContainer1.Height + 24
           End If
	End Sub
       ''' <summary>
       ''' With EscalarImg the plugins get imaOriginalDimensionar; otherwise they get the manager's
       ''' image at ImgIndex. Nothing is sent when there is no picture or no plugins.
       ''' </summary>
       Private Sub ImgToPlugins()
           If Me.pbImage.Image Is Nothing Then Exit Sub
           If _plugins Is Nothing Then Exit Sub

           If glob.EscalarImg Then
               _host.SetImage(imaOriginalDimensionar)
           Else
               _host.SetImage(_mgr.GetImg(ImgIndex))
           End If

           System.GC.Collect()

       End Sub
#End Region

#Region "AjustarNavigationButtons"
       ''' <summary>
       ''' Does nothing when the toolbar is hidden. Multi-page images get the page box filled and
       ''' undo/redo disabled, while single images get the page controls disabled and undo/redo set
       ''' from the version state.
       ''' </summary>
       Private Sub AjustarNavigationButtons(Optional ByVal EsPrimera As Boolean = False)
           If AdViewerBotonera.VisibletsbAdViewer = False Then Exit Sub

           AjustarImgNavigation()

           If Not IsMultiTiff(pbImage.Image, EsPrimera) Then 'si no hay multitifd
               AjustarUndoRedo()
               tsbTifPost.Enabled = False
               tsbTifAnt.Enabled = False
               tscboSelTif.Enabled = False
               ' Clearing the text raises tscboSelTif.TextChanged, whose handler runs its own
               ' guard and validation.
               tscboSelTif.Text = String.Empty
           Else
               AjustarTifBox()
               tsbRedo.Enabled = False
               tsbUndo.Enabled = False
           End If
       End Sub
       ''' <summary>
       ''' Fills the page combo with 1..N and selects the manager's current page plus one, since the
       ''' manager is 0-based. For 3 pages with current page 0, item 1 is selected, back is off and
       ''' forward is on. The combo is enabled only for more than one page.
       ''' </summary>
       Private Sub AjustarTifBox()
           Dim TotalTifCount As Integer
           Dim i As Integer
           TotalTifCount = _mgr.GetNumTIF(ImgIndex)

           If tscboSelTif.ComboBox.Items.Count > 0 Then tscboSelTif.ComboBox.Items.Clear()


           For i = 0 To TotalTifCount - 1
               tscboSelTif.ComboBox.Items.Add(i + 1)
           Next
           tscboSelTif.ComboBox.SelectedItem = _mgr.GetTifActual(ImgIndex) + 1

           tscboSelTif.Enabled = TotalTifCount > 1
           tsbTifPost.Enabled = (Len(tscboSelTif.ComboBox.Text) > 0) AndAlso (CInt(tscboSelTif.ComboBox.Text) < TotalTifCount)
           tsbTifAnt.Enabled = (Len(tscboSelTif.ComboBox.Text) > 0) AndAlso (CInt(tscboSelTif.ComboBox.Text) > 1)
       End Sub
       Private Sub AjustarImgNavigation()
           Try

               _TotalImgCount = _mgr.GetCount()
               ' The Boolean is widened to -1 or 0 and masked with the count. The button is
               ' therefore on when _ImgIndex > 0 and the count is not 0.
               tsbPrimera.Enabled = ((_ImgIndex > 0) And _TotalImgCount)
               tsbAnterior.Enabled = (_ImgIndex > 0)
               ' With 5 images at index 4, Siguiente and Ultima are off. At index 0, Primera and
               ' Anterior are off.
               tsbSiguiente.Enabled = ((_ImgIndex + 1 < _TotalImgCount) And (_TotalImgCount > 1))
               tsbUltima.Enabled = (_ImgIndex + 1 < _TotalImgCount)
               tscboSelImg.Enabled = _TotalImgCount > 1

           Catch ex As Exception
               Throw ex
           End Try
       End Sub
       ''' <summary>
       ''' Redo uses the negated result of GetPreviousNext, while undo uses it directly.
       ''' </summary>
       Private Sub AjustarUndoRedo()
           tsbRedo.Enabled = Not _mgr.GetPreviousNext(_ImgIndex, False, True)
           tsbUndo.Enabled = _mgr.GetPreviousNext(_ImgIndex, True, True)
       End Sub
#End Region

#Region " WHistory Menu Methods "
       Private Sub mnuShowHistory()
           If glob.ShowVersionList Then
               mnuWHistory.Checked = True
               _Frmhistory.Show()
		Else
               mnuWHistory.Checked = False
		End If

       End Sub
#End Region

#Region " Edit Menu Methods "
       ''' <summary>
       ''' Runs for clicks on mnuEditPan. Checking Pan unchecks None, disables crop zoom and
       ''' switches to Pan mode. Unchecking it falls back to None.
       ''' </summary>
       Private Sub mnuEditNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditPan.Click
           Try
               ExisteImatgeCargada()
               mnuEditPan.Checked = Not mnuEditPan.Checked
               glob.InteractModePan = Not glob.InteractModePan
               Me.Refresh()

               If mnuEditPan.Checked Then
                   mnuEditNone.Checked = False
                   InhabilitarCropZoom()
                   glob.InteractMode = EvneniaImgInteractMode.Pan
               Else
                   glob.InteractMode = EvneniaImgInteractMode.None
                   mnuEditNone.Checked = True
               End If
           Catch ex As Exception
               Throw ex
           End Try
       End Sub
       ''' <summary>
       ''' Runs for clicks on mnuEditNone and mirrors the Pan handler. Both handlers flip
       ''' glob.InteractModePan on every click.
       ''' </summary>
       Private Sub mnuEditPan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditNone.Click
           Try
               ExisteImatgeCargada()
               mnuEditNone.Checked = Not mnuEditNone.Checked
               glob.InteractModePan = Not glob.InteractModePan
               Me.Refresh()

               If mnuEditNone.Checked Then
                   mnuEditPan.Checked = False
                   glob.InteractMode = EvneniaImgInteractMode.None
               Else
                   glob.InteractMode = EvneniaImgInteractMode.Pan
                   mnuEditPan.Checked = True
                   InhabilitarCropZoom()
               End If
               pbImage.Refresh()
           Catch ex As Exception
               Throw ex
           End Try
       End Sub
       ''' <summary>
       ''' Applies the stored InteractModePan flag to the interaction mode and both menu checks,
       ''' after crop zoom is disabled.
       ''' </summary>
       Private Sub mnuEditInteractMode()
           InhabilitarCropZoom()

           If glob.InteractModePan = True Then
               glob.InteractMode = EvneniaImgInteractMode.Pan
               mnuEditPan.Checked = True
               mnuEditNone.Checked = False
           Else
               glob.InteractMode = EvneniaImgInteractMode.None
               mnuEditPan.Checked = False
               mnuEditNone.Checked = True

           End If

       End Sub
       Private Sub mnuWHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWHistory.Click
           Try
               ExisteImatgeCargada()
               mnuWHistory.Checked = Not mnuWHistory.Checked
               If mnuWHistory.Checked = True Then
                   glob.ShowVersionList = True
                   FloatingHistory()
               Else
                   glob.ShowVersionList = False
                   _Frmhistory.Hide()
               End If

           Catch ex As Exception
               Throw ex
           End Try
       End Sub

#End Region

#Region "Zoom window"
       ''' <summary>
       ''' AutoScrollPosition is reported as negative offsets, so it is negated to store how far the
       ''' image is scrolled.
       ''' </summary>
       Private Sub SavePosition()
           _xMovement = -1 * Me.pnImage.AutoScrollPosition.X
           _yMovement = -1 * Me.pnImage.AutoScrollPosition.Y
           ZoomPintado = False

           If Not glob.ShowFrmZoom Then Exit Sub
           Try
               Dim proporcioW As Double
               Dim proporcioH As Double
               Dim x As Double
               Dim y As Double
               ' Converts the scroll offset from screen pixels to image pixels. For example, a
               ' 2000 px image shown 500 px wide gives a ratio of 4, so a 100 px scroll becomes x
               ' = 400.
               proporcioW = pbImage.Image.Width / pbImage.Width
               proporcioH = pbImage.Image.Height / pbImage.Height
               x = _xMovement * proporcioW
               y = _yMovement * proporcioH
               _FrmZoom.pbPreview.Image = Me._vwr.ImatgeZoom(x, y, pbImage.Image.Width, pbImage.Image.Height)

           Catch ex As Exception
               ' If building the zoom crop fails, the preview falls back to the whole image.
               _FrmZoom.pbPreview.Image = Me.pbImage.Image
           End Try

	End Sub
       Private Sub pnImage_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles pnImage.Scroll
           SavePosition()
       End Sub
       ''' <summary>
       ''' MyBase.OnMouseMove raises the control's own MouseMove for outside listeners. The current
       ''' interaction mode and the drag-drop setting then choose between panning, drawing the zoom
       ''' rectangle, moving the colour crop, or starting a drag of the image.
       ''' </summary>
       Private Sub pbImage_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbImage.MouseMove
           Dim xDifference As Integer
           Dim yDifference As Integer

           Try
               MyBase.OnMouseMove(e)
               If glob.InteractMode = EvneniaImgInteractMode.Pan AndAlso glob.DoDragDropImg = False Then
                   If e.Button = MouseButtons.Left Then
                       ' The drag distance is negated so the image follows the cursor. Starting at
                       ' x=100 and moving to 130 gives -30, so a scroll of 200 becomes 170.
                       xDifference = (e.X - _PanStartPoint.X) * -1
                       yDifference = (e.Y - _PanStartPoint.Y) * -1
                       ' AutoScrollPosition is set with positive coordinates, so the current
                       ' negative reading is flipped before the difference is added.
                       Me.pnImage.AutoScrollPosition = New Point((-1 * pnImage.AutoScrollPosition.X) + xDifference, (-1 * pnImage.AutoScrollPosition.Y) + yDifference)
                       SavePosition()
                   End If

               ElseIf glob.InteractMode = EvneniaImgInteractMode.None AndAlso glob.DoDragDropImg = False Then
                   If Not glob.ShowColorShapeCrop AndAlso e.Button = MouseButtons.Left Then
                       HabilitarCropZoom()
                       ZoomPintado = True
                       DrawZoomWindow(New Point(e.X, e.Y))
                   End If
                   If glob.ShowColorShapeCrop Then
                       _FloatCrop.mouseMove(New Point(e.X, e.Y), _DragStart, e.Button)
				End If

               ElseIf glob.InteractMode = EvneniaImgInteractMode.None AndAlso glob.DoDragDropImg Then
                   If e.Button = Windows.Forms.MouseButtons.Left Then
                       ' The dragged object is the manager's image for the combo's 1-based number
                       ' converted to an index, offered as copy or move.
                       pbImage.DoDragDrop(_mgr.GetImg(CInt(tscboSelImg.Text) - 1), System.Windows.Forms.DragDropEffects.Copy Or System.Windows.Forms.DragDropEffects.Move)
                   End If
               End If
           Catch ex As Exception
               Throw ex
           End Try
	End Sub
       ''' <summary>
       ''' Drawing an XOR rectangle a second time erases it. The previous rectangle, remembered in
       ''' oldX/oldY, is redrawn first to remove it, then the new one is drawn to _DragEnded.
       ''' </summary>
       Private Sub RedrawRectangle()
           Dim rectTemp As New clsDibuixaRect(pbImage)
           Dim g As Graphics

           g = Graphics.FromHwnd(pbImage.Handle)
           If Me.mouseMoving Then rectTemp.DrawXORRectangle(g, _DragStart.X, _DragStart.Y, oldX, oldY)

           Me.mouseMoving = True
           rectTemp.DrawXORRectangle(g, _DragStart.X, _DragStart.Y, _DragEnded.X, _DragEnded.Y)
           g.Dispose()
           oldX = _DragEnded.X
           oldY = _DragEnded.Y

       End Sub
       ''' <summary>
       ''' Same XOR erase-then-draw as RedrawRectangle, but it ends at the current mouse point. The
       ''' erase step is skipped until mouseMoving is set and a previous corner other than (0,0) has
       ''' been recorded.
       ''' </summary>
       Private Sub DrawZoomWindow(ByVal dragCurrent As Point)
           Dim rectTemp As New clsDibuixaRect(pbImage)
           Dim g As Graphics
           g = Graphics.FromHwnd(pbImage.Handle)

           If Me.mouseMoving AndAlso (oldX <> 0 OrElse oldY <> 0) Then
               rectTemp.DrawXORRectangle(g, Me._DragStart.X, Me._DragStart.Y, oldX, oldY)
           End If
           Me.mouseMoving = True
           rectTemp.DrawXORRectangle(g, Me._DragStart.X, Me._DragStart.Y, dragCurrent.X, dragCurrent.Y)
           g.Dispose()

           oldX = dragCurrent.X
           oldY = dragCurrent.Y
       End Sub
#End Region

   End Class
