' Declares enums for crop-rectangle zones, floating-crop state and pen styles, plus a settings
' class that groups thumbnail options for the viewer control. The settings class is plain storage:
' each property reads and writes its own backing field with no validation or side effects. An
' expandable type converter lets the Windows Forms property grid show all of these options as one
' nested, editable node, whose collapsed text comes from ToString.
Option Strict On
Option Explicit On
Imports System.Drawing.Drawing2D

''' <summary>
''' Explicit values 0 to 5 pin each zone to a fixed integer, so code that stores or compares zones
''' as numbers keeps working if members are reordered; 0 is also what an unassigned variable of this
''' type holds.
''' </summary>
Public Enum zonaDelRectangleCrop
    Fora = 0
    Dins = 1
    Adalt = 2
    Dreta = 3
    Abaix = 4
    Esquerre = 5
End Enum

''' <summary>
''' Values are implicit and start at 0, so Empty is the value a new field of this type holds before
''' anything sets it.
''' </summary>
Public Enum StateFloatCrop
    Empty
    TwoPoints
    FourPoints
End Enum

''' <summary>
''' These values equal the Win32 GDI PS_ pen style constants of the same names.
''' </summary>
Public Enum PenStyles
    PS_SOLID = 0
    PS_DASH = 1
    PS_DOT = 2
    PS_DASHDOT = 3
    PS_DASHDOTDOT = 4
End Enum

Namespace adviewer

''' <summary>
''' ExpandableObjectConverter makes the property grid list this object's public properties as child
''' rows instead of one uneditable value.
''' </summary>
<System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
Public Class AdViewerThumbnail

    ''' <summary>
    ''' The property grid shows this text beside the collapsed node.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return " BrivaTix - Thumbnail "
    End Function

    Private _Thumbnail As EvneniaImgViewer_UC

    Public Sub New(ByVal _Thumbnail As EvneniaImgViewer_UC)

    End Sub
    Private _colorIsSelected As Color = Color.White
    ''' <summary>
    ''' Visible tells the forms designer to write this property's value into generated code, so
    ''' changes made at design time are kept.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility( _
   System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Property colorIsSelected() As Color
        Get
            Return _colorIsSelected
        End Get
        Set(ByVal value As Color)
            _colorIsSelected = value
        End Set
    End Property


    Private _colorIsfocused As Color = Color.DarkBlue
    <System.ComponentModel.DesignerSerializationVisibility( _
   System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Property ColorIsFocused() As Color
        Get
            Return _colorIsfocused
        End Get
        Set(ByVal value As Color)
            _colorIsfocused = value
        End Set
    End Property

    Private _ThumbnailEnabled As Boolean = True
    <System.ComponentModel.DesignerSerializationVisibility( _
   System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Property ThumbnailEnabled() As Boolean
        Get
            Return _ThumbnailEnabled
        End Get
        Set(ByVal value As Boolean)
            _ThumbnailEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores any integer unchecked, including zero or negative, so code that lays out
    ''' columns from this value sees whatever was set.
    ''' </summary>
    Private _numColumnas As Integer = 1
    <System.ComponentModel.DesignerSerializationVisibility( _
   System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Property NumColumnas() As Integer
        Get
            Return _numColumnas
        End Get
        Set(ByVal value As Integer)
            _numColumnas = value
        End Set
    End Property

    Private _visibleComboNumTh As Boolean = True
    <System.ComponentModel.DesignerSerializationVisibility( _
   System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Property visibleComboNumTh() As Boolean
        Get
            Return _visibleComboNumTh
        End Get
        Set(ByVal value As Boolean)
            _visibleComboNumTh = value
        End Set
    End Property

    ''' <summary>
    ''' Width and height are stored separately and unchecked, and both start at 16.
    ''' </summary>
    Private _ThSizeWidth As Integer = 16
    <System.ComponentModel.DesignerSerializationVisibility( _
   System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Property ThSizeWidth() As Integer
        Get
            Return _ThSizeWidth
        End Get
        Set(ByVal value As Integer)
            _ThSizeWidth = value
        End Set
    End Property

    Private _ThSizeHeight As Integer = 16
    <System.ComponentModel.DesignerSerializationVisibility( _
   System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Property ThSizeHeight() As Integer
        Get
            Return _ThSizeHeight
        End Get
        Set(ByVal value As Integer)
            _ThSizeHeight = value
        End Set
    End Property

    Private _visibletsbThumbnail As Boolean = False
    ''' <summary>
    ''' DefaultValue(False) matches the field initializer, so the designer skips serializing this
    ''' property while it stays False. Changing one without the other makes the designer misjudge
    ''' which value is the default.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.DesignerSerializationVisibility( _
    System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Property VisibletsbThumbnail() As Boolean
        Get
            Return _visibletsbThumbnail
        End Get
        Set(ByVal value As Boolean)
            _visibletsbThumbnail = value
        End Set
    End Property

    Private _DragDropTH As Boolean = False
    ''' <summary>
    ''' This uses the same default pairing as VisibletsbThumbnail: the attribute and the initializer
    ''' must both stay False.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.DesignerSerializationVisibility( _
   System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Property DragDropTH() As Boolean
        Get
            Return _DragDropTH
        End Get
        Set(ByVal value As Boolean)
            _DragDropTH = value
        End Set

    End Property
End Class
End Namespace
