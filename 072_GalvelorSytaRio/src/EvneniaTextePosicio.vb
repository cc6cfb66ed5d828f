' Holds one piece of text to be placed on a page image: the string, its bounding box, a font kind
' and size, two flags and a rise value, all kept as plain properties over private fields. Clonar
' makes an independent copy, and Escalar resizes the pixel measures in place. TipoFuente only
' wraps the font enumeration.
Namespace Estructuras
Public Class TextoPosicion
    Private _text As String
    Private _rect As System.Drawing.Rectangle
    Private _fuenteTipo As TipoFuente.eTipofuente
    Private _fuenteTamano As Integer
    Private _textVisibe As Boolean
    Private _textEscribir As Boolean
    Private _textElevacion As Integer

    Public Property TextVisible As Boolean
        Get
            Return Me._textVisibe
        End Get
        Set(value As Boolean)
            Me._textVisibe = value
        End Set
    End Property

    Public Property textEscribir As Boolean
        Get
            Return Me._textEscribir
        End Get
        Set(value As Boolean)
            Me._textEscribir = value
        End Set
    End Property

    Public Property TextElevacion As Integer
        Get
            Return Me._textElevacion
        End Get
        Set(value As Integer)
            Me._textElevacion = value
        End Set
    End Property

    Public Property FuenteTipo As TipoFuente.eTipofuente
        Get
            Return Me._fuenteTipo
        End Get
        Set(value As TipoFuente.eTipofuente)
            Me._fuenteTipo = value
        End Set

    End Property

    Public Property FuenteTamano As Integer
        Get
            Return Me._fuenteTamano
        End Get
        Set(value As Integer)
            Me._fuenteTamano = value
        End Set
    End Property

    Public Property Text As String
        Get
            Return Me._text
        End Get
        Set(value As String)
            Me._text = value
        End Set
    End Property

    Public Property Rect As System.Drawing.Rectangle
        Get
            Return Me._rect
        End Get
        Set(value As System.Drawing.Rectangle)
            Me._rect = value
        End Set
    End Property

    ''' <summary>
    ''' Copies each property in turn. Every field is a value type or an immutable String, so later
    ''' edits to the copy or to the original never reach the other.
    ''' </summary>
    Public Function Clonar() As TextoPosicion
        Dim mText As New TextoPosicion
        mText.FuenteTamano = Me.FuenteTamano
        mText.FuenteTipo = Me.FuenteTipo
        mText.Rect = Me.Rect
        mText.Text = Me.Text
        mText.TextElevacion = Me.TextElevacion
        mText.textEscribir = Me.textEscribir
        mText.TextVisible = Me.TextVisible
        Return mText
    End Function

    ''' <summary>
    ''' Scales the pixel measures (the box and the rise) when the page image is resized by factor.
    ''' </summary>
    Public Sub Escalar(ByVal factor As Double)
        ' CInt rounds to the nearest integer, with ties going to the even value. At factor 0.5 an
        ' X of 25 gives 12.5 and becomes 12, while 15 gives 7.5 and becomes 8. A result beyond the
        ' Integer range throws OverflowException.
        Me._rect = New System.Drawing.Rectangle(CInt(_rect.X * factor), CInt(_rect.Y * factor), CInt(_rect.Width * factor), CInt(_rect.Height * factor))
        ' The rise scales with the box, but FuenteTamano is not touched, so the font size stays
        ' the same after a resize.
        Me._textElevacion = CInt(_textElevacion * factor)
    End Sub
End Class

Public Class TipoFuente
    Public Enum eTipofuente
        ARIAL
        COURIER
        HELVETICA
        TIMES_ROMAN
        SYMBOL
    End Enum
End Class
End Namespace
