Imports System.ComponentModel
Imports Galvelor.Viewer.IEvneniaViewer
Namespace adviewer

    ''' <summary>
    ''' Parámetros de configuración del visor (proveedor de imagen, idioma, modos y opciones), que
    ''' CheckPublicProperties copia a Globals al cargar el control.
    ''' </summary>
    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class AdViewerParametros

        ''' <summary>
        ''' A property grid shows this fixed text as the collapsed value of the expandable node,
        ''' because ExpandableObjectConverter displays the object through its string conversion.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return "BrivaTix - Parametros "
        End Function

        ''' <summary>
        ''' The argument is not stored, so each property starts from its own initializer.
        ''' </summary>
        Public Sub New(ByVal _viewerParametros As EvneniaImgViewer_UC)
        End Sub

        ''' <summary>
        ''' DefaultValue only tells the designer which value counts as default, so that value is not
        ''' shown in bold and is not serialized. The starting value comes from the initializer, so
        ''' the two should name the same value.
        ''' </summary>
        <DefaultValue(GetType(ProviderAssembly), "EvneniaImgViewer_Net20")> _
        Public Property providerAssembly As ProviderAssembly = ProviderAssembly.EvneniaImgViewer_Net20
        <DefaultValue(GetType(ProviderType), "EvneniaImgHelper_Net20")> _
        Public Property providerType As ProviderType = ProviderType.EvneniaImgHelper_Net20
        <DefaultValue(GetType(Lang), "Castellano")> _
        Public Property lang As Lang = Lang.Castellano
        <DefaultValue(GetType(EvneniaImgFitMode), "BestFit")> _
        Public Property StartViewMode As EvneniaImgFitMode = EvneniaImgFitMode.BestFit
        <DefaultValue(GetType(eTipusMilloraTiff), "HQBicubic")> _
        Public Property TipusScaleToGray As eTipusMilloraTiff = eTipusMilloraTiff.Biv
        ''' <summary>
        ''' PbHeight and PbWidth start at 0, which matches their DefaultValue.
        ''' </summary>
        <DefaultValue(0)> Public Property PbHeight As Integer
        <DefaultValue(0)> Public Property PbWidth As Integer
        ''' <summary>
        ''' StatusStripBar, KeepZoom, CheckResolution and BuscarMultiTiff are the only Boolean
        ''' properties that start True. The other Boolean properties start False.
        ''' </summary>
        <DefaultValue(True)> Public Property StatusStripBar As Boolean = True
        <DefaultValue(True)> Public Property KeepZoom As Boolean = True
        <DefaultValue(False)> Public Property KeepCrop As Boolean
        <DefaultValue(False)> Public Property KeepViewMode As Boolean
        <DefaultValue(False)> Public Property KeepFlipMode As Boolean
        <DefaultValue(False)> Public Property KeepRotateMode As Boolean
        <DefaultValue(False)> Public Property PropagarPlugin As Boolean
        <DefaultValue(False)> Public Property ShowVersionList As Boolean
        <DefaultValue(False)> Public Property ShowfrmZoom As Boolean
        <DefaultValue(False)> Public Property ShowColorShapeCrop As Boolean
        <DefaultValue(False)> Public Property InteractModePan As Boolean
        <DefaultValue(False)> Public Property takeZoom As Boolean
        <DefaultValue(False)> Public Property AllowZommWindow As Boolean
        <DefaultValue(False)> Public Property TakeMouseZoom As Boolean
        <DefaultValue(True)> Public Property CheckResolution As Boolean = True
        <DefaultValue(True)> Public Property BuscarMultiTiff As Boolean = True
        <DefaultValue(False)> Public Property TractarImgBNenImpresion As Boolean
        <DefaultValue(False)> Public Property ResetMemoryFit As Boolean
        <DefaultValue(False)> Public Property EscalarImg As Boolean
        <DefaultValue(False)> Public Property DoDragDropImg As Boolean

    End Class

End Namespace
