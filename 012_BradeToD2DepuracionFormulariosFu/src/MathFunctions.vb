Imports System.Text
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.Expresions

''' <summary>
''' Clase Obtener el tipo de cuestionario actual normal, mixto o abreviado
''' </summary>
''' <remarks></remarks>
Public Class TipoCuestionarioActualFct
    Inherits MathFunction

    ''' <summary>
    ''' Tipos de cuestionario:
    ''' Normal: 15000000 , 30000000 , 150 Condiciones C9001 || C9002 || C9003
    ''' Mixto: 4000000 , 8000000 , 50 => Reduccion reducion 1/3 => 12000000 , 6000000 , 100 Condiciones C9001 || C9002 && C9003 || C9002
    ''' Abreviado: 2850000 , 5700000 , 50 => Reduccion reducion 1/3 => Facil, con un solo apartado, no se hace
    ''' Pymes: 100.000 , pymes
    ''' 
    ''' |   Cifra de  
    '''C9001|Negocio   C9002|Total Activo Pas.|Importe neto Cifra|Trab.
    '''C9003|2            C9004|3                C9005|             C9006| Medio C9007|
    ''' </summary>
    ''' <param name="varMap"></param>
    ''' <param name="nbArgs"></param>
    ''' <param name="pArg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function evaluate(varMap As Galvelor.AlviLia.IVariableMap, _
                                       nbArgs As Integer, _
                                       pArg() As Galvelor.AlviLia.IValorCampExpr) As Galvelor.AlviLia.IValorCampExpr
        Dim result As ValorCampExpr = New ValorCampExpr(String.Empty)

        '  buscamos el tipo de cuestionario que se está rellenando actualmente (tabla T9002 de la BBDD)
        '   hay que buscarlo en la tabla T9002, 
        '   es el valor de la variable "ID_SUBTIPOCUEST"
        Dim sId_Tipo_Cuest As String = varMap.GetVar("ID_SUBTIPOCUEST").evaluate(varMap, 0, Nothing).ValStr
        ' Any code not listed here leaves the empty string set above as the result.
        Select Case sId_Tipo_Cuest
            Case "N" : result.ValStr = "Normal"
            Case "R" : result.ValStr = "Abreviado"
            Case "P" : result.ValStr = "Pymes"
            Case "M" : result.ValStr = "Mixto"
            Case "C" : result.ValStr = "Consolidado"
            Case "CESEF" : result.ValStr = "ConsolidadoESEF"
            Case "E" : result.ValStr = "Emprendedor"
        End Select

        Return result
    End Function

    Public Overrides Function getDescription() As String
        Return "Función que devuelve el tipo de cuestionario actual: Normal, Mixto, Abreviado, Pymes, Emprendedor, Consolidado o Consolidado ESEF."
    End Function

    Public Overrides Function getHelpString() As String
        Return "TipoCuestionarioActual()"
    End Function

    Public Overrides Function getNbArgs() As Integer
        Return 0
    End Function

    Public Overrides Function getSymbol() As String
        Return "TipoCuestionarioActual"
    End Function

    ''' <summary>
    ''' The result depends on the EJER variable and the unit flags in the map, not only on the
    ''' arguments.
    ''' </summary>
    Public Overrides Function isConstant() As Boolean
        Return False
    End Function
End Class

''' <summary>
''' Clase para obtener el tipo de Cuestionario mínimo que se ha de rellenar : Normal, Mixto o Abreviado
''' </summary>
''' <remarks></remarks>
Public Class TipoCuestionarioMinimoFct
    Inherits MathFunction

    ''' <summary>
    ''' Tipos de cuestionario:
    ''' Normal: 15000000 , 30000000 , 150 Condiciones C9001 || C9002 || C9003
    ''' Mixto: 4000000 , 8000000 , 50 => Reduccion reducion 1/3 => 12000000 , 6000000 , 100 Condiciones C9001 || C9002 && C9003 || C9002
    ''' Abreviado: 2850000 , 5700000 , 50 => Reduccion reducion 1/3 => Facil, con un solo apartado, no se hace
    ''' Pymes: 100.000 , pymes
    ''' 
    '''    C9001 = Total Activo Ejercicio Actual
    '''    C9002 = Total Activo Ejercicio Anterior
    '''    C9003 = Importe neto Cifra Negocios
    '''    C9004 = Importe neto Cifra Negocios Ejercicio Anterior
    '''    C9005 = Personal medio 
    '''    C9006 = Personal medio Ejercicio Anterior
    ''' </summary>
    ''' <param name="varMap">Mapa de variables</param>
    ''' <param name="nbArgs">Número de argumentos</param>
    ''' <param name="pArg">Lista de argumentos</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function evaluate(varMap As Galvelor.AlviLia.IVariableMap, _
                                       nbArgs As Integer, _
                                       pArg() As Galvelor.AlviLia.IValorCampExpr) As Galvelor.AlviLia.IValorCampExpr
        Dim factor As Decimal = 1
        Dim result As New ValorCampExpr(String.Empty)
        Dim CEP9002, CEP9003, C9001, C9002, C9003, C9004 As Decimal
        Dim C9005, C9006, MinimoActivoM, MinimoNetoM, MinimoPersonalM As Decimal
        Dim pVar As IVariableEvaluator

        '   Si está seleccionada opción de obtener los datos en Euros
        pVar = varMap.GetVar("C9002")
        ' The map variables C9002 and C9003 act as unit flags here; the locals with the same
        ' names hold the arguments below. The factor stays 1 unless a flag is non-zero, and a
        ' non-zero C9002 scales the money arguments by 1000.
        If pVar IsNot Nothing _
        AndAlso pVar.evaluate(varMap, 0, Nothing).Valor <> 0 Then    '  "SI"
            factor = 1000
        End If
        ' This flag is checked after C9002, so when both are set the factor of 1,000,000 wins.
        ' For example, an argument of 12 becomes 12,000,000.
        pVar = varMap.GetVar("C9003")
        If pVar IsNot Nothing _
        AndAlso pVar.evaluate(varMap, 0, Nothing).Valor <> 0 Then    '  "SI"
            factor = 1000000
        End If
        ' Only the four money arguments are scaled, and the staff averages in arguments 4 and
        ' 5 are used as given. The arguments alternate between current and previous year per
        ' measure, so indexes 0, 2 and 4 are the current year and 1, 3 and 5 the previous one.
        C9001 = pArg(0).Valor * factor      '   total activo ejercicio actual
        C9002 = pArg(1).Valor * factor      '   total activo ejercicio anterior
        C9003 = pArg(2).Valor * factor      '   Importe neto Cifra Negocios actual
        C9004 = pArg(3).Valor * factor      '   Importe neto Cifra Negocios ejercicio anterior
        C9005 = pArg(4).Valor                        '   Personal medio empresa actual
        C9006 = pArg(5).Valor                        '   Personal medio empresa ejercicio anterior

        Dim ejercicio As Integer = Convert.ToInt32(varMap.GetVar("EJER").evaluate(varMap, 0, Nothing).Valor)


        '
        ' Minimos a tener en cuenta para el cuestionario Normal
        '
        If ejercicio >= 2008 Then
            MinimoActivoM = 11400000  '    11400000  
            MinimoNetoM = 22800000    '    22800000
            MinimoPersonalM = 250     '    250
        End If

        '
        '  comprobación cuestionario normal
        '
        If MinimoDosCiertos(C9001 > MinimoActivoM, C9003 > MinimoNetoM, C9005 > MinimoPersonalM) AndAlso _
           MinimoDosCiertos(C9002 > MinimoActivoM, C9004 > MinimoNetoM, C9006 > MinimoPersonalM) Then
            result.ValStr = "Normal"
            Return result
        End If

        '
        ' Minimo a tener en cuenta para el cuestionario Mixto
        '
        If ejercicio >= 2008 Then
            MinimoActivoM = 4000000
            MinimoNetoM = 8000000
            MinimoPersonalM = 50
        End If

        '
        '  comprobación cuestionario mixto
        '
        If MinimoDosCiertos(C9001 > MinimoActivoM, C9003 > MinimoNetoM, C9005 > MinimoPersonalM) AndAlso _
           MinimoDosCiertos(C9002 > MinimoActivoM, C9004 > MinimoNetoM, C9006 > MinimoPersonalM) Then
            result.ValStr = "Mixto"
            Return result
        End If

        ' si el ejercicio es 2016 o superior
        If ejercicio >= 2016 Then
            result.ValStr = "Pymes"
            Return result
        End If

        '
        ' Minimo a tener en cuenta para el cuestionario Abreviado
        '
        MinimoActivoM = 2850000
        MinimoNetoM = 5700000
        MinimoPersonalM = 50

        '
        '  comprobación cuestionario abreviado
        '
        If MinimoDosCiertos(C9001 > MinimoActivoM, C9003 > MinimoNetoM, C9005 > MinimoPersonalM) AndAlso _
           MinimoDosCiertos(C9002 > MinimoActivoM, C9004 > MinimoNetoM, C9006 > MinimoPersonalM) Then
            result.ValStr = "Abreviado"
            Return result
        End If

        '   SINO, ERA PYMES
        result.ValStr = "Pymes"
        Return result

    End Function

    ''' <summary>
    ''' Comprueba que por lo menos dos expresiones booleanas son ciertas
    ''' </summary>
    ''' <param name="cond1"></param>
    ''' <param name="cond2"></param>
    ''' <param name="cond3"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MinimoDosCiertos(ByVal cond1 As Boolean, ByVal cond2 As Boolean, ByVal cond3 As Boolean) As Boolean
        Dim ret As Integer = 0

        If cond1 Then ret = ret + 1
        If cond2 Then ret = ret + 1
        If cond3 Then ret = ret + 1

        ' A count above one means at least two of the three conditions hold, and a single true
        ' one is not enough.
        Return ret > 1
    End Function

    Public Overrides Function getDescription() As String
        Return "Función que devuelve el tipo de cuestionario mínimo que se debe rellenar según datos de la empresa: Normal, Mixto, Abreviado o Pymes."
    End Function

    Public Overrides Function getHelpString() As String
        Return "TipoCuestionarioMinimo(<Activo actual>, <Activo anterior>, <Cifra Negocios actual>, <Cifra Negocios anterior>, <Personal actual>, Personal anterior>)"
    End Function

    Public Overrides Function getNbArgs() As Integer
        Return 6
    End Function

    Public Overrides Function getSymbol() As String
        Return "TipoCuestionarioMinimo"
    End Function

    Public Overrides Function isConstant() As Boolean
        Return False
    End Function
End Class
''' <summary>
''' Clase que valida si un campo en texto está vacío
''' </summary>
''' <remarks></remarks>
Public Class EstaVacioFct
    Inherits MathFunction

    ''' <summary>
    ''' Evaluación de la función. Espera como argumento un campo de texto a validar
    ''' </summary>
    ''' <param name="varMap"></param>
    ''' <param name="nbArgs"></param>
    ''' <param name="pArg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function evaluate(varMap As Galvelor.AlviLia.IVariableMap, _
                                       nbArgs As Integer, _
                                       pArg() As Galvelor.AlviLia.IValorCampExpr) As Galvelor.AlviLia.IValorCampExpr
        Dim retorno As New ValorCampExpr(0D)

        ' Only null or "" return 1. A value made of spaces counts as not empty, since nothing
        ' is trimmed.
        If String.IsNullOrEmpty(pArg(0).ValStr) Then
            retorno.Valor = 1
        End If

        Return retorno

    End Function

    Public Overrides Function getDescription() As String
        Return "Valida si un campo está vacío. Devuelve cierto (1) si es correcto, falso (0) en caso contrario."
    End Function

    Public Overrides Function getHelpString() As String
        Return "EstaVacio(<Campo a validar>)"
    End Function

    Public Overrides Function getNbArgs() As Integer
        Return 1
    End Function

    Public Overrides Function getSymbol() As String
        Return "EstaVacio"
    End Function

    Public Overrides Function isConstant() As Boolean
        Return True
    End Function
End Class
''' <summary>
''' Función que crea una fecha a partir de una cadena. Se usa para parsear una cadena con
''' formato dd.mm.yyyy y devolver ua variable de tipo fecha con día, mes y año 
''' </summary>
''' <remarks></remarks>
Public Class DameFecha
    Inherits MathFunction

    ''' <summary>
    ''' Evaluación de la función. Espera como argumento un campo de texto a validar
    ''' </summary>
    ''' <param name="varMap"></param>
    ''' <param name="nbArgs"></param>
    ''' <param name="pArg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function evaluate(varMap As Galvelor.AlviLia.IVariableMap, _
                                       nbArgs As Integer, _
                                       pArg() As Galvelor.AlviLia.IValorCampExpr) As Galvelor.AlviLia.IValorCampExpr
        Dim result As New ValorCampExpr("", pArg(0).Exception)

        result.VisuTipus = EVisuTipus.data

        '  convertir cadena a valor fecha
        Try
            ' The positions are fixed: day at 0-1, month at 3-4 and year at 6-9. The separator
            ' characters are never checked and anything after the tenth character is ignored,
            ' so "05.03.2021" and "05/03/2021" both give 5 March 2021.
            Dim fechaTest As New Date(CInt(pArg(0).ValStr.Substring(6, 4)), CInt(pArg(0).ValStr.Substring(3, 2)), CInt(pArg(0).ValStr.Substring(0, 2)))
            result.Data = fechaTest
        Catch ex As Exception
            ' A null string, text shorter than ten characters, non-numeric parts or an
            ' impossible date such as "31.02.2021" all throw and end here, returning the
            ' result without Data assigned.
            Return result
        End Try

        Return result
    End Function

    Public Overrides Function getDescription() As String
        Return "Dada una cadena con foramto DD.MM.AAAA fevuelve un valor de tipo fecha con día, mes y año. Si es incorrecto devuelve string vacío"
    End Function

    Public Overrides Function getHelpString() As String
        Return "DameFecha(<Cadena Fecha>)"
    End Function

    Public Overrides Function getNbArgs() As Integer
        Return 1
    End Function

    Public Overrides Function getSymbol() As String
        Return "DameFecha"
    End Function

    Public Overrides Function isConstant() As Boolean
        Return True
    End Function
End Class
''' <summary>
''' Clase Validar Apellidos y Nombre
''' </summary>
''' <remarks></remarks>
Public Class ValidaApellidosNombre
    Inherits MathFunction

    ''' <summary>
    ''' Evaluación de la función. Espera como argumento un campo de texto a validar
    ''' </summary>
    ''' <param name="varMap"></param>
    ''' <param name="nbArgs"></param>
    ''' <param name="pArg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function evaluate(varMap As Galvelor.AlviLia.IVariableMap, _
                                       nbArgs As Integer, _
                                       pArg() As Galvelor.AlviLia.IValorCampExpr) As Galvelor.AlviLia.IValorCampExpr
        Dim retorno As New ValorCampExpr(0D)

        ' si es nulo
        If pArg(0).ValStr Is Nothing Then
            retorno.Valor = 1
            Return retorno
        End If

        ' si está vacío
        If pArg(0).ValStr = "" Then
            retorno.Valor = 1
            Return retorno
        End If

        '   validar apellidos y nombre
        If Not ValidarValor(pArg(0).ValStr) Then
            Return retorno
        End If

        retorno.Valor = 1
        Return retorno
    End Function

    Public Overrides Function getDescription() As String
        Return "Valida el formato correcto de Apellidos y Nombre. Devuelve cierto (1) si están separados por coma, falso (0) en caso contrario."
    End Function

    Public Overrides Function getHelpString() As String
        Return "ValidaApellidosNombre(<Apellidos y Nombre a validar>)"
    End Function

    Public Overrides Function getNbArgs() As Integer
        Return 1
    End Function

    Public Overrides Function getSymbol() As String
        Return "ValidaApellidosNombre"
    End Function

    Public Overrides Function isConstant() As Boolean
        Return True
    End Function

    Private Function ValidarValor(ByVal valor As String) As Boolean
        ' Whitespace-only input trims to empty and is accepted.
        valor = Trim(valor)

        'Test 0:     Si está vacío, lo damos por bueno
        If String.IsNullOrEmpty(valor) Then Return True

        ' Empty pieces are dropped, so "Garcia,,Juan" still gives two parts and passes, while
        ' "Garcia, Juan, Luis" gives three and fails. The pieces are not trimmed, so "Garcia,
        ' " becomes "Garcia," and fails with a single part.
        Dim aValor As String() = valor.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
        If aValor.Length <> 2 Then
            'no está en formato Apellidos, Nombre
            Return False
        Else
            Return True
        End If
    End Function
End Class
''' <summary>
''' Clase validar Fechas
''' </summary>
''' <remarks></remarks>
Public Class ValidaFecha
    Inherits MathFunction

    ''' <summary>
    ''' Evaluación de la función. Espera como argumento un campo de fecha a validar 
    ''' en formato texto dd.mm.yyyy
    ''' </summary>
    ''' <param name="varMap"></param>
    ''' <param name="nbArgs"></param>
    ''' <param name="pArg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function evaluate(varMap As Galvelor.AlviLia.IVariableMap, _
                                       nbArgs As Integer, _
                                       pArg() As Galvelor.AlviLia.IValorCampExpr) As Galvelor.AlviLia.IValorCampExpr
        Dim retorno As New ValorCampExpr(0D)

        ' This is the same fixed-position parse as in DameFecha, and the Date is built only so
        ' that bad input throws. Unlike the other validators here, a null or empty string is
        ' rejected with 0, because Substring throws on it.
        Try
            '  convertir cadena a valor fecha
            Dim fechaTest As New Date(CInt(pArg(0).ValStr.Substring(6, 4)), CInt(pArg(0).ValStr.Substring(3, 2)), CInt(pArg(0).ValStr.Substring(0, 2)))

        Catch ex As Exception
            'error formato fecha
            Return retorno
        End Try

        ' This is reached only when the day, month and year formed a real date.
        retorno.Valor = 1
        Return retorno
    End Function

    Public Overrides Function getDescription() As String
        Return "Valida la fecha contenida en una cadena con formato DD.MM.AAAA. Devuelve cierto (1) si es correcto, falso (0) en caso contrario."
    End Function

    Public Overrides Function getHelpString() As String
        Return "ValidaFecha(<Cadena Fecha a validar>)"
    End Function

    Public Overrides Function getNbArgs() As Integer
        Return 1
    End Function

    Public Overrides Function getSymbol() As String
        Return "ValidaFecha"
    End Function

    Public Overrides Function isConstant() As Boolean
        Return True
    End Function
End Class
''' <summary>
''' Clase validar Código Postal
''' </summary>
''' <remarks></remarks>
Public Class ValidaCodigoPostal
    Inherits MathFunction

    ''' <summary>
    ''' Evaluación de la función. Espera como argumento un campo de texto a validar
    ''' </summary>
    ''' <param name="varMap"></param>
    ''' <param name="nbArgs"></param>
    ''' <param name="pArg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function evaluate(varMap As Galvelor.AlviLia.IVariableMap, _
                                       nbArgs As Integer, _
                                       pArg() As Galvelor.AlviLia.IValorCampExpr) As Galvelor.AlviLia.IValorCampExpr
        Dim retorno As New ValorCampExpr(0D)

        ' si es Nulo
        If pArg(0).ValStr Is Nothing Then
            retorno.Valor = 1
            Return retorno
        End If

        ' Si está vacío...
        If pArg(0).ValStr = "" Then
            retorno.Valor = 1
            Return retorno
        End If

        '   antes de validarlo, ponerle 0 si su longitud es 4
        Dim CodPostValid As String = pArg(0).ValStr.PadLeft(5, "0"c)

        '   validar código postal
        If Not ValidarCodigo(CodPostValid) Then
            Return retorno
        End If

        retorno.Valor = 1
        Return retorno
    End Function

    Public Overrides Function getDescription() As String
        Return "Valida el Código postal. Devuelve cierto (1) si es correcto, falso (0) en caso contrario."
    End Function

    Public Overrides Function getHelpString() As String
        Return "ValidaCodigoPostal(<Código postal a validar>)"
    End Function

    Public Overrides Function getNbArgs() As Integer
        Return 1
    End Function

    Public Overrides Function getSymbol() As String
        Return "ValidaCodigoPostal"
    End Function

    Public Overrides Function isConstant() As Boolean
        Return True
    End Function

    Private Function ValidarCodigo(ByVal valor As String) As Boolean
        valor = Trim(valor)

        If String.IsNullOrEmpty(valor) Then Return True

        ' This is a string comparison, not a numeric one, and both bounds are exclusive:
        ' "01000" and "52999" fail, while "01001" and "52998" pass.
        Return valor > "01000" AndAlso valor < "52999"
    End Function
End Class
''' <summary>
''' Clase validar Correo Electrónico
''' </summary>
''' <remarks></remarks>
Public Class ValidaCorreoElectronico
    Inherits MathFunction

    ''' <summary>
    ''' Evaluación de la función. Espera como argumento un campo de texto a validar
    ''' </summary>
    ''' <param name="varMap"></param>
    ''' <param name="nbArgs"></param>
    ''' <param name="pArg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function evaluate(varMap As Galvelor.AlviLia.IVariableMap, _
                                       nbArgs As Integer, _
                                       pArg() As Galvelor.AlviLia.IValorCampExpr) As Galvelor.AlviLia.IValorCampExpr
        Dim retorno As New ValorCampExpr(0D)

        ' si es Nulo
        If pArg(0).ValStr Is Nothing Then
            retorno.Valor = 1
            Return retorno
        End If

        ' Si está vacío...
        If pArg(0).ValStr = "" Then
            retorno.Valor = 1
            Return retorno
        End If

        '   validar Correo Electrónico
        If Not ValidarValor(pArg(0).ValStr) Then
            Return retorno
        End If

        retorno.Valor = 1
        Return retorno
    End Function

    Public Overrides Function getDescription() As String
        Return "Valida el Correo electrónico. Devuelve cierto (1) si es correcto, falso (0) en caso contrario."
    End Function

    Public Overrides Function getHelpString() As String
        Return "ValidaCorreoElectronico(<Correo electrónico a validar>)"
    End Function

    Public Overrides Function getNbArgs() As Integer
        Return 1
    End Function

    Public Overrides Function getSymbol() As String
        Return "ValidaCorreoElectronico"
    End Function

    Public Overrides Function isConstant() As Boolean
        Return True
    End Function

    Private Function ValidarValor(ByVal valor As String) As Boolean
        valor = Trim(valor)

        'Test 0:     Si está vacío, lo damos por bueno
        If String.IsNullOrEmpty(valor) Then Return True

        Dim patron As String = "^[\w\.\-]+@[a-zA-Z0-9\-]+(\.[a-zA-Z0-9\-]{1,})*(\.[a-zA-Z]{2,}){1,2}$"
        Dim regex As New System.Text.RegularExpressions.Regex(patron)

        Return regex.IsMatch(valor)
    End Function
End Class
