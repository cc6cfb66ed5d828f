' Loads images into the viewer control from several sources (arrays of byte arrays, a directory
' and filter, a URL download, a ready Image, a single byte array, a DIB handle), clears them
' again, and drives the floating crop box. Each load overload pushes thumbnail and resolution
' settings into the manager `_mgr` before calling its Load. It then shows image 0, fills the
' thumbnail panel and the number and name combos, and fits the view. The directory load hands the
' rest of the work to `BackgroundWorker`, whose DoWork, ProgressChanged and RunWorkerCompleted
' handlers share `_mgr` and its `PararCarga` flag. Setting that flag makes the UI-side handlers
' stop touching the control.
Imports System.ComponentModel
Imports Galvelor.Viewer.IHost
Imports Galvelor.Viewer.IPlugIns
Imports Galvelor.Viewer.IEvneniaViewer
Imports Galvelor.Viewer.IInterfaces
Imports System.IO

Partial Public Class EvneniaImgViewer_UC
    Inherits System.Windows.Forms.UserControl

#Region "Atributes"

    ''' <summary>
    ''' Raised at the end of the byte-array-array, directory and single byte-array loads, after
    ''' `_nombreImg` holds the name at the current `ImgIndex`. The URL, Image and DIB loads do not
    ''' raise it.
    ''' </summary>
    Public Shadows Event NombreImgChanged As NombreImgChangedEventHandler

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Loads several images, one per inner byte array, synchronously on the calling thread.
    ''' Everything, thumbnails included, is ready before it returns.
    ''' </summary>
    Public Sub LoadImg(ByVal ArrayByteArray As Byte()())
        'Identificamos si venimos de un LoadImg y seguidamente de un nuevo(el mismo) o no.
        checkInicializado()

        Try
            ' These settings are assigned ahead of `_mgr.Load` in each overload that calls Load
            ' with them.
            _mgr.ThWidth = _thumbnail.ThSizeWidth
            _mgr.ThHeight = _thumbnail.ThSizeHeight
            _mgr.NeedTh = _thumbnail.ThumbnailEnabled
            _mgr.CheckResolution = glob.CheckResolution
            _mgr.BuscarMultiTiff = glob.BuscarMultiTiff

            ' Every failure in this block, whether in the manager or in the thumbnail panel, is
            ' rethrown as a new Exception with a fixed message and no inner exception.
            _mgr.Load(ArrayByteArray)

            _vwr.Img = _mgr.GetImg(0)

            CalculaResolucionImg()

            _TotalImgCount = _mgr.GetCount
            If _thumbnail.ThumbnailEnabled Then
                Me.tsbThumbnail.Visible = True
                LorvaLio.Globals.DragDropTH = _thumbnail.DragDropTH
                LorvaLio.Globals.Numcolumnas = _thumbnail.NumColumnas
                Me.tscboNumTh.Text = CStr(_thumbnail.NumColumnas)
                LorvaLio.Globals.ColorIsfocused = _thumbnail.ColorIsFocused
                LorvaLio.Globals.ColorIsSelected = _thumbnail.colorIsSelected
                LorvaLio.Globals.raiseEventimgchanged = True
                ' Highest zero-based index: 5 images give 4, and an empty load gives -1.
                LorvaLio.Globals.MaAxImgindex = _TotalImgCount - 1

                Dim imglist As New ArrayList
                ' The thumbnail images and their paths come back as two parallel lists, and the
                ' panel receives both together.
                imglist = _mgr.GetThCol(glob.sPathDirectorio)

                Dim imgPathlist As New ArrayList
                imgPathlist = _mgr.GetThColPath

                Me.UsrPanelScroll1.CarregarImatges(imglist, imgPathlist)

                _needImg = _thumbnail.ThumbnailEnabled
                Me.tscboNumTh.Enabled = True
            End If

        Catch ex As Exception
            Throw New Exception("Error al cargar la imagen")
        End Try

        'Añadimos el rango de numeros al combo
        If (Me.tscboSelImg.ComboBox.Items.Count > 0) Then
            Me.tscboSelImg.ComboBox.Items.Clear()
        End If

        Dim ds As New DataSet
        Dim dt As DataTable = New DataTable("Names")
        Dim txtID As DataColumn

        txtID = New DataColumn
        txtID.DataType = System.Type.GetType("System.String")
        txtID.ColumnName = "id"
        dt.Columns.Add(txtID)
        Dim m_id As String = "id"
        Me.tscboSelNomImg.Items.Clear()
        Dim i As Integer
        ' The number combo gets 1-based positions (3 images give 1, 2, 3), and the name combo gets
        ' each manager name by passing it through a one-column DataRow.
        For i = 0 To _TotalImgCount - 1
            Me.tscboSelImg.ComboBox.Items.Add(i + 1)
            Me.tscboSelImg.ComboBox.SelectedItem = Me.tscboSelImg.ComboBox.Items(0)
            Dim row As DataRow = dt.NewRow
            row(0) = _mgr.GetNomImg(i)
            dt.Rows.Add(row)
            Me.tscboSelNomImg.Items.Add(row(m_id))
        Next
        ds.Tables.Add(dt)
        ' This sits outside any Try, so a load that yields zero images leaves the name combo empty
        ' and this assignment throws.
        Me.tscboSelNomImg.SelectedIndex = 0

        glob.IsArrayImg = False

        ' The array flag is true only when at least one image was loaded.
        If _TotalImgCount > 0 Then
            glob.IsArrayImg = True
        End If

        setImagenPintada()
        AjustarNavigationButtons(True)
        AjustarFit(glob.SetViewMode, False)
        ' The name is read after paint, navigation and fit have run, and is stored before the
        ' event fires so that handlers see the new value.
        _nombreImg = _mgr.GetNomImg(Me.ImgIndex)
        RaiseEvent NombreImgChanged()
    End Sub

    ''' <summary>
    ''' Loads every file in a directory that matches a filter. Image 0 is shown at once, while the
    ''' remaining loading runs on the BackgroundWorker.
    ''' </summary>
    Public Sub LoadImg(ByVal sPathDir As String, ByVal sFilter As String)

        ' As in the load from an array of paths: a worker still running is stopped and waited for.
        If BackgroundWorker.IsBusy Then _mgr.PararCarga = True
        ' DoEvents keeps the UI message loop running while it waits. The worker's completion is
        ' delivered to this thread, and `IsBusy` cannot turn false without it. Because
        ' `PararCarga` is already set, that completion handler returns early.
        While BackgroundWorker.IsBusy
            Application.DoEvents()
        End While

        ' Inicializar runs only after any previous worker has finished, so it never resets state a
        ' running load still uses.
        Me.Inicializar()

        glob.sPathDirectorio = sPathDir
        glob.sFilter = sFilter

        Dim existeDir As Boolean
        existeDir = My.Computer.FileSystem.DirectoryExists(glob.sPathDirectorio)

        ' A missing directory throws before the manager is touched, so a bad path leaves the
        ' earlier load's images in `_mgr`.
        If (Not existeDir) Then
            Throw New Exception("Error en el path de la imagen")
        End If

        Try
            _mgr.ThWidth = _thumbnail.ThSizeWidth
            _mgr.ThHeight = _thumbnail.ThSizeHeight
            _mgr.NeedTh = _thumbnail.ThumbnailEnabled
            _mgr.CheckResolution = glob.CheckResolution
            _mgr.BuscarMultiTiff = glob.BuscarMultiTiff

            _mgr.Load(sPathDir, sFilter)

            _TotalImgCount = _mgr.GetCount
            If _thumbnail.ThumbnailEnabled Then
                Me.tsbThumbnail.Visible = True
                LorvaLio.Globals.DragDropTH = _thumbnail.DragDropTH
                LorvaLio.Globals.Numcolumnas = _thumbnail.NumColumnas
                Me.tscboNumTh.Text = CStr(_thumbnail.NumColumnas)
                LorvaLio.Globals.ColorIsfocused = _thumbnail.ColorIsFocused
                LorvaLio.Globals.ColorIsSelected = _thumbnail.colorIsSelected
                LorvaLio.Globals.raiseEventimgchanged = True
                LorvaLio.Globals.MaAxImgindex = _TotalImgCount - 1
            End If
            Me.StatusStripIMG.Visible = True
            'Este método llamara a compute.
            Me.BackgroundWorker.RunWorkerAsync()
            _vwr.Img = _mgr.GetImg(0)
            CalculaResolucionImg()
            glob.IsArrayImg = True
        Catch ex As Exception
            Throw New Exception("Error al cargar las imagenes")
        End Try

        setImagenPintada()
        AjustarNavigationButtons(True)

        'Añadimos el rango de numeros al combo
        Try
            If (Me.tscboSelImg.ComboBox.Items.Count > 0) Then
                Me.tscboSelImg.ComboBox.Items.Clear()
            End If

            Dim ds As New DataSet
            Dim txtID As DataColumn
            Dim dt As DataTable = New DataTable("Names")
            txtID = New DataColumn
            txtID.DataType = System.Type.GetType("System.String")
            txtID.ColumnName = "id"
            dt.Columns.Add(txtID)
            Dim m_id As String = "id"
            Me.tscboSelNomImg.Items.Clear()
            Dim i As Integer
            Dim valoresArray As String()
            ' Names come from the filesystem with the same filter, not from the manager, and are
            ' paired with combo positions by index. If the manager counts more images than
            ' `GetFiles` returns, the index fails and the fixed error below is thrown.
            valoresArray = Directory.GetFiles(sPathDir, sFilter)
            For i = 0 To _TotalImgCount - 1
                Me.tscboSelImg.ComboBox.Items.Add(i + 1)
                Me.tscboSelImg.ComboBox.SelectedItem = Me.tscboSelImg.ComboBox.Items(0)
                Dim row As DataRow = dt.NewRow
                row(0) = valoresArray(i).ToString
                dt.Rows.Add(row)
                Me.tscboSelNomImg.Items.Add(row(m_id))
            Next
            ds.Tables.Add(dt)
            Me.tscboSelNomImg.SelectedIndex = 0

        Catch ex As Exception
            Throw New Exception("Error al cargar la imagen")
        End Try

        AjustarFit(glob.SetViewMode, False)
        _nombreImg = _mgr.GetNomImg(Me.ImgIndex)
        RaiseEvent NombreImgChanged()
    End Sub

    ''' <summary>
    ''' Rebuilds the number and name combos from `_TotalImgCount` and the manager's names, in the
    ''' same way as the byte-array-array load.
    ''' </summary>
    Private Sub FillCbo()
        'Añadimos el rango de valores al combo.
        If (Me.tscboSelImg.ComboBox.Items.Count > 0) Then
            Me.tscboSelImg.ComboBox.Items.Clear()
        End If

        Dim ds As New DataSet
        Dim txtID As DataColumn
        Dim dt As DataTable = New DataTable("Names")
        txtID = New DataColumn
        txtID.DataType = System.Type.GetType("System.String")
        txtID.ColumnName = "id"
        dt.Columns.Add(txtID)
        Dim m_id As String = "id"
        Me.tscboSelNomImg.Items.Clear()
        Dim i As Integer
        For i = 0 To _TotalImgCount - 1
            Me.tscboSelImg.ComboBox.Items.Add(i + 1)
            Me.tscboSelImg.ComboBox.SelectedItem = Me.tscboSelImg.ComboBox.Items(0)
            Dim row As DataRow = dt.NewRow
            row(0) = _mgr.GetNomImg(i)
            dt.Rows.Add(row)
            Me.tscboSelNomImg.Items.Add(row(m_id))
        Next
        ds.Tables.Add(dt)
        Me.tscboSelNomImg.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' This is the worker body; it runs off the UI thread and passes -1 to the manager's
    ''' `LoadThread`.
    ''' </summary>
    Private Sub compute(ByVal theBackgroundWorker As BackgroundWorker, ByVal e As DoWorkEventArgs)
        Me._mgr.LoadThread(-1)
    End Sub

    ''' <summary>
    ''' Computes the percentage from the 1-based position of the image being loaded: `indexImg` 4 of
    ''' 10 gives cont 5 and reports 50. Nothing is reported once cont reaches total.
    ''' </summary>
    Private Sub ProgresBar()
        Dim total As Integer
        Dim cont As Integer
        total = _mgr.GetCount
        cont = _mgr.indexImg + 1
        If cont < total Then
            Dim percent As Integer = CInt(cont / total * 100)
            Me.BackgroundWorker.ReportProgress(percent)
        End If
    End Sub

    ''' <summary>
    ''' Turning on cancellation support before `compute` runs lets the later `CancelAsync` at
    ''' teardown run without an InvalidOperationException.
    ''' </summary>
    Private Sub BackgroundWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker.DoWork
        Try
            Dim myBackgroundWorker As BackgroundWorker = CType(sender, BackgroundWorker)
            myBackgroundWorker.WorkerSupportsCancellation = True
            Me.compute(myBackgroundWorker, e)
        Catch ex As Exception
            ' `FinProceso` changes the cursor, so it is marshalled to the UI thread. It sets
            ' `PararCarga`, so the completion handler skips its work when the rethrown error ends
            ' the worker.
            Me.Invoke(New MethodInvoker(AddressOf FinProceso))
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and skips everything once the load is stopped or the manager has been
    ''' released.
    ''' </summary>
    Private Sub BackgroundWorker_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker.ProgressChanged
        Try
            If (_mgr Is Nothing OrElse _mgr.PararCarga = True) Then Exit Sub

            Dim total As Integer = _mgr.GetCount
            Me.tsProgresBarIMG.Visible = True
            Me.tsStatusLabelIMG.Visible = True
            Dim cont As Integer = _mgr.indexImg
            ' The bar and label are hidden only when the loaded index equals the total. Value and
            ' text are still updated afterwards.
            If (total = cont) Then
                Me.tsProgresBarIMG.Visible = False
                Me.tsStatusLabelIMG.Visible = False
            End If
            ' The ratio is computed as a Double and rounded with banker's rounding: 3 of 8 gives
            ' 37.5, which becomes 38.
            Dim percent As Integer = CInt(cont / total * 100)
            Me.tsStatusLabelIMG.Text = _mgr.indexImg & " / " & total
            Me.tsProgresBarIMG.Value = percent
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Stops any further loading, then discards what was loaded. If that fails, the cursor is still
    ''' restored.
    ''' </summary>
    Private Sub FinProceso()
        Try
            _mgr.PararCarga = True
            BorrarImgsCargadas()
        Catch ex As Exception
            GC.Collect()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Removes images from the last index down to 0 (3 images remove 2, 1, 0), so each index being
    ''' removed is still valid. The count falls back to 0 when the list is missing or cannot be
    ''' queried.
    ''' </summary>
    Private Sub BorrarImgsCargadas()
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim count As Integer
            Try
                If (_mgr.GetVerListIsNothing) Then
                    count = 0
                Else
                    count = _mgr.GetCount
                End If
            Catch ex As Exception
                count = 0
            End Try
            While count > 0
                _mgr.RemoveImg(count - 1)
                Try
                    ' Called once per removed image with the directory path. Panel errors are
                    ' ignored so that the removal loop carries on.
                    Me.UsrPanelScroll1.DeleteImg(glob.sPathDirectorio)
                Catch ex As Exception
                End Try
                count -= 1
            End While
            If _thumbnail.ThumbnailEnabled Then Galvelor.Viewer.LorvaLio.Globals.esliminaIMGS()
            GC.Collect()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            GC.Collect()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Public version of the clear that also resets the combos and the picture box. Unlike
    ''' `BorrarImgsCargadas`, it does not stop a running worker.
    ''' </summary>
    Public Sub BorrarImgs()
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim count As Integer
            Try
                If (_mgr.GetVerListIsNothing) Then
                    count = 0
                Else
                    count = _mgr.GetCount
                End If
            Catch ex As Exception
                count = 0
            End Try

            While count > 0
                _mgr.RemoveImg(count - 1)
                count -= 1
            End While

            ' The panel is loaded from the manager's thumbnail collection as it stands after the
            ' removals, and is then unloaded.
            If _thumbnail.ThumbnailEnabled Then
                Dim imglist As New ArrayList
                imglist = _mgr.GetThCol(glob.sPathDirectorio)
                Dim imgPathlist As New ArrayList
                imgPathlist = _mgr.GetThColPath
                Me.UsrPanelScroll1.AllowDrop = True
                Me.UsrPanelScroll1.CarregarImatges(imglist, imgPathlist)
                Me.UsrPanelScroll1.DescarregarImatges()
                Galvelor.Viewer.LorvaLio.Globals.esliminaIMGS()
            End If

            If (Me.tscboSelImg.Items.Count > 0) Then
                Me.tscboSelImg.Items.Clear()
            End If
            If (Me.tscboNumTh.Items.Count > 0) Then
                Me.tscboNumTh.Items.Clear()
            End If
            If (Me.tscboSelNomImg.Items.Count > 0) Then
                Me.tscboSelNomImg.Items.Clear()
            End If

            Me.pbImage.Image = Nothing
            GC.Collect()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            GC.Collect()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread when the worker ends. It does nothing after a stop, and any exception
    ''' inside it is caught and dropped.
    ''' </summary>
    Private Sub BackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker.RunWorkerCompleted
        Try
            If (_mgr Is Nothing OrElse _mgr.PararCarga = True) Then Exit Sub

            Dim total As Integer = _mgr.GetCount
            Dim imglist As New ArrayList
            Dim imgPathlist As New ArrayList

            ' With no parent form left, the control is torn down instead of updated. Clearing
            ' `_mgr` makes the `Is Nothing` checks in these handlers return early on any later
            ' event.
            If ((Me.ParentForm Is Nothing)) Then
                Me.BackgroundWorker.CancelAsync()
                Me.BackgroundWorker.Dispose()
                _helper = Nothing
                _vwr = Nothing
                _mgr = Nothing
                GC.Collect()
                Exit Sub
            End If

            Me.tsProgresBarIMG.Value = 100
            Me.tsStatusLabelIMG.Text = _mgr.indexImg & " / " & total

            Me.tsProgresBarIMG.Visible = False
            Me.tsStatusLabelIMG.Visible = False

            If _thumbnail.ThumbnailEnabled Then
                Me.tsbThumbnail.Visible = True
                LorvaLio.Globals.Numcolumnas = _thumbnail.NumColumnas
                Me.tscboNumTh.Text = CStr(_thumbnail.NumColumnas)
                LorvaLio.Globals.ColorIsfocused = _thumbnail.ColorIsFocused
                LorvaLio.Globals.ColorIsSelected = _thumbnail.colorIsSelected
                'Almacenar el path del directorio
                glob.sPathDirectorio = Path.GetDirectoryName(_mgr.GetNomImg(0))
                If Not glob.sPathDirectorio.EndsWith("\") Then
                    glob.sPathDirectorio = glob.sPathDirectorio + "\"
                End If
                Dim keyPaneltemp As String = glob.sPathDirectorio + "-0-0"

                ' While the panel already holds that key, one more backslash is appended to the
                ' directory. A second load of a folder whose key is taken is stored under the
                ' directory with a doubled trailing backslash, so its thumbnail keys stay
                ' distinct.
                While UsrPanelScroll1.CheckKey(keyPaneltemp)

                    glob.sPathDirectorio = glob.sPathDirectorio + "\"
                    keyPaneltemp = glob.sPathDirectorio + "-0-0"
                End While

                imglist = _mgr.GetThCol(glob.sPathDirectorio)
                imgPathlist = _mgr.GetThColPath
                ' The global count reflects the thumbnails actually returned, which can differ
                ' from the manager's count.
                Galvelor.Viewer.LorvaLio.Globals.ImgCount = imglist.Count
                Me.UsrPanelScroll1.CarregarImatges(imglist, imgPathlist)

                _needImg = _thumbnail.ThumbnailEnabled
                Me.tscboNumTh.Enabled = True
                Me.tscboSelImg.Text = "1"
            End If
            Me.tsProgresBarIMG.Visible = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Downloads an image from a URL, with optional proxy settings, into a destination folder.
    ''' Unlike the other manager loads, it shows image 0 straight in the picture box and does not
    ''' fill the name combo or raise `NombreImgChanged`.
    ''' </summary>
    Public Sub LoadImg(ByVal sUriURL As String, ByVal sNombreFicheroOrigen As String, ByVal sUtilizoProxy As Boolean, ByVal Servidor As String, ByVal sPuerto As Integer, _
                       ByVal sTipoProxy As String, ByVal sUsuario As String, ByVal sPwd As String, ByVal sCarpetaDestino As String, ByVal bBorrarDescarga As Boolean)
        'carga desde URL
        Me.Inicializar()

        Try
            _mgr.ThWidth = _thumbnail.ThSizeWidth
            _mgr.ThHeight = _thumbnail.ThSizeHeight
            _mgr.CheckResolution = glob.CheckResolution
            _mgr.NeedTh = _thumbnail.ThumbnailEnabled
            _mgr.BuscarMultiTiff = glob.BuscarMultiTiff

            _mgr.Load(sUriURL, sNombreFicheroOrigen, sUtilizoProxy, Servidor, sPuerto, _
                      sTipoProxy, sUsuario, sPwd, sCarpetaDestino, bBorrarDescarga)

            Me.pbImage.Image = _mgr.GetImg(0)
            _TotalImgCount = _mgr.GetCount

            If _thumbnail.ThumbnailEnabled Then
                Me.tsbThumbnail.Visible = True
                LorvaLio.Globals.DragDropTH = _thumbnail.DragDropTH
                LorvaLio.Globals.Numcolumnas = _thumbnail.NumColumnas
                Me.tscboNumTh.Text = CStr(_thumbnail.NumColumnas)
                LorvaLio.Globals.ColorIsfocused = _thumbnail.ColorIsFocused
                LorvaLio.Globals.ColorIsSelected = _thumbnail.colorIsSelected

                Dim imglist As New ArrayList
                imglist = _mgr.GetThCol(glob.sPathDirectorio)

                Dim imgPathlist As New ArrayList
                imgPathlist = _mgr.GetThColPath

                Me.UsrPanelScroll1.CarregarImatges(imglist, imgPathlist)

                Me.tscboNumTh.Enabled = True
            End If

        Catch ex As Exception
            ' Here the original message is kept, unlike the fixed messages used by the other
            ' overloads.
            Throw New Exception(ex.Message)
        End Try

        Try
            ' Numbers are listed only when both the toolbar and the selector are visible.
            ' Otherwise the combo gets a single item 1 and the index goes back to 0.
            If (Me.tsAdViewerUC.Visible AndAlso Me.tscboSelImg.Visible) Then
                'Añadimos el rango de numeros al combo
                If (Me.tscboSelImg.ComboBox.Items.Count > 0) Then
                    Me.tscboSelImg.ComboBox.Items.Clear()
                End If

                Dim i As Integer
                For i = 0 To _TotalImgCount - 1
                    Me.tscboSelImg.ComboBox.Items.Add(i + 1)
                    Me.tscboSelImg.ComboBox.SelectedItem = Me.tscboSelImg.ComboBox.Items(0)
                Next
            Else
                Me.tscboSelImg.ComboBox.Items.Add(1)
                _ImgIndex = 0
                Me.ImgIndex = 0
            End If
        Catch ex As Exception
            Throw ex
        End Try

        glob.IsArrayImg = False

        If _TotalImgCount > 0 Then
            glob.IsArrayImg = True
        End If

        setImagenPintada()
        AjustarNavigationButtons(True)

        ' Fitting is skipped when a zoom has already been applied, so the user's zoom survives the
        ' reload.
        If Not Me.DoZoomDone Then
            AjustarFit(glob.SetViewMode, False)
        End If

    End Sub

    ''' <summary>
    ''' Shows a ready Image without involving the manager, so the image count, combos and thumbnails
    ''' keep their earlier values.
    ''' </summary>
    Public Sub LoadImg(ByVal img As Drawing.Image)

        Try
            ' Initialization runs only when the control is not yet initialized and a manager
            ' already exists.
            If (Not glob.UCinicializado AndAlso Not _mgr Is Nothing) Then
                Me.Inicializar()
            End If
            Me.pbImage.Image = img
        Catch ex As Exception
            Throw New Exception("Error al cargar la imagen")
        End Try
        If Not Me.DoZoomDone Then
            AjustarFit(EvneniaImgFitMode.BestFit, False)
        End If

    End Sub

    ''' <summary>
    ''' Loads one image from a byte array. The thumbnail panel is filled before the image is
    ''' displayed, which is the reverse of the byte-array-array overload.
    ''' </summary>
    Public Sub LoadImg(ByVal imgbyData As Byte())
        'Identificamos si venimos de un LoadImg y seguidamente de un nuevo(el mismo) o no.
        checkInicializado()

        Try
            _mgr.ThWidth = _thumbnail.ThSizeWidth
            _mgr.ThHeight = _thumbnail.ThSizeHeight
            _mgr.CheckResolution = glob.CheckResolution
            _mgr.NeedTh = _thumbnail.ThumbnailEnabled
            _mgr.BuscarMultiTiff = glob.BuscarMultiTiff

            _mgr.Load(imgbyData)

            _TotalImgCount = _mgr.GetCount
            If _thumbnail.ThumbnailEnabled Then
                Me.tsbThumbnail.Visible = True
                LorvaLio.Globals.DragDropTH = _thumbnail.DragDropTH
                LorvaLio.Globals.Numcolumnas = _thumbnail.NumColumnas
                Me.tscboNumTh.Text = CStr(_thumbnail.NumColumnas)
                LorvaLio.Globals.ColorIsfocused = _thumbnail.ColorIsFocused
                LorvaLio.Globals.ColorIsSelected = _thumbnail.colorIsSelected

                Dim imglist As New ArrayList
                imglist = _mgr.GetThCol(glob.sPathDirectorio)

                Dim imgPathlist As New ArrayList
                imgPathlist = _mgr.GetThColPath

                Me.UsrPanelScroll1.CarregarImatges(imglist, imgPathlist)

                _needImg = _thumbnail.ThumbnailEnabled
                Me.tscboNumTh.Enabled = True
            End If

            _vwr.Img = _mgr.GetImg(0)
            CalculaResolucionImg()
        Catch ex As Exception
            Throw New Exception("Error al cargar la imagen")
        End Try

        'Añadimos el rango de numeros al combo
        Try
            If (Me.tscboSelImg.ComboBox.Items.Count > 0) Then
                Me.tscboSelImg.ComboBox.Items.Clear()
            End If

            Dim ds As New DataSet
            Dim txtID As DataColumn
            Dim dt As DataTable = New DataTable("Names")
            txtID = New DataColumn
            txtID.DataType = System.Type.GetType("System.String")
            txtID.ColumnName = "id"
            dt.Columns.Add(txtID)
            Dim m_id As String = "id"
            Me.tscboSelNomImg.Items.Clear()
            Dim i As Integer
            For i = 0 To _TotalImgCount - 1

                Me.tscboSelImg.ComboBox.Items.Add(i + 1)
                Me.tscboSelImg.ComboBox.SelectedItem = Me.tscboSelImg.ComboBox.Items(0)
                Dim row As DataRow = dt.NewRow
                row(0) = _mgr.GetNomImg(0)
                dt.Rows.Add(row)
                Me.tscboSelNomImg.Items.Add(row(m_id))
            Next
            ds.Tables.Add(dt)
            Me.tscboSelNomImg.SelectedIndex = 0

        Catch ex As Exception
            Throw New Exception("Error al cargar la imagen")
        End Try

        ' The array flag is set false here whatever the count.
        glob.IsArrayImg = False
        setImagenPintada()
        AjustarNavigationButtons(True)
        AjustarFit(glob.SetViewMode, False)
        _nombreImg = _mgr.GetNomImg(Me.ImgIndex)
        RaiseEvent NombreImgChanged()
    End Sub

    ''' <summary>
    ''' Loads a DIB from a native handle and its length. Resolution checking is forced off and the
    ''' count is fixed at 1, whatever the manager holds.
    ''' </summary>
    Public Sub LoadImg(ByVal hdib As IntPtr, ByVal hdibLength As Integer)
        'Identificamos si venimos de un LoadImg y seguidamente de un nuevo(el mismo) o no.
        checkInicializado()

        Try
            _mgr.CheckResolution = False
            _mgr.BuscarMultiTiff = glob.BuscarMultiTiff
            ' The index is reset before Load, so any code that reacts to `ImgIndex` already sees
            ' 0.
            _ImgIndex = 0
            Me.ImgIndex = 0

            _mgr.Load(hdib, hdibLength)

            _TotalImgCount = 1
            Me.pbImage.Image = _mgr.GetImg(0) 'cargo el resultado en el pictureBox   
            ' Only the thumbnail column count and colours are applied. The thumbnail panel is not
            ' loaded for a DIB.
            If _thumbnail.ThumbnailEnabled Then
                Me.tsbThumbnail.Visible = True
                LorvaLio.Globals.Numcolumnas = _thumbnail.NumColumnas
                Me.tscboNumTh.Text = CStr(_thumbnail.NumColumnas)
                LorvaLio.Globals.ColorIsfocused = _thumbnail.ColorIsFocused
                LorvaLio.Globals.ColorIsSelected = _thumbnail.colorIsSelected
            End If
        Catch ex As Exception
            Throw New Exception("Error al cargar la imagen")
        End Try

        Try
            If (Me.tsAdViewerUC.Visible AndAlso Me.tscboSelImg.Visible) Then
                'Añadimos el rango de numeros al combo
                If (Me.tscboSelImg.ComboBox.Items.Count > 0) Then
                    Me.tscboSelImg.ComboBox.Items.Clear()
                End If
                Dim i As Integer
                For i = 0 To _TotalImgCount - 1
                    Me.tscboSelImg.ComboBox.Items.Add(i + 1)
                    Me.tscboSelImg.ComboBox.SelectedItem = Me.tscboSelImg.ComboBox.Items(0)
                Next
            Else
                _ImgIndex = 0
                Me.ImgIndex = 0
            End If
        Catch ex As Exception
            Throw ex
        End Try

        glob.IsArrayImg = False

        Dim imagenPintado As Boolean = glob.UCinicializado
        ' Fitting is skipped once a fit has already been set.
        If Not Me.SetFitDone Then AjustarFit(glob.SetViewMode, False)

        ' Pending messages, such as the picture box repaint, are processed before the call
        ' returns.
        Application.DoEvents()

    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Devuelve el ancho y el alto de la imagen
    ''' </summary>
    ''' <param name="ample">Ancho</param>
    ''' <param name="alt">Alto</param>
    ''' <remarks></remarks>
    Public Sub getAmpleAltImatge(ByRef ample As Integer, ByRef alt As Integer)
        ' Both values are set to 0 before the exception is thrown, so a caller that catches it
        ' still finds 0 in the variables it passed by reference.
        Try
            If (Me.pbImage.Image Is Nothing OrElse Me._PbimageOnPaint = True) Then
                ample = 0
                alt = 0
                Throw New ApplicationException("La imagen se está pintando 'getAmpleAltImatge'")
            End If
            ample = Me.pbImage.Image.Width
            alt = Me.pbImage.Image.Height
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*FloatCrop/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/*/
    Public Sub FloatTranslateH(ByRef val As Integer)
        ' Each Float method applies one change to `_FloatCrop`, raises `CropModificado`, then
        ' repaints the picture box at once so the crop outline shows the change.
        _FloatCrop.translateH(val)
        RaiseEvent CropModificado()
        pbImage.Refresh()
    End Sub

    Public Sub FloatTranslateV(ByRef val As Integer)
        ' Vertical counterpart of `FloatTranslateH`, with the same event and repaint.
        _FloatCrop.translateV(val)
        RaiseEvent CropModificado()
        pbImage.Refresh()
    End Sub

    Public Sub FloatRotate(ByRef val As Double)
        ' The angle is a Double, unlike the integer amounts passed by the other Float methods.
        _FloatCrop.rotate(val)
        RaiseEvent CropModificado()
        pbImage.Refresh()
    End Sub

    Public Sub FloatAmpliaV(ByRef val As Integer)
        ' Vertical resize of the crop, followed by the same event and repaint.
        _FloatCrop.ampliaV(val)
        RaiseEvent CropModificado()
        pbImage.Refresh()
    End Sub

    Public Sub FloatAmpliaH(ByRef val As Integer)
        ' Horizontal resize of the crop, followed by the same event and repaint.
        _FloatCrop.ampliaH(val)
        RaiseEvent CropModificado()
        pbImage.Refresh()
    End Sub

#End Region

End Class
