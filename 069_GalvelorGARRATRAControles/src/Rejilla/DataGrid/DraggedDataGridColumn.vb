Namespace Rejilla.DataGrid
    ''' <summary>
    ''' Columna de la rejilla que se está arrastrando: su índice, la región de la cabecera al
    ''' empezar, la región actual, la marca negra de origen y la imagen que se pinta al moverla.
    ''' </summary>
    Friend NotInheritable Class DraggedDataGridColumn
        Private mIndex As Integer
        Private mInitialRegion As Rectangle
        Private mCurrentLocation As Point
        Private mColumnImage As Bitmap
        Private mBlackRegion As Rectangle

        Public CurrentRegion As Rectangle

        ''' <param name="mouseOffset">Posición del ratón dentro de la cabecera al empezar.</param>
        Public Sub New(ByVal index As Integer, ByVal initialRegion As Rectangle, ByVal mouseOffset As Point, ByVal columnImage As Bitmap)
            mIndex = index
            mInitialRegion = initialRegion
            mBlackRegion = initialRegion
            CurrentRegion = initialRegion
            mCurrentLocation = mouseOffset
            mColumnImage = columnImage
        End Sub

        Public ReadOnly Property Index() As Integer
            Get
                Return mIndex
            End Get
        End Property

        Public ReadOnly Property InitialRegion() As Rectangle
            Get
                Return mInitialRegion
            End Get
        End Property

        Public ReadOnly Property CurrentLocation() As Point
            Get
                Return mCurrentLocation
            End Get
        End Property

        Public ReadOnly Property ColumnImage() As Bitmap
            Get
                Return mColumnImage
            End Get
        End Property

        Public ReadOnly Property BlackRegion() As Rectangle
            Get
                Return mBlackRegion
            End Get
        End Property

        ''' <summary>
        ''' Desplaza la marca de origen en horizontal cuando la rejilla hace scroll.
        ''' </summary>
        Public Sub MoverBlackRegion(ByVal desplazamiento As Integer)
            mBlackRegion.Offset(desplazamiento, 0)
        End Sub
    End Class
End Namespace
