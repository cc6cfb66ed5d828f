' Holds the viewer's display settings as an ItemBase. Its setters announce changes through
' NotifyChange with a name string, so listeners can tell which setting moved. Most setters compare
' first and notify only on a real change, so assigning the current value raises nothing.
' MarcarNodeSeleccionat, MostrarMarcaAiguaEnVisualitzacio, OmplirValorsPerDefecteEnLoad and
' MostrarAjudaEpigrafEnArbre store the value without notifying anyone. All defaults come from the
' field initialisers, because the constructor only passes the parent on.
Imports Galvelor.alviLia.Visor.Base

Public Class Propietats
    Inherits ItemBase
    ''' <summary>
    ''' The menu, toolbar texts and tooltips start shown.
    ''' </summary>
    Private _mostrarMenu As Boolean = True
    Private _mostrarTextosToolbar As Boolean = True
    Private _mostrarTooltips As Boolean = True

    ''' <summary>
    ''' These two fields have no initialiser, so the calculator and its operations start hidden
    ''' (False).
    ''' </summary>
    Private _mostrarCalculadora As Boolean
    Private _mostrarOperacionsCalculadora As Boolean
    ''' <summary>
    ''' The decimal increment/decrement and trailing-decimal removal options start shown.
    ''' </summary>
    Private _mostrarIncDecDecimals As Boolean = True
    Private _mostrarEliminarDecimalsNoSignificatius As Boolean = True

    ''' <summary>
    ''' The split starts in horizontal orientation.
    ''' </summary>
    Private _orientacioSplit As Aplicacion.eOrientacioSplit = Aplicacion.eOrientacioSplit.Horitzontal
    ''' <summary>
    ''' Marking of empty fields, the selected node and wrong values all start switched on.
    ''' </summary>
    Private _marcarCampsBuits As Boolean = True
    Private _marcarNodeSeleccionat As Boolean = True
    Private _marcarValorsIncorrectes As Boolean = True
    ''' <summary>
    ''' This False default is not pushed to MiroRen.Camp.EliminarDecimalsNoSignificatius. That
    ''' shared flag is only written when the setter changes the value.
    ''' </summary>
    Private _eliminarDecimalsNoSignificatius As Boolean = False

    Private _numDecimalsVisu As Integer = 5

    Private _midaFontControl As Integer = 14

    ''' <summary>
    ''' The watermark is shown in the on-screen view by default.
    ''' </summary>
    Private _mostrarMarcaAiguaEnVisualitzacio As Boolean = True

    Private _omplirValorsPerDefecteEnLoad As Boolean = False

    Private _mostrarAjudaEpigrafEnArbre As Boolean = True

    Public Property MostrarTextosToolbar() As Boolean
        Get
            Return _mostrarTextosToolbar
        End Get
        Set(ByVal value As Boolean)
            ' The notifying setters all follow this pattern. The field is updated before
            ' NotifyChange, so a handler that reads the property back already sees the new value.
            If _mostrarTextosToolbar <> value Then
                _mostrarTextosToolbar = value
                MyBase.NotifyChange("MostrarTextosToolbar")
            End If
        End Set
    End Property

    Public Property MostrarTooltips() As Boolean
        Get
            Return _mostrarTooltips
        End Get
        Set(ByVal value As Boolean)
            If _mostrarTooltips <> value Then
                _mostrarTooltips = value
                MyBase.NotifyChange("MostrarTooltips")
            End If
        End Set
    End Property

    Public Property OrientacioSplit() As Aplicacion.eOrientacioSplit
        Get
            Return _orientacioSplit
        End Get
        Set(ByVal value As Aplicacion.eOrientacioSplit)
            ' Enum values compare by their underlying numbers, so assigning Horitzontal on a fresh
            ' instance raises nothing.
            If _orientacioSplit <> value Then
                _orientacioSplit = value
                MyBase.NotifyChange("OrientacioSplit")
            End If
        End Set
    End Property

    Public Property MostrarMenu() As Boolean
        Get
            Return _mostrarMenu
        End Get
        Set(ByVal value As Boolean)
            If _mostrarMenu <> value Then
                _mostrarMenu = value
                MyBase.NotifyChange("MostrarMenu")
            End If
        End Set
    End Property

    Public Property MostrarCalculadora() As Boolean
        Get
            Return _mostrarCalculadora
        End Get
        Set(ByVal value As Boolean)
            If _mostrarCalculadora <> value Then
                _mostrarCalculadora = value
                MyBase.NotifyChange("MostrarCalculadora")
            End If
        End Set
    End Property

    Public Property MostrarOperacionsCalculadora() As Boolean
        Get
            Return _mostrarOperacionsCalculadora
        End Get
        Set(ByVal value As Boolean)
            If _mostrarOperacionsCalculadora <> value Then
                _mostrarOperacionsCalculadora = value
                MyBase.NotifyChange("MostrarOperacionsCalculadora")
            End If
        End Set
    End Property

    Public Property MostrarIncDecDecimals() As Boolean
        Get
            Return _mostrarIncDecDecimals
        End Get
        Set(ByVal value As Boolean)
            If _mostrarIncDecDecimals <> value Then
                _mostrarIncDecDecimals = value
                MyBase.NotifyChange("MostrarIncDecDecimals")
            End If
        End Set
    End Property

    Public Property MostrarEliminarDecimalsNoSignificatius() As Boolean
        Get
            Return _mostrarEliminarDecimalsNoSignificatius
        End Get
        Set(ByVal value As Boolean)
            If _mostrarEliminarDecimalsNoSignificatius <> value Then
                _mostrarEliminarDecimalsNoSignificatius = value
                MyBase.NotifyChange("MostrarEliminarDecimalsNoSignificatius")
            End If
        End Set
    End Property

    Public Property MarcarCampsBuits() As Boolean
        Get
            Return _marcarCampsBuits
        End Get
        Set(ByVal value As Boolean)
            If _marcarCampsBuits <> value Then
                _marcarCampsBuits = value
                MyBase.NotifyChange("MarcarCampsBuit")
            End If
        End Set
    End Property

    Public Property MarcarValorsIncorrectes() As Boolean
        Get
            Return _marcarValorsIncorrectes
        End Get
        Set(ByVal value As Boolean)
            If _marcarValorsIncorrectes <> value Then
                _marcarValorsIncorrectes = value
                MyBase.NotifyChange("MarcarValorsIncorrectes")
            End If
        End Set
    End Property
    Public Property EliminarDecimalsNosignificatius() As Boolean
        Get
            Return _eliminarDecimalsNoSignificatius
        End Get
        Set(ByVal value As Boolean)
            ' Because of this comparison, a fresh instance can push False to MiroRen.Camp only by
            ' being set to True and then back to False.
            If _eliminarDecimalsNoSignificatius <> value Then
                _eliminarDecimalsNoSignificatius = value
                ' Written through the type MiroRen.Camp, so the setting is shared beyond this
                ' instance. It is only written when this instance's own value changes.
                MiroRen.Camp.EliminarDecimalsNoSignificatius = value
                ' The shared flag is written before listeners are notified, so their handlers
                ' already see MiroRen.Camp updated.
                MyBase.NotifyChange("EliminarDecimalsNoSignificatius")
            End If
        End Set
    End Property

    Public Property MarcarNodeSeleccionat() As Boolean
        Get
            Return _marcarNodeSeleccionat
        End Get
        Set(ByVal value As Boolean)
            _marcarNodeSeleccionat = value
        End Set
    End Property

    ''' <summary>
    ''' Obte i estableix el número de decimals que es mostrara, per defecte 5
    ''' </summary>
    Public Property NumDecimalsVisu() As Integer
        Get
            Return _numDecimalsVisu
        End Get
        Set(ByVal value As Integer)
            ' Any integer is accepted, including zero or a negative number. Setting 5 on a fresh
            ' instance raises nothing because it equals the default.
            If _numDecimalsVisu <> value Then
                _numDecimalsVisu = value
                MyBase.NotifyChange("NumDecimalsVisu")
            End If
        End Set
    End Property

    'Mida de font per als controls
    Public Property MidaFontControl() As Integer
        Get
            Return _midaFontControl
        End Get
        Set(ByVal value As Integer)
            ' No bounds are applied here either; setting 14 on a fresh instance is silent because
            ' 14 is the default.
            If _midaFontControl <> value Then
                _midaFontControl = value
                MyBase.NotifyChange("MidaFontControl")
            End If
        End Set
    End Property

    Public Property MostrarMarcaAiguaEnVisualitzacio() As Boolean
        Get
            Return _mostrarMarcaAiguaEnVisualitzacio
        End Get
        Set(ByVal value As Boolean)
            _mostrarMarcaAiguaEnVisualitzacio = value
        End Set
    End Property

    Public Property OmplirValorsPerDefecteEnLoad() As Boolean
        Get
            Return _omplirValorsPerDefecteEnLoad
        End Get
        Set(ByVal value As Boolean)
            _omplirValorsPerDefecteEnLoad = value
        End Set
    End Property


    Public Property MostrarAjudaEpigrafEnArbre() As Boolean
        Get
            Return _mostrarAjudaEpigrafEnArbre
        End Get
        Set(ByVal value As Boolean)
            _mostrarAjudaEpigrafEnArbre = value
        End Set
    End Property


    Public Sub New(ByVal parent As Object)
        MyBase.New(parent)
    End Sub
End Class
