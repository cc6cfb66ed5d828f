' Contract for a comparable list item that carries a Tipus string and an indexed IdStr string, and
' redeclares Equals, GetHashCode and CompareTo for implementers to supply.
Imports System.IO.BinaryReader
Imports System.IO.BinaryWriter
Imports System.Collections
Imports System

Namespace Expresions
Public Interface IDependencia
    Inherits IList, IComparable
    Property Tipus() As String
    Overloads Function GetHashCode() As Integer
    Overloads Function Equals(ByVal ob As Object) As Boolean
    Overloads Function CompareTo(ByVal obj As Object) As Integer
    Property IdStr(ByVal index As Integer) As String
End Interface
End Namespace
