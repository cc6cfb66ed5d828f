Imports System.Data

''' <summary>
''' Contract for a set of field values that is filled from DataSet tables, written back to them, and
''' combined with other sets through Importa, Comparacio and Opera. GetEnumerator yields key/value
''' entries, not bare fields.
''' </summary>
Public Interface IFormulValor
    ''' <summary>
    ''' Both members have explicit values, so reordering them does not change their numbers.
    ''' ETipusQuadre in IMathExprItemEvaluator also has add and subtract members, but there they are
    ''' 1 and 2. Map between the two enums by name, not by casting.
    ''' </summary>
    Enum EOperacions
        e_EOperacions_Sumar = 0
        e_EOperacions_Restar = 1
        Suma = e_EOperacions_Sumar
        Resta = e_EOperacions_Restar
    End Enum
    ''' <summary>
    ''' Retorna una [Galvelor.alviLia.IValorCampExpr] o bien [Nothing] 
    ''' </summary>
    ''' <param name="nom">Nom del camp</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetCamp(ByVal nom As String) As IValorCampExpr
    ''' <summary>
    ''' Afegeix un camp a la colecció
    ''' </summary>
    ''' <param name="c">Camp a afegir</param>
    ''' <remarks></remarks>
    Sub SetCamp(ByVal c As IValorCampExpr)
    ''' <summary>
    ''' Retorna un enumerador de tots els camps de valor
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetEnumerator() As System.Collections.IDictionaryEnumerator
    ''' <summary>
    ''' Omple un dataset bàsic amb els valors 
    ''' </summary>
    ''' <param name="datas">Dataset a omplir</param>
    ''' <param name="nomTaula">Nom de la taula</param>
    ''' <param name="nomCodicamp">Codi del camp</param>
    ''' <param name="nomVcamp">Nom del valor del camp del camp</param>
    ''' <remarks></remarks>
    Sub SetDataset(ByVal datas As DataSet, ByVal nomTaula As String, ByVal nomCodicamp As String, ByVal nomVcamp As String)
    ''' <summary>
    ''' This overload also writes the operations breakdown and its comment into a second table. To
    ''' read a saved set back, pass the same table and column names to GetDatasetOperacions.
    ''' </summary>
    Sub SetDataset(ByVal datas As DataSet, ByVal nomTaulaVcamp As String, ByVal nomCodicamp As String, ByVal nomVcamp As String, ByVal nomTaulaOperacions As String, ByVal nomOperacions As String, ByVal nomComentari As String)
    ''' <summary>
    ''' Recupera els camps de valor des d'un dataset en el qual es troben els valors 
    ''' guardats en un DataSet com a mínim amb es següents taules:
    ''' <ol>
    ''' <li><b>CamVCam</b> Conté els valors dels camps</li>
    ''' <li><b>Camp</b> Definicions de camps</li>
    ''' </ol>
    ''' </summary>
    ''' <param name="datas">Dataset que s'omple</param>
    ''' <param name="filtreCamps">Filtre per seleccionar els camps de valors</param>
    ''' <param name="nomTaula">Nom de la taula que conté els valors del camp de valor</param>
    ''' <param name="nomCodicamp">Nom del codi de camp</param>
    ''' <param name="nomVcamp">Nom de la columna que conté el valor del camp</param>
    ''' <param name="vsRow">Vector amb els codis de camp a incloure, si és null suposa que totes les files (si comença amb '-' el camp es considera obligatori, i si acaba amb '!' Indica que cal incloure totes les files de canvi amb independència de si han estat modificades)</param>
    ''' <param name="borraClavesNoDef">opció true = Borra els valors dels camps que no siguin de la llista</param>
    ''' <remarks></remarks>
    Sub GetDataset(ByVal datas As DataSet, ByVal filtreCamps As String, ByVal nomTaula As String, ByVal nomCodicamp As String, _
                   ByVal nomVcamp As String, ByVal vsRow() As Object, ByVal borraClavesNoDef As Boolean)
    ''' <summary>
    ''' Recupera els camps de valor des d'un dataTable i un dataset
    ''' </summary>
    ''' <param name="datas">Dataset de definició que conté com a mínim la definició de Camp</param>
    ''' <param name="dt">DataTable amb els valors</param>
    ''' <param name="nomCodiCamp" >Nom del camp que conté el codi</param>
    ''' <param name="nomVcamp" >Nom del camp que conté el valor</param>
    ''' <param name="borraClavesNoDef">opció true = Borra els valors dels camps que no siguin de la llista</param>
    ''' <remarks></remarks>
    Sub GetDataset(ByVal dr() As DataRow, ByVal dt As DataTable, ByVal nomCodiCamp As String, ByVal nomVcamp As String, ByVal vsRow() As Object, ByVal borraClavesNoDef As Boolean)
    ''' <summary>
    ''' Recupera els camps d'operacions des d'un dataset
    ''' </summary>
    ''' <param name="datas">Dataset que s'omple</param>
    ''' <param name="filtreOperacions">Filtre per seleccionar els camps de valors</param>
    ''' <param name="nomTaula">Nom de la taula que conté els valors del camp de valor</param>
    ''' <param name="nomCodiCamp">Nom de la columna que conté el codi de camp</param>
    ''' <param name="nomOperacions">Nom de la columna que conté el les operacions de suma o resta</param>
    ''' <param name="vsRow"></param>
    ''' <param name="borraClavesNoDef">opció true = Borra els valors dels camps que no siguin de la llista</param> 
    ''' <remarks></remarks>
    Sub GetDatasetOperacions(ByVal datas As DataSet, ByVal filtreOperacions As String, ByVal nomTaula As String, ByVal nomCodiCamp As String, _
                             ByVal nomOperacions As String, ByVal nomComentari As String, ByVal vsRow() As Object, ByVal borraClavesNoDef As Boolean)

    ''' <summary>
    ''' Same as the DataSet overload, but it reads from rows already selected instead of applying a
    ''' filter. vsRow keeps the GetDataset conventions: Nothing means every row, a leading '-' marks
    ''' a mandatory field, and a trailing '!' includes change rows even when they are unmodified.
    ''' </summary>
    Sub GetDatasetOperacions(ByVal dr() As DataRow, ByVal dt As DataTable, ByVal nomCodiCamp As String, _
                             ByVal nomOperacions As String, ByVal nomComentari As String, ByVal vsRow() As Object, ByVal borraClavesNoDef As Boolean)
    ''' <summary>
    ''' Retorna la taula que es va carregar en un dataset
    ''' </summary>
    ''' <param name="temporals">Opcio d'incloure camps de valor temporals si vol mantenir els intermedis. En cas contrari, aquests es recuperen directament</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetDataset(ByVal temporals As Boolean) As DataSet
    ''' <summary>
    ''' Posa com a no modificats tots els valors de camp
    ''' </summary>
    ''' <remarks></remarks>
    Sub ResetModificat()
    ''' <summary>
    ''' Reset del objecte per dispossar de les variables. 
    ''' Fa un Clear sobre la taula 
    ''' </summary>
    ''' <remarks></remarks>
    Sub Reset()
    ''' <summary>
    ''' Duplica l'objecte
    ''' </summary>
    ''' <returns></returns>
    Function Duplica() As IFormulValor
    ''' <summary>
    ''' Importa un conjunt de camps
    ''' </summary>
    ''' <param name="origen">Objecte origen que conté els camps
    ''' <param name="diccio">Diccionari indexat pel codi de camp amb els nous codis 
    ''' </param>
    ''' <remarks></remarks>
    Function Importa(ByVal origen As IFormulValor, ByVal diccio As System.Collections.IDictionaryEnumerator) As Integer
    ''' <summary>
    ''' Importa un conjunt de camps
    ''' </summary>
    ''' <param name="origen">Objecte origen que conté els camps
    ''' <param name="dtt">Taula de coneguers de codis de camps
    ''' <param name="nomCodOrigen">Nom de la columna amb el codi origen</param>
    ''' <param name="nomCodDesti">Nom de la columna amb el codi desti</param>
    ''' <param name="prefix">Prefix del codi de desti</param>
    ''' </param>
    ''' <remarks></remarks>
    Function Importa(ByVal origen As IFormulValor, ByVal dtt As System.Data.DataTable, ByVal nomCodOrigen As String, ByVal nomCodDesti As String, ByVal prefix As String) As Integer
    ''' <summary>
    ''' Compara amb un altre conjunt de camps de valor
    ''' </summary>
    ''' <param name="fvComp">Comparació amb un objecte FormulValor</param>
    ''' <param name="comparaTemp">Resultat amb els temps</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function Comparacio(ByVal fvComp As IFormulValor, ByVal comparaTemp As Boolean) As System.Data.DataSet
    ''' <summary>
    ''' Realitza una operació
    ''' </summary>
    ''' <param name="oper">Tipus d'operació</param>
    ''' <param name="camps">UCamps de valor a assignar</param>
    ''' <param name="fvOrig">Objecte origen del valor a realitzar l'operació</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function Opera(ByVal oper As IFormulValor.EOperacions, ByVal camps As System.Collections.IList, ByVal fvOrig As IFormulValor) As Integer
    ''' <summary>
    ''' Elimina tots els camps que tractin 
    ''' </summary>
    ''' <param name="id"></param>
    ''' <remarks></remarks>
    Sub DropCamps(ByVal id As IIdFormul)
    ''' <summary>
    ''' Eviten que el mètode sigui cridable desde expressions obeertes
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Modificable() As Boolean
    ''' <summary>
    ''' This is the same debugging environment type that IVariableMap exposes. It holds the function
    ''' result caches for data and for metadata.
    ''' </summary>
    Property EntornDepuracio() As IEntornDepuracio
End Interface
