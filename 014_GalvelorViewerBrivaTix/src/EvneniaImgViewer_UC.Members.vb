' Keeps the user control's state and loads images into it. Each LoadImg overload resets the
' control, gives the source to _mgr, puts the first image in the viewer and fills tscboSelImg with
' 1-based numbers; the folder and array overloads also fill tscboSelNomImg with file names. They
' then call setImagenPintada, AjustarNavigationButtons and AjustarFit, and the folder and array
' overloads also raise NombreImgChanged. _TotalImgCount, glob and the static LorvaLio.Globals are
' shared between loading, the properties and the thumbnail panel. CrearHandlers and RemoveHandlers
' are a matched pair, so the viewer, history window, manager and thumbnail panel events are
' attached and detached together.
Imports System.IO

Partial Public Class EvneniaImgViewer_UC
    Inherits System.Windows.Forms.UserControl

#Region "Class members"

    Private _LeftMouseButtonDown As Boolean = True
    Private _DragWindowMimimumSize As Integer = 10
    Private _xMovement As Integer = 0
    Private _yMovement As Integer = 0
    Private _PanStartPoint As New System.Drawing.Point

    Private sl As New ArrayList

    'es fa servir per demanar imatges del scroll si el TODO está activat
    Private _needImg As Boolean = False
    Private _OrderArray As New Specialized.StringCollection
    Private _ImgArray As New Specialized.StringCollection
    Private _TifArray As New Specialized.StringCollection


    ''' <summary>
    ''' Thumbnail panel. Its selection, delete and insert events are attached by hand in
    ''' CrearHandlers rather than through Handles clauses.
    ''' </summary>
    Friend WithEvents UsrPanelScroll1 As New Galvelor.Viewer.LorvaLio.usrPanelScroll

    Friend WithEvents m_PrintDocument As New System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupDialog1 As New PageSetupDialog
    Private m_PrintBitmap As New List(Of Image)
    Private _NumImpresion As Integer = 0
    Private _LastImpresion As Integer = 0
    Private _ImgIndex As Integer = 0
    Private _LoadByEvent As Boolean = False
    Private CancelPrinting As Boolean = False
    Private FactorCuadrant As Double = 1

    ''' <summary>
    ''' Floating history window. Its focus, undo, redo, selection, version-delete and hide events
    ''' are routed into this control by CrearHandlers.
    ''' </summary>
    Private _Frmhistory As New frmFloatingHistory
    ''' <summary>
    ''' Field initializers run before the constructor body, so this preview window is built with Me
    ''' before InitializeComponent runs in New.
    ''' </summary>
    Private _FrmZoom As frmPreviewWindow = New frmPreviewWindow(Me)
    Private SetFitDone As Boolean = False
    Private ZoomPintado As Boolean = False
    Private DoZoomDone As Boolean = False
    Private _oldIndexValue As Integer = -1
    'If the "millora" property has been change, but has any image loaded. This variable activate the change
    'when loaded an image.

#End Region

#Region "Events"
    ''' <summary>
    ''' Private close event. It is raised inside the class and handled by
    ''' EvneniaImgViewer_UC_CerrarUC once CrearHandlers has run.
    ''' </summary>
    Private Event CerrarUC As CerrarUCEventHandler
    Private mouseMoving As Boolean = False

    ''' <summary>
    ''' Raised with index 0 by the count-only LoadImg overload to ask for the first image after the
    ''' manager has been sized.
    ''' </summary>
    Private Event NeedImage As NeedImageEventHandler
    Public Event TH_Ordenado As TH_OrdenadoEventHandler
    Public Event TH_Eliminado As TH_EliminadoEventHandler
    Public Event CropModificado As CropModificadoEventHandler
    Public Event ImgRotada As ImgRotadaEventHandler
    Public Event ImgFlip As ImgFlipEventHandler
    Public Event LangEvneniaVisorCambiado As LangEvneniaVisorCambiadoEventHandler

    Private ResolucionIniReduccion As Integer = 100
    Dim iContadorFactorZoom As Integer = 0
    Dim bCorregirValorAngleRectangle As Boolean = False
    Private _ImprimirPreview As Boolean = False
    Private ImpresionEvaluada As Boolean = False
    Private m_MouseIsDown As Boolean = False

#End Region

#Region "Events Handlers"
    ''' <summary>
    ''' Asigna los Handlers de los Eventos del visor
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CrearHandlers()
        ' Each AddHandler here has a matching RemoveHandler in RemoveHandlers. Calling this twice
        ' without RemoveHandlers in between attaches every handler twice, and each event then runs
        ' its handler twice.
        AddHandler Me._vwr.ImageCrop, AddressOf setImageCrop
        AddHandler Me._vwr.ImageFlip, AddressOf setImageFlip
        AddHandler Me._vwr.ImageRotate, AddressOf setImageRotate

        AddHandler _Frmhistory.LooseFocus, AddressOf SetFocus
        AddHandler _Frmhistory.Undo, AddressOf setUnDo
        AddHandler _Frmhistory.ReDo, AddressOf setReDo
        AddHandler _Frmhistory.lvSelectionChanged, AddressOf lvSelectionChanged
        AddHandler _Frmhistory.DelVersion, AddressOf lvDelVersion
        AddHandler _Frmhistory.HideHistory, AddressOf HideHistory
        AddHandler _mgr.IndexIncrease, AddressOf ProgresBar

        AddHandler UsrPanelScroll1.ImgSelectedChange, AddressOf ThChanged
        AddHandler UsrPanelScroll1.ImgDelete, AddressOf ThDelete
        AddHandler UsrPanelScroll1.ImgInsert, AddressOf ThInsert

        AddHandler CerrarUC, AddressOf EvneniaImgViewer_UC_CerrarUC

    End Sub
    ''' <summary>
    ''' Remueve los Handlers de los Eventos del visor
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RemoveHandlers()
        ' RemoveHandler detaches only the delegate attached to the instance currently held in
        ' _vwr, _Frmhistory, _mgr or UsrPanelScroll1. Removing a delegate that was never attached
        ' does nothing.
        RemoveHandler Me._vwr.ImageCrop, AddressOf setImageCrop
        RemoveHandler Me._vwr.ImageFlip, AddressOf setImageFlip
        RemoveHandler Me._vwr.ImageRotate, AddressOf setImageRotate


        RemoveHandler _Frmhistory.LooseFocus, AddressOf SetFocus
        RemoveHandler _Frmhistory.Undo, AddressOf setUnDo
        RemoveHandler _Frmhistory.ReDo, AddressOf setReDo
        RemoveHandler _Frmhistory.lvSelectionChanged, AddressOf lvSelectionChanged
        RemoveHandler _Frmhistory.DelVersion, AddressOf lvDelVersion
        RemoveHandler _Frmhistory.HideHistory, AddressOf HideHistory
        RemoveHandler _mgr.IndexIncrease, AddressOf ProgresBar

        RemoveHandler UsrPanelScroll1.ImgSelectedChange, AddressOf ThChanged
        RemoveHandler UsrPanelScroll1.ImgDelete, AddressOf ThDelete
        RemoveHandler UsrPanelScroll1.ImgInsert, AddressOf ThInsert


        RemoveHandler CerrarUC, AddressOf EvneniaImgViewer_UC_CerrarUC

    End Sub

#End Region

#Region "Methodes Privats"

#Region "Toolbar i Menu"
    ''' <summary>
    ''' Accion que determina si se visualiza o no las miniaturas.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbThumbnail.Click
        ' The button's Checked state runs opposite to visibility: Checked means the thumbnails are
        ' hidden, and the tooltip then offers to show them. The column-count combo is usable only
        ' while the thumbnails are shown.
        If tsbThumbnail.Checked = False Then
            tsbThumbnail.ToolTipText = My.Resources.erLanguage.tsbThumbnailMostrar
            tsbThumbnail.Checked = True
            tscboNumTh.Enabled = False
            OcultarMiniaturas()
        Else
            tsbThumbnail.ToolTipText = My.Resources.erLanguage.tsbThumbnailOcultar
            tsbThumbnail.Checked = False
            tscboNumTh.Enabled = True
            MostrarMiniaturas()
            Me.UsrPanelScroll1.Refresh()
        End If
        ' While the background load is still running, the column-count combo stays disabled
        ' whichever branch ran above.
        If BackgroundWorker.IsBusy Then
            tscboNumTh.Enabled = False
        End If
        ' The image is refitted with the current view mode after the thumbnail area has been shown
        ' or hidden.
        AjustarFit(glob.SetViewMode, False)
    End Sub

#End Region


#End Region

#Region "Properties"
    ReadOnly Property UCinicializado() As Boolean
        Get
            Return glob.UCinicializado
        End Get
    End Property

    Public ReadOnly Property NombreImg() As String
        Get
            Return _nombreImg
        End Get
    End Property

    Public ReadOnly Property GetImgMostrada() As Byte()
        Get
            ' When glob.EscalarImg is set, the bytes come from imaOriginalDimensionar instead of
            ' the manager.
            If (glob.EscalarImg) Then
                Return ImageToByte(imaOriginalDimensionar)
            End If
            ' The selector shows 1-based numbers, so the text "3" gives manager index 2. Text that
            ' is not numeric makes CInt throw.
            Return _mgr.GetImgByteArray(CInt(Me.tscboSelImg.ComboBox.Text) - 1)
        End Get
    End Property
    ' funciona porque el tipo Byte ya es un array ... y para hacer un array de arrays únicamente declaro un +array más
    Public ReadOnly Property GetImgsVisor() As Byte()()
        Get
            Dim i As Integer
            ' Declares a jagged array with _TotalImgCount slots, each filled with one image's
            ' bytes from the manager. With a count of 0 the bounds become (-1), the array is empty
            ' and the loop does not run.
            Dim _ImgBytes(_TotalImgCount - 1)() As Byte
            For i = 0 To _TotalImgCount - 1
                _ImgBytes.SetValue(_mgr.GetImgByteArray(i), i)
            Next i
            Return _ImgBytes
        End Get
    End Property

    Public ReadOnly Property GetNomImgsVisor() As String()
        Get
            Dim i As Integer
            ' Same sizing as GetImgsVisor: slot i holds the manager's name for image i, and a
            ' count of 0 gives an empty array.
            Dim sa(_TotalImgCount - 1) As String
            For i = 0 To _TotalImgCount - 1
                sa.SetValue(_mgr.GetNomImg(i), i)
            Next i
            Return sa
        End Get
    End Property

    ''' <summary>
    ''' La propiedad permite obtener o fijar que Tipus De Mejora se aplica la la imagen sin tener que recuperar de nuevo la imagen( lentitud por red)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TipusMilloraTiff() As Galvelor.Viewer.IEvneniaViewer.eTipusMilloraTiff
        Set(ByVal value As Galvelor.Viewer.IEvneniaViewer.eTipusMilloraTiff)
            _TMilloraTiff = value
            ' Invalidating the picture box forces a repaint, so the new enhancement type takes
            ' effect without loading the image again.
            Me.pbImage.Invalidate()
        End Set
        Get
            Return _TMilloraTiff
        End Get
    End Property

    ''' <summary>
    ''' Objeto que contine las propiedades del thumbnail.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Overridable Property AdViewerThumbnail() As adviewer.AdViewerThumbnail
        Get
            ' Created on first read with Me as owner. Setting the property to Nothing makes the
            ' next read build a fresh default object.
            If _thumbnail Is Nothing Then
                _thumbnail = New adviewer.AdViewerThumbnail(Me)
            End If
            Return _thumbnail
        End Get
        Set(ByVal value As adviewer.AdViewerThumbnail)
            _thumbnail = value
        End Set
    End Property
    ''' <summary>
    ''' Objeto que contine las propiedades del menu.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Overridable Property AdViewerMenu() As adviewer.AdViewerMenu
        Get
            If _menu Is Nothing Then
                _menu = New adviewer.AdViewerMenu(Me)
            End If
            Return _menu
        End Get
        Set(ByVal value As adviewer.AdViewerMenu)
            _menu = value
        End Set
    End Property
    ''' <summary>
    ''' Obejto que contine las propiedades de la botonera
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Overridable Property AdViewerBotonera() As adviewer.AdViewerBotonera
        Get
            If _botonera Is Nothing Then
                _botonera = New adviewer.AdViewerBotonera(Me)
            End If
            Return _botonera
        End Get
        Set(ByVal value As adviewer.AdViewerBotonera)
            _botonera = value
        End Set
    End Property
    ''' <summary>
    ''' Parámetros de configuración del visor.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Overridable Property AdViewerParametros() As adviewer.AdViewerParametros
        Get
            If _parametros Is Nothing Then
                _parametros = New adviewer.AdViewerParametros(Me)
            End If
            Return _parametros
        End Get
        Set(ByVal value As adviewer.AdViewerParametros)
            _parametros = value
        End Set
    End Property

    Public Shadows Property ImgIndex() As Integer
        Get
            ' With the toolbar and its number selector visible, outside design mode and when
            ' ValidarCombo passes, the index comes from the selector text minus one, floored at 0.
            ' For example, "1" gives 0 and "0" gives -1, which becomes 0. In every other case the
            ' last stored _ImgIndex is returned.
            If tsAdViewerUC.Visible AndAlso tscboSelImg.Visible Then
                If DesignMode = False AndAlso ValidarCombo() Then
                    _ImgIndex = CInt(tscboSelImg.Text) - 1
                    If _ImgIndex < 0 Then
                        _ImgIndex = 0
                    End If
                Else
                    Dim oldI As Integer = _oldIndexValue
                End If
                Return _ImgIndex
            Else
                Return _ImgIndex
            End If
        End Get
        Set(ByVal value As Integer)
            ' The setter only stores the value. The next read can replace it with the selector's
            ' value when the conditions above hold.
            _ImgIndex = value
        End Set
    End Property

    '    Obtiene si se ha cargado alguna imagen en el UC
    Public ReadOnly Property ExisteImgCargada() As Boolean
        Get
            ' The answer comes from CheckImgCargada each time; no flag is cached here.
            Return CheckImgCargada()
        End Get
    End Property

#End Region


#Region "Constructor"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        If Me.DesignMode = False Then
            ' SetParametros and SetThumbnail read through the lazily creating properties, so
            ' _parametros and _thumbnail exist before the host and the crop and zone helpers are
            ' built on pbImage.
            SetParametros()
            SetThumbnail()
            _host = New Galvelor.Viewer.IHost.Host
            _FloatCrop = New FloatCropZone(pbImage)
            _MarcarZonas = New MarcarZonas(pbImage)
        End If

    End Sub

    Private Sub SetParametros()
        ' The AdViewerParametros getter builds _parametros with Me when it is still Nothing.
        AdViewerParametros.providerAssembly = _parametros.providerAssembly
        AdViewerParametros.providerType = _parametros.providerType
    End Sub

    Private Sub SetThumbnail()
        AdViewerThumbnail.ThumbnailEnabled = _thumbnail.ThumbnailEnabled
        ' The column-count combo's visibility follows the thumbnail settings.
        tscboNumTh.Visible = _thumbnail.visibleComboNumTh
    End Sub

    Private Sub checkInicializado()
        Try
            ' When the control is already initialized and has a manager, only the loaded images
            ' are cleared. Otherwise a full Inicializar runs. Any exception on the clearing path
            ' also falls back to Inicializar.
            If UCinicializado AndAlso Not _mgr Is Nothing Then
                BorrarImgsCargadas()
            Else
                Inicializar()
            End If
        Catch ex As Exception
            Inicializar()
        End Try
    End Sub

#End Region

#Region "Carga"

    ''' <summary>
    ''' Carga desde un control PictureBox o un elemento Image
    ''' </summary>
    ''' <param name="NewImg"></param>
    ''' <remarks></remarks>
    Private Sub LoadImg(ByVal NewImg As Object, ByVal indeximage As Integer)
        Dim i As Integer
        Try
            ' The image is loaded into the manager at the given index and shown straight in
            ' pbImage. Any failure here is replaced by a generic exception that carries no inner
            ' exception.
            _mgr.Load(NewImg, indeximage)
            pbImage.Image = _mgr.GetImg(indeximage)
            _LoadByEvent = True
        Catch ex As Exception
            Throw New System.Exception("Error al cargar la imagen")

        End Try
        If tscboSelImg.ComboBox.Items.Count > 0 Then tscboSelImg.ComboBox.Items.Clear()

        ' Refills the selector with 1..N using the count already held in _TotalImgCount. Every
        ' pass reselects the first item, so with 3 images the items are 1, 2, 3 and 1 is selected.
        ' With 0 images the loop does not run and nothing is selected.
        For i = 0 To _TotalImgCount - 1
            tscboSelImg.ComboBox.Items.Add(i + 1)
            tscboSelImg.ComboBox.SelectedItem = tscboSelImg.ComboBox.Items.Item(0)
        Next

        setImagenPintada()
        AjustarNavigationButtons(True)
        AjustarFit(glob.SetViewMode, False)

    End Sub
    ''' <summary>
    ''' Carga el visor con un número N de imágenes 
    ''' </summary>
    ''' <param name="colImgCount"></param>
    ''' <remarks></remarks>
    Public Sub LoadImg(ByVal colImgCount As Integer)
        Dim i As Integer

        ' This overload always runs a full Inicializar instead of checkInicializado.
        Inicializar()

        Try
            ' The manager only learns how many images there will be. Thumbnails and the status
            ' strip are switched off, and NeedImage(0) then asks for the first image.
            _mgr.Load(colImgCount)
            _TotalImgCount = colImgCount
            _needImg = False
            _parametros.StatusStripBar = False
            _mgr.NeedTh = _needImg
            RaiseEvent NeedImage(0)

        Catch ex As Exception
            Throw New System.Exception("Error al cargar la imagen")
        End Try
        If tscboSelImg.ComboBox.Items.Count > 0 Then tscboSelImg.ComboBox.Items.Clear()

        For i = 0 To colImgCount - 1
            tscboSelImg.ComboBox.Items.Add(i + 1)
            tscboSelImg.ComboBox.SelectedItem = tscboSelImg.ComboBox.Items.Item(0)
        Next
        glob.IsArrayImg = False

        ' IsArrayImg ends True only when the count is above 0.
        If _TotalImgCount > 0 Then glob.IsArrayImg = True

    End Sub
    ''' <summary>
    ''' Carga a partir de una carpeta
    ''' </summary>
    ''' <param name="sPath"></param>
    ''' <remarks></remarks>
    Public Sub LoadImg(ByVal sPath As String)
        Dim i As Integer


        checkInicializado()

        Dim sPathTh As String
        Try
            ' Thumbnail size, resolution check, multi-TIFF search and thumbnail need are copied
            ' onto the manager before Load is called with the folder.
            _mgr.ThWidth = _thumbnail.ThSizeWidth
            _mgr.ThHeight = _thumbnail.ThSizeHeight
            _mgr.CheckResolution = glob.CheckResolution
            _mgr.BuscarMultiTiff = glob.BuscarMultiTiff
            _mgr.NeedTh = _thumbnail.ThumbnailEnabled
            _mgr.Load(sPath)
            glob.sPathDirectorio = sPath
            ' The first image goes to the viewer and its resolution is computed before the count
            ' is read from the manager.
            _vwr.Img = _mgr.GetImg(0)
            CalculaResolucionImg()
            _TotalImgCount = _mgr.GetCount()

            If _thumbnail.ThumbnailEnabled Then
                tsbThumbnail.Visible = True

                ' These are static settings of the thumbnail panel library. MaAxImgindex is the
                ' last valid index, so 5 images give 4.
                Galvelor.Viewer.LorvaLio.Globals.Numcolumnas = _thumbnail.NumColumnas
                tscboNumTh.Text = CStr(_thumbnail.NumColumnas)
                Galvelor.Viewer.LorvaLio.Globals.ColorIsfocused = _thumbnail.ColorIsFocused
                Galvelor.Viewer.LorvaLio.Globals.ColorIsSelected = _thumbnail.colorIsSelected
                Galvelor.Viewer.LorvaLio.Globals.raiseEventimgchanged = True
                Galvelor.Viewer.LorvaLio.Globals.MaAxImgindex = _TotalImgCount - 1
                Galvelor.Viewer.LorvaLio.Globals.DragDropTH = _thumbnail.DragDropTH

                Dim th As New ArrayList
                ' A trailing backslash is added so the thumbnail key built below always has the
                ' form directory\-0-0.
                If glob.sPathDirectorio.EndsWith("\") = False Then
                    glob.sPathDirectorio = glob.sPathDirectorio & "\"
                End If

                'mirar si existe una miniatura con la ruta+key, si existe => hay miniatura seleccionada => mirar si su

                sPathTh = glob.sPathDirectorio + "-0-0"
                ' While the panel already holds a thumbnail under that key, another backslash is
                ' added to the directory. For example, folder\-0-0 taken makes it folder\\-0-0, so
                ' this load gets a key not yet used. The lengthened path is the one passed to
                ' GetThCol.
                While UsrPanelScroll1.CheckKey(sPathTh) 'comprovació de thumbnail sel·lecionada
                    glob.sPathDirectorio = glob.sPathDirectorio + "\"
                    sPathTh = glob.sPathDirectorio + "-0-0"

                End While

                th = _mgr.GetThCol(glob.sPathDirectorio)
                Dim Thpath As New ArrayList
                Thpath = _mgr.GetThColPath
                ' Thumbnails and their paths are both read from the manager after GetThCol, then
                ' handed to the panel together.
                UsrPanelScroll1.CarregarImatges(th, Thpath)

                _needImg = _thumbnail.ThumbnailEnabled
                tscboNumTh.Enabled = True
            End If
        Catch ex As Exception
            ' Only the message is kept when the error is rethrown.
            Throw New System.Exception(ex.Message)
        End Try


        ' cambio la caja de texto del picturebox por un ToolBar
        Dim d As DataSet
        Dim myStringArray As String
        Try
            Dim column As DataColumn
            Dim table As DataTable
            Dim Row1 As DataRow
            If tscboSelImg.ComboBox.Items.Count > 0 Then tscboSelImg.ComboBox.Items.Clear()
            d = New DataSet()
            table = New DataTable("Names")
            column = New DataColumn()
            column.DataType = System.Type.GetType("System.String")
            column.ColumnName = "id"
            table.Columns.Add(column)
            myStringArray = "id"

            Me.tscboSelNomImg.Items.Clear()
            ' Both selectors are filled in the same loop, so entry k in tscboSelImg (number k+1)
            ' and in tscboSelNomImg refer to the same image.
            For i = 0 To _TotalImgCount - 1
                tscboSelImg.ComboBox.Items.Add(i + 1)
                tscboSelImg.ComboBox.SelectedItem = tscboSelImg.ComboBox.Items.Item(0)

                Row1 = table.NewRow()
                ' Each entry gets the file name of the image at the same index in the manager.
                Row1(0) = System.IO.Path.GetFileName(_mgr.GetNomImg(i)) ' image names add combo
                table.Rows.Add(Row1)
                tscboSelNomImg.Items.Add(Row1(myStringArray))

            Next
            d.Tables.Add(table)
            ' With zero images the list is empty, so nothing is selected.
            If _TotalImgCount > 0 Then Me.tscboSelNomImg.SelectedIndex = 0
        Catch ex As Exception
            Throw ex
        End Try
        glob.IsArrayImg = False
        If _TotalImgCount > 0 Then glob.IsArrayImg = True

        ' Painting, navigation buttons and fitting run only after both selectors are filled.
        setImagenPintada()
        AjustarNavigationButtons(True)
        AjustarFit(glob.SetViewMode, True)

        ' ImgIndex reads the selector, which was just set to its first item, so this is normally
        ' the name of image 0.
        _nombreImg = _mgr.GetNomImg(ImgIndex)
        RaiseEvent NombreImgChanged()

    End Sub

    ''' <summary>
    ''' Carga el visor con un array de strings que reperecntan la ruta completa a las imágenes a visualizar
    ''' </summary>
    ''' <param name="sArrString"></param>
    ''' <remarks></remarks>
    Public Sub LoadImg(ByVal sArrString() As String)
        Dim i As Integer
        Dim d As DataSet
        Dim myStringArray As String

        ' A worker still running from an earlier load is stopped and waited for first, so the
        ' list is not cleared under it and RunWorkerAsync below can start it again.
        If BackgroundWorker.IsBusy Then _mgr.PararCarga = True
        While BackgroundWorker.IsBusy
            Application.DoEvents()
        End While

        ' The wait above has to finish before this reset, because the reset clears the manager's
        ' images.
        checkInicializado()

        Try
            ' The caller's array is kept for later use by other parts of the class.
            sArrStringLoad = sArrString 'per lo dels Tags de web  
            _mgr.ThWidth = _thumbnail.ThSizeWidth
            _mgr.ThHeight = _thumbnail.ThSizeHeight
            _mgr.CheckResolution = glob.CheckResolution
            ' Manager settings are copied before Load, as in the folder overload.
            _mgr.NeedTh = _thumbnail.ThumbnailEnabled
            _mgr.BuscarMultiTiff = glob.BuscarMultiTiff
            _mgr.Load(sArrString)
            _TotalImgCount = _mgr.GetCount()

            If _thumbnail.ThumbnailEnabled = True Then
                tsbThumbnail.Visible = True
                Galvelor.Viewer.LorvaLio.Globals.DragDropTH = _thumbnail.DragDropTH
                Galvelor.Viewer.LorvaLio.Globals.Numcolumnas = _thumbnail.NumColumnas
                tscboNumTh.Text = CStr(_thumbnail.NumColumnas())
                Galvelor.Viewer.LorvaLio.Globals.ColorIsfocused = _thumbnail.ColorIsFocused
                Galvelor.Viewer.LorvaLio.Globals.ColorIsSelected = _thumbnail.colorIsSelected
                Galvelor.Viewer.LorvaLio.Globals.raiseEventimgchanged = True
                Galvelor.Viewer.LorvaLio.Globals.MaAxImgindex = _TotalImgCount - 1
            End If
            ' The status strip is shown before the background load starts so the progress can be
            ' displayed.
            Me.StatusStripIMG.Visible = True
            ' This starts before the selectors are filled.
            BackgroundWorker.RunWorkerAsync()

            ' The first image is taken from the manager while the background worker runs.
            _vwr.Img = _mgr.GetImg(0)
            CalculaResolucionImg()

            'Nova part amb ToolBar 
            If tscboSelImg.ComboBox.Items.Count > 0 Then tscboSelImg.ComboBox.Items.Clear()

            d = New DataSet()
            Dim table As DataTable
            Dim column As DataColumn
            Dim Row1 As DataRow

            table = New DataTable("Names")
            column = New DataColumn()
            column.DataType = System.Type.GetType("System.String")
            column.ColumnName = "id"
            table.Columns.Add(column)
            myStringArray = "id"
            Me.tscboSelNomImg.Items.Clear()

            For i = 0 To _TotalImgCount - 1
                tscboSelImg.ComboBox.Items.Add(i + 1)
                tscboSelImg.ComboBox.SelectedItem = tscboSelImg.ComboBox.Items.Item(0)

                Row1 = table.NewRow()
                ' File names here come from the caller's array, not the manager. Each index of
                ' sArrString lines up with the same selector entry.
                Row1(0) = System.IO.Path.GetFileName(sArrString(i))
                table.Rows.Add(Row1)
                tscboSelNomImg.Items.Add(Row1(myStringArray))

            Next
            d.Tables.Add(table)

            ' With an empty array the name list has no items. Setting index 0 then throws, and the
            ' catch turns that into the generic load error.
            Me.tscboSelNomImg.SelectedIndex = 0

            ' This overload sets IsArrayImg without checking the count.
            glob.IsArrayImg = True
        Catch ex As Exception
            Throw New System.Exception("Error al cargar la imagen")
        End Try

        ' The same closing sequence as the folder overload, except that AjustarFit gets False as
        ' its second argument.
        setImagenPintada()
        AjustarNavigationButtons(True)
        AjustarFit(glob.SetViewMode, False)

        _nombreImg = _mgr.GetNomImg(ImgIndex)
        RaiseEvent NombreImgChanged()

    End Sub

#End Region

End Class
