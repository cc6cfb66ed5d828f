Imports System.IO.BinaryReader
Imports System.IO.BinaryWriter
Imports System.Runtime.Serialization

Public Interface IValorCampExpr
    Inherits ISerializable
    ''' <summary>
    ''' Only NOERR is pinned, to 0. Every later member takes its number from declaration order, so
    ''' inserting a member shifts every code after it.
    ''' </summary>
    Enum EEvalException
        e_EvalException_NOERR = 0
        e_EvalException_NOCOMPILAT
        e_EvalException_MATH
        e_EvalException_DIV0
        e_EvalException_FUNCIONOEVAL
        e_EvalException_NOTROBAT
        ' Marquen problemes en la conversió del tema de formats
        e_EvalException_INVALIDR
        e_EvalException_INVALIDD
        e_EvalException_INVALIDT
        ' Errors de Operacions
        e_EvalException_OPINVALID
        ' Errors externs
        e_EvalException_FUNCEXTERNA
        e_EvalException_FUNCEXTERNA1
        e_EvalException_FUNCEXTERNA2
        e_EvalException_FUNCEXTERNA3
        e_EvalException_FUNCEXTERNA4
        e_EvalException_FUNCEXTERNA5
        ' Otras grafías de los llamadores
        EvalOk = e_EvalException_NOERR
        NoError = e_EvalException_NOERR
        e_Ok = e_EvalException_NOERR
        EEvalException_Ok = e_EvalException_NOERR
        NotCompiled = e_EvalException_NOCOMPILAT
        EVALUATION_EXCEPTION = e_EvalException_NOCOMPILAT
        e_EEE_FormulValorNoInicialitzat = e_EvalException_NOCOMPILAT
        MathError = e_EvalException_MATH
        MATH_ERROR = e_EvalException_MATH
        e_Domain = e_EvalException_MATH
        NegBaseZeroExp = e_EvalException_MATH
        DivByZero = e_EvalException_DIV0
        DivZero = e_EvalException_DIV0
        e_DivZero = e_EvalException_DIV0
        FuncNoEval = e_EvalException_FUNCIONOEVAL
        e_InvalidArgument = e_EvalException_FUNCIONOEVAL
        VarNotExist = e_EvalException_NOTROBAT
        VariableNotFound = e_EvalException_NOTROBAT
        BadStrNumber = e_EvalException_INVALIDR
        BadStrDate = e_EvalException_INVALIDD
        BadStrTimespan = e_EvalException_INVALIDT
        OpNotValid = e_EvalException_OPINVALID
        InvalidType = e_EvalException_OPINVALID
        e_EvalExcep_InvalidValueVC = e_EvalException_OPINVALID
        ExtFunctErrorDef = e_EvalException_FUNCEXTERNA
        FUNCTION_EXECUTION_ERROR = e_EvalException_FUNCEXTERNA
        ExtFunctErr1 = e_EvalException_FUNCEXTERNA1
        ExtFunctErr2 = e_EvalException_FUNCEXTERNA2
        ExtFunctErr3 = e_EvalException_FUNCEXTERNA3
        ExtFunctErr4 = e_EvalException_FUNCEXTERNA4
        ExtFunctErr5 = e_EvalException_FUNCEXTERNA5
    End Enum
    Property ValStr() As String
    ''' <summary>
    ''' Parse problems are reported through the returned code. Check it against NOERR rather than
    ''' assuming Valor was set.
    ''' </summary>
    Function ini_Valor(ByVal s As String) As EEvalException
    ''' <summary>
    ''' The value is stored as Decimal, even though the numeric kind in EVCTipus is named
    ''' e_VC_DOUBLE.
    ''' </summary>
    Property Valor() As Decimal
    Property Data() As DateTime
    Property IncTemps() As TimeSpan
    ''' <summary>
    ''' ValEvnenia is a Structure, so this returns a copy. Changing its fields does not change the field
    ''' value.
    ''' </summary>
    Function get_ValEvnenia() As ValEvnenia
    Property Nom() As String
    ''' <summary>
    ''' This contract has no setter for the stored type.
    ''' </summary>
    ReadOnly Property VCTipus() As EVCTipus
    Property VisuTipus() As EVisuTipus
    ''' <summary>
    ''' Excepció que ha encontrat el camp de valor
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Exception() As EEvalException
    ''' <summary>
    ''' Establix si ha estat modificat el camp de valor
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Modificat() As Boolean
    ''' <summary>
    ''' Temporal fields are the ones that GetDataset(temporals) on IFormulValor includes or leaves
    ''' out.
    ''' </summary>
    Property Temporal() As Boolean
    ''' <summary>
    ''' Obté o assigna l'estructura amb les operacions de valor
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property OperacionsDesglos() As List(Of String)
    Property OperacionsComentari() As String
    ''' <summary>
    ''' The parameterless transaction calls and the calls keyed by ids are separate variants. Close
    ''' each BeginTransValor with a rollback or EliminaTransValor of the same variant and the same
    ''' ids.
    ''' </summary>
    Sub BeginTransValor()
    Sub RollbackTransValor()
    Sub BeginTransValor(ByVal ids As String)
    Sub EliminaTransValor(ByVal ids As String)
    Sub RollbackTransValor(ByVal ids As String)
    ''' <summary>
    ''' Open transactions are enumerated as key/value entries.
    ''' </summary>
    Function GetTransEnumerator() As System.Collections.IDictionaryEnumerator
    ''' <summary>
    ''' Retorna els decimals que s'han d'associar a un camp en els casos en que el valdo vingui d'un important amb decimals forçats
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Decimals() As Integer
    ''' <summary>
    ''' Hi ha alguns camps que per a no desar zeros en fa servir aquest que es pot posar a false i fa que es guardi el camp tot i tenir zero.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property FiltreZeros() As Boolean
    ''' <summary>
    '''     Els primers camps en que ens demanaren aquesta funcionalitat és en els camps "calculats" de l'aplicació d'IAE.
    '''     Es volia que fossin o numèrics o no hi constessin, no es pot determinar si l'usuari entra zeros al camp caldria mitjançant 
    '''     JavaScript capgirar els strings però és una implementació massa complexa pel temps que es disposa.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property NulSiZero() As Boolean
    ''' <summary>
    ''' Descripció del camp
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Descripcion() As String
    ''' <summary>
    ''' This copies another field value. The next overload also sets the error code to e when e is an error; otherwise the copy keeps the error of vc.
    ''' </summary>
    Sub Init(ByVal vc As IValorCampExpr)
    Sub Init(ByVal vc As IValorCampExpr, ByVal e As EEvalException)
    Sub Init(ByVal n As String, ByVal v As Decimal, ByVal vtip As EVisuTipus)
    Sub Init(ByVal n As String, ByVal v As String, ByVal vtip As EVisuTipus)
    ''' <summary>
    ''' This sets a name and display type without a value.
    ''' </summary>
    Sub Init(ByVal n As String, ByVal vtip As EVisuTipus)
    Sub Init(ByVal n As String, ByVal v As Decimal)
    Sub Init(ByVal n As String, ByVal v As String)
    Sub Init(ByVal n As String, ByVal v As Date)
    Sub Init(ByVal n As String, ByVal v As TimeSpan)
    ''' <summary>
    ''' These overloads set only the value. The name is not among their parameters.
    ''' </summary>
    Sub Init(ByVal v As Decimal)
    Sub Init(ByVal v As String)
    Sub Init(ByVal v As DateTime)
    Sub Init(ByVal v As TimeSpan)
    ''' <summary>
    ''' Quan es produeix un canvi de valor en un IValCamp, provoca la invocació de les funcions que formen la llista d'entries.
    ''' aquestes entries formen una delegación de invocació de event. Cal que funcions tinguin signatura crmQsl_sub_onChangeValorCamp.
    ''' </summary>
    ''' <param name="f">Delegació amb la funció que cal invocar</param>
    ''' <remarks></remarks>
    Sub AddFireValor(ByVal f As [Delegate])
    ''' <summary>
    ''' Treu la funció de la llista d'invocació de funcions quan es produeix un canvi de valor
    ''' </summary>
    ''' <param name="f">Delegació amb la funció que cal invocar</param>
    ''' <remarks></remarks>
    Sub RemoveFireValor(ByVal f As [Delegate])
    ''' <summary>
    ''' Invoca a totes les funcions de la llista d'event 
    ''' </summary>
    ''' <remarks></remarks>
    Sub InvokeFireChangeValor()
End Interface
