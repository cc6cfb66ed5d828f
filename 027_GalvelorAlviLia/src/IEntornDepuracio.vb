''' <summary>
''' The data and metadata caches are kept apart.
''' </summary>
Public Interface IEntornDepuracio
    ''' <summary>
    ''' Diccionari de resultats de funció
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property ResFunctionMapDades() As IResFunctionMap
    ReadOnly Property ResFunctionMapMetaDades() As IResFunctionMap
    ''' <summary>
    ''' Invalidating the data cache leaves metadata results in place. Call InvalidaMetaDades when
    ''' definitions change.
    ''' </summary>
    Sub InvalidaDades()
    Sub InvalidaMetaDades()
End Interface
