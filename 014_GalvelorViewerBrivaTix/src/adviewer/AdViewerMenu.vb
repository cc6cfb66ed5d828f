' Two option objects hold on/off switches that a property grid can edit: AdViewerMenu keeps 35
' Boolean flags named for menu entries, and AdViewerBotonera keeps 32 flags named for buttons and
' combos. Each flag lives in a private field whose initializer is its starting value. Each public
' property only reads or writes that field, so both objects carry state and no behaviour. The
' converter and the serialization and default-value attributes let a grid expand either object
' into its flags, and let the forms designer write only the flags that differ from their defaults.
' No call order is required, because flags can be set in any order and at any time.
Imports System.ComponentModel
Imports System.Drawing.Design
Namespace adviewer

#Region "Objetos Menu"

    ''' <summary>
    ''' ExpandableObjectConverter makes the property grid show an expand glyph beside any property
    ''' of this type and list its public properties beneath it. A single property of this type
    ''' therefore appears as one nested entry instead of thirty-five top-level ones.
    ''' </summary>
    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class AdViewerMenu

#Region "Campos"

        Dim _viewerMenu As EvneniaImgViewer_UC
        ''' <summary>
        ''' Every menu flag starts True, so a new object reports all 35 entries as visible. Each
        ''' initializer must match the DefaultValue attribute on its property. Otherwise the
        ''' designer treats a value as default and skips writing it, even though the object would
        ''' start with something else at runtime.
        ''' </summary>
        Dim _visibleMnuAdhviewer As Boolean = True
        Dim _visibleMnuFile As Boolean = True
        Dim _visibleMnuFilePrint As Boolean = True
        Dim _visibleMnuPrintPreview As Boolean = True
        Dim _visibleMnuPrintnotPreview As Boolean = True
        Dim _visibleMnuEdit As Boolean = True
        Dim _visibleMnuEditCrop As Boolean = True
        Dim _visibleMnuEditCopy As Boolean = True
        Dim _visibleMnuEditPan As Boolean = True
        Dim _visibleMnuEditNone As Boolean = True
        Dim _visibleMnuView As Boolean = True
        Dim _visibleMnuViewZoomIn As Boolean = True
        Dim _visibleMnuViewZoomOut As Boolean = True
        Dim _visibleMnuViewZoomWindow As Boolean = True
        Dim _visibleMnuViewKeepZoom As Boolean = True
        Dim _visibleMnuImage As Boolean = True
        Dim _visibleMnuImageFit As Boolean = True
        Dim _visibleMnuImageFitBest As Boolean = True
        Dim _visibleMnuImageFitHeight As Boolean = True
        Dim _visibleMnuImageFitWidtht As Boolean = True
        Dim _visibleMnuImageFitNormal As Boolean = True
        Dim _visibleMnuImageFitStretcht As Boolean = True
        Dim _visibleMnuImageFlip As Boolean = True
        Dim _visibleMnuImageFlipVt As Boolean = True
        Dim _visibleMnuImageFlipHz As Boolean = True
        Dim _visibleMnuImageRotate As Boolean = True
        Dim _visibleMnuImageRotate90 As Boolean = True
        Dim _visibleMnuImageRotate180 As Boolean = True
        Dim _visibleMnuImageRotate270 As Boolean = True
        Dim _visibleMnuPlugins As Boolean = True
        Dim _visibleMnuWindow As Boolean = True
        Dim _visibleMnuWHistory As Boolean = True
        Dim _visibleMnuImageKeepFit As Boolean = True
        Dim _visibleMnuImageKeepFlip As Boolean = True
        Dim _visibleMnuImageKeepRotation As Boolean = True

#End Region
        ''' <summary>
        ''' The property grid shows ToString in the collapsed row of an expandable object. This
        ''' fixed text, trailing space included, is what appears there before the row is expanded,
        ''' and it does not change when flags are switched off.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return "BrivaTix - Menu "
        End Function
        ''' <summary>
        ''' Constructor del Objeto
        ''' </summary>
        ''' <param name="_viewerMenu"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _viewerMenu As EvneniaImgViewer_UC)
        End Sub
        ''' <summary>
        ''' Visible lets the designer emit a statement for this property when it serializes the
        ''' object's members. DefaultValue(True) makes it omit that statement while the value is
        ''' True, and shows the value in bold once it is False. Because emitted statements name the
        ''' property, renaming it breaks every designer file that stored False.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuAdhviewer() As Boolean
            Get

                ' Returns the stored flag unchanged; nothing in either class derives one flag from
                ' another, so each getter reflects only its own last assignment.
                Return _visibleMnuAdhviewer

            End Get
            Set(ByVal value As Boolean)

                ' The setter only stores the value: no event is raised and no other member is
                ' touched. A change has an effect only where other code reads the property
                ' afterwards.
                _visibleMnuAdhviewer = value

            End Set
        End Property

        ''' <summary>
        ''' Flags are independent. Setting VisibleMnuFile to False leaves VisibleMnuFilePrint,
        ''' VisibleMnuPrintPreview and VisibleMnuPrintnotPreview at True in this object, so any
        ''' grouping of a parent entry with its children is not kept by this class.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuFile() As Boolean
            Get

                Return _visibleMnuFile

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuFile = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuFilePrint() As Boolean
            Get

                Return _visibleMnuFilePrint

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuFilePrint = value

            End Set
        End Property

        ''' <summary>
        ''' Both print variants have their own flag, so one can be hidden while the other stays.
        ''' With both False and VisibleMnuFilePrint still True, the object still reports the print
        ''' entry itself as visible.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuPrintPreview() As Boolean
            Get

                Return _visibleMnuPrintPreview

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuPrintPreview = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuPrintnotPreview() As Boolean
            Get

                Return _visibleMnuPrintnotPreview

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuPrintnotPreview = value

            End Set
        End Property

        ''' <summary>
        ''' Worked example: a designer that sets only VisibleMnuEdit to False writes one statement.
        ''' The four Edit flags below stay at their True initializers and produce no generated code.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuEdit() As Boolean
            Get

                Return _visibleMnuEdit

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuEdit = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuEditCrop() As Boolean
            Get

                Return _visibleMnuEditCrop

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuEditCrop = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuEditCopy() As Boolean
            Get

                Return _visibleMnuEditCopy

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuEditCopy = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
       <DefaultValue(True)> _
        Public Property VisibleMnuEditPan() As Boolean
            Get

                Return _visibleMnuEditPan

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuEditPan = value

            End Set
        End Property

        ''' <summary>
        ''' Nothing here makes the Edit flags mutually exclusive, so Crop, Copy, Pan and None can
        ''' all be True, or all be False, at the same time.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuEditNone() As Boolean
            Get

                Return _visibleMnuEditNone

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuEditNone = value

            End Set
        End Property

        ''' <summary>
        ''' The View flag and its four zoom children are stored separately. VisibleMnuView False
        ''' together with VisibleMnuViewZoomIn True is therefore a valid state for this object.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuView() As Boolean
            Get

                Return _visibleMnuView

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuView = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuViewZoomIn() As Boolean
            Get

                Return _visibleMnuViewZoomIn

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuViewZoomIn = value

            End Set
        End Property

       <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
       <DefaultValue(True)> _
        Public Property VisibleMnuViewZoomOut() As Boolean
            Get

                Return _visibleMnuViewZoomOut

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuViewZoomOut = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuViewZoomWindow() As Boolean
            Get

                Return _visibleMnuViewZoomWindow

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuViewZoomWindow = value

            End Set
        End Property

        ''' <summary>
        ''' This is only a visibility switch; the class holds no zoom level or any kept setting,
        ''' just whether this entry should be shown.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuViewKeepZoom() As Boolean
            Get

                Return _visibleMnuViewKeepZoom

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuViewKeepZoom = value

            End Set
        End Property

        ''' <summary>
        ''' Sixteen flags share the VisibleMnuImage prefix besides this one: Fit with five fit
        ''' flags, Flip with two, Rotate with three, and three Keep flags further down. None of them
        ''' is cleared when this one is set to False.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuImage() As Boolean
            Get

                Return _visibleMnuImage

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuImage = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuImageFit() As Boolean
            Get

                Return _visibleMnuImageFit

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuImageFit = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuImageFitBest() As Boolean
            Get

                Return _visibleMnuImageFitBest

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuImageFitBest = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuImageFitHeight() As Boolean
            Get

                Return _visibleMnuImageFitHeight

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuImageFitHeight = value

            End Set
        End Property

        ''' <summary>
        ''' VisibleMnuImageFitWidtht and VisibleMnuImageFitStretcht are used exactly as declared.
        ''' Designer code and callers refer to these names, so renaming either means updating every
        ''' form that stores a value for it.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuImageFitWidtht() As Boolean
            Get

                Return _visibleMnuImageFitWidtht

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuImageFitWidtht = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuImageFitNormal() As Boolean
            Get

                Return _visibleMnuImageFitNormal

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuImageFitNormal = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuImageFitStretcht() As Boolean
            Get

                Return _visibleMnuImageFitStretcht

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuImageFitStretcht = value

            End Set
        End Property

        ''' <summary>
        ''' VisibleMnuImageFlipVt and VisibleMnuImageFlipHz are independent of each other and of
        ''' this flag. The object records nothing about an image's orientation, only which entries
        ''' are switched on.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuImageFlip() As Boolean
            Get

                Return _visibleMnuImageFlip

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuImageFlip = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuImageFlipVt() As Boolean
            Get

                Return _visibleMnuImageFlipVt

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuImageFlipVt = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuImageFlipHz() As Boolean
            Get

                Return _visibleMnuImageFlipHz

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuImageFlipHz = value

            End Set
        End Property

        ''' <summary>
        ''' The three rotation flags below have no ordering or exclusivity rule, so hiding
        ''' VisibleMnuImageRotate90 while keeping Rotate180 and Rotate270 visible is an accepted
        ''' combination.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuImageRotate() As Boolean
            Get

                Return _visibleMnuImageRotate

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuImageRotate = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuImageRotate90() As Boolean
            Get

                Return _visibleMnuImageRotate90

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuImageRotate90 = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuImageRotate180() As Boolean
            Get

                Return _visibleMnuImageRotate180

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuImageRotate180 = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuImageRotate270() As Boolean
            Get

                Return _visibleMnuImageRotate270

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuImageRotate270 = value

            End Set
        End Property

        ''' <summary>
        ''' Like every flag in this class, the plugins switch is a single stored Boolean; the class
        ''' holds no list of plugins and does not count them.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuPlugins() As Boolean
            Get

                Return _visibleMnuPlugins

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuPlugins = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuWindow() As Boolean
            Get

                Return _visibleMnuWindow

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuWindow = value

            End Set
        End Property

        ''' <summary>
        ''' VisibleMnuWHistory is stored apart from VisibleMnuWindow, so hiding the window entry
        ''' leaves this flag at whatever it was last set to.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuWHistory() As Boolean
            Get

                Return _visibleMnuWHistory

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuWHistory = value

            End Set
        End Property

        ''' <summary>
        ''' The three Keep flags are declared after the Window flags rather than with the other
        ''' Image flags. Declaration order does not affect behaviour, and the property grid sorts
        ''' members alphabetically by default, so they still appear among the other VisibleMnuImage
        ''' entries there.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuImageKeepFit() As Boolean
            Get

                Return _visibleMnuImageKeepFit

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuImageKeepFit = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuImageKeepFlip() As Boolean
            Get

                Return _visibleMnuImageKeepFlip

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuImageKeepFlip = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleMnuImageKeepRotation() As Boolean
            Get

                Return _visibleMnuImageKeepRotation

            End Get
            Set(ByVal value As Boolean)

                _visibleMnuImageKeepRotation = value

            End Set
        End Property

    End Class
#End Region
#Region "Objetos Botonera"
    ''' <summary>
    ''' This class expands into its 32 button flags in the property grid in the same way as
    ''' AdViewerMenu. The two classes share no fields or base type, so switching a feature off in
    ''' one is not reflected in the other.
    ''' </summary>
    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class AdViewerBotonera
#Region "Campos"

        Dim _viewerBotonera As EvneniaImgViewer_UC
        ''' <summary>
        ''' Thirty of the 32 flags start True, while _visibletsbNaNomImgCombo and
        ''' _visibletsbZoomWindow start False. A new object therefore reports those two as hidden
        ''' until they are set.
        ''' </summary>
        Dim _visibletsbAdViewer As Boolean = True
        Dim _visibletsbNaCombo As Boolean = True
        Dim _visibletsbNaNomImgCombo As Boolean = False
        Dim _visibletsbNavPrimera As Boolean = True
        Dim _visibletsbNavAnterior As Boolean = True
        Dim _visibletsbNavSiguiente As Boolean = True
        Dim _visibletsbNavUltima As Boolean = True
        Dim _visibletsbCopy As Boolean = True
        Dim _visibletsbDoRedo As Boolean = True
        Dim _visibletsbDoUndo As Boolean = True
        Dim _visibletsbTifPost As Boolean = True
        Dim _visibletsTifCbo As Boolean = True
        Dim _visibletsbTifAnt As Boolean = True
        Dim _visibletsbPrintPreview As Boolean = True
        Dim _visibletsbPrint As Boolean = True
        Dim _visibletsbZoomIn As Boolean = True
        Dim _visibletsbZoomOut As Boolean = True
        Dim _visibletsbZoomWindow As Boolean = False
        Dim _visibletsbFitBest As Boolean = True
        Dim _visibletsbFitHeight As Boolean = True
        Dim _visibletsbFitWidth As Boolean = True
        Dim _visibletsbFitNormal As Boolean = True
        Dim _visibletsbFitStretch As Boolean = True
        Dim _visibletsbFlipHorizontal As Boolean = True
        Dim _visibletsbFlipVertical As Boolean = True
        Dim _visibletsbRotate90 As Boolean = True
        Dim _visibletsbRotate180 As Boolean = True
        Dim _visibletsbRotate1270 As Boolean = True
        Dim _visibleQ1 As Boolean = True
        Dim _visibleQ2 As Boolean = True
        Dim _visibleQ3 As Boolean = True
        Dim _visibleQ4 As Boolean = True

#End Region
        ''' <summary>
        ''' This fixed text differs from AdViewerMenu's, which lets the two expanded rows be told
        ''' apart in the grid. It ignores the state of every flag.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return "BrivaTix - Botonera "
        End Function
        ''' <summary>
        ''' Constructor del Objeto
        ''' </summary>
        ''' <param name="_viewerBotonera"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _viewerBotonera As EvneniaImgViewer_UC)
        End Sub
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibletsbAdViewer() As Boolean
            Get

                Return _visibletsbAdViewer

            End Get
            Set(ByVal value As Boolean)

                _visibletsbAdViewer = value

            End Set
        End Property

        ''' <summary>
        ''' Property names here start with either an upper-case or a lower-case letter. Visual Basic
        ''' matches identifiers regardless of case, so VB callers can use either form, while the
        ''' designer and the property grid work from the spelling as declared.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
       <DefaultValue(True)> _
        Public Property visibletsbCopy() As Boolean
            Get

                Return _visibletsbCopy

            End Get
            Set(ByVal value As Boolean)

                _visibletsbCopy = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
         Public Property visibletsbNaCombo() As Boolean
            Get

                Return _visibletsbNaCombo

            End Get
            Set(ByVal value As Boolean)

                _visibletsbNaCombo = value

            End Set
        End Property

        ''' <summary>
        ''' DefaultValue(False) matches the False initializer above. Setting this to True in the
        ''' designer writes a statement, and setting it back to False removes it. If the attribute
        ''' said True instead, a designer value of True would be left out and the object would come
        ''' back False when the form loads.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(False)> _
         Public Property visibletsbNaNomImgCombo() As Boolean
            Get

                Return _visibletsbNaNomImgCombo

            End Get
            Set(ByVal value As Boolean)

                _visibletsbNaNomImgCombo = value

            End Set
        End Property

        ''' <summary>
        ''' The four navigation flags are stored separately, so any subset of visibletsbNavPrimera,
        ''' visibletsbNavAnterior, visibletsbNavSiguiente and visibletsbNavUltima can be shown.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
         <DefaultValue(True)> _
        Public Property visibletsbNavPrimera() As Boolean
            Get

                Return _visibletsbNavPrimera

            End Get
            Set(ByVal value As Boolean)

                _visibletsbNavPrimera = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property visibletsbNavAnterior() As Boolean
            Get

                Return _visibletsbNavAnterior

            End Get
            Set(ByVal value As Boolean)

                _visibletsbNavAnterior = value

            End Set
        End Property

        ''' <summary>
        ''' visibletsTifCbo, VisibletsbTifAnt and VisibletsbTifPost are declared far apart but
        ''' behave alike. Each is its own True-by-default switch with no link to the others.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property visibletsTifCbo() As Boolean
            Get

                Return _visibletsTifCbo

            End Get
            Set(ByVal value As Boolean)

                _visibletsTifCbo = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property visibletsbNavSiguiente() As Boolean
            Get

                Return _visibletsbNavSiguiente

            End Get
            Set(ByVal value As Boolean)

                _visibletsbNavSiguiente = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
         Public Property visibletsbNavUltima() As Boolean
            Get

                Return _visibletsbNavUltima

            End Get
            Set(ByVal value As Boolean)

                _visibletsbNavUltima = value

            End Set
        End Property


        ''' <summary>
        ''' This flag is separate from AdViewerMenu's VisibleMnuPrintPreview. Hiding the menu entry
        ''' leaves this flag True, because neither class refers to the other.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property visibletsbPrintPreview() As Boolean
            Get

                Return _visibletsbPrintPreview

            End Get
            Set(ByVal value As Boolean)

                _visibletsbPrintPreview = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property visibletsbPrint() As Boolean
            Get

                Return _visibletsbPrint

            End Get
            Set(ByVal value As Boolean)

                _visibletsbPrint = value

            End Set
        End Property

        ''' <summary>
        ''' Zoom-in and zoom-out are separate switches; turning one off does not affect the other.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property visibletsbZoomIn() As Boolean
            Get

                Return _visibletsbZoomIn

            End Get
            Set(ByVal value As Boolean)

                _visibletsbZoomIn = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property visibletsbZoomOut() As Boolean
            Get

                Return _visibletsbZoomOut

            End Get
            Set(ByVal value As Boolean)

                _visibletsbZoomOut = value

            End Set
        End Property

        ''' <summary>
        ''' This is the only zoom flag that starts False, with a matching DefaultValue(False).
        ''' AdViewerMenu's VisibleMnuViewZoomWindow starts True, so on new objects the two classes
        ''' hold opposite values for the same-named item.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(False)> _
        Public Property visibletsbZoomWindow() As Boolean
            Get

                Return _visibletsbZoomWindow

            End Get
            Set(ByVal value As Boolean)

                _visibletsbZoomWindow = value

            End Set
        End Property

        ''' <summary>
        ''' The five fit flags mirror the menu's fit entries, but there is no parent Fit flag here
        ''' as there is in AdViewerMenu. Hiding them all leaves no single flag that groups them.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property visibletsbFitBest() As Boolean
            Get

                Return _visibletsbFitBest

            End Get
            Set(ByVal value As Boolean)

                _visibletsbFitBest = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property visibletsbFitHeight() As Boolean
            Get

                Return _visibletsbFitHeight

            End Get
            Set(ByVal value As Boolean)

                _visibletsbFitHeight = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property visibletsbFitWidth() As Boolean
            Get

                Return _visibletsbFitWidth

            End Get
            Set(ByVal value As Boolean)

                _visibletsbFitWidth = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property visibletsbFitNormal() As Boolean
            Get

                Return _visibletsbFitNormal

            End Get
            Set(ByVal value As Boolean)

                _visibletsbFitNormal = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property visibletsbFitStretch() As Boolean
            Get

                Return _visibletsbFitStretch

            End Get
            Set(ByVal value As Boolean)

                _visibletsbFitStretch = value

            End Set
        End Property

        ''' <summary>
        ''' Horizontal and vertical flip flags are stored apart, and there is no flip-group flag in
        ''' this class to hide both at once.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property visibletsbFlipHorizontal() As Boolean
            Get

                Return _visibletsbFlipHorizontal

            End Get
            Set(ByVal value As Boolean)

                _visibletsbFlipHorizontal = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property visibletsbFlipVertical() As Boolean
            Get

                Return _visibletsbFlipVertical

            End Get
            Set(ByVal value As Boolean)

                _visibletsbFlipVertical = value

            End Set
        End Property

        ''' <summary>
        ''' Rotation buttons have one flag each, with no parent Rotate flag, unlike AdViewerMenu's
        ''' VisibleMnuImageRotate.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property visibletsbRotate90() As Boolean
            Get

                Return _visibletsbRotate90

            End Get
            Set(ByVal value As Boolean)

                _visibletsbRotate90 = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property visibletsbRotate180() As Boolean
            Get

                Return _visibletsbRotate180

            End Get
            Set(ByVal value As Boolean)

                _visibletsbRotate180 = value

            End Set
        End Property

        ''' <summary>
        ''' Callers and designer code must use the name visibletsbRotate1270 exactly as declared. It
        ''' is backed by _visibletsbRotate1270 and defaults to True like the 90 and 180 flags.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property visibletsbRotate1270() As Boolean
            Get

                Return _visibletsbRotate1270

            End Get
            Set(ByVal value As Boolean)

                _visibletsbRotate1270 = value

            End Set
        End Property

        ''' <summary>
        ''' The field initializer and DefaultValue both say True. Changing one without the other
        ''' would make the designer skip a value that differs at runtime.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibletsbTifAnt() As Boolean
            Get

                Return _visibletsbTifAnt

            End Get
            Set(ByVal value As Boolean)

                _visibletsbTifAnt = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibletsbTifPost() As Boolean
            Get

                Return _visibletsbTifPost

            End Get
            Set(ByVal value As Boolean)

                _visibletsbTifPost = value

            End Set
        End Property

        ''' <summary>
        ''' Redo and undo visibility are stored apart, and the class keeps no history, so showing
        ''' one without the other is allowed.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibletsbDoRedo() As Boolean
            Get

                Return _visibletsbDoRedo

            End Get
            Set(ByVal value As Boolean)

                _visibletsbDoRedo = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibletsbDoUndo() As Boolean
            Get

                Return _visibletsbDoUndo

            End Get
            Set(ByVal value As Boolean)

                _visibletsbDoUndo = value

            End Set
        End Property

        ''' <summary>
        ''' VisibleQ1 through VisibleQ4 follow the same get-and-store pattern, with a True
        ''' initializer and DefaultValue(True). Nothing in the class ties them to the other flags or
        ''' to each other.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleQ1() As Boolean
            Get

                Return _visibleQ1

            End Get
            Set(ByVal value As Boolean)

                _visibleQ1 = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleQ2() As Boolean
            Get

                Return _visibleQ2

            End Get
            Set(ByVal value As Boolean)

                _visibleQ2 = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleQ3() As Boolean
            Get

                Return _visibleQ3

            End Get
            Set(ByVal value As Boolean)

                _visibleQ3 = value

            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        <DefaultValue(True)> _
        Public Property VisibleQ4() As Boolean
            Get

                Return _visibleQ4

            End Get
            Set(ByVal value As Boolean)

                ' Like every setter here, this is a plain assignment, so reading VisibleQ4
                ' straight after setting it returns the same value.
                _visibleQ4 = value

            End Set
        End Property
    End Class
#End Region

End Namespace
