Imports System.Collections

Namespace Expresions
''' <summary>
''' Interface que defineix la col·lecció de funcions creibles.
''' </summary>
''' <remarks></remarks>
Public Interface IFunctionMap
    ''' <summary>
    ''' Obté la funció amb el determinat 
    ''' </summary>
    ''' <param name="funcID">Nom de la funció</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function getFunc(ByVal funcID As String, ByVal nbArgs As Integer) As IMathFunction
    ''' <summary>
    ''' Obté la funció amb el determinat 
    ''' </summary>
    ''' <param name="func">Text que identifica la funció a buscar.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function getFunc(ByVal func As String) As IMathFunction
    ''' <summary>
    ''' Obté l'existencia de la funció.
    ''' </summary>
    ''' <param name="func">Text que identifica la funció</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function ExistFunc(ByVal func As String) As Boolean
    ''' <summary>
    ''' Lookup by getID, as distinct from the symbol and arity lookups above.
    ''' </summary>
    Function getFuncID(ByVal funcID As String) As IMathFunction
    ''' <summary>
    ''' This can differ from get_CountSymbols, which counts the symbols that trigger a function
    ''' lookup rather than the functions.
    ''' </summary>
    Function get_Count() As Integer

    ''' <summary>
    ''' Retorna el nombre de símbols que activen la cerca d'una funció.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function get_CountSymbols() As Integer
    ''' <summary>
    ''' Introdueix un funció a la col·lecció.
    ''' </summary>
    ''' <param name="fu">*</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function inserta(ByVal fu As IMathFunction) As Boolean
    ''' <summary>
    ''' Obté un enumerador de tipus IDictionaryEnumerator
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetIDEnumerator() As IDictionaryEnumerator
    ''' <summary>
    ''' Two enumerators are offered. GetIDEnumerator is the ID-based one.
    ''' </summary>
    Function GetEnumerator() As IDictionaryEnumerator

End Interface
End Namespace
