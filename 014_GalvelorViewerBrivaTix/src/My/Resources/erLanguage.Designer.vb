Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class erLanguage
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Galvelor.Viewer.BrivaTix.erLanguage", GetType(erLanguage).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property errortscboSelImgCaption() As String
            Get
                Return ResourceManager.GetString("errortscboSelImgCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property errortscboSelImgText() As String
            Get
                Return ResourceManager.GetString("errortscboSelImgText", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuEdit() As String
            Get
                Return ResourceManager.GetString("mnuEdit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuEditCopy() As String
            Get
                Return ResourceManager.GetString("mnuEditCopy", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuEditCrop() As String
            Get
                Return ResourceManager.GetString("mnuEditCrop", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuEditNone() As String
            Get
                Return ResourceManager.GetString("mnuEditNone", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuEditPan() As String
            Get
                Return ResourceManager.GetString("mnuEditPan", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuExit() As String
            Get
                Return ResourceManager.GetString("mnuExit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuFile() As String
            Get
                Return ResourceManager.GetString("mnuFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuFileOpen() As String
            Get
                Return ResourceManager.GetString("mnuFileOpen", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuFilePrint() As String
            Get
                Return ResourceManager.GetString("mnuFilePrint", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuImage() As String
            Get
                Return ResourceManager.GetString("mnuImage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuImageFit() As String
            Get
                Return ResourceManager.GetString("mnuImageFit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuImageFitBest() As String
            Get
                Return ResourceManager.GetString("mnuImageFitBest", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuImageFitHeight() As String
            Get
                Return ResourceManager.GetString("mnuImageFitHeight", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuImageFitNormal() As String
            Get
                Return ResourceManager.GetString("mnuImageFitNormal", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuImageFitStretch() As String
            Get
                Return ResourceManager.GetString("mnuImageFitStretch", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuImageFitWidth() As String
            Get
                Return ResourceManager.GetString("mnuImageFitWidth", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuImageFlip() As String
            Get
                Return ResourceManager.GetString("mnuImageFlip", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuImageFlipHz() As String
            Get
                Return ResourceManager.GetString("mnuImageFlipHz", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuImageFlipVt() As String
            Get
                Return ResourceManager.GetString("mnuImageFlipVt", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuImageKeepFit() As String
            Get
                Return ResourceManager.GetString("mnuImageKeepFit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuImageKeepFlip() As String
            Get
                Return ResourceManager.GetString("mnuImageKeepFlip", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuImageKeepRotation() As String
            Get
                Return ResourceManager.GetString("mnuImageKeepRotation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuImageRotate() As String
            Get
                Return ResourceManager.GetString("mnuImageRotate", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuImageRotate180() As String
            Get
                Return ResourceManager.GetString("mnuImageRotate180", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuImageRotate270() As String
            Get
                Return ResourceManager.GetString("mnuImageRotate270", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuImageRotate90() As String
            Get
                Return ResourceManager.GetString("mnuImageRotate90", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuPlugins() As String
            Get
                Return ResourceManager.GetString("mnuPlugins", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuPrintnotPreview() As String
            Get
                Return ResourceManager.GetString("mnuPrintnotPreview", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuPrintPreview() As String
            Get
                Return ResourceManager.GetString("mnuPrintPreview", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuView() As String
            Get
                Return ResourceManager.GetString("mnuView", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuViewKeepSelection() As String
            Get
                Return ResourceManager.GetString("mnuViewKeepSelection", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuViewKeepZoom() As String
            Get
                Return ResourceManager.GetString("mnuViewKeepZoom", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuViewZoomIn() As String
            Get
                Return ResourceManager.GetString("mnuViewZoomIn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuViewZoomMode() As String
            Get
                Return ResourceManager.GetString("mnuViewZoomMode", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuViewZoomOut() As String
            Get
                Return ResourceManager.GetString("mnuViewZoomOut", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuViewZoomWindow() As String
            Get
                Return ResourceManager.GetString("mnuViewZoomWindow", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuwHistory() As String
            Get
                Return ResourceManager.GetString("mnuwHistory", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property mnuwindow() As String
            Get
                Return ResourceManager.GetString("mnuwindow", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbAnterior() As String
            Get
                Return ResourceManager.GetString("tsbAnterior", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbBest() As String
            Get
                Return ResourceManager.GetString("tsbBest", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbCopy() As String
            Get
                Return ResourceManager.GetString("tsbCopy", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbHeight() As String
            Get
                Return ResourceManager.GetString("tsbHeight", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbHistDel() As String
            Get
                Return ResourceManager.GetString("tsbHistDel", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbHistFirst() As String
            Get
                Return ResourceManager.GetString("tsbHistFirst", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbHistLast() As String
            Get
                Return ResourceManager.GetString("tsbHistLast", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbHistNext() As String
            Get
                Return ResourceManager.GetString("tsbHistNext", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbHistPrev() As String
            Get
                Return ResourceManager.GetString("tsbHistPrev", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbHorizontal() As String
            Get
                Return ResourceManager.GetString("tsbHorizontal", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbNormal() As String
            Get
                Return ResourceManager.GetString("tsbNormal", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbPrimera() As String
            Get
                Return ResourceManager.GetString("tsbPrimera", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbPrint() As String
            Get
                Return ResourceManager.GetString("tsbPrint", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbPrintPreview() As String
            Get
                Return ResourceManager.GetString("tsbPrintPreview", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbReDo() As String
            Get
                Return ResourceManager.GetString("tsbReDo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbRotate1270() As String
            Get
                Return ResourceManager.GetString("tsbRotate1270", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbRotate180() As String
            Get
                Return ResourceManager.GetString("tsbRotate180", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbRotate90() As String
            Get
                Return ResourceManager.GetString("tsbRotate90", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbSiguiente() As String
            Get
                Return ResourceManager.GetString("tsbSiguiente", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbStretch() As String
            Get
                Return ResourceManager.GetString("tsbStretch", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbThumbnailMostrar() As String
            Get
                Return ResourceManager.GetString("tsbThumbnailMostrar", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbThumbnailOcultar() As String
            Get
                Return ResourceManager.GetString("tsbThumbnailOcultar", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbTifAnt() As String
            Get
                Return ResourceManager.GetString("tsbTifAnt", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbTifPost() As String
            Get
                Return ResourceManager.GetString("tsbTifPost", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbUltima() As String
            Get
                Return ResourceManager.GetString("tsbUltima", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbUndo() As String
            Get
                Return ResourceManager.GetString("tsbUndo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbVersionAnt() As String
            Get
                Return ResourceManager.GetString("tsbVersionAnt", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbVersionPost() As String
            Get
                Return ResourceManager.GetString("tsbVersionPost", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbVertical() As String
            Get
                Return ResourceManager.GetString("tsbVertical", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbWidth() As String
            Get
                Return ResourceManager.GetString("tsbWidth", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbZoomIn() As String
            Get
                Return ResourceManager.GetString("tsbZoomIn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbZoomOut() As String
            Get
                Return ResourceManager.GetString("tsbZoomOut", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbZoomQ1() As String
            Get
                Return ResourceManager.GetString("tsbZoomQ1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbZoomQ2() As String
            Get
                Return ResourceManager.GetString("tsbZoomQ2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbZoomQ3() As String
            Get
                Return ResourceManager.GetString("tsbZoomQ3", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbZoomQ4() As String
            Get
                Return ResourceManager.GetString("tsbZoomQ4", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tsbZoomWindow() As String
            Get
                Return ResourceManager.GetString("tsbZoomWindow", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tscboNumTh() As String
            Get
                Return ResourceManager.GetString("tscboNumTh", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property tscboSelNomImg() As String
            Get
                Return ResourceManager.GetString("tscboSelNomImg", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
