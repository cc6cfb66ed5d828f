''' <summary>
''' Defineix al interfície d'un diccionari que indexa pel nom de la funció per obtenir-ne el resultat
''' </summary>
''' <remarks></remarks>
Public Interface IResFunctionMap
    ''' <summary>
    ''' retorna un Valor de la funció
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function get_ResFunc(ByVal func As String) As IValorCampExpr
    Sub set_ResFunc(ByVal func As String, ByVal res As IValorCampExpr)
    ''' <summary>
    ''' Retorna el valor de la funció en un string tipat
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function get_StrFunc(ByVal func As String) As String
    Sub set_StrFunc(ByVal func As String, ByVal res As String)
    ''' <summary>
    ''' Retorna el temps d'execució de la funció.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function get_ObjFunc(ByVal func As String) As Object
    Sub set_ObjFunc(ByVal func As String, ByVal res As Object)
    ''' <summary>
    ''' RAlla si la funció està indexada
    ''' </summary>
    ''' <param name="func"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function ExistResFunc(ByVal func As String) As Boolean
    ''' <summary>
    ''' Retorna un string que serveix com ID de les dades del identificador d'un formulari desglossat.
    ''' </summary>
    ''' <param name="simbol"></param>
    ''' <param name="id"></param>
    ''' <param name="nbArgs"></param>
    ''' <param name="pArg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function getIndexValor(ByVal simbol As String, ByVal id As String, ByVal nbArgs As Integer, ByVal pArg As IValorCampExpr()) As String
    ''' <summary>
    ''' Retorna el nom amb les dades dels elements del idFormul
    ''' </summary>
    ''' <param name="simbol"></param>
    ''' <param name="id"></param>
    ''' <param name="parametros"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function getIndexString(ByVal simbol As String, ByVal id As String, Optional ByVal parametros As System.Collections.IList = Nothing) As String
End Interface
