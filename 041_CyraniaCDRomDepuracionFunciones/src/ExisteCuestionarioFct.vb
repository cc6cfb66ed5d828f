' Implements the expression function ExisteCuestionario, which returns 1 when a questionnaire
' exists in the current debugging environment and 0 when it does not. SemanticCheck validates the
' arguments at parse time. evaluate then fills the formula identifier taken from the variable map
' with the type, year and quarter. It builds an IDInstCuest key from that identifier and looks the
' key up in whichever cache the environment holds, either FormulsGlob or DiccFvEjerTipo.
Option Strict On
Option Explicit On

Imports System.Collections
Imports Galvelor.alviLia.Expresions
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.Cyrania.CuestCyrania
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Depuracion.Formularios.Cache

Public Class ExisteCuestionarioFct
    Inherits MathFunction

    ''' <summary>
    ''' The result depends on the debugging environment's cache and not only on the arguments.
    ''' </summary>
    Public Overrides Function isConstant() As Boolean
        Return False
    End Function


    Public Overrides Function evaluate(ByVal varMap As IVariableMap, ByVal nbArgs As Integer, ByVal pArg() As IValorCampExpr) As IValorCampExpr
        Dim lIdCuest As IDInstCuest
        Dim resultado As New ValorCampExpr(0)
        Dim fvCuestionario As Object

        Try


            Dim lIdFormul As IdFormulCyrania = DirectCast(varMap.IdFormul, IdFormulCyrania)
            lIdFormul.Tipo = pArg(0).ValStr
            lIdFormul.Ejercicio = pArg(1).ValStr
            ' When the quarter is omitted, CBT defaults to "4" and other types default to "0". For
            ' example, ExisteCuestionario("CBT", "2020") looks up quarter 4.
            If nbArgs > 2 Then
                lIdFormul.Trimestre = pArg(2).ValStr
            Else
                If pArg(0).ValStr = "CBT" Then
                    lIdFormul.Trimestre = "4"
                Else
                    lIdFormul.Trimestre = "0"
                End If
            End If
            ' Without an environment there is nothing to search, so the result is 0 flagged
            ' FUNCTION_EXECUTION_ERROR.
            If varMap.EntornDepuracio Is Nothing Then
                resultado.Exception = IValorCampExpr.EEvalException.FUNCTION_EXECUTION_ERROR
                Return resultado
            ElseIf (lIdFormul.Tipo = "CBT") AndAlso (TypeOf varMap.EntornDepuracio Is FormulsGlob) AndAlso (Convert.ToInt32(lIdFormul.Trimestre) > DirectCast(varMap.EntornDepuracio, FormulsGlob).TrimestreMaximoEnvio) Then
                Return resultado
            Else ' el cache existeix


                ' Company, chart of accounts and subtype come from the variable map's identifier,
                ' while type, year and quarter come from the arguments. A year or quarter that is
                ' not numeric makes Convert.ToInt32 throw, which ends in the MATH_ERROR branch.
                lIdCuest = New IDInstCuest
                lIdCuest.COD_ID_EMPRESA = lIdFormul.Empresa
                lIdCuest.COD_PLAN_CONTABLE = Convert.ToInt32(lIdFormul.PlanContable)
                lIdCuest.COD_EJERCICIO = Convert.ToInt32(lIdFormul.Ejercicio)
                lIdCuest.COD_TRIMESTRE = Convert.ToInt32(lIdFormul.Trimestre)
                lIdCuest.COD_TIPO_CUESTIONARIO = lIdFormul.Tipo
                lIdCuest.COD_SUBTIPO_CUESTIONARIO = lIdFormul.SubTipo


                ' If the environment is neither cache type, fvCuestionario stays Nothing and the
                ' result is 0.
                If TypeOf varMap.EntornDepuracio Is FormulsGlob Then
                    fvCuestionario = DirectCast(varMap.EntornDepuracio, FormulsGlob).DameFormulValor(lIdCuest, True)
                Else
                    If TypeOf varMap.EntornDepuracio Is DiccFvEjerTipo Then
                        fvCuestionario = DirectCast(varMap.EntornDepuracio, DiccFvEjerTipo).DameFv(lIdCuest)
                    End If
                End If

                If Not fvCuestionario Is Nothing Then
                    resultado.Valor = 1
                Else
                    resultado.Valor = 0
                End If
                Return resultado
            End If

            Return resultado
        Catch ex As Exception


            ' Any failure, including a bad cast or conversion, yields 0 flagged MATH_ERROR instead
            ' of propagating.
            Return New ValorCampExpr(0, IValorCampExpr.EEvalException.MATH_ERROR)

        End Try

        Return resultado
    End Function


    Public Overrides Function getDescription() As String
        Return "Función de comprobación de existencia de cuestionarios"
    End Function

    Public Overrides Function getHelpString() As String
        Return "ExisteCuestionario(tipo, ejercicio, <opcional> trimestre)"
    End Function

    Public Overrides Function getNbArgs() As Integer
        ' -1 marks a variable argument count. SemanticCheck narrows it to two or three arguments.
        Return -1
    End Function

    Public Overrides Function getSymbol() As String
        Return "ExisteCuestionario"
    End Function

    Public Overrides Function getCategory() As IMathExprItemEvaluator.EItemCategory
        Return IMathExprItemEvaluator.EItemCategory.fechaTrimestreImporteClaves
    End Function


    Public Overrides Function SemanticCheck(ByVal pos As Integer, ByVal excepcions As IList, ByVal varMap As Galvelor.AlviLia.IVariableMap, ByVal nbArgs As Integer, ByVal pArg() As Galvelor.AlviLia.IValorCampExpr, ByVal iArg As System.Collections.IList) As Boolean


        If iArg.Count < 2 OrElse iArg.Count > 3 Then
            MathFunction.LoadException(excepcions, Expresions.EParsingExceptionID.INCORRECT_NB_OF_ARGUMENTS, pos, getSymbol, "No existe ninguna función con este número de argumentos")
            Return False
        End If

        If iArg(0) IsNot Nothing Then
            MathFunction.LoadException(excepcions, Expresions.EParsingExceptionID.INCORRECT_ARGUMENT_TYPE, pos, getSymbol, "El parámetro debe ser constante alfanumérica")
            Return False
        End If

        ' Only these four questionnaire types are accepted.
        If pArg(0).ValStr <> "CBA" AndAlso pArg(0).ValStr <> "CBB" AndAlso pArg(0).ValStr <> "CBT" AndAlso pArg(0).ValStr <> "CBC" Then
            MathFunction.LoadException(excepcions, Expresions.EParsingExceptionID.INCORRECT_ARGUMENT_TYPE, pos, getSymbol, "El parámetro debe ser un tipo válido de cuestionario")
            Return False
        End If

        ' A third argument is rejected for any type other than CBT. This is why the quarter
        ' default in evaluate matters only when the argument is omitted.
        If pArg(0).ValStr <> "CBT" AndAlso nbArgs > 2 Then
            MathFunction.LoadException(excepcions, Expresions.EParsingExceptionID.INCORRECT_ARGUMENT_TYPE, pos, getSymbol, "El Trimestre sólo se especifica para CBT")
            Return False
        End If

        Return True
    End Function

End Class
