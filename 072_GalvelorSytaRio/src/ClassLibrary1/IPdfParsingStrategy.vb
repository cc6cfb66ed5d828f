Namespace ClassLibrary1
''' <summary>
''' Each implementation handles a PdfOperation its own way, so handlers are interchangeable.
''' </summary>
Public Interface IPdfParsingStrategy
    ''' <summary>
    ''' Ejecuta la estrategia de parseo respectiva.
    ''' </summary>
    ''' <param name="op">Operación PDF a parsear</param>
    Sub Execute(ByVal op As PdfOperation)
End Interface
End Namespace
