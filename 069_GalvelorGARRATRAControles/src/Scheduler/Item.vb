' Models one scheduler item: its name, tooltip, image, start time, duration, percentage, parent
' and child links, and a fixed 62×62 frame. GestorItems reads the links, Nivel and Orden to group
' and sort items. RecalculaNivel keeps the child lists in step with ItemsPadre and sets each
' item's depth, and DameNombreParaOrdenar combines Nivel, Orden and Nombre into a sortable key.
' Drawing code positions the frame through MarcoItem_X and MarcoItem_Y, and takes the image area
' and connector points from it.
Imports System.Drawing
Imports System.Collections.Generic

Namespace Scheduler
Public Class Item
    ''' <summary>
    ''' Stays 0 until GestorItems.RecalculaOrdenes assigns a sequence number.
    ''' </summary>
    Private _orden As Integer = 0
    Public Property Nombre() As String
        Get
            Return _nombre
        End Get
        Set(ByVal value As String)
            _nombre = value
        End Set
    End Property
    Public Property ToolTip() As String
        Get
            Return _tooltip
        End Get
        Set(ByVal value As String)
            _tooltip = value
        End Set
    End Property
    Public Property ToolTipIcon() As ToolTipIcon
        Get
            Return _toolTipIcon
        End Get
        Set(ByVal value As ToolTipIcon)
            _toolTipIcon = value
        End Set
    End Property

    Public Property ItemsPadre() As List(Of Item)
        Get
            Return _itemsPadre
        End Get
        Set(ByVal value As List(Of Item))
            _itemsPadre = value
        End Set
    End Property

    Public Property Fila() As DataRow
        Get
            Return _fila
        End Get
        Set(ByVal value As DataRow)
            _fila = value
        End Set
    End Property

    Private _nombre As String = ""
    Private _tooltip As String = ""
    Private _toolTipIcon As ToolTipIcon = ToolTipIcon.None
    ''' <summary>
    ''' Defaults to the moment the item is created.
    ''' </summary>
    Private _inicio As DateTime = Now
    Private _duracionHoras As Decimal = 0

    Private _itemsPadre As List(Of Item) = Nothing
    Private _itemsHijos As List(Of Item)


    Private _porcentaje As Decimal

    Public Property Imagen() As Bitmap
        Get
            Return _bitmap
        End Get
        Set(ByVal value As Bitmap)
            _bitmap = value
        End Set
    End Property

    Friend ReadOnly Property MarcoImagen() As Rectangle
        Get
            ' Insets the image 4 px from the frame's top-left corner, and 4 + 54 + 4 fills the 62
            ' px frame.
            Return New Rectangle(_marcoItem.X + 4, _marcoItem.Y + 4, AlturaImagen, AnchoImagen)
        End Get
    End Property

    Public Property Seleccionado() As Boolean
        Get
            Return _estaSeleccionado
        End Get
        Set(ByVal value As Boolean)

            _estaSeleccionado = value

        End Set
    End Property

    Public Property Porcentaje() As Decimal
        Get
            Return _porcentaje
        End Get
        Set(ByVal value As Decimal)

            _porcentaje = value

        End Set
    End Property
    Public Property DuracionHoras() As Decimal
        Get
            Return _duracionHoras
        End Get
        Set(ByVal value As Decimal)

            _duracionHoras = value
        End Set
    End Property

    Public Property Inicio() As DateTime
        Get
            Return _inicio
        End Get
        Set(ByVal value As DateTime)
            _inicio = value

        End Set
    End Property

    Private _nivel As Integer = 0
    Public Sub Limpiar()
        ' Empties this item's own link lists only; the other items still list it.
        ItemsPadre.Clear()
        ItemsHijo.Clear()
    End Sub
    Friend Function DameNombreParaOrdenar() As String
        ' The zero-padding makes string order match numeric order for values 0 to 999. Example:
        ' Nivel 2, Orden 7 and Nombre "Corte" give "002007Corte".
        Return Format(Nivel, "000") + Format(Orden, "000") + Nombre
    End Function

    Private _fila As DataRow = Nothing
    Private _bitmap As Bitmap = Nothing

    Private _estaSeleccionado As Boolean = False

    Friend Const KAlturaItem As Integer = 62
    Friend Const KAnchoItem As Integer = 62
    Private Const AnchoImagen As Integer = 54
    Private Const AlturaImagen As Integer = 54


    Friend Sub EstablecerToolTip(ByVal ctl As Control, ByVal tl As ToolTip)
        ' With no tooltip text, the name is shown as the text without a title. Otherwise the text
        ' is shown and the name becomes the title.
        If Me.ToolTip = "" Then
            tl.SetToolTip(ctl, Me.Nombre)
            tl.ToolTipTitle = ""
        Else
            tl.SetToolTip(ctl, Me.ToolTip)
            tl.ToolTipTitle = Me.Nombre
        End If
        ' Title and icon are properties of the shared ToolTip component, so they apply to whatever
        ' it shows next.
        tl.ToolTipIcon = Me.ToolTipIcon
    End Sub

    ''' <summary>
    ''' Recurses through the parents before reading their levels, so the recursion ends only if the
    ''' parent links form no cycle.
    ''' </summary>
    Friend Sub RecalculaNivel()
        If Me.ItemsPadre.Count = 0 Then
            Nivel = 0
        Else
            For Each it As Item In ItemsPadre
                it.RecalculaNivel()
                ' Registers this item as a child of each parent, keeping ItemsHijo consistent with
                ' ItemsPadre.
                If Not it.ItemsHijo.Contains(Me) Then
                    it.ItemsHijo.Add(Me)
                End If
            Next
            Nivel = 0
            For Each p As Item In Me.ItemsPadre
                If p.Nivel > Nivel Then Nivel = p.Nivel
            Next
            ' The level is one more than the deepest parent's. Example: parents at levels 0 and 2
            ' give 3.
            Nivel = Nivel + 1
        End If
    End Sub

    Friend Property Orden() As Integer
        Get
            Return _orden
        End Get
        Set(ByVal value As Integer)
            _orden = value
        End Set
    End Property
    Friend Property Nivel() As Integer
        Get
            Return _nivel
        End Get
        Set(ByVal value As Integer)
            _nivel = value
        End Set
    End Property

    Friend ReadOnly Property ItemsHijo() As List(Of Item)
        Get
            Return _itemsHijos
        End Get
    End Property

    Public Sub New()
        ' Both link lists start empty, so Limpiar and the level and order code can use them
        ' without null checks.
        _itemsHijos = New List(Of Item)
        _itemsPadre = New List(Of Item)

        _marcoItem = New Rectangle(0, 0, KAlturaItem, KAnchoItem)

    End Sub

    Private _marcoItem As Rectangle
    Friend ReadOnly Property MarcoItem() As Rectangle
        Get
            Return _marcoItem
        End Get
    End Property
    ''' <summary>
    ''' Rectangle is a structure, so changing MarcoItem's returned copy would not move the frame;
    ''' these setters change the field itself.
    ''' </summary>
    Friend Property MarcoItem_X() As Integer
        Get
            Return _marcoItem.X
        End Get
        Set(ByVal value As Integer)
            _marcoItem.X = value
        End Set
    End Property
    Friend Property MarcoItem_Y() As Integer
        Get
            Return _marcoItem.Y
        End Get
        Set(ByVal value As Integer)
            _marcoItem.Y = value
        End Set
    End Property


    Friend ReadOnly Property PuntoDerecho() As Point
        Get
            ' Middle of the right edge, with integer halving. Example: a frame at X=100, Y=20 with
            ' height 62 gives (162, 51); PuntoIzquierdo gives (100, 51).
            Return New Point(MarcoItem.Right, MarcoItem_Y + MarcoItem.Height \ 2)
        End Get
    End Property
    Friend ReadOnly Property PuntoIzquierdo() As Point
        Get
            Return New Point(MarcoItem_X, MarcoItem_Y + MarcoItem.Height \ 2)
        End Get
    End Property

End Class
End Namespace
