Imports System.IO
Imports System.Runtime.Serialization

''' <summary>
''' Because the interface inherits ISerializable, implementations also need the (SerializationInfo,
''' StreamingContext) constructor to be deserialized. SerialitzaBinari and DesSerialitzaBinari are a
''' separate path. Equals is redeclared, so GetHashCode must agree with it wherever identifiers are
''' used as keys.
''' </summary>
Public Interface IIdFormul

    Inherits ISerializable
    ''' <summary>
    ''' llista d'atributs d'FormulId
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetStringId(ByVal id As String) As String
    ''' <summary>
    ''' This is the setter paired with GetStringId, using the same key.
    ''' </summary>
    Sub SetStringId(ByVal id As String, ByVal valor As String)
    ''' <summary>
    ''' Retorna un String de les dades que forma el Identificador
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetStringDada(ByVal d As String) As String
    ''' <summary>
    ''' This is the setter paired with GetStringDada, using the same key.
    ''' </summary>
    Sub SetStringDada(ByVal d As String, ByVal valor As String)
    ''' <summary>
    ''' Retorna un string per un possible nom, descripcio o etiqueta del formulari.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Descripcion() As String
    ''' <summary>
    ''' Retorna si l'idFormul és buit. 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function Buit() As Boolean
    ''' <summary>
    ''' Retorna la comparació per igualtat amb un altre identificador de formulari. 
    ''' Els identificadors es consideraràn equivalents si comparteixen totes les dades que constitueixien la clau
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Overloads Function Equals(ByVal idForm As Object) As Boolean
    ''' <summary>
    ''' Omple el VariableMap via IValorCampExpr amb cadascun dels elements que formen el identificador de formulari. 
    ''' </summary>
    ''' <param name="varMap"></param>
    ''' <remarks></remarks>
    Sub OmpleCamps(ByVal varMap As IVariableMap)
    ''' <summary>
    ''' Counterpart of OmpleCamps. Call it on the same map to remove the variables OmpleCamps added.
    ''' </summary>
    Sub BuidaCamps(ByVal varMap As IVariableMap)
    ''' <summary>
    ''' Obté la llargada màxima d'un camp 
    ''' </summary>
    ''' <param name="strCamp"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetCampLongi(ByVal strCamp As String) As Integer
    ''' <summary>
    ''' Range bounds come back as strings, so convert them before any numeric comparison.
    ''' </summary>
    Function GetCampMaxRang(ByVal strCamp As String) As String
    Function GetCampMinRang(ByVal strCamp As String) As String
    Function Duplica() As IIdFormul
    ''' <summary>
    ''' Indica si un camp és de capçalera
    ''' </summary>
    ''' <param name="str">Nom del camp</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function CampCapsalera(ByVal str As String) As Boolean
    ''' <summary>
    ''' Returns a new identifier and leaves this one unchanged. BinaryReader has no field markers,
    ''' so reads must follow exactly the order SerialitzaBinari writes.
    ''' </summary>
    Function DesSerialitzaBinari(ByVal info As BinaryReader) As IIdFormul
    Sub SerialitzaBinari(ByVal info As BinaryWriter)
End Interface
