Imports System.Globalization
Imports Galvelor.alviLia.Visor.Negocio

''' <summary>
''' One instance holds the state of a single calculator. The stack keeps one item per open
''' parenthesis level, and the bottom item is the outermost expression. Every public member assumes
''' the stack holds at least one item.
''' </summary>
Public Class Calculo

#Region " Atributos de clase "

   Public Const CH_OPERACION_SUMA As Char = "+"c
   Public Const CH_OPERACION_RESTA As Char = "-"c
   Public Const CH_OPERACION_MULTIPLICACION As Char = "*"c
   Public Const CH_OPERACION_DIVISION As Char = "/"c
   Public Const CH_PARENTESIS_ABIERTO As Char = "("c
   Public Const CH_PARENTESIS_CERRADO As Char = ")"c

   Public Const CH_SEPARADOR_DECIMAL_COMA As Char = ","c
   Public Const CH_SEPARADOR_DECIMAL_PUNTO As Char = "."c

   ''' <summary>
   ''' Peek on an empty stack throws. The constructor and HacerClear always push an item, so the
   ''' stack is never left empty.
   ''' </summary>
   Private colaResultados As New System.Collections.Generic.Stack(Of clsItemResultado)
   Private utilCalcul As New UtilCalculExpresions
   Private desgloseOperaciones As List(Of String)

   Private owner As IWin32Window

   Private sepDecimal As String
   Private sepMiles As String

   Private _Modificado As Boolean

#End Region

#Region " Constructor "

   ''' <summary>
   ''' Crea una nueva instancia de la clase Calculo.
   ''' </summary>
   ''' <param name="winOwner">Formulario contenedor</param>
   Public Sub New(winOwner As IWin32Window)
      ' The separators come from the current culture once, at construction. A culture change later
      ' does not affect this instance.
      Dim ci As CultureInfo = CultureInfo.CurrentCulture
      sepDecimal = ci.NumberFormat.NumberDecimalSeparator
      If String.IsNullOrEmpty(sepDecimal) Then sepDecimal = CH_SEPARADOR_DECIMAL_COMA
      sepMiles = ci.NumberFormat.NumberGroupSeparator

      ' The group separator falls back to a point only when the decimal separator is not a point.
      ' This keeps the two separators from being the same character.
      If String.IsNullOrEmpty(sepMiles) AndAlso sepDecimal <> CH_SEPARADOR_DECIMAL_PUNTO Then sepMiles = CH_SEPARADOR_DECIMAL_PUNTO

      owner = winOwner
      desgloseOperaciones = New List(Of String)
      ' The base level has no parenthesis, so a closing parenthesis at this level is ignored.
      NuevoItemResultadoCola(False)
   End Sub

#End Region

#Region " Métodos Públicos "

   ''' <summary>
   ''' Indica si se han realizado modificaciones respecto al valor original.
   ''' </summary>
   Public Property Modificado As Boolean
      Get
         Return _Modificado
      End Get
      Set(value As Boolean)
         _Modificado = value
      End Set
   End Property

   ''' <summary>
   ''' Obtiene o establece la lista con el desglose de operaciones acabadas.
   ''' </summary>
   ''' <value>Lista de Strings</value>
   ''' <returns>Lista de Strings</returns>
   Public Property ListaDesgloseOperaciones As List(Of String)
      Get
         ' This returns the internal list itself. Changes made through it do not set Modificado.
         Return desgloseOperaciones
      End Get
      Set(value As List(Of String))
         ' The list is rewritten, and Modificado set, only when the new content differs element by
         ' element. Points are stored as commas, the same as lines added by FinalizarOperaciones.
         If Not ListasIguales(value, desgloseOperaciones) Then
            desgloseOperaciones.Clear()
            For Each lineaOperacion As String In value
               desgloseOperaciones.Add(lineaOperacion.Replace("."c, ","c))
            Next
            Modificado = True
         End If
      End Set
   End Property

   ''' <summary>
   ''' Obtiene el resultado que se está visualizando.
   ''' </summary>
   ''' <value>String con el resultado del usuario</value>
   ''' <returns>String con el resultado del usuario</returns>
   Public ReadOnly Property ResultadoExpresion() As String
      Get
         Dim itemRes As clsItemResultado = ItemResultadoActual()
         ' While a value is being typed, the raw digits are shown, including a trailing separator
         ' such as "3,". Otherwise the last computed result is shown.
         If itemRes.UltimoToken.tipo = TipoToken.Valor Then
            Return CType(itemRes.UltimoToken, clsTokenValor).cifrasParciales
         Else
            Return ConvierteImporteDec(itemRes.UltimoResultado)
         End If
      End Get
   End Property

   ''' <summary>
   ''' Obtiene el resultado que se está visualizando.
   ''' </summary>
   ''' <param name="numDecimals">Numero de decimales con el que se va a visualizar</param>
   ''' <returns>String con el resultado del usuario</returns>
   Public Function ResultadoExpresionVisu(numDecimals As Integer) As String
      Dim valor As Nullable(Of Decimal) = ResultadoExpresionDec()

      If Not valor.HasValue Then
         Return String.Empty
      End If

      Dim format As NumberFormatInfo = ObtenerFormatProvider()
      format.NumberDecimalDigits = numDecimals
      ' The "F" format uses NumberDecimalDigits, so a positive numDecimals gives that many
      ' decimals, for example 2.5 with two gives "2,50" with a comma culture, and zero gives none.
      If numDecimals > 0 Then
         Return valor.Value.ToString("F", format)
      Else
         Return valor.Value.ToString("0", format)
      End If
   End Function

   ''' <summary>
   ''' Establece un valor numérico como el valor inicio con el que se ha de 
   ''' iniciar o continuar con la secuencia de operaciones.
   ''' </summary>
   ''' <param name="resultado">Nuevo valor inicial</param>
   Public Sub EstablecerValorInicial(resultado As Decimal)
      Dim itemRes As clsItemResultado = ItemResultadoActual()

      itemRes.UltimoResultado = resultado
      itemRes.Expresion = ConvierteImporteDec(resultado)
      ' The value is not concatenating, so a digit typed next replaces it and an operator
      ' continues the calculation from it.
      Dim tokenVal As New clsTokenValor(False)
      tokenVal.cifrasParciales = itemRes.Expresion
      tokenVal.valor = resultado
      itemRes.UltimoToken = tokenVal
   End Sub

   ''' <summary>
   ''' Verifica si el usuario ha acabado de introducir una operación, es decir,
   ''' se encuentra introduciendo un nuevo operando para continuar/iniciar la operación.
   ''' </summary>
   Public Function EsOperacionAcabada() As Boolean
      Dim itemRes As clsItemResultado = ItemResultadoActual()

      ' The operation counts as finished when nothing has been typed, or when the current value is
      ' the whole expression, as after a result or an initial value.
      If itemRes.UltimoToken.tipo = TipoToken.NoOperacion Then
         Return True
      ElseIf itemRes.UltimoToken.tipo = TipoToken.Valor AndAlso CType(itemRes.UltimoToken, clsTokenValor).cifrasParciales = itemRes.Expresion Then
         Return True
      Else
         Return False
      End If
   End Function

   ''' <summary>
   ''' Obtiene la expresión con la que se obtendrá el resultado mostrado.
   ''' </summary>
   Public Function DameExpresionActual() As String
      Dim expresion As String = String.Empty
      ' Stack.ToArray returns the top item first, so walking backwards joins the levels outermost
      ' first. For example, a bottom item "2 * (" and a top item "3 + 4" give "2 * (3 + 4".
      Dim colaArray As clsItemResultado() = colaResultados.ToArray

      For i As Integer = colaArray.Length - 1 To 0 Step -1
         Dim item As clsItemResultado = CType(colaArray.GetValue(i), clsItemResultado)
         expresion &= item.Expresion
      Next
      Return expresion
   End Function

   ''' <summary>
   ''' Interpreta y añade a la rutina el caracter, si el caracter 
   ''' reconocido es una cifra, una operación aritmética, un separador 
   ''' decimal o el paréntesis, tanto abierto como cerrado.
   ''' </summary>
   ''' <param name="ch">Caarcter a interpretar.</param>
   ''' <returns>Retorna un valor boleano según si ha reconocido el 
   ''' caracter como algúno de los indicados o no</returns>
   Public Function TratarCaracter(ch As Char) As Boolean
      Select Case ch
         Case "0"c, "1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c
            AñadirNuevaCifra(ch)
         Case CH_OPERACION_SUMA
            AñadirOperacion(Operacion.Suma)
         Case CH_OPERACION_RESTA
            AñadirOperacion(Operacion.Resta)
         Case CH_OPERACION_MULTIPLICACION
            AñadirOperacion(Operacion.Multiplicacion)
         Case CH_OPERACION_DIVISION
            AñadirOperacion(Operacion.Division)
         ' Both comma and point are accepted as typed input. The separator written into the
         ' expression is always the culture's separator.
         Case CH_SEPARADOR_DECIMAL_COMA, CH_SEPARADOR_DECIMAL_PUNTO
            AñadirSeparadorDecimal()
         Case CH_PARENTESIS_ABIERTO
            AñadirParAbierto()
         Case CH_PARENTESIS_CERRADO
            AñadirParCerrado()
         ' Unrecognised characters are ignored here, which lets pasted text contain other
         ' characters.
         Case Else
            Return False
      End Select
      Return True
   End Function

   ''' <summary>
   ''' Verifica si el caracter corresponde a un simbolo de algúna de las 
   ''' posibles operaciones de la calculadora.
   ''' </summary>
   ''' <param name="ch">Caracter a interpretar.</param>
   ''' <returns>Retorna boleano según reconozca o no</returns>
   Public Function EsOperacion(ch As Char) As Boolean
      Select Case ch
         Case CH_OPERACION_SUMA, CH_OPERACION_RESTA, CH_OPERACION_MULTIPLICACION, CH_OPERACION_DIVISION
            Return True
         Case Else
            Return False
      End Select
   End Function

   ''' <summary>
   ''' Realiza la acción de borrar el ultimo caracter
   ''' </summary>
   ''' <returns>Retorna boleano si puede borrar el ultimo caracter sino retorna falso</returns>
   Public Function BorrarUltimoCaracter() As Boolean
      Dim itemRes As clsItemResultado = ItemResultadoActual()
      If itemRes.UltimoToken.tipo = TipoToken.Valor Then
         Dim tokenVal As clsTokenValor = CType(itemRes.UltimoToken, clsTokenValor)
         ' Only a value still being typed can lose characters. Results and operators are never
         ' erased this way.
         If tokenVal.concatenarCifras Then
            itemRes.Expresion = itemRes.Expresion.Substring(0, itemRes.Expresion.Length - 1)
            If tokenVal.cifrasParciales.Length > 1 Then
               tokenVal.cifrasParciales = tokenVal.cifrasParciales.Substring(0, tokenVal.cifrasParciales.Length - 1)
            Else
               ' Erasing the last digit leaves a "0" that is not concatenating, so the next digit
               ' replaces it instead of following it.
               tokenVal.cifrasParciales = "0"
               tokenVal.concatenarCifras = False
               itemRes.Expresion &= "0"
            End If
            Return True
         End If
      End If
      Return False
   End Function

   ''' <summary>
   ''' Acaba la secuencia de operaciones con la que se obtendra el resultado
   ''' final que deberá tener la operación.
   ''' </summary>
   Public Function FinalizarOperaciones() As Boolean
      Dim itemRes As clsItemResultado = ItemResultadoActual()
      Dim resultEvaluacio As ResultatEvaluacio
      Dim mensaje As String = ""

      ' The whole chain of levels is evaluated, not just the innermost one.
      Dim expresion As String = DameExpresionActual()
      resultEvaluacio = CalcularExpresion(expresion, mensaje)
      If resultEvaluacio.tipusResultat = ResultatEvaluacio.eResultatEvaluacio.Ok Then
         itemRes.UltimoToken = New clsTokenNoOperacion
         itemRes.UltimoResultado = resultEvaluacio.valor
         ' Each history line has the form "expression = result", with points turned into commas.
         Dim lineaOperacion As String = expresion & " = " & ConvierteImporteDec(itemRes.UltimoResultado)
         desgloseOperaciones.Add(lineaOperacion.Replace("."c, ","c))
         Modificado = True
         ' The top item is replaced by a fresh one seeded with the result as a finished value. A
         ' digit typed next starts a new number, and an operator continues from the result.
         colaResultados.Pop()
         itemRes = NuevoItemResultadoCola(False)
         itemRes.UltimoResultado = resultEvaluacio.valor
         itemRes.Expresion = ConvierteImporteDec(resultEvaluacio.valor)
         Dim tokenVal As New clsTokenValor(False)
         tokenVal.cifrasParciales = itemRes.Expresion
         tokenVal.valor = resultEvaluacio.valor
         itemRes.UltimoToken = tokenVal
      Else
         MessageBox.Show(owner, mensaje, My.Resources.Missatges.Calculadora_Titol, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      End If

      ' Evaluation errors and exceptions discard the last level. Compilation errors leave the
      ' input as it is.
      If resultEvaluacio.tipusResultat = ResultatEvaluacio.eResultatEvaluacio.ErrorEvaluacio OrElse
      resultEvaluacio.tipusResultat = ResultatEvaluacio.eResultatEvaluacio.Excepcio Then
         HacerClearUltimaExpresion()
      End If

      Return resultEvaluacio.tipusResultat = ResultatEvaluacio.eResultatEvaluacio.Ok
   End Function

   ''' <summary>
   ''' Realiza la acción de echar la ultima expresión.
   ''' </summary>
   Public Sub HacerClearUltimaExpresion()
      ' With nested levels, only the innermost one is discarded, and a new empty level is opened
      ' in its place. The "(" stays in the parent's text.
      If colaResultados.Count > 1 Then
         colaResultados.Pop()
         NuevoItemResultadoCola(True)
      Else
         HacerClear()
      End If
   End Sub

   ''' <summary>
   ''' Realiza la accción del clear total.
   ''' </summary>
   Public Sub HacerClear()
      colaResultados.Clear()
      NuevoItemResultadoCola(False)
   End Sub

   ''' <summary>
   ''' Realiza el calcúlo de la experesión indicada para la calculadora y 
   ''' obtiene el resultado del calculo, si todo va bien.
   ''' </summary>
   ''' <param name="expresion">Expresión a calcular</param>
   ''' <param name="mensaje">String pasado como ByRef donde se retorna el mensaje 
   ''' de error en caso de tener que genereralo.</param>
   ''' <returns>Retorna una instancia de la clase ResultatEvaluacio con el 
   ''' resultado del calculo</returns>
   Public Function CalcularExpresion(expresion As String, ByRef mensaje As String) As ResultatEvaluacio
      ' The message is set for every result type. It is empty on Ok.
      Dim resultEvaluacio As ResultatEvaluacio = utilCalcul.EvaluaExpressioCalculadora(expresion)

      Select Case resultEvaluacio.tipusResultat
         Case ResultatEvaluacio.eResultatEvaluacio.Ok
            mensaje = ""
         Case ResultatEvaluacio.eResultatEvaluacio.ErrorEvaluacio
            mensaje = String.Format(My.Resources.Missatges.Calculadora_ErrorEvaluant, resultEvaluacio.descripcioError)
         Case ResultatEvaluacio.eResultatEvaluacio.ErrorCompilacio
            mensaje = String.Format(My.Resources.Missatges.Calculadora_ErrorCompilant, resultEvaluacio.descripcioError)
         Case ResultatEvaluacio.eResultatEvaluacio.Excepcio
            mensaje = String.Format(My.Resources.Missatges.Calculadora_Excepcio, resultEvaluacio.descripcioError)
      End Select

      Return resultEvaluacio
   End Function

   ''' <summary>
   ''' Realiza la acción de pegar sobre la calculadora
   ''' </summary>
   ''' <param name="valorPegar">retorna el valor a pegar</param>
   ''' <returns>Retorna un boleano si pude realizar el pegar o no</returns>
   Public Function HacerPaste(valorPegar As String) As Boolean
      If String.IsNullOrEmpty(valorPegar) Then Return False

      Dim itemRes As clsItemResultado = ItemResultadoActual()
      If itemRes.UltimoToken.tipo = TipoToken.Valor Then
         Dim tokenVal As clsTokenValor = CType(itemRes.UltimoToken, clsTokenValor)
         ' Clearing concatenarCifras makes the pasted digits replace the value on display instead
         ' of extending it.
         tokenVal.concatenarCifras = False
      End If

      ' Group separators are removed before the characters are processed, because a group
      ' separator typed as input would be ignored or read as a decimal separator.
      valorPegar = valorPegar.Replace(sepMiles, "")
      For Each ch As Char In valorPegar
         TratarCaracter(ch)
      Next
      ' This returns True even when no pasted character was recognised.
      Return True
   End Function

   ''' <summary>
   ''' Obtiene las operaciones del desglose de visualización. Estas son 
   ''' las que se encuentran formateadas con el Formato de visualización.
   ''' </summary>
   Public Function OperacionesDesgloseVisualizacion() As List(Of String)
      Dim operacionesVis As New List(Of String)
      Dim formateada As String

      ' History lines are shown with at most five decimals.
      Dim format As NumberFormatInfo = ObtenerFormatProviderVisu()
      For Each lineaOperacion As String In desgloseOperaciones
         formateada = utilCalcul.FormatejaExpressio(lineaOperacion, "0.#####", format)
         operacionesVis.Add(formateada)
      Next

      Return operacionesVis
   End Function

   ''' <summary>
   ''' Convierte el valor que pasamos por parámetro a un formato que 
   ''' utiliza el área interna.
   ''' </summary>
   ''' <param name="Valor">Valor a convertir.</param>
   Public Function ConvierteImporteInterno(Valor As Nullable(Of Decimal)) As String
      If Not Valor.HasValue Then
         Return String.Empty
      End If
      Dim format As NumberFormatInfo = ObtenerFormatProvider()
      ' The internal form always uses a comma, whatever the culture. For example, 1.5 gives "1,5"
      ' and 3 gives "3".
      format.NumberDecimalSeparator = CH_SEPARADOR_DECIMAL_COMA
      ' The "#" digits print up to 20 decimals without trailing zeros.
      Return Valor.Value.ToString("0.####################", format)
   End Function

   ''' <summary>
   ''' Convierte la expresión que pasamos por valor a un formato que 
   ''' utiliza el área interna.
   ''' </summary>
   ''' <param name="expresion">Operación a convertir.</param>
   Public Function ConvertirExpresionInterno(expresion As String) As String
      Dim format As NumberFormatInfo = ObtenerFormatProvider()
      format.NumberDecimalSeparator = CH_SEPARADOR_DECIMAL_COMA
      Return utilCalcul.FormatejaExpressio(expresion, "0.####################", format)
   End Function

#End Region

#Region " Métodos Privados "

   ''' <summary>
   ''' Obtiene el resultado que se está visualizando en formato Decimal.
   ''' </summary>
   ''' <returns>Decimal con el resultado del valor del usuario</returns>
   Private Function ResultadoExpresionDec() As Nullable(Of Decimal)
      Dim itemRes As clsItemResultado = ItemResultadoActual()
      If itemRes.UltimoToken.tipo = TipoToken.Valor Then
         Dim tokenVal As clsTokenValor = CType(itemRes.UltimoToken, clsTokenValor)
         ' The digits are parsed with the same separator used to build them.
         Return Convert.ToDecimal(tokenVal.cifrasParciales, ObtenerFormatProvider())
      Else
         Return itemRes.UltimoResultado
      End If
   End Function

   ''' <summary>
   ''' Convierte el valor que pasamos por parámetro a un formato de visualización.
   ''' </summary>
   ''' <param name="Valor">Valor a convertir.</param>
   Private Function ConvierteImporteDec(Valor As Nullable(Of Decimal)) As String
      If Not Valor.HasValue Then
         Return String.Empty
      End If
      ' The result uses the culture's decimal separator, no group separator, and up to 20 decimals
      ' without trailing zeros. For example, 0.25 gives "0,25" with a comma culture.
      Return Valor.Value.ToString("0.####################", ObtenerFormatProvider())
   End Function

   ''' <summary>
   ''' Añade a la rutina una nueva cifra numérica. 
   ''' </summary>
   ''' <param name="ch">Caracter con la nueva cifra numérica.</param>
   Private Sub AñadirNuevaCifra(ch As Char)
      Dim itemRes As clsItemResultado = ItemResultadoActual()
      Dim tokenVal As clsTokenValor
      If itemRes.UltimoToken.tipo <> TipoToken.Valor Then
         tokenVal = New clsTokenValor(True)
         itemRes.UltimoToken = tokenVal
      Else
         tokenVal = CType(itemRes.UltimoToken, clsTokenValor)
      End If

      If tokenVal.concatenarCifras Then
         ' The 15-character limit counts the decimal separator too.
         If tokenVal.cifrasParciales.Length < 15 Then
            tokenVal.cifrasParciales &= ch
            itemRes.Expresion &= ch
         End If
      Else
         ' A finished value is removed from the end of Expresion before the new digit starts a new
         ' number. For example, "12,5" with cifrasParciales "12,5" becomes "7" when 7 is typed.
         If itemRes.Expresion.Length >= tokenVal.cifrasParciales.Length Then
            itemRes.Expresion = itemRes.Expresion.Substring(0, itemRes.Expresion.Length - tokenVal.cifrasParciales.Length)
         End If
         tokenVal.cifrasParciales = ch
         itemRes.Expresion &= ch
         tokenVal.concatenarCifras = True
      End If
   End Sub

   ''' <summary>
   ''' Añade el separador de decimales al valor numérico actual. 
   ''' </summary>
   Private Sub AñadirSeparadorDecimal()
      Dim itemRes As clsItemResultado = ItemResultadoActual()
      Dim tokenVal As clsTokenValor
      If itemRes.UltimoToken.tipo <> TipoToken.Valor Then
         tokenVal = New clsTokenValor(True)
         ' A separator typed with no value in progress starts the number as "0" plus the
         ' separator.
         tokenVal.cifrasParciales = "0" & sepDecimal
         itemRes.Expresion &= "0" & sepDecimal
         itemRes.UltimoToken = tokenVal
      Else
         tokenVal = CType(itemRes.UltimoToken, clsTokenValor)
         ' Both characters are checked because the culture's separator may be either, so a value
         ' never gets a second separator.
         If Not tokenVal.cifrasParciales.Contains(CH_SEPARADOR_DECIMAL_COMA) AndAlso
             Not tokenVal.cifrasParciales.Contains(CH_SEPARADOR_DECIMAL_PUNTO) Then
            If tokenVal.concatenarCifras Then
               tokenVal.cifrasParciales &= sepDecimal
               itemRes.Expresion &= sepDecimal
            Else
               ' A finished value is replaced by "0," in the same way a digit would replace it.
               If itemRes.Expresion.Length >= tokenVal.cifrasParciales.Length Then
                  itemRes.Expresion = itemRes.Expresion.Substring(0, itemRes.Expresion.Length - tokenVal.cifrasParciales.Length)
               End If
               tokenVal.cifrasParciales = "0" & sepDecimal
               itemRes.Expresion &= "0" & sepDecimal
               tokenVal.concatenarCifras = True
            End If
         End If
      End If
   End Sub

   ''' <summary>
   ''' Añade la operación indicada al valor numérico actual. 
   ''' </summary>
   ''' <param name="op">Una constante del enumerador Operación.</param>
   Private Sub AñadirOperacion(op As Operacion)
      Dim itemRes As clsItemResultado = ItemResultadoActual()
      Select Case itemRes.UltimoToken.tipo
         Case TipoToken.Operacion
            Dim tokenOp As clsTokenOperacion = CType(itemRes.UltimoToken, clsTokenOperacion)
            ' Every operator symbol is exactly three characters, a space, the symbol and a space.
            ' Cutting three characters therefore removes only the previous operator, so typing a
            ' new operator swaps it.
            itemRes.Expresion = itemRes.Expresion.Substring(0, itemRes.Expresion.Length - 3)
            tokenOp.operacion = op
            itemRes.Expresion &= DameSimboloOperacion(op)
         Case TipoToken.NoOperacion
            ' At the start of an expression only the minus sign is accepted, as a leading negative
            ' sign. The other operators are ignored.
            If op = Operacion.Resta Then
               NuevaOperacion(itemRes, op)
            End If
         Case TipoToken.Valor
            Dim tokenVal As clsTokenValor = CType(itemRes.UltimoToken, clsTokenValor)
            ' The typed value is parsed before the operator is appended. UltimoResultado then
            ' holds the operand on display.
            itemRes.UltimoResultado = Convert.ToDecimal(tokenVal.cifrasParciales, ObtenerFormatProvider())
            NuevaOperacion(itemRes, op)
         Case TipoToken.Parentesis
            Dim tokenPar As clsTokenParentesis = CType(itemRes.UltimoToken, clsTokenParentesis)
            ' An operator is ignored right after "(". It is accepted after ")".
            If Not tokenPar.esParentesisAbierto Then
               NuevaOperacion(itemRes, op)
            End If
      End Select
   End Sub

   ''' <summary>
   ''' Añade un paréntesis abierto al valor numérico actual. 
   ''' </summary>
   Private Sub AñadirParAbierto()
      Dim itemRes As clsItemResultado = ItemResultadoActual()
      Dim tokenVal As clsTokenValor = Nothing
      Dim modificarToken As Boolean = False

      ' A finished value before "(" is dropped, and the parenthesis takes its place. A value still
      ' being typed blocks the parenthesis.
      If itemRes.UltimoToken.tipo = TipoToken.Valor Then
         tokenVal = CType(itemRes.UltimoToken, clsTokenValor)
         If Not tokenVal.concatenarCifras Then
            modificarToken = True
         End If
      End If

      If itemRes.UltimoToken.tipo = TipoToken.Operacion OrElse
      itemRes.UltimoToken.tipo = TipoToken.NoOperacion OrElse
      modificarToken Then
         If modificarToken Then
            If itemRes.Expresion.Length >= tokenVal.cifrasParciales.Length Then
               itemRes.Expresion = itemRes.Expresion.Substring(0, itemRes.Expresion.Length - tokenVal.cifrasParciales.Length)
            End If
         End If
         ' The "(" goes into the parent level. The new level, flagged with a parenthesis, collects
         ' the inner text.
         itemRes.Expresion &= CH_PARENTESIS_ABIERTO
         NuevoItemResultadoCola(True)
      End If
   End Sub

   ''' <summary>
   ''' Añade un paréntesis cerrado al valor numérico actual. 
   ''' </summary>
   Private Sub AñadirParCerrado()
      Dim itemRes As clsItemResultado = ItemResultadoActual()
      ' ")" is accepted only inside a parenthesised level whose text ends with a value or with
      ' another ")".
      If itemRes.TieneParentesis AndAlso
      (itemRes.UltimoToken.tipo = TipoToken.Valor OrElse
       itemRes.UltimoToken.tipo = TipoToken.Parentesis AndAlso
       Not CType(itemRes.UltimoToken, clsTokenParentesis).esParentesisAbierto) Then
         Dim resultEvaluacio As ResultatEvaluacio
         Dim mensaje As String = ""

         ' Only the inner text is evaluated here, so a bad inner expression is reported before it
         ' is merged.
         resultEvaluacio = CalcularExpresion(itemRes.Expresion, mensaje)
         If resultEvaluacio.tipusResultat = ResultatEvaluacio.eResultatEvaluacio.Ok Then
            itemRes.UltimoToken = New clsTokenNoOperacion
            itemRes.UltimoResultado = resultEvaluacio.valor
            Dim expresion As String = itemRes.Expresion
            ' The inner text and ")" are moved into the parent. The parent then ends with a closed
            ' parenthesis and shows the inner result.
            colaResultados.Pop()
            itemRes = ItemResultadoActual()
            itemRes.Expresion &= expresion
            itemRes.Expresion &= CH_PARENTESIS_CERRADO
            itemRes.UltimoToken = New clsTokenParentesis(False)
            itemRes.UltimoResultado = resultEvaluacio.valor
         Else
            MessageBox.Show(owner, mensaje, My.Resources.Missatges.Calculadora_Titol, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
         End If

         If resultEvaluacio.tipusResultat = ResultatEvaluacio.eResultatEvaluacio.ErrorEvaluacio OrElse
         resultEvaluacio.tipusResultat = ResultatEvaluacio.eResultatEvaluacio.Excepcio Then
            HacerClearUltimaExpresion()
         End If
      End If
   End Sub

   ''' <summary>
   ''' Añade una nueva operación al valor numérico actual. 
   ''' </summary>
   ''' <param name="itemRes">Item resultado actual de la expresión.</param>
   ''' <param name="op">Operación a añadir.</param>
   Private Sub NuevaOperacion(itemRes As clsItemResultado, op As Operacion)
      Dim tokenOp As New clsTokenOperacion
      itemRes.UltimoToken = tokenOp
      tokenOp.operacion = op
      itemRes.Expresion &= DameSimboloOperacion(op)
   End Sub

   ''' <summary>
   ''' Obtiene el símbolo de la operación artimética que le pasan por 
   ''' parámetros. Formateada con espacios antes y después del símbolo.
   ''' </summary>
   ''' <param name="op">Operación.</param>
   ''' <returns>String formateado.</returns>
   Private Function DameSimboloOperacion(op As Operacion) As String
      Select Case op
         Case Operacion.Suma
            ' Each symbol is padded with one space on each side. AñadirOperacion relies on this
            ' three-character length.
            Return " " & CH_OPERACION_SUMA & " "
         Case Operacion.Resta
            Return " " & CH_OPERACION_RESTA & " "
         Case Operacion.Multiplicacion
            Return " " & CH_OPERACION_MULTIPLICACION & " "
         Case Operacion.Division
            Return " " & CH_OPERACION_DIVISION & " "
         Case Else
            Return ""
      End Select
   End Function

   ''' <summary>
   ''' Ingresa un nuevo elemento a la cola de resultados.
   ''' </summary>
   ''' <param name="tieneParentesis">Boleano que indica, en este 
   ''' caso, si el elemento tiene un paréntesis abierto o no.</param>
   Private Function NuevoItemResultadoCola(tieneParentesis As Boolean) As clsItemResultado
      ' Creamos un item resultado y lo ponemos en la cola
      Dim itemRes As New clsItemResultado
      itemRes.TieneParentesis = tieneParentesis
      colaResultados.Push(itemRes)

      Return itemRes
   End Function

   ''' <summary>
   ''' Obtiene el último elemento que hay en la cola de resultados o para ser más exactos el primero que seria el último.
   ''' </summary>
   Private Function ItemResultadoActual() As clsItemResultado
      ' This is the top of the stack, the innermost open level.
      Return colaResultados.Peek()
   End Function

   ''' <summary>
   ''' Compara dos listas de String.
   ''' </summary>
   ''' <param name="lista1">Primera lista</param>
   ''' <param name="lista2">Segunda lista</param>
   ''' <returns>True si los objetos List(Of String) pasados por parámetro son iguales.</returns>
   Private Function ListasIguales(lista1 As List(Of String), lista2 As List(Of String)) As Boolean
      ' Two Nothing lists are equal. Elements are compared in order with the string comparison.
      If lista1 Is Nothing AndAlso lista2 Is Nothing Then
         Return True
      ElseIf (lista1 Is Nothing AndAlso lista2 IsNot Nothing) OrElse (lista1 IsNot Nothing AndAlso lista2 Is Nothing) Then
         Return False
      End If

      If lista1.Count <> lista2.Count Then
         Return False
      End If

      For i As Integer = 0 To lista1.Count - 1
         If lista1(i) <> lista2(i) Then
            Return False
         End If
      Next

      Return True
   End Function

   ''' <summary>
   ''' Establece los separadores para cualquier conversión de un valor string a numérico o viceversa.
   ''' </summary>
   Private Function ObtenerFormatProvider() As NumberFormatInfo
      ' A new CultureInfo is built on each call, so the caller gets its own NumberFormatInfo.
      ' Callers can change it without affecting other conversions.
      Dim format As NumberFormatInfo = New CultureInfo(CultureInfo.CurrentCulture.Name, True).NumberFormat
      format.NumberDecimalDigits = 20
      format.NumberDecimalSeparator = sepDecimal
      ' The empty group separator keeps results free of grouping, so they parse back unchanged.
      format.NumberGroupSeparator = ""
      ' Pattern 1 puts a leading minus sign with no space, as in "-5".
      format.NumberNegativePattern = 1
      Return format
   End Function

   ''' <summary>
   ''' Establece los separadores para cualquier conversión de un valor string a numérico o viceversa.
   ''' </summary>
   Private Function ObtenerFormatProviderVisu() As NumberFormatInfo
      Dim format As NumberFormatInfo = ObtenerFormatProvider()
      format.NumberDecimalDigits = 5
      Return format
   End Function

#End Region

#Region " Clases Privadas "

   ''' <summary>
   ''' One level of the expression. Expresion holds its text, and UltimoToken holds the kind of the
   ''' last input.
   ''' </summary>
   Private Class clsItemResultado
      Public Property UltimoResultado() As Nullable(Of Decimal)
      Public Property UltimoToken() As clsToken
      Public Property Expresion() As String
      Public Property TieneParentesis() As Boolean

      Public Sub New()
         UltimoToken = New clsTokenNoOperacion
         ' Expresion starts as Nothing. The VB "&" operator treats Nothing as an empty string when
         ' text is appended to it.
         UltimoResultado = Nothing
      End Sub

   End Class

#End Region

#Region " Tokens "

   Private Enum TipoToken
      NoOperacion
      Valor
      Operacion
      Parentesis
   End Enum

   Public Enum Operacion
      Suma
      Resta
      Multiplicacion
      Division
   End Enum

   Private MustInherit Class clsToken
      Public tipo As TipoToken
   End Class

   Private Class clsTokenNoOperacion
      Inherits clsToken
      Public Sub New()
         tipo = TipoToken.NoOperacion
      End Sub
   End Class

   Private Class clsTokenValor
      Inherits clsToken
      Public cifrasParciales As String
      ''' <summary>
      ''' True while digits are being typed. False means the value is a result or an initial value
      ''' that the next digit replaces.
      ''' </summary>
      Public concatenarCifras As Boolean
      Public valor As Nullable(Of Decimal)

      Public Sub New(concatenar As Boolean)
         tipo = TipoToken.Valor
         concatenarCifras = concatenar
         cifrasParciales = String.Empty
         valor = Nothing
      End Sub
   End Class

   Private Class clsTokenOperacion
      Inherits clsToken
      Public operacion As Nullable(Of Operacion)

      Public Sub New()
         tipo = TipoToken.Operacion
      End Sub
   End Class

   Private Class clsTokenParentesis
      Inherits clsToken
      Public esParentesisAbierto As Boolean

      Public Sub New(parentesisAbierto As Boolean)
         tipo = TipoToken.Parentesis
         esParentesisAbierto = parentesisAbierto
      End Sub

   End Class

#End Region

End Class
