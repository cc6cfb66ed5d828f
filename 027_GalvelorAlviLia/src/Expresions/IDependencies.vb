' Contract for a list of IDependencia items: Add accepts one item or a whole IDependencies, and
' GetTipus returns a list for a type string.
Imports System
Imports System.Collections

Imports System.IO.BinaryReader
Imports System.IO.BinaryWriter


Namespace Expresions
Public Interface IDependencies
        Inherits IList
    Overloads Function Add(ByVal dep As IDependencia) As Integer
    Overloads Function Add(ByVal deps As IDependencies) As Integer
    Function GetTipus(ByVal tip As String) As IDependencies
End Interface
End Namespace
