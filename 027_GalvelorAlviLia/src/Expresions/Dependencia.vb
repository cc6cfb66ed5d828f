Imports System.Collections

Namespace Expresions
''' <summary>
''' Una dependència d'una expressió: un tipus ("VAR", "VISUAL"...) i la llista d'identificadors.
''' </summary>
Public Class Dependencia
    Inherits ArrayList
    Implements IDependencia

    ''' <summary>
    ''' Identifiers are the ArrayList items themselves; this field is the only other state, and it
    ''' is part of the equality key.
    ''' </summary>
    Private varTipus As String

    Public Sub New()
        ' The type starts empty, so only the identifiers tell such dependencies apart until Tipus
        ' is set.
        Me.New(String.Empty)
    End Sub

    Public Sub New(ByVal tipus As String)
        varTipus = tipus
    End Sub

    Public Property Tipus() As String Implements IDependencia.Tipus
        Get
            Return varTipus
        End Get
        Set(ByVal value As String)
            varTipus = value
        End Set
    End Property

    Public Property IdStr(ByVal index As Integer) As String Implements IDependencia.IdStr
        Get
            ' Reading out of range gives an empty string instead of throwing.
            If index < 0 OrElse index >= Count Then Return String.Empty
            Return CStr(Me(index))
        End Get
        Set(ByVal value As String)
            ' Writing past the end pads with empty strings. With Count 1, setting index 3 adds
            ' three items and then replaces the last one.
            While Count <= index
                Add(String.Empty)
            End While
            Me(index) = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the key for equality, hashing and ordering: the type, then each identifier, with
    ''' ChrW(1) before each one. Type "VAR" with ids "A" and "B" gives "VAR", ChrW(1), "A", ChrW(1),
    ''' "B".
    ''' </summary>
    Private Function Clau() As String
        Dim s As New System.Text.StringBuilder(varTipus)
        For Each o As Object In Me
            s.Append(ChrW(1)).Append(CStr(o))
        Next
        Return s.ToString()
    End Function

    Public Overloads Overrides Function GetHashCode() As Integer Implements IDependencia.GetHashCode
        Return Clau().GetHashCode()
    End Function

    Public Overloads Overrides Function Equals(ByVal ob As Object) As Boolean Implements IDependencia.Equals
        Dim d As Dependencia = TryCast(ob, Dependencia)
        ' Equal only to another Dependencia with the same type and the same identifiers in the
        ' same order.
        Return d IsNot Nothing AndAlso String.Equals(Clau(), d.Clau())
    End Function

    Public Function CompareTo(ByVal obj As Object) As Integer Implements IDependencia.CompareTo, IComparable.CompareTo
        Dim d As Dependencia = TryCast(obj, Dependencia)
        ' Anything that is not a Dependencia, including Nothing, sorts before this one.
        If d Is Nothing Then Return 1
        Return String.CompareOrdinal(Clau(), d.Clau())
    End Function
End Class

''' <summary>
''' Conjunt de dependències sense repeticions.
''' </summary>
Public Class Dependencies
    Inherits ArrayList
    Implements IDependencies

    ''' <summary>
    ''' IndexOf compares with Dependencia.Equals, so an equal dependency is not stored twice. The
    ''' index of the existing copy is returned instead.
    ''' </summary>
    Public Overloads Function Add(ByVal dep As IDependencia) As Integer Implements IDependencies.Add
        Dim i As Integer = IndexOf(dep)
        If i >= 0 Then Return i
        Return MyBase.Add(dep)
    End Function

    Public Overloads Function Add(ByVal deps As IDependencies) As Integer Implements IDependencies.Add
        ' Returns the count, not an index; adding Nothing changes nothing.
        If deps Is Nothing Then Return Count
        For Each d As IDependencia In deps
            Add(d)
        Next
        Return Count
    End Function

    Public Function GetTipus(ByVal tip As String) As IDependencies Implements IDependencies.GetTipus
        Dim res As New Dependencies()
        For Each d As IDependencia In Me
            ' The type match is ordinal and case-sensitive. The result is a new set, so this one
            ' is not changed.
            If String.Equals(d.Tipus, tip) Then res.Add(d)
        Next
        Return res
    End Function
End Class
End Namespace
