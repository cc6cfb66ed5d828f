Imports Galvelor.AlviLia.Expresions

''' <summary>
''' Contract for the variables an expression reads and assigns, scoped to one form identifier
''' through IdFormul.
''' </summary>
Public Interface IVariableMap
    ''' <summary>
    ''' Obté la variable de nom 'varId' 
    ''' Torna [Nothing] si no es troba o bé la Variable amb el valor actual.
    ''' </summary>
    ''' <param name="varID">Identificador de la variable</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetVar(ByVal varID As String) As IVariableEvaluator
    ''' <summary>
    ''' Retorna si la varible existeix
    ''' </summary>
    ''' <param name="varId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function ExistVar(ByVal varId As String) As Boolean
    Sub RemoveVar(ByVal varId As String)
    ''' <summary>
    ''' Variables are added as field values, but GetVar returns an evaluator. Do not expect GetVar
    ''' to return the same object that was added.
    ''' </summary>
    Sub AddVar(ByVal camp As IValorCampExpr)
    ''' <summary>
    ''' Proprietat per accedir a l'id que defineix l'entorn de variables
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property IdFormul() As IIdFormul
    ''' <summary>
    ''' Evita altres MAPS amb els mètodes "locked"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Modificable() As Boolean

    Property EntornDepuracio() As IEntornDepuracio
    ''' <summary>
    ''' Read-only cache of function results. Its keys are built by getIndexValor or getIndexString.
    ''' </summary>
    ReadOnly Property ResMap() As IResFunctionMap

End Interface
