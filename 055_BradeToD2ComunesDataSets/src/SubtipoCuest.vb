''' <summary>
''' Defines the questionnaire subtypes and converts between them, their short codes and their names,
''' and answers which features each subtype has. NombreCorto and Parse form a round trip only for
''' the seven subtypes they both cover. TieneXBRL, TieneTR and TieneISPXP each treat any subtype
''' they don't list as lacking the feature. All members are shared, so the class holds no state.
''' </summary>
Public Class SubtipoCuest

    ''' <summary>
    ''' The numbers are not contiguous: 18 and 21 are unused. Values are therefore not an index from
    ''' 0 to a count.
    ''' </summary>
    Public Enum Subtipos
        Normal = 0
        Abreviado = 1
        Pymes = 2
        Mixto = 3
        Consolidado = 4
        ConsolidadoESEF = 5
        Emprendedor = 6
        ConsolidadoPequeña = 7
        CuentasIndividuales = 8
        ESEF = 9
        EntidadSinFinesLucro = 10
        Extraordinaria = 11
        GrupoConsolidable = 12
        GrupoPrincipal = 13
        Individual = 14
        IndividualPP = 15
        InstanciaPresentacionSinXBRL = 16
        InstanciaQuedaResueltoElDepositoSinXBRL = 17
        Pyme = 19
        PymeCML = 20
        Convencional = 22
        Extendido = 23
        ConvConsolidado = 24
        SinModelo = 25
        Segmentado = 26
        F7 = 27
        exDS = 28
        SINGULAR = 29
        SEPARACION_RESPONSABILIDADES = 30
        ConsolidadaESEF = 31
        ConsoNorm = 32
        ConsoAb = 33
        CC_PV = 34
    End Enum

    ''' <summary>
    ''' Only seven subtypes have a short code. Every other member, such as Pyme or ESEF, returns an
    ''' empty string.
    ''' </summary>
    Public Shared Function NombreCorto(ByVal subtipo As SubtipoCuest.Subtipos) As String

        Select Case subtipo
            Case SubtipoCuest.Subtipos.Normal
                Return "N"
            Case SubtipoCuest.Subtipos.Abreviado
                Return "R"
            Case SubtipoCuest.Subtipos.Mixto
                Return "M"
            Case SubtipoCuest.Subtipos.Pymes
                Return "P"
            Case SubtipoCuest.Subtipos.Consolidado
                Return "C"
            Case SubtipoCuest.Subtipos.ConsolidadoESEF
                Return "CESEF"
            Case SubtipoCuest.Subtipos.Emprendedor
                Return "E"
            Case Else
                Return ""
        End Select

    End Function
    ''' <summary>
    ''' Returns the enum member's name, so renaming a member changes this output. An undefined
    ''' numeric value comes back as its digits.
    ''' </summary>
    Public Shared Function NombreLargo(ByVal subtipo As SubtipoCuest.Subtipos) As String
        Return subtipo.ToString
    End Function
    ''' <summary>
    ''' Accepts either the short code or the member name. Any other text falls back to Normal. For
    ''' example, NombreCorto(ESEF) gives "", and Parse("") then returns Normal, so ESEF is lost on a
    ''' round trip.
    ''' </summary>
    Public Shared Function Parse(ByVal subtipo As String) As SubtipoCuest.Subtipos
        Select Case subtipo
            Case "N", "Normal"
                Return SubtipoCuest.Subtipos.Normal
            Case "R", "Abreviado"
                Return SubtipoCuest.Subtipos.Abreviado
            Case "M", "Mixto"
                Return SubtipoCuest.Subtipos.Mixto
            Case "P", "Pymes"
                Return SubtipoCuest.Subtipos.Pymes
            Case "C", "Consolidado"
                Return SubtipoCuest.Subtipos.Consolidado
            Case "CESEF", "ConsolidadoESEF"
                Return SubtipoCuest.Subtipos.ConsolidadoESEF
            Case "E", "Emprendedor"
                Return SubtipoCuest.Subtipos.Emprendedor
            Case Else
                Return SubtipoCuest.Subtipos.Normal
        End Select
    End Function

    ''' <summary>
    ''' The integers convert implicitly to Boolean, with 1 becoming True and 0 becoming False.
    ''' ConsolidadoESEF is the only listed subtype that returns False.
    ''' </summary>
    Public Shared Function TieneXBRL(ByVal subtipo As SubtipoCuest.Subtipos) As Boolean
        Select Case subtipo
            Case SubtipoCuest.Subtipos.Normal
                Return 1
            Case SubtipoCuest.Subtipos.Abreviado
                Return 1
            Case SubtipoCuest.Subtipos.Mixto
                Return 1
            Case SubtipoCuest.Subtipos.Pymes
                Return 1
            Case SubtipoCuest.Subtipos.Consolidado
                Return 1
            Case SubtipoCuest.Subtipos.ConsolidadoESEF
                Return 0
            Case SubtipoCuest.Subtipos.Emprendedor
                Return 1
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Returns True only for Normal, Abreviado, Mixto and Pymes.
    ''' </summary>
    Public Shared Function TieneTR(ByVal subtipo As SubtipoCuest.Subtipos) As Boolean
        Select Case subtipo
            Case SubtipoCuest.Subtipos.Normal
                Return 1
            Case SubtipoCuest.Subtipos.Abreviado
                Return 1
            Case SubtipoCuest.Subtipos.Mixto
                Return 1
            Case SubtipoCuest.Subtipos.Pymes
                Return 1
            Case SubtipoCuest.Subtipos.Consolidado
                Return 0
            Case SubtipoCuest.Subtipos.ConsolidadoESEF
                Return 0
            Case SubtipoCuest.Subtipos.Emprendedor
                Return 0
            Case Else
                Return 0
        End Select
    End Function
    ''' <summary>
    ''' Or evaluates all three comparisons. That is harmless here because none of them has side
    ''' effects.
    ''' </summary>
    Public Shared Function TieneISPXP(ByVal subtipo As SubtipoCuest.Subtipos) As Boolean
        Return subtipo = Subtipos.Normal Or subtipo = Subtipos.Consolidado Or subtipo = Subtipos.ConsolidadoESEF
    End Function
End Class
