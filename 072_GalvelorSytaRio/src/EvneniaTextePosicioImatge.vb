''' <summary>
''' Groups the image path of a page, its page-size value and the list of texts placed on it. Clonar
''' builds a deep copy: a fresh list filled with a clone of each TextoPosicion, so editing or
''' scaling the copy leaves the original's texts untouched. Both Clonar and Escalar need
''' TextePosicio to be set. Escalar passes the factor to each text and rescales all boxes and rises
''' in place, while the path and the page size stay as they are.
''' </summary>
Public Class EvneniaTextePosicioImatge
    Private _textePosicio As List(Of Estructuras.TextoPosicion)
    Private _pathImg As String
    Private _dimensionsPagina As eTamanoPagina

    Public Property DimensionsPagina As eTamanoPagina
        Get
            Return Me._dimensionsPagina
        End Get
        Set(value As eTamanoPagina)
            Me._dimensionsPagina = value
        End Set
    End Property

    Public Property TextePosicio As List(Of Estructuras.TextoPosicion)
        Get
            Return Me._textePosicio
        End Get
        Set(value As List(Of Estructuras.TextoPosicion))
            Me._textePosicio = value
        End Set
    End Property

    Public Property PathImg As String
        Get
            Return Me._pathImg
        End Get
        Set(value As String)
            _pathImg = value
        End Set
    End Property

    Public Function Clonar() As EvneniaTextePosicioImatge
        Dim nouTextePosImg As New EvneniaTextePosicioImatge
        nouTextePosImg.DimensionsPagina = Me.DimensionsPagina
        nouTextePosImg.PathImg = Me.PathImg
        nouTextePosImg.TextePosicio = New List(Of Estructuras.TextoPosicion)
        For x = 0 To Me.TextePosicio.Count - 1
            nouTextePosImg.TextePosicio.Add(Me.TextePosicio.Item(x).Clonar)
        Next
        Return nouTextePosImg
    End Function

    Public Sub Escalar(ByVal factor As Double)
        For i = 0 To _textePosicio.Count - 1
            _textePosicio.Item(i).Escalar(factor)
        Next
    End Sub

End Class
