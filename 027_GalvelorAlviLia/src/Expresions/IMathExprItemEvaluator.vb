Imports System.Collections
Imports System.IO.BinaryWriter

Namespace Expresions
''' <summary>
''' Base contract shared by values, variables, operators and functions in an expression. It covers
''' evaluation, semantic checks, dependency collection and branch selection.
''' </summary>
Public Interface IMathExprItemEvaluator
    ''' <summary>
    ''' tipus d'item
    ''' </summary>
    Enum EItemType
        ''' <summary>
        ''' None is 0, the default of an unset EItemType.
        ''' </summary>
        e_ItemType_None
        e_ItemType_Value
        e_ItemType_Operator
        e_ItemType_Function
        ' Otras grafías de los llamadores
        TOKEN = e_ItemType_None
        VARIABLE = e_ItemType_Value
        CAMP = e_ItemType_Value
        e_mathExprType_variable = e_ItemType_Value
        evaluator_variable = e_ItemType_Value
        [OPERATOR] = e_ItemType_Operator
        e_OP = e_ItemType_Operator
        evaluator_operator = e_ItemType_Operator
        [FUNCTION] = e_ItemType_Function
        e_FUNC = e_ItemType_Function
        evaluator_function = e_ItemType_Function
    End Enum
    ''' <summary>
    ''' Categoria de l'item. Serveix per elementZ de determinar especificitats de la semàntica 
    ''' </summary>
    Enum EItemCategory
        ''' <summary>
        ''' Ninguna is 0, the default of an unset category.
        ''' </summary>
        e_ItemCategory_Ninguna
        e_ItemCategory_Variable
        e_ItemCategory_OperadorNumerico
        e_ItemCategory_OperadorLogico
        e_ItemCategory_OperadorAsignacion
        e_ItemCategory_OperadorRelacion
        e_ItemCategory_FuncionGeneradora
        e_ItemCategory_FuncionAlvilia
        e_ItemCategory_FuncionExterna1
        e_ItemCategory_FuncionExterna2
        e_ItemCategory_FuncionExterna3
        e_ItemCategory_FuncionExterna4
        e_ItemCategory_FuncionExterna5
        ' Otras grafías de los llamadores
        e_OP = e_ItemCategory_OperadorNumerico
        e_category_operator_arith = e_ItemCategory_OperadorNumerico
        e_LOGIC = e_ItemCategory_OperadorLogico
        LogicOp = e_ItemCategory_OperadorLogico
        e_category_operator_assignation = e_ItemCategory_OperadorAsignacion
        e_FUNC = e_ItemCategory_FuncionAlvilia
        [Function] = e_ItemCategory_FuncionAlvilia
        e_FASSIG = e_ItemCategory_FuncionGeneradora
        CampsExpedient = e_ItemCategory_FuncionExterna1
        Seleccio_opcio = e_ItemCategory_FuncionExterna2
        fechaTrimestreImporteClaves = e_ItemCategory_FuncionExterna3
        funcionConversioMoneda = e_ItemCategory_FuncionExterna4
    End Enum


    ''' <summary>
    ''' Values are pinned. QUADRE pairs with ETipusQuadre, which TipQuadre returns for each
    ''' argument.
    ''' </summary>
    Enum ETipusAssignacio
        e_TipusAssignacio_NO = 0
        e_TipusAssignacio_ASSIGNACIO = 1
        e_TipusAssignacio_VARIABLE = 2
        e_TipusAssignacio_QUADRE = 3
        enmAcMent = e_TipusAssignacio_NO
        Direct = e_TipusAssignacio_ASSIGNACIO
        e_Math_Assignation = e_TipusAssignacio_ASSIGNACIO
        Cuadre = e_TipusAssignacio_QUADRE
        e_Math_AssignationQuadre = e_TipusAssignacio_QUADRE
    End Enum
    ''' <summary>
    ''' NO = 0, SUMAR = 1 and RESTAR = 2. IFormulValor.EOperacions numbers its add and subtract
    ''' members 0 and 1 instead, so never convert one enum to the other by casting.
    ''' </summary>
    Enum ETipusQuadre
        e_TipusQuadre_NO = 0
        e_TipusQuadre_SUMAR = 1
        e_TipusQuadre_RESTAR = 2
        enmQuNormal = e_TipusQuadre_NO
        ESQUERRA = e_TipusQuadre_NO
        quadra_noQuadre = e_TipusQuadre_NO
        TipusIzquierda = e_TipusQuadre_SUMAR
        TipusDerecha = e_TipusQuadre_RESTAR
        SUMA = e_TipusQuadre_RESTAR
        quadra_express = e_TipusQuadre_RESTAR
    End Enum

    ''' <summary>
    ''' Types d'operadors. Es va definint la precedence dels operadors. 
    ''' </summary>
    Enum EMathOpPrecedence
        ''' <summary>
        ''' No explicit values are given, so the order is the precedence: SEPARATOR = 0 up to FCT =
        ''' 10. Inserting a member renumbers every member after it. If a higher value binds tighter,
        ''' MODULUS = 6 is below MULT = 7, so a % b * c groups as a % (b * c). UNARY = 8 is below
        ''' EXP = 9, so -2 ^ 2 gives -4.
        ''' </summary>
        e_MathOpPrec_SEPARATOR
        e_MathOpPrec_ASSIGN ' Les assignacions
        e_MathOpPrec_LOGICOR
        e_MathOpPrec_LOGICAND
        e_MathOpPrec_RELATIONAL ' < > <= >= == !=
        e_MathOpPrec_ADD ' + -
        e_MathOpPrec_MODULUS
        e_MathOpPrec_MULT ' * /
        e_MathOpPrec_UNARY 'signe + i -
        e_MathOpPrec_EXP
        e_MathOpPrec_FCT
        ''' <summary>
        ''' Precedencia de un operador que no la define (MathOperator).
        ''' </summary>
        e_INVALID = -1
        mepSeparator = e_MathOpPrec_SEPARATOR
        e_math_op_Asignacio = e_MathOpPrec_ASSIGN
        mepOr = e_MathOpPrec_LOGICOR
        mepAnd = e_MathOpPrec_LOGICAND
        mepRelational = e_MathOpPrec_RELATIONAL
        e_math_op_Comparacio = e_MathOpPrec_RELATIONAL
        mepSum = e_MathOpPrec_ADD
        mepMod = e_MathOpPrec_MODULUS
        mepMulDiv = e_MathOpPrec_MULT
        mepUnary = e_MathOpPrec_UNARY
        mepPow = e_MathOpPrec_EXP
    End Enum


    ''' <summary>
    '''  Defineix l'estructura mínima que ha de tenir un ítem de l'expressió. Realment hi ha 5 ítems:
    ''' - Els valors de les variables
    '''  - Les constants val 
    '''  - Les operacions que donen un valor (ADD, DIV, MOD..) //+' / %
    '''  - Els operadors de relació (EQEQ) //==
    '''  - Les funcions (IIF) //IIF()
    ''' </summary>
    ''' <param name="varMap">Contenidor de valor associats a l'expressió o programa. Son un conjunt de camps de valor o variables </param>
    ''' <param name="nbArgs">Número d'arguments que utilitza el determinat operador o funció
    ''' </param>
    ''' <param name="pArg">Vector amb els valors de sorida del arguments de l'operador. Serveix
    ''' per passar tota la llista d'arguments per evaluar la funció.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function evaluate(ByVal varMap As IVariableMap, ByVal nbArgs As Integer, ByVal pArg() As IValorCampExpr) As IValorCampExpr
    ''' <summary>
    ''' Efectua la semántica de la expressió amb els valors actuals se les variables 
    ''' contigudes en el varMap. Retorna una llista de totes les excepcions trobades.
    ''' 
    ''' Si la llista de retorn o bé la varible 'excepcions' és nothing vol dir que no 
    ''' existeix cap excepció
    ''' </summary>
    ''' <param name="pos"></param>
    ''' <param name="excepcions"></param>
    ''' <param name="varMap"></param>
    ''' <param name="nbArgs"></param>
    ''' <param name="pArg"></param>
    ''' <param name="iArg"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' En el procés de semàntica cal tenir en compte que les variables involucrades en 
    ''' en el procès d'evaluació, es podràan canviar cercatint-hi quines excepcions es 
    ''' produiràn sense canviar els valors de les variables.
    '''</remarks>
    Function SemanticCheck(ByVal pos As Integer, ByVal excepcions As IList, ByVal varMap As IVariableMap, ByVal nbArgs As Integer, ByVal pArg() As IValorCampExpr, ByVal iArg As IList) As Boolean
    ''' <summary>
    ''' Obté la llista de dependències de la funció 
    ''' </summary>
    ''' <param name="deps">are the complete dependence list</param>
    ''' <param name="nbArgs">Number of variables in pArg</param>
    ''' <param name="pArg">Array of variables x,y,z ....</param>
    ''' <param name="iArg">Position of the item in pArg</param>
    ''' <remarks></remarks>
    Sub Dependencies(ByVal deps As IDependencies, _
                     ByVal varMap As IVariableMap, ByVal nbArgs As Integer, _
                     ByVal pArg() As IValorCampExpr, ByVal iArg As IList)
    ''' <summary>
    ''' Marca quina és l'estratègia d'evaluació de les ramificacions
    ''' </summary>
    ''' <param name="nodeActual">Posició del node actual en el vector de nodes</param>
    ''' <param name="nodePare">Node pare del node actual. Es refereix al valor cambExpr</param>
    ''' <param name="pFillsNode">Vector que conté les posicions dels fills del node actual</param>
    ''' <param name="pArg">Vector amb els valors cambExpr que tenen tots els nodes de la meva expressió</param>
    ''' <param name="nodoEval">Indica el node que cal evaluar, (-1 validació, 1 valor de primer fill)</param>
    ''' <param name="nodoNoEval">Indica el node que no cal evaluar</param>
    ''' <remarks></remarks>
    Sub MarcaEvaluaRama(ByVal nodeActual As Integer, ByVal nodePare As Integer, ByVal pFillsNode() As Integer, ByVal pArg() As IValorCampExpr, ByRef nodoEval As Integer, ByRef nodoNoEval As Integer)
    ''' <summary>
    ''' Retorna si l'element és constant
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function isConstant() As Boolean
    ''' <summary>
    ''' Cacheability is asked separately from isConstant, so a non-constant item can still report
    ''' that it is cacheable.
    ''' </summary>
    Function isCacheable() As Boolean
    Function isAssignable() As Boolean
    ''' <summary>
    ''' Use this alongside isAssignable. It says which kind of assignment applies, with NO as 0.
    ''' </summary>
    Function tipAssignacio() As ETipusAssignacio
    Function isLogic() As Boolean
    Function getHelpString() As String
    Function getDescription() As String
    ''' <summary>
    ''' específica el tipus de caixa de l'element
    ''' </summary>
    ''' <param name="nArg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function TipQuadre(ByVal nArg As Integer) As ETipusQuadre
    ''' <summary>
    ''' The assignment entry point on every item. Variables also have setVal in IVariableEvaluator.
    ''' </summary>
    Sub assign(ByVal pVal As IValorCampExpr)
    ''' <summary>
    ''' Retorna l'identificador de l'element
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function getID() As String
    ''' <summary>
    ''' Retorna el símbol de l'element
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function getSymbol() As String
    ''' <summary>
    ''' Retorna el tipus de variable
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function [getType]() As EItemType
    ''' <summary>
    ''' Retorna la categoria de l'element
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function getCategory() As EItemCategory
    ''' <summary>
    ''' Retorna l'ajuda de la sintaxis que s'introdueix en la paleta de tips
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function AjudaSintaxis() As String
    ''' <summary>
    ''' Companion to AjudaSintaxis for the tips palette.
    ''' </summary>
    Function PosAjudaSintaxis() As Integer
End Interface
End Namespace
