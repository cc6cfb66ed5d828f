Namespace Util
Class XmlTexto

  ''' <summary>
  ''' "&amp;" must stay in the first row. Escaping runs row by row, so "&lt;" becomes "&amp;lt;" and
  ''' not "&amp;amp;lt;".
  ''' </summary>
  Private _arrayCaracteresSustituir(,) As String = {{"&", "&amp;"},
                                                   {"<", "&lt;"},
                                                   {">", "&gt;"},
                                                   {Chr(34), "&quot;"},
                                                   {"'", "&apos;"}}

  Private _NombreCodificacion As String
  Private _Cad As String = String.Empty

  Private Enum eOperacion
    Escribir = 1
    Leer = 2
  End Enum

  'Propiedades

  Public Property Contenido() As String
    Get
      Return _Cad
    End Get
    Set(ByVal Value As String)
      _Cad = Value
    End Set
  End Property


  'Lectura de una cadena con xml

  Public Function LeeNodo(ByRef Cad As String, _
                          ByVal PathNodo As String, _
                          ByRef ValorNodo As String, _
                          Optional ByVal QuitarLoLeido As Boolean = False, _
                          Optional ByRef ValorAtributos As String = "") As Boolean

    Dim Pos1 As Integer 'posicion del primer caracter "<", en que empieza el nodo
    Dim Pos2 As Integer 'posicion del primer caracter "/", del nodo final "/nodo"
    Dim Pos3 As Integer 'posicion del primer caracter ">". En que termina el nodo inicial, /nodo
    Dim Pos4 As Integer 'posicion del primer caracter ">". En que termina el nodo final, /nodo
    Dim nodo As String
    Dim CadAux As String
    Dim Desplazamiento As Integer 'caracteres de Cad anteriores al contenido de CadAux

    'Inicializamos la variable de valor devuelto
    LeeNodo = False

    'Inicializamos el valor de los nodos
    ValorNodo = String.Empty
    ValorAtributos = String.Empty

    If Not Formato.ValorNulo(Cad) _
    AndAlso Len(Trim$(PathNodo)) <> 0 Then

      CadAux = Cad

      ' A leading "/" marks a path. Each segment narrows CadAux to that node's content before the
      ' next segment is looked up.
      If Left$(PathNodo, 1) = "/" Then 'es una ruta de nodos

        'Recorremos la existencia de los nodos
        Do While True

          ' For "/A/B/C" this gives Pos1 = 3, nodo = "A" and PathNodo = "/B/C", then "B" and "/C".
          ' When no second "/" is left, PathNodo becomes "C", the node whose value is returned.
          Pos1 = InStr(2, PathNodo, "/")
          If Pos1 = 0 Then 'Es un nodo final
            PathNodo = Right$(PathNodo, Len(PathNodo) - 1)
            Exit Do
          Else 'son nodos intermedios
            nodo = Mid$(PathNodo, 2, Pos1 - 2)
            PathNodo = Right$(PathNodo, Len(PathNodo) - Pos1 + 1)
          End If

          ' A missing intermediate node returns False, with ValorNodo and ValorAtributos already
          ' emptied.
          If Not LeeNodoAux(Pos1, Pos2, CadAux, nodo, Pos3, Pos4) Then
            Exit Function
          End If
          Desplazamiento += Pos3

        Loop
      End If

      'Leemos el valor de los atributos:
      LeeAtributos(CadAux, PathNodo, ValorAtributos)
      nodo = PathNodo

      If LeeNodoAux(Pos1, Pos2, CadAux, nodo, Pos3, Pos4) Then
        'Miramos si tiene xml:
        If InStr(1, CadAux, "<", CompareMethod.Text) = 0 Then 'No hay xml en lo leido
          ValorNodo = SustituirCaracteres(CadAux, eOperacion.Leer)
        Else 'Hay Xml en su contenido
          ValorNodo = CadAux
        End If
        ValorNodo = ValorSiNulo(ValorNodo)
        If QuitarLoLeido Then
          ' Pos1 and Pos4 are positions in CadAux, which starts after Desplazamiento characters of
          ' Cad. For Cad = "x<A>1</A>y", Pos1 = 2 and Pos4 = 9, which leaves "xy".
          Cad = Left$(Cad, Desplazamiento + Pos1 - 1) & Right$(Cad, Len(Cad) - Desplazamiento - Pos4)
        End If
        ' The node has already been removed above even when False is returned here because
        ' Formato.ValorNulo holds for the value.
        If Not Formato.ValorNulo(ValorNodo) Then LeeNodo = True
      End If
    End If

End Function

  Public Function ValorSiNulo(ByVal valor As String) As String
    If Formato.ValorNulo(valor) Then
      Return String.Empty
    Else
      Return valor
    End If
  End Function

  ''' <summary>
  ''' Finds the first Nodo element in CadNodo and on success replaces CadNodo with its inner text.
  ''' Pos1 is the "&lt;" of the opening tag and Pos1Fin its "&gt;". Pos2 is the "&lt;" of the
  ''' matching closing tag and Pos2Fin its "&gt;".
  ''' </summary>
  Private Function LeeNodoAux(ByRef Pos1 As Integer, _
                          ByRef Pos2 As Integer, _
                          ByRef CadNodo As String, _
                          ByVal Nodo As String, _
                          ByRef Pos1Fin As Integer, _
                          ByRef Pos2Fin As Integer) As Boolean

    Dim bOK As Boolean
    Dim Pos1Ini As Integer
    Dim Pos2Ini As Integer
    Dim PosAux As Integer

    'Inicializamos la variable de valor devuelto
    bOK = False

    ' The argument 1 is CompareMethod.Text, so the name matches without regard to case. "<Nodo>"
    ' and "<Nodo " are both sought and the earlier is taken, so a longer name with the same
    ' prefix is not taken.
    Pos1 = InStr(1, CadNodo, "<" & Nodo & ">", 1)
    PosAux = InStr(1, CadNodo, "<" & Nodo & " ", 1) 'Buscamos la búsqueda el nodo con atributos
    If PosAux <> 0 AndAlso (Pos1 = 0 OrElse PosAux < Pos1) Then
      Pos1 = PosAux
    End If

    If Pos1 <> 0 Then
      Pos1Fin = InStr(Pos1 + 1, CadNodo, ">", 1)
      If Pos1Fin <> 0 Then
        ' ExisteNodoMismoNombre moves Pos1Ini past each nested opening tag of the same name, so
        ' every nested tag skips one closing tag.
        Pos1Ini = Pos1Fin
        PosAux = Pos1Fin + 1
        Do While True
          Pos2 = InStr(PosAux, CadNodo, "</" & Nodo & ">", CompareMethod.Text) 'Buscamos el inicio del nodo Final
          If Pos2 <> 0 Then
            Pos2Fin = InStr(Pos2 + 1, CadNodo, ">", CompareMethod.Text)       'Buscamos el final del nodo final
            'Es posible que el nodo final contenga etiquetas de valor del mismo tipo
            'en su información (ej: <CONTRATANTE><CONTRATANTE>...</CONTRATANTE>...</CONTRATANTE>)
            'entonces le buscamos al siguiente nodo final del mismo tipo
            If ExisteNodoMismoNombre(CadNodo, Nodo, Pos1Ini, Pos2Fin) Then
              PosAux = Pos2Fin + 1
            Else
              Exit Do
            End If
          Else
            ' With no matching closing tag the result is False and CadNodo is unchanged, though
            ' the ByRef positions may already have moved.
            Exit Function
          End If
        Loop
        ' For "<A>xy</A>", Pos1Fin = 3 and Pos2 = 6, so Mid$ takes 6 - 3 - 1 = 2 characters from
        ' position 4, giving "xy".
        CadNodo = Mid$(CadNodo, Pos1Fin + 1, Pos2 - Pos1Fin - 1)
        bOK = True
      End If
    End If

    Return bOK

  End Function

  'Verifica si el tipo de Nodo() que se pasa en el contenedor
  ' tambien está como una etiqueta dentro de su contenido, para
  ' verificar esta posible ambigüedad y que le lea el último Nodo
  ' de su contenedor
  Private Function ExisteNodoMismoNombre(ByVal CadNodo As String, _
                                         ByVal NODO As String, _
                                         ByRef Pos1Fin As Integer, ByVal Pos2Fin As Integer) As Boolean

    Dim bOK As Boolean
    Dim Pos As Integer
    Dim PosAtrib As Integer

    'Inicializamos la variable de valor devuelto
    bOK = False

    ' Both bounds move one past their ">". The search then starts after the last opening tag, and
    ' a match at or before the closing tag's ">" counts.
    Pos1Fin += 1
    Pos2Fin += 1
    Pos = InStr(Pos1Fin, CadNodo, "<" & NODO & ">", 1)
    PosAtrib = InStr(Pos1Fin, CadNodo, "<" & NODO & " ", 1) 'Buscamos la búsqueda el nodo con atributos
    If PosAtrib <> 0 AndAlso (Pos = 0 OrElse PosAtrib < Pos) Then
      Pos = PosAtrib
    End If
    ' On a match, Pos1Fin is left at that tag's ">", which is where the caller's next check
    ' starts.
    If Pos <> 0 AndAlso Pos < Pos2Fin Then
      'Hay un tipo de nodo similar en el nodo
      Pos1Fin = InStr(Pos + 1, CadNodo, ">", 1)
      bOK = True
    End If

    'Devolvemos el resultado de la función
    ExisteNodoMismoNombre = bOK

  End Function

  'Sustitución de caracteres especiales
  Private Function SustituirCaracteres(ByVal Texto As String, ByVal Operacion As eOperacion) As String

    Dim pos As Integer
    Dim Car As String
    Dim CadAux As String
    Dim bOK As Boolean

    SustituirCaracteres = Texto
	
    ' Null or all-space text comes back as it is, neither stripped nor escaped.
    If Not Formato.ValorNulo(Texto) AndAlso Len(Trim$(Texto)) <> 0 Then

      'En primer lugar quitamos los caracteres no imprimimibles:
      CadAux = String.Empty
      For pos = 0 To Texto.Length - 1
        'Obtenemos el caracter
        Car = Texto.Substring(pos, 1)
        bOK = True
        ' Codes 0 to 31 and 127 are dropped, so tabs and line breaks are lost when writing and
        ' when reading.
        Select Case Asc(Car)
          Case Is <= 31
            bOK = False
          Case 127
            bOK = False
        End Select
        If bOK Then CadAux &= Car
      Next

      'Reemplazamos los caracteres especiales
      For pos = 0 To _arrayCaracteresSustituir.GetUpperBound(0)
        ' Writing maps each character to its entity. Reading maps entities back, in reverse row
        ' order.
        If Operacion = eOperacion.Escribir Then
          CadAux = CadAux.Replace(_arrayCaracteresSustituir(pos, 0), _arrayCaracteresSustituir(pos, 1))
        End If
        If Operacion = eOperacion.Leer Then
          CadAux = CadAux.Replace(_arrayCaracteresSustituir(_arrayCaracteresSustituir.GetUpperBound(0) - pos, 1), _arrayCaracteresSustituir(_arrayCaracteresSustituir.GetUpperBound(0) - pos, 0))
        End If
      Next

      SustituirCaracteres = CadAux

    End If

  End Function

  'Nombre-------------: LeeAtributo
  ' Extrae el valor del atributo que se pide

  Public Function LeeAtributo(ByRef Cad As String, _
                              ByVal NombreAtributo As String, _
                              ByRef ValorAtributo As String) As Boolean

    Dim Pos1 As Integer
    Dim NomAtrib As String

    'Inicializamos la variable de valor devuelto
    LeeAtributo = False

    'Inicializamos el valor de los nodos
    ValorAtributo = String.Empty

    If Not Formato.ValorNulo(NombreAtributo) Then

      ' Matches only name="..." with no spaces around "=", case-sensitively, at the first
      ' occurrence anywhere in Cad. The value is returned raw, without unescaping.
      NomAtrib = NombreAtributo & "="""
      Pos1 = InStr(1, Cad, NomAtrib)
      If Pos1 > 0 Then
        Pos1 += Len(NomAtrib)
        Do While True
          If Pos1 > Len(Cad) OrElse Mid$(Cad, Pos1, 1) = Chr(34) Then
            Exit Do
          End If
          ValorAtributo &= Mid$(Cad, Pos1, 1)
          Pos1 += 1
        Loop
      End If

      If Not Formato.ValorNulo(ValorAtributo) Then LeeAtributo = True

    End If

  End Function

  'Nombre-------------: LeeAtributos
  ' Comprueba si un nodo posee atributos y devuelve el texto de los mismos:
  Public Function LeeAtributos(ByVal Cad As String, _
                               ByVal NombreNodo As String, _
                               ByRef VALOR As String) As Boolean
    Dim Pos1 As Integer
    Dim Pos2 As Integer
    Dim CadNodo As String
    Dim CadValor As String

    'Inicializamos la variable de valor devuelto
    LeeAtributos = False

    'Inicializamos el valor de los nodos
    VALOR = String.Empty

    If Trim$(NombreNodo) <> "" Then

      CadNodo = "<" & NombreNodo

      ' The search is case-sensitive and uses the first tag whose text starts with "<" &
      ' NombreNodo.
      Pos1 = InStr(1, Cad, CadNodo)
      If Pos1 > 0 Then
        ' Skips "<", the name and the following space. For "<A b="1">", Pos1 = 4 and Pos2 = 9, so
        ' VALOR is b="1".
        Pos1 += Len(CadNodo) + 1
        Pos2 = InStr(Pos1 - 1, Cad, ">", CompareMethod.Text)
        If Pos2 >= Pos1 Then
          CadValor = Mid$(Cad, Pos1, Pos2 - Pos1)
          VALOR = CadValor
        End If
      End If

      If Not Formato.ValorNulo(VALOR) Then LeeAtributos = True
    End If

  End Function

#Region "Métodos de Escritura en el XMl"

  'Escribir en el fichero:
  Public Sub EscribeAtributo(ByVal NombreAtributo As String, _
                             ByVal ValorAtributo As String, _
                             Optional ByVal CerrarNombreNodo As Boolean = False)
    ' Name and value are trimmed, but the value is not escaped.
    _Cad &= " " & NombreAtributo.Trim & "=""" & ValorAtributo.Trim & """"
    If CerrarNombreNodo Then _Cad &= ">"
  End Sub

  Public Sub EscribeTexto(ByVal VALOR As String, ByVal EsContenidoSimple As Boolean)
    ' Pass True only for plain text. It escapes the five special characters and drops control
    ' characters.
    If EsContenidoSimple Then VALOR = SustituirCaracteres(VALOR, eOperacion.Escribir)
    _Cad &= VALOR
  End Sub

  Public Sub EscribeFinNombreNodo()
    _Cad &= ">"
  End Sub

  Public Sub EscribeFinNodo(ByVal NombreNodo As String)
    EscribeTexto("</" & NombreNodo & ">", False)
  End Sub

  ''' <summary>
  ''' With CerrarNombreNodo False the tag stays open for EscribeAtributo. Close it through
  ''' EscribeAtributo or EscribeFinNombreNodo.
  ''' </summary>
  Public Sub EscribeInicioNodo(ByVal NombreNodo As String, Optional ByVal CerrarNombreNodo As Boolean = False)
    _Cad &= "<" & NombreNodo
    If CerrarNombreNodo Then _Cad &= ">"
  End Sub

  Public Sub EscribeNodo(ByVal NombreNodo As String, ByVal ValorNodo As String, Optional ByVal EsContenidoSimple As Boolean = False)
    EscribeInicioNodo(NombreNodo, True)
    EscribeTexto(ValorNodo, EsContenidoSimple)
    EscribeFinNodo(NombreNodo)
  End Sub

  Public Sub EscribeInicioXml(ByVal NombreCodificacion As String)
    ' For "UTF-8" this appends <?xml version="1.0" encoding="UTF-8"?> with no line break after it.
    EscribeTexto("<?xml", False)
    EscribeAtributo("version", "1.0", False)
    EscribeAtributo("encoding", NombreCodificacion, False)
    EscribeTexto("?", False)
    EscribeFinNombreNodo()
    ' GuardarEnFichero takes its own encoding name. Pass the same one so the bytes match this
    ' declaration.
    _NombreCodificacion = NombreCodificacion
  End Sub

  Public Sub EscribeSalto()
    _Cad &= System.Environment.NewLine
  End Sub

#End Region

#Region "Métodos"

  Public Function Normalizar() As String
    Dim xmlDoc As New System.Xml.XmlDocument
    Try
      ' LoadXml throws on malformed content, and _Cad is not changed.
      xmlDoc.LoadXml(_Cad)
      xmlDoc.Normalize()
      Return xmlDoc.InnerXml
    Catch ex As Exception
      Throw ex
    End Try
  End Function

  Public Function GuardarEnFichero(ByVal PathFichero As String, ByVal NombreCodificacion As String) As Boolean
    Dim vStream As System.IO.Stream = Nothing
    Dim vStreamWriter As System.IO.StreamWriter = Nothing
    GuardarEnFichero = False
    Try
      ' File.Create overwrites an existing file. The 4 is the buffer size in bytes.
      vStream = System.IO.File.Create(PathFichero, 4)
      vStreamWriter = New System.IO.StreamWriter(vStream, System.Text.Encoding.GetEncoding(NombreCodificacion))
      vStreamWriter.Write(_Cad)
      vStreamWriter.Close()
      ' Any failure leaves the result False, and the exception is not passed on.
      GuardarEnFichero = True
    Catch ex As Exception
    Finally
      Try
        ' Close may run a second time. The empty Catch absorbs what that raises.
        If vStreamWriter IsNot Nothing Then vStreamWriter.Close()
        If vStream IsNot Nothing Then vStream.Close()
      Catch ex As Exception

      End Try
    End Try
  End Function

#End Region

End Class
End Namespace
