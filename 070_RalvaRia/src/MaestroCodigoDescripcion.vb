''' <summary>
''' Represents a code and description pair from one named master list, and looks up codes and
''' descriptions in that list. The constructor stores the list name in _Maestro. Every lookup passes
''' that name to MGeneral.Idioma.ObtenerListaMaestro and then scans the list from the start. Items
''' compare by Descripcion, so sorting a list of them orders it by description.
''' </summary>
Friend Class MaestroCodigoDescripcion
    Implements IComparable
    Private _Maestro As String
    Property Codigo As String
    Property Descripcion As String
    Sub New(NombreMaestro As String)
        _Maestro = NombreMaestro
    End Sub

    ''' <summary>
    ''' Uses VB string comparison, so case handling follows the project's Option Compare setting.
    ''' Passing anything other than a MaestroCodigoDescripcion makes CType throw.
    ''' </summary>
    Private Function CompareTo(elOtro As Object) As Integer Implements IComparable.CompareTo

        Dim otroElem As MaestroCodigoDescripcion
        otroElem = CType(elOtro, MaestroCodigoDescripcion)
        If Me.Descripcion > otroElem.Descripcion Then
            Return 1
        ElseIf Me.Descripcion < otroElem.Descripcion Then
            Return -1
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Returns the Descripcion of the first item whose Codigo equals the argument, or String.Empty
    ''' for an unknown code.
    ''' </summary>
    Public Function ObtenerDescripcion(Codigo As String) As String
        Dim lista As List(Of MaestroCodigoDescripcion)
        lista = MGeneral.Idioma.ObtenerListaMaestro(_Maestro)
        For Each item As MaestroCodigoDescripcion In lista
            If item.Codigo = Codigo Then
                Return item.Descripcion
            End If
        Next
        Return String.Empty
    End Function


    Public Function ObtenerCodigoDeDescripcion(Descripcion As String) As String
        ' Blank input returns String.Empty before any list is fetched.
        If Util.Formato.ValorNulo(Descripcion) Then
            Return String.Empty
        End If
        Dim lista As List(Of MaestroCodigoDescripcion)
        lista = MGeneral.Idioma.ObtenerListaMaestro(_Maestro)
        For Each item As MaestroCodigoDescripcion In lista
            ' ToUpper on both sides makes this match ignore case even under Option Compare Binary,
            ' while ExisteDescripcion compares with plain =.
            If item.Descripcion.ToUpper = Descripcion.ToUpper Then
                Return item.Codigo
            End If
        Next
        Return String.Empty
    End Function
    Public Function ExisteCodigo(Codigo As String) As Boolean
        Dim lista As List(Of MaestroCodigoDescripcion)
        lista = MGeneral.Idioma.ObtenerListaMaestro(_Maestro)
        For Each item As MaestroCodigoDescripcion In lista
            If item.Codigo = Codigo Then
                Return True
            End If
        Next
        Return False
    End Function
    Public Function ExisteDescripcion(Descripcion As String) As Boolean

        If Util.Formato.ValorNulo(Descripcion) Then
            Return False
        End If
        Dim lista As List(Of MaestroCodigoDescripcion)
        lista = MGeneral.Idioma.ObtenerListaMaestro(_Maestro)
        For Each item As MaestroCodigoDescripcion In lista
            If item.Descripcion = Descripcion Then
                Return True
            End If
        Next
        Return False
    End Function


End Class
