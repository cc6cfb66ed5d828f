' Contract for the operator table: operators are added with inserta and looked up by symbol or ID,
' and getOp takes a oneArgOp flag, the same notion that IMathOperator.oneArgumentOp reports.
Imports System.Collections

Namespace Expresions
Public Interface IOperatorMap
    Function getOp(ByVal opID As String, ByVal oneArgOp As Boolean) As IMathOperator
    Function ExistOp(ByVal op As String) As Boolean
    Function getOpID(ByVal opID As String) As IMathOperator
    Function get_Count() As Integer
    Function get_CountSymbols() As Integer
    Function inserta(ByVal op As IMathOperator) As Boolean
    Function symbolAt(ByVal i As Integer) As String
    Function GetIDEnumerator() As IDictionaryEnumerator
    Function GetEnumerator() As IDictionaryEnumerator
End Interface
End Namespace
