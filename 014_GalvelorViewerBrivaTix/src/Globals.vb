' Holds the viewer's settings and state as a set of independent read/write properties, each backed
' by one private field. No property validates, converts or raises anything. A getter returns its
' field and a setter overwrites it, so a value changes only when some caller assigns it. Nothing
' is Shared, so each Globals instance carries its own copy of every value, and the field
' initializers run once per instance. The nested DragWindowInfo structure bundles a size and a
' top-left point for one window.
Option Explicit On
''' <summary>
''' Sealed, so the field-backed behaviour of these properties cannot be overridden, and callers
''' reach the values only through an instance.
''' </summary>
Public NotInheritable Class Globals
    ''' <summary>
    ''' Both start at 0 and stay 0 until PbWidth and PbHeight are assigned; they are Double, so
    ''' fractional sizes are kept without rounding.
    ''' </summary>
    Private _pbWidth As Double = 0
    Private _pbheight As Double = 0

    ''' <summary>
    ''' Read from Application.StartupPath, the folder of the running executable, when the instance
    ''' is constructed; PathPlugins can replace it later.
    ''' </summary>
    Private _PathPlugins As String = Application.StartupPath
    ''' <summary>
    ''' The four mode fields have no initializer, so each starts as the enum member whose underlying
    ''' value is 0 until its property is set.
    ''' </summary>
    Private _ViewMode As Galvelor.Viewer.IEvneniaViewer.EvneniaImgFitMode
    Private _FlipMode As Galvelor.Viewer.IEvneniaViewer.EvneniaImgFlipMode
    Private _RotateMode As Galvelor.Viewer.IEvneniaViewer.EvneniaImgRotateMode
    Private _InteractMode As Galvelor.Viewer.IEvneniaViewer.EvneniaImgInteractMode
    Private _VisibleMnuEvneniaViewer As Boolean
    Private _VisibleBtnEvneniaViewer As Boolean
    ''' <summary>
    ''' Boolean fields without an initializer default to False, just like the ones set to False
    ''' explicitly; only _KeepZoom, _checkResolution and _buscarMultiTiff start as True.
    ''' </summary>
    Private _IsImgChange As Boolean = False
    Private _IsArrayImg As Boolean = False
    ''' <summary>
    ''' String fields without an initializer start as Nothing, not as an empty string, so readers of
    ''' sPathDirectorio, sFilter and Crop must allow for Nothing before the first assignment.
    ''' </summary>
    Private _SPathDirectorio As String
    Private _SFilter As String
    ''' <summary>
    ''' _ImgActual and _ImgCount both start at 0, and nothing in this class keeps the current index
    ''' inside the count; each accepts any Integer, negative included.
    ''' </summary>
    Private _ImgActual As Integer
    Private _ImgLoaded As Boolean = False
    Private _InteractModePan As Boolean
    Private _ShowVersionList As Boolean
    Private _ShowFrmZoom As Boolean
    Private _ShowColorShapeCrop As Boolean
    Private _KeepViewMode As Boolean
    Private _KeepFlipMode As Boolean
    Private _PropagarPlugin As Boolean
    Private _KeepCrop As Boolean
    Private _KeepRotateMode As Boolean
    Private _KeepSelection As Boolean
    Private _KeepZoom As Boolean = True
    Private _Crop As String
    Private _Original As String
    Private _hdibinicializado As Boolean = False
    Private _UCinicializado As Boolean = False
    Private _takeZoom As Boolean = False
    Private _allowZoomWindow As Boolean = False
    Private _takeMouseZoom As Boolean = False
    Private _checkResolution As Boolean = True
    Private _buscarMultiTiff As Boolean = True
    Private _tractarImgBNenImpresion As Boolean = False
    Private _ImgCount As Integer = 0
    Private _ResetMemoryFit As Boolean
    Private _EscalarImg As Boolean
    Private _DoDragDropImg As Boolean
    Private _DragDropTH As Boolean


    ''' <summary>
    ''' Value type: assigning a DragWindowInfo copies it, so changing WindowSize or TopLeft on a
    ''' copy leaves the original untouched. Created without the constructor, it holds an empty size
    ''' and the point (0,0).
    ''' </summary>
    Public Structure DragWindowInfo

        Private _topLeft As Point
        Private _windowSize As Size

        ''' <summary>
        ''' The constructor takes the size first and then the top-left point, the reverse of the
        ''' field order.
        ''' </summary>
        Public Sub New(ByVal size As Size, ByVal topLeft As Point)
            _windowSize = size
            _topLeft = topLeft
        End Sub

        Public Property WindowSize() As Size
            Get
                Return _windowSize
            End Get
            Set(ByVal Value As Size)
                _windowSize = Value
            End Set
        End Property

        Public Property TopLeft() As Point
            Get
                Return _topLeft
            End Get
            Set(ByVal Value As Point)
                _topLeft = Value
            End Set
        End Property
    End Structure

    ''' <summary>
    ''' ImgCount is stored as given; setting it does not touch ImgActual or IsArrayImg.
    ''' </summary>
    Public Property ImgCount() As Integer
        Get
            Return _ImgCount
        End Get
        Set(ByVal Value As Integer)
            _ImgCount = Value
        End Set
    End Property


    Public Property UCinicializado() As Boolean
        Get
            Return _UCinicializado
        End Get
        Set(ByVal Value As Boolean)
            _UCinicializado = Value
        End Set
    End Property

    Public Property hdibInicializado() As Boolean
        Get
            Return _hdibinicializado
        End Get
        Set(ByVal Value As Boolean)
            _hdibinicializado = Value
        End Set
    End Property

    Public Property sPathDirectorio() As String
        Get
            Return Me._SPathDirectorio
        End Get
        Set(ByVal Value As String)
            Me._SPathDirectorio = Value
        End Set
    End Property

    Public Property sFilter() As String
        Get
            Return Me._SFilter
        End Get
        Set(ByVal Value As String)
            Me._SFilter = Value
        End Set
    End Property

    ''' <summary>
    ''' Despite the Set prefix, this is an ordinary read/write property: reading returns the stored
    ''' fit mode and assigning only stores it, with no effect on any viewer.
    ''' </summary>
    Public Property SetViewMode() As Galvelor.Viewer.IEvneniaViewer.EvneniaImgFitMode
        Get
            Return _ViewMode
        End Get
        Set(ByVal Value As Galvelor.Viewer.IEvneniaViewer.EvneniaImgFitMode)
            _ViewMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Like SetViewMode, this only stores and returns the flip mode; nothing is applied here.
    ''' </summary>
    Public Property SetFlipMode() As Galvelor.Viewer.IEvneniaViewer.EvneniaImgFlipMode
        Get
            Return _FlipMode
        End Get
        Set(ByVal Value As Galvelor.Viewer.IEvneniaViewer.EvneniaImgFlipMode)
            _FlipMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns True on a new instance because of the field initializer, unlike the other Keep
    ''' properties, which return False until set.
    ''' </summary>
    Public Property KeepZoom() As Boolean
        Get
            Return _KeepZoom
        End Get
        Set(ByVal Value As Boolean)
            _KeepZoom = Value
        End Set
    End Property

    ''' <summary>
    ''' PbHeight and PbWidth are independent; setting one never rescales the other, so a caller that
    ''' needs a consistent pair sets both.
    ''' </summary>
    Public Property PbHeight() As Double
        Get
            Return _pbheight
        End Get
        Set(ByVal Value As Double)
            _pbheight = Value
        End Set
    End Property

    Public Property PbWidth() As Double
        Get
            Return _pbWidth
        End Get
        Set(ByVal Value As Double)
            _pbWidth = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting PathPlugins replaces the startup-folder default for this instance only; the value is
    ''' not checked for existence or for a trailing separator.
    ''' </summary>
    Public Property PathPlugins() As String
        Get
            Return _PathPlugins
        End Get
        Set(ByVal Value As String)
            _PathPlugins = Value
        End Set
    End Property

   
    Public Property RotateMode() As Galvelor.Viewer.IEvneniaViewer.EvneniaImgRotateMode
        Get
            Return _RotateMode
        End Get
        Set(ByVal Value As Galvelor.Viewer.IEvneniaViewer.EvneniaImgRotateMode)
            _RotateMode = Value
        End Set
    End Property



    Public Property InteractMode() As Galvelor.Viewer.IEvneniaViewer.EvneniaImgInteractMode
        Get
            Return _InteractMode
        End Get
        Set(ByVal Value As Galvelor.Viewer.IEvneniaViewer.EvneniaImgInteractMode)
            _InteractMode = Value
        End Set
    End Property


    Public Property VisibleMnuEvneniaViewer() As Boolean
        Get
            Return _VisibleMnuEvneniaViewer
        End Get
        Set(ByVal Value As Boolean)
            _VisibleMnuEvneniaViewer = Value
        End Set
    End Property

    Public Property VisibleBtnEvneniaViewer() As Boolean
        Get
            Return _VisibleBtnEvneniaViewer
        End Get
        Set(ByVal Value As Boolean)
            _VisibleBtnEvneniaViewer = Value
        End Set
    End Property

    Public Property IsImgChange() As Boolean
        Get
            Return _IsImgChange
        End Get
        Set(ByVal Value As Boolean)
            _IsImgChange = Value
        End Set
    End Property

    ''' <summary>
    ''' IsArrayImg, like every flag here, is a bare stored value; changing it does not reset
    ''' ImgActual or ImgCount.
    ''' </summary>
    Public Property IsArrayImg() As Boolean
        Get
            Return _IsArrayImg
        End Get
        Set(ByVal Value As Boolean)
            _IsArrayImg = Value
        End Set
    End Property

    ''' <summary>
    ''' ImgActual is a plain index holder; the setter neither compares it with ImgCount nor sets
    ''' IsImgChange.
    ''' </summary>
    Public Property ImgActual() As Integer
        Get
            Return _ImgActual
        End Get
        Set(ByVal Value As Integer)
            _ImgActual = Value
        End Set
    End Property

    ''' <summary>
    ''' ImgLoaded starts False, and nothing in this class sets it; it becomes True only when a
    ''' caller assigns it.
    ''' </summary>
    Public Property ImgLoaded() As Boolean
        Get
            Return _ImgLoaded
        End Get
        Set(ByVal Value As Boolean)
            _ImgLoaded = Value
        End Set
    End Property

    Public Property InteractModePan() As Boolean
        Get
            Return _InteractModePan
        End Get
        Set(ByVal Value As Boolean)
            _InteractModePan = Value
        End Set
    End Property

    Public Property ShowVersionList() As Boolean
        Get
            Return _ShowVersionList
        End Get
        Set(ByVal Value As Boolean)
            _ShowVersionList = Value
        End Set
    End Property

    Public Property ShowFrmZoom() As Boolean
        Get
            Return _ShowFrmZoom
        End Get
        Set(ByVal Value As Boolean)
            _ShowFrmZoom = Value
        End Set
    End Property

    Public Property ShowColorShapeCrop() As Boolean
        Get
            Return _ShowColorShapeCrop
        End Get
        Set(ByVal Value As Boolean)
            _ShowColorShapeCrop = Value
        End Set
    End Property

    Public Property KeepViewMode() As Boolean
        Get
            Return _KeepViewMode
        End Get
        Set(ByVal Value As Boolean)
            _KeepViewMode = Value
        End Set
    End Property

    Public Property KeepFlipMode() As Boolean
        Get
            Return _KeepFlipMode
        End Get
        Set(ByVal Value As Boolean)
            _KeepFlipMode = Value
        End Set
    End Property

    Public Property PropagarPlugin() As Boolean
        Get
            Return _PropagarPlugin
        End Get
        Set(ByVal Value As Boolean)
            _PropagarPlugin = Value
        End Set
    End Property

    Public Property KeepCrop() As Boolean
        Get
            Return _KeepCrop
        End Get
        Set(ByVal Value As Boolean)
            _KeepCrop = Value
        End Set
    End Property

    Public Property KeepRotateMode() As Boolean
        Get
            Return _KeepRotateMode
        End Get
        Set(ByVal Value As Boolean)
            _KeepRotateMode = Value
        End Set
    End Property

    Public Property KeepSelection() As Boolean
        Get
            Return _KeepSelection
        End Get
        Set(ByVal Value As Boolean)
            _KeepSelection = Value
        End Set
    End Property


    Public Property TakeZoom() As Boolean
        Get
            Return _takeZoom
        End Get
        Set(ByVal Value As Boolean)
            _takeZoom = Value
        End Set
    End Property

    Public Property AllowZoomWindow() As Boolean
        Get
            Return _allowZoomWindow
        End Get
        Set(ByVal Value As Boolean)
            _allowZoomWindow = Value
        End Set
    End Property

    ''' <summary>
    ''' Crop is a free-form String with no parsing; it starts as Nothing and keeps whatever text is
    ''' assigned.
    ''' </summary>
    Public Property Crop() As String
        Get
            Return _Crop
        End Get
        Set(ByVal Value As String)
            _Crop = Value
        End Set
    End Property

    Public Property TakeMouseZoom() As Boolean
        Get
            Return _takeMouseZoom
        End Get
        Set(ByVal Value As Boolean)
            _takeMouseZoom = Value
        End Set
    End Property

    ''' <summary>
    ''' CheckResolution and BuscarMultiTiff return True on a new instance because of their field
    ''' initializers.
    ''' </summary>
    Public Property CheckResolution() As Boolean
        Get
            Return _checkResolution
        End Get
        Set(ByVal Value As Boolean)
            _checkResolution = Value
        End Set
    End Property


    Public Property BuscarMultiTiff() As Boolean
        Get
            Return _buscarMultiTiff
        End Get
        Set(ByVal Value As Boolean)
            _buscarMultiTiff = Value
        End Set
    End Property


    Public Property TractarImgBNenImpresion() As Boolean
        Get
            Return _tractarImgBNenImpresion
        End Get
        Set(ByVal Value As Boolean)
            _tractarImgBNenImpresion = Value
        End Set
    End Property


    ''' <summary>
    ''' ResetMemoryFit, EscalarImg, DoDragDropImg and DragDropTH have no initializers and read False
    ''' until assigned.
    ''' </summary>
    Public Property ResetMemoryFit() As Boolean
        Get
            Return _ResetMemoryFit
        End Get
        Set(ByVal Value As Boolean)
            _ResetMemoryFit = Value
        End Set
    End Property


    Public Property EscalarImg() As Boolean
        Get
            Return _EscalarImg
        End Get
        Set(ByVal Value As Boolean)
            _EscalarImg = Value
        End Set
    End Property


    Public Property DoDragDropImg() As Boolean
        Get
            Return _DoDragDropImg
        End Get
        Set(ByVal Value As Boolean)
            _DoDragDropImg = Value
        End Set
    End Property


    Public Property DragDropTH() As Boolean
        Get
            Return _DragDropTH
        End Get
        Set(ByVal Value As Boolean)
            _DragDropTH = Value
        End Set
    End Property


End Class
