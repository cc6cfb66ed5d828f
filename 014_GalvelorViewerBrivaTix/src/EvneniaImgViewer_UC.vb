Option Explicit On
Option Strict On

Imports System.Collections.Generic
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports Galvelor.Viewer.LorvaLio
Imports Microsoft.Win32
Imports System.Security.Permissions
Imports Galvelor.Viewer.IHost
Imports adviewer = Galvelor.Viewer.BrivaTix.adviewer
Imports Galvelor.Viewer.IPlugIns
Imports Galvelor.Viewer.IEvneniaViewer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class EvneniaImgViewer_UC
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Dim at class level declares Private fields. These keep their default values (empty Point and
    ''' Rectangle, 0, False, Nothing) until assigned.
    ''' </summary>
    Dim _DragStart As System.Drawing.Point
    Dim _DragEnded As System.Drawing.Point
    Dim _Zrect As Rectangle
    Dim glob As Globals

    'Variables per el tema de la carrega d'imatges.
    Private _TotalImgCount As Integer

    ''' <summary>
    ''' An enum field starts at the member whose value is 0 until assigned.
    ''' </summary>
    Private TmpViewMode As IEvneniaViewer.EvneniaImgFitMode

    Private _FloatCrop As FloatCropZone

    Private _MarcarZonas As MarcarZonas

    ' Galvelor Viewer
    ' Gestió de elements del menú
    Private _parametros As adviewer.AdViewerParametros
    Private _menu As adviewer.AdViewerMenu
    Private _botonera As adviewer.AdViewerBotonera
    Private _thumbnail As adviewer.AdViewerThumbnail

    ' Integració amb l'aplicació anfitrió (host)
    Private _host As IHost.Host

    ' Vector dels diferents Plugins carregats en el visor
    Private _plugins() As IPlugIns.PluginServices.AvailablePlugin

    ''' <summary>
    ''' These three interface references are Nothing until assigned, so a call through any of them
    ''' before that throws NullReferenceException.
    ''' </summary>
    Private _helper As IEvneniaViewer.IEvneniaImgHelper
    Private _mgr As IEvneniaViewer.IEvneniaImgManager
    Private _vwr As IEvneniaViewer.IEvneniaImgViewer

    'Frm flotant de historial

    'Frm flotant del zoom

    ''' <summary>
    ''' The array is Nothing, not empty, until assigned. Length or For Each on it before then
    ''' throws.
    ''' </summary>
    Private sArrStringLoad() As String

    'Controla que s'ha fet bé el zoom inicial

    'variable per acutar amb CTRL + Z

    'variable per la tractaxio de la imatge si ve un tiff
    Private _TMilloraTiff As eTipusMilloraTiff
    Private _OldTMilloraTiff As eTipusMilloraTiff

    'Nom de la imatge que estem tractant
    Private _nombreImg As String

    'saber si el pbImage esta fent paint
    Private _PbimageOnPaint As Boolean

    'Conrol del moviment del ratoli
    Dim oldX As Integer
    Dim oldY As Integer

    'Fatcor de reducció inicial per no descarrecar memòria
    'Factor de reducció inicial per dialogars amb la resolució que li arriba,
    'en funció d'aquest valor es reduira amb la resolución inicial.
    Private FactorResolucionINI As Double
    'Factor de reducció que escollira l'usuari en el zoom.
    Private FactorResolucionParcal As Double
    'Amplada i alçada de la imatge original(vindra de datos)
    Private ImgIniWidth As Int32
    ''' <summary>
    ''' Both dimensions start at 0 until assigned. Integer division by either of them would throw
    ''' DivideByZeroException.
    ''' </summary>
    Private ImgIniHeight As Int32

    'Imatge per dimensionar,per camvi de pagina,al anar endarrera o endevant.
    Private imaOriginalDimensionar As System.Drawing.Image
    'Contador general per la variable timerFactorZoom.Que controla final.

    'Variable per controlar que en 1 cas doni value menor que 0 al angulo del 
    'rectangle a imprimir.Cas especial i puntual que no s'havia detectat.
    'La explicació la tenim en el botó de imprimir.

    'Variable que ens controla que es vol en la impresió quin diaLeg llançar.
    '1-->PrinPreviewDialog,0--> Printdocument.

    ''' <summary>
    ''' The preview dialog is also WithEvents, so replacing the instance rebinds its handlers the
    ''' same way the print document does.
    ''' </summary>
    Private WithEvents ppdViewer As System.Windows.Forms.PrintPreviewDialog

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose call. When disposing is False, other
        ' managed objects may already be finalized and must not be touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs even when components is Nothing, so the control's window handle is
        ' always released.
        MyBase.Dispose(disposing)
    End Sub

End Class
