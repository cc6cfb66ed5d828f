' Reads and writes deposit key documents laid out as Esquema/Cabecera/Claves XML. ConsultarXML and
' ConsultarXMLTR parse a document into an InfoClavesD2 value, which holds the header fields and a
' code-to-value dictionary, and filter codes through the private range predicates. GenerarXML
' writes such a value back in the same element layout. The Fusionar functions and EsPrioritarioXML
' parse two documents and merge or compare their key dictionaries by code ranges. The merges
' rebuild their output through GenerarXML, and since every member is Shared, no state is kept
' between calls.
Imports System.Xml

Public Class ClavesD2Persistencia

  ''' <summary>
  ''' Parsed form of one document. Claves maps the Codigo text to the Valor text exactly as read,
  ''' and GenerarXML writes it back in the dictionary's enumeration order.
  ''' </summary>
  Public Structure InfoClavesD2
    Dim CIF As String
    Dim RazonSocial As String
    Dim Descripcion As String
    Dim TipoCuestionario As String
    Dim IdiomaCuestionario As String
    Dim MemoriaNormalizada As Boolean
    Dim EjercicioDepos As Integer
    Dim Claves As Dictionary(Of String, String)
  End Structure

  ''' <summary>
  ''' Header elements are optional, and an absent one leaves its field at the default. Keys are read
  ''' only when conClaves is set. conClavesMinimo keeps only codes accepted by ClaveMinima, and each
  ''' sinClaves flag drops its group. With all flags off, every Clave that has a Valor is kept.
  ''' Duplicate codes are collected during the scan and reported together in one exception, so no
  ''' value is returned for such input.
  ''' </summary>
  Public Shared Function ConsultarXML(xmlDoc As XmlDocument, conClaves As Boolean, Optional conClavesMinimo As Boolean = False, Optional ByVal sinClavesTR As Boolean = False, Optional ByVal sinClavesPR As Boolean = False, Optional ByVal sinClavesSR As Boolean = False, Optional ByVal sinClavesCovid As Boolean = False) As InfoClavesD2
    Dim infoDepo As New InfoClavesD2

    If xmlDoc.SelectSingleNode("Esquema/Cabecera/CIF") IsNot Nothing Then
      infoDepo.CIF = xmlDoc.SelectSingleNode("Esquema/Cabecera/CIF").InnerText
    End If

    If xmlDoc.SelectSingleNode("Esquema/Cabecera/RazonSocial") IsNot Nothing Then
      infoDepo.RazonSocial = xmlDoc.SelectSingleNode("Esquema/Cabecera/RazonSocial").InnerText
    End If

    If xmlDoc.SelectSingleNode("Esquema/Cabecera/Descripcion") IsNot Nothing Then
      infoDepo.Descripcion = xmlDoc.SelectSingleNode("Esquema/Cabecera/Descripcion").InnerText
    End If

    If xmlDoc.SelectSingleNode("Esquema/Cabecera/TipoCuestionario") IsNot Nothing Then
      infoDepo.TipoCuestionario = xmlDoc.SelectSingleNode("Esquema/Cabecera/TipoCuestionario").InnerText
    End If

    If xmlDoc.SelectSingleNode("Esquema/Cabecera/IdiomaCuestionario") IsNot Nothing Then
      infoDepo.IdiomaCuestionario = xmlDoc.SelectSingleNode("Esquema/Cabecera/IdiomaCuestionario").InnerText
      ' A missing element and an empty one both fall back to Castellano, so this field is never
      ' empty after parsing.
      If infoDepo.IdiomaCuestionario = "" Then
        infoDepo.IdiomaCuestionario = "Castellano"
      End If
    Else
      infoDepo.IdiomaCuestionario = "Castellano"
    End If

    If xmlDoc.SelectSingleNode("Esquema/Cabecera/MemoriaNormalizada") IsNot Nothing Then
      ' The comparison ignores case, so the True written by CStr in GenerarXML reads back as True.
      ' Any other text, including empty, gives False.
      If UCase(xmlDoc.SelectSingleNode("Esquema/Cabecera/MemoriaNormalizada").InnerText) = "TRUE" Then
        infoDepo.MemoriaNormalizada = True
      Else
        infoDepo.MemoriaNormalizada = False
      End If
    End If

    If xmlDoc.SelectSingleNode("Esquema/Cabecera/Ejercicio") IsNot Nothing Then
      ' CInt throws on non-numeric text, such as an empty Ejercicio element. An absent element
      ' leaves EjercicioDepos at 0.
      infoDepo.EjercicioDepos = CInt(xmlDoc.SelectSingleNode("Esquema/Cabecera/Ejercicio").InnerText)
    End If

    ' Created even when conClaves is False, so callers always get a dictionary, possibly an empty
    ' one.
    infoDepo.Claves = New Dictionary(Of String, String)

    Dim mensajeError As String = ""
    If conClaves Then
      For Each claveNode As XmlNode In xmlDoc.SelectNodes("Esquema/Claves/Clave")
        Dim codigoClave As String
        codigoClave = claveNode.SelectSingleNode("Codigo").InnerText
        ' Because of OrElse, CInt and each predicate run only when the matching flag is set, so
        ' with no flags a non-numeric Codigo is still accepted. Example: with sinClavesTR set,
        ' code 8220100 is dropped even if sinClavesCovid is off, because that code lies in both
        ' the TR and Covid ranges.
        If Not conClavesMinimo OrElse ClaveMinima(CInt(codigoClave)) Then
          If Not sinClavesTR OrElse Not ClaveTR(CInt(codigoClave)) Then
            If Not sinClavesPR OrElse Not ClavePR(CInt(codigoClave)) Then
              If Not sinClavesSR OrElse Not ClaveSR(CInt(codigoClave)) Then
                If Not sinClavesCovid OrElse Not ClaveCovid(CInt(codigoClave)) Then
                  ' A Clave without a Valor child is skipped and does not count toward duplicates.
                  If claveNode.SelectSingleNode("Valor") IsNot Nothing Then
                    Dim valorClave As String
                    valorClave = claveNode.SelectSingleNode("Valor").InnerText
                    ' The first occurrence keeps its value. Each later repeat appends the code to
                    ' the message, so a code seen three times is listed twice.
                    If infoDepo.Claves.ContainsKey(codigoClave) Then
                      mensajeError = mensajeError + codigoClave + " "
                    Else
                      infoDepo.Claves.Add(codigoClave, valorClave)
                    End If
                  End If
                End If
              End If
            End If
          End If
        End If
      Next
    End If

    If mensajeError <> "" Then
      Throw New Exception("Las siguentes claves ya existen: " + mensajeError)
    End If

    Return infoDepo
  End Function


  ''' <summary>
  ''' Parses the header the same way as ConsultarXML, but always reads keys and keeps only TR codes.
  ''' Here every Codigo goes through CInt, so any non-numeric code throws.
  ''' </summary>
  Public Shared Function ConsultarXMLTR(xmlDoc As XmlDocument) As InfoClavesD2
    Dim infoDepo As New InfoClavesD2

    If xmlDoc.SelectSingleNode("Esquema/Cabecera/CIF") IsNot Nothing Then
      infoDepo.CIF = xmlDoc.SelectSingleNode("Esquema/Cabecera/CIF").InnerText
    End If

    If xmlDoc.SelectSingleNode("Esquema/Cabecera/RazonSocial") IsNot Nothing Then
      infoDepo.RazonSocial = xmlDoc.SelectSingleNode("Esquema/Cabecera/RazonSocial").InnerText
    End If

    If xmlDoc.SelectSingleNode("Esquema/Cabecera/Descripcion") IsNot Nothing Then
      infoDepo.Descripcion = xmlDoc.SelectSingleNode("Esquema/Cabecera/Descripcion").InnerText
    End If

    If xmlDoc.SelectSingleNode("Esquema/Cabecera/TipoCuestionario") IsNot Nothing Then
      infoDepo.TipoCuestionario = xmlDoc.SelectSingleNode("Esquema/Cabecera/TipoCuestionario").InnerText
    End If

    If xmlDoc.SelectSingleNode("Esquema/Cabecera/IdiomaCuestionario") IsNot Nothing Then
      infoDepo.IdiomaCuestionario = xmlDoc.SelectSingleNode("Esquema/Cabecera/IdiomaCuestionario").InnerText
      If infoDepo.IdiomaCuestionario = "" Then
        infoDepo.IdiomaCuestionario = "Castellano"
      End If
    Else
      infoDepo.IdiomaCuestionario = "Castellano"
    End If

    If xmlDoc.SelectSingleNode("Esquema/Cabecera/MemoriaNormalizada") IsNot Nothing Then
      If UCase(xmlDoc.SelectSingleNode("Esquema/Cabecera/MemoriaNormalizada").InnerText) = "TRUE" Then
        infoDepo.MemoriaNormalizada = True
      Else
        infoDepo.MemoriaNormalizada = False
      End If
    End If

    If xmlDoc.SelectSingleNode("Esquema/Cabecera/Ejercicio") IsNot Nothing Then
      infoDepo.EjercicioDepos = CInt(xmlDoc.SelectSingleNode("Esquema/Cabecera/Ejercicio").InnerText)
    End If

    infoDepo.Claves = New Dictionary(Of String, String)

    Dim mensajeError As String = ""
    ' Every Clave element is scanned. Entries without a Valor are skipped, and duplicates are
    ' reported together after the loop, as in ConsultarXML.
    For Each claveNode As XmlNode In xmlDoc.SelectNodes("Esquema/Claves/Clave")
      Dim codigoClave As String
      codigoClave = claveNode.SelectSingleNode("Codigo").InnerText
      If ClaveTR(CInt(codigoClave)) Then
        If claveNode.SelectSingleNode("Valor") IsNot Nothing Then
          Dim valorClave As String
          valorClave = claveNode.SelectSingleNode("Valor").InnerText
          If infoDepo.Claves.ContainsKey(codigoClave) Then
            mensajeError = mensajeError + codigoClave + " "
          Else
            infoDepo.Claves.Add(codigoClave, valorClave)
          End If
        End If
      End If
    Next

    If mensajeError <> "" Then
      Throw New Exception("Las siguentes claves ya existen: " + mensajeError)
    End If

    Return infoDepo
  End Function

  ''' <summary>
  ''' Checks run in order and the first match wins: the numeric ranges first, then the TR, SR and
  ''' emprendedor predicates, then the fixed codes. Example: 5000 matches the 1000 to 9998 range,
  ''' but 9999 falls through every later test and is rejected.
  ''' </summary>
  Private Shared Function ClaveMinima(NumClave As Integer) As Boolean
    ClaveMinima = False

    If (NumClave >= 8000000) And (NumClave < 9000000) Then
      ClaveMinima = True
    ElseIf (NumClave >= 7000001) And (NumClave <= 7199910) Then
      ClaveMinima = True
    ElseIf (NumClave >= 1000) And (NumClave < 9999) Then
      ClaveMinima = True
    ElseIf ClaveTR(NumClave) Then
      ClaveMinima = True
    ElseIf ClaveSR(NumClave) Then
      ClaveMinima = True
    ElseIf ClaveNotaEmprendedor(NumClave) Then
      ClaveMinima = True
    Else
      Select Case NumClave
        Case 42119, 40029, 40109, 41209, 41219, 41229, 41239, 40019
          ClaveMinima = True
        ' The string case values are matched as the numbers left after removing C, so this line
        ' accepts 11021, 11022 and 11023.
        Case "C11021".Replace("C", ""), "C11022".Replace("C", ""), "C11023".Replace("C", "")
          ClaveMinima = True
        Case "C11011".Replace("C", ""), "C11012".Replace("C", ""), "C11013".Replace("C", "")
          ClaveMinima = True
        Case "C110219".Replace("C", ""), "C110229".Replace("C", ""), "C110239".Replace("C", "")
          ClaveMinima = True
        Case "C110119".Replace("C", ""), "C110129".Replace("C", ""), "C110139".Replace("C", "")
          ClaveMinima = True
      End Select
    End If
  End Function

  ''' <summary>
  ''' Accepts exactly the seven codes 35000 through 35006.
  ''' </summary>
  Private Shared Function ClaveNotaEmprendedor(ByVal numClave As Integer) As Boolean
    Select Case numClave
      Case 35000, 35001, 35002, 35003, 35004, 35005, 35006
        Return True
      Case Else
        Return False
    End Select
  End Function

  ''' <summary>
  ''' True for 8210000 through 8234002 inclusive and for the two single codes 8080828 and 8080829.
  ''' The ClaveCovid range 8220000 to 8220170 lies inside this range.
  ''' </summary>
  Private Shared Function ClaveTR(NumClave As Integer) As Boolean
    If (NumClave >= 8210000 And NumClave <= 8234002) OrElse NumClave = CInt("C8080829".Replace("C", "")) OrElse NumClave = CInt("C8080828".Replace("C", "")) Then
      ClaveTR = True
    Else
      ClaveTR = False
    End If
  End Function

  ''' <summary>
  ''' Matches a fixed list of six-digit 8310xx codes and seven-digit codes ending in 09. Any value
  ''' not listed is rejected, for example 831007.
  ''' </summary>
  Private Shared Function ClaveSR(NumClave As Integer) As Boolean
    Select Case NumClave
      Case 831001, 831002, 831003, 831004, 831005, 831006, 831010, 831011, 831020, 831021, 831030, 831031, 831040, 831041, 831050, 831051, 831060, 831061, 831070, 831071
        Return True
      Case 8310109, 8310209, 8310309, 8310409, 8310509, 8310609, 8310709
        Return True
      Case Else
        Return False
    End Select
  End Function

  ''' <summary>
  ''' True for 8220000 through 8220170 inclusive and for the single code 8080835.
  ''' </summary>
  Private Shared Function ClaveCovid(NumClave As Integer) As Boolean
    If (NumClave >= 8220000 AndAlso NumClave <= 8220170) OrElse NumClave = CInt("C8080835".Replace("C", "")) Then
      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Accepts 8081201 through 8081210 and 8081220. Codes 8081211 to 8081219 are rejected.
  ''' </summary>
  Private Shared Function ClavePR(NumClave As Integer) As Boolean
    Select Case NumClave
      Case "C8081201".Replace("C", ""), "C8081202".Replace("C", ""), "C8081203".Replace("C", ""), "C8081204".Replace("C", "")
        ClavePR = True
      Case "C8081205".Replace("C", ""), "C8081206".Replace("C", ""), "C8081207".Replace("C", ""), "C8081208".Replace("C", "")
        ClavePR = True
      Case "C8081209".Replace("C", ""), "C8081210".Replace("C", ""), "C8081220".Replace("C", "")
        ClavePR = True
      Case Else
        ClavePR = False
    End Select
  End Function

  ''' <summary>
  ''' Builds the same Esquema layout that ConsultarXML reads, so a parsed value round-trips, except
  ''' for Descripcion when formatoBOE is set. generaDeclaracion adds a UTF-8 declaration. Claves
  ''' must not be Nothing, and an empty dictionary produces an empty Claves element.
  ''' </summary>
  Public Shared Function GenerarXML(infoClaves As InfoClavesD2, generaDeclaracion As Boolean, formatoBOE As Boolean) As XmlDocument
    Dim xmlDoc As New XmlDocument
    Dim rootNode As XmlElement
    Dim headerNode, claveNode As XmlNode
    If generaDeclaracion Then
      Dim XmlDeclaracion = xmlDoc.CreateXmlDeclaration("1.0", "utf-8", Nothing)
      ' DocumentElement is still Nothing here, so InsertBefore adds the declaration at the end of
      ' the empty document. That makes it the first node, ahead of the Esquema element appended
      ' next.
      xmlDoc.InsertBefore(XmlDeclaracion, xmlDoc.DocumentElement)
    End If
    rootNode = xmlDoc.CreateElement("Esquema")
    ' This is the only attribute written. Child elements are created by AgregarNodo in the
    ' document's own namespace URI.
    AgregarAtributo(xmlDoc, rootNode, "xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
    xmlDoc.AppendChild(rootNode)
    headerNode = AgregarNodo(xmlDoc, rootNode, "Cabecera")
    AgregarNodo(xmlDoc, headerNode, "CIF", infoClaves.CIF)
    AgregarNodo(xmlDoc, headerNode, "RazonSocial", infoClaves.RazonSocial)
    If Not formatoBOE Then
      AgregarNodo(xmlDoc, headerNode, "Descripcion", infoClaves.Descripcion)
    End If
    AgregarNodo(xmlDoc, headerNode, "TipoCuestionario", infoClaves.TipoCuestionario)
    AgregarNodo(xmlDoc, headerNode, "IdiomaCuestionario", infoClaves.IdiomaCuestionario)
    ' CStr produces True or False, and 0 for an unset Ejercicio. Both values read back unchanged
    ' through ConsultarXML.
    AgregarNodo(xmlDoc, headerNode, "MemoriaNormalizada", CStr(infoClaves.MemoriaNormalizada))
    AgregarNodo(xmlDoc, headerNode, "Ejercicio", CStr(infoClaves.EjercicioDepos))
    claveNode = AgregarNodo(xmlDoc, rootNode, "Claves")
    For Each clave As KeyValuePair(Of String, String) In infoClaves.Claves
      Dim nodoClave As XmlNode
      nodoClave = AgregarNodo(xmlDoc, claveNode, "Clave")
      ' Every C character is removed from the key before writing, so keys stored with or without a
      ' C prefix produce the same numeric Codigo.
      AgregarNodo(xmlDoc, nodoClave, "Codigo", clave.Key.Replace("C", ""))
      AgregarNodo(xmlDoc, nodoClave, "Valor", clave.Value)
    Next
    Return xmlDoc
  End Function

  ''' <summary>
  ''' Creates an element in the document's namespace URI, appends it under nodoRaiz and returns it,
  ''' so callers can nest children under it.
  ''' </summary>
  Private Shared Function AgregarNodo(ByVal xmldoc As XmlDocument, ByVal nodoRaiz As XmlNode, ByVal nombre As String) As XmlNode
    Dim nodo As XmlNode = Nothing
    nodo = xmldoc.CreateNode(XmlNodeType.Element, nombre, xmldoc.NamespaceURI)
    nodoRaiz.AppendChild(nodo)
    Return nodo
  End Function

  ''' <summary>
  ''' Same as the other overload, but also sets the element's text after the element has been
  ''' appended.
  ''' </summary>
  Private Shared Function AgregarNodo(ByVal xmldoc As XmlDocument, ByVal nodoRaiz As XmlNode, ByVal nombre As String, ByVal valor As String) As XmlNode
    Dim nodo As XmlNode = Nothing
    nodo = xmldoc.CreateNode(XmlNodeType.Element, nombre, xmldoc.NamespaceURI)
    nodoRaiz.AppendChild(nodo)
    nodo.InnerText = valor

    Return nodo
  End Function

  ''' <summary>
  ''' Creates the attribute, appends it to nodoRaiz and then sets its text. GenerarXML does not use
  ''' the returned node.
  ''' </summary>
  Private Shared Function AgregarAtributo(ByVal xmldoc As XmlDocument, ByVal nodoRaiz As XmlNode, ByVal nombre As String, ByVal valor As String) As XmlNode
    Dim atr As XmlAttribute = Nothing
    atr = xmldoc.CreateAttribute(nombre)
    nodoRaiz.Attributes.Append(atr)
    atr.InnerText = valor
    Return atr
  End Function

  'Permite la Fusión del depósito en formato XBRL y el depósito en formato D2
  'Se mantienen todas las claves del formato XBRL
  'Se añaden las claves financieras y las claves de TR, SR, ID y nota de emprendedor presentadas en formato D2 que no existan
  Public Shared Function FusionarDepositos(ByVal depositoXBRL As XmlDocument, ByVal depositoXML As XmlDocument, ByVal memoriaNormalizada As Boolean) As XmlDocument
    ' Both documents are parsed with every key kept. The header comes from the D2 document. The
    ' keys start from the XBRL dictionary, so on a shared code the XBRL value wins. Example: XBRL
    ' 8000001=5 with D2 8000001=7 and 35000=1 gives 8000001=5 and 35000=1.
    Dim infoDepoXBRL As InfoClavesD2
    infoDepoXBRL = ConsultarXML(depositoXBRL, True, False, False, False, False, False)
    Dim infoDepoXML As InfoClavesD2
    infoDepoXML = ConsultarXML(depositoXML, True, False, False, False, False, False)
    Dim nuevoInfoDepo As InfoClavesD2
    nuevoInfoDepo.CIF = infoDepoXML.CIF
    nuevoInfoDepo.Descripcion = infoDepoXML.Descripcion
    nuevoInfoDepo.EjercicioDepos = infoDepoXML.EjercicioDepos
    nuevoInfoDepo.IdiomaCuestionario = infoDepoXML.IdiomaCuestionario
    nuevoInfoDepo.MemoriaNormalizada = infoDepoXML.MemoriaNormalizada
    nuevoInfoDepo.RazonSocial = infoDepoXML.RazonSocial
    nuevoInfoDepo.TipoCuestionario = infoDepoXML.TipoCuestionario
    ' This is the XBRL dictionary object itself, not a copy, so the additions below also show
    ' through infoDepoXBRL.Claves.
    nuevoInfoDepo.Claves = infoDepoXBRL.Claves
    Dim numClave As Integer
    For Each clave As KeyValuePair(Of String, String) In infoDepoXML.Claves
      ' CInt throws if a code is not numeric after removing C.
      numClave = CInt(clave.Key.Replace("C", ""))
      ' D2 codes are taken only when they fall between 8000000 and 8999999 or are accepted by
      ' ClaveTR, ClaveSR, ClaveID or ClaveNotaEmprendedor. Any other D2 code, such as 11021, is
      ' dropped.
      If (numClave >= 8000000 And numClave < 9000000) OrElse _
         ClaveTR(numClave) OrElse _
         ClaveSR(numClave) OrElse _
         ClaveID(numClave) OrElse _
         ClaveNotaEmprendedor(numClave) Then
        If Not nuevoInfoDepo.Claves.ContainsKey(clave.Key) Then
          nuevoInfoDepo.Claves.Add(clave.Key, clave.Value)
        End If
      End If
    Next
    ' Si se solicita indicar que son normalizadas...
    If memoriaNormalizada Then
      ' Code 9000000 is forced to 1, overwriting any value from either document. When
      ' memoriaNormalizada is False, the existing value is kept. The header MemoriaNormalizada
      ' field is never changed by this flag.
      Dim claveNormalizada As String = "C9000000".Replace("C", "")
      If nuevoInfoDepo.Claves.ContainsKey(claveNormalizada) Then
        nuevoInfoDepo.Claves(claveNormalizada) = "1"
      Else
        nuevoInfoDepo.Claves.Add(claveNormalizada, "1")
      End If
    End If
    ' The merged document always gets an XML declaration and keeps Descripcion.
    Return GenerarXML(nuevoInfoDepo, True, False)
  End Function


  ' Permite generar un nuevo documento Xml indicando el estado normalizado del documento almacenado
  Public Shared Function FusionarDepositoXML(ByVal depositoXML As XmlDocument, ByVal memoriaNormalizada As Boolean) As XmlDocument
    ' Parses one document with all keys and writes it back through GenerarXML. The output differs
    ' from the input by the optional 9000000=1 key, by header defaults such as Castellano, by
    ' element order, and by dropping anything ConsultarXML skips.
    Dim infoDepoXML As ClavesD2Persistencia.InfoClavesD2
    infoDepoXML = ConsultarXML(depositoXML, True, False, False, False, False, False)
    Dim nuevoInfoDepo As InfoClavesD2
    nuevoInfoDepo.CIF = infoDepoXML.CIF
    nuevoInfoDepo.Descripcion = infoDepoXML.Descripcion
    nuevoInfoDepo.EjercicioDepos = infoDepoXML.EjercicioDepos
    nuevoInfoDepo.IdiomaCuestionario = infoDepoXML.IdiomaCuestionario
    nuevoInfoDepo.MemoriaNormalizada = infoDepoXML.MemoriaNormalizada
    nuevoInfoDepo.RazonSocial = infoDepoXML.RazonSocial
    nuevoInfoDepo.TipoCuestionario = infoDepoXML.TipoCuestionario
    nuevoInfoDepo.Claves = infoDepoXML.Claves
    ' Si se solicita indicar que son normalizadas...
    If memoriaNormalizada Then
      Dim claveNormalizada As String = "C9000000".Replace("C", "")
      If nuevoInfoDepo.Claves.ContainsKey(claveNormalizada) Then
        nuevoInfoDepo.Claves(claveNormalizada) = "1"
      Else
        nuevoInfoDepo.Claves.Add(claveNormalizada, "1")
      End If
    End If

    Return GenerarXML(nuevoInfoDepo, True, False)
  End Function

  ' En las cuentas anuales normalizadas, devuelve prioridad al normalizado cuando no hay cambios o solo en alguno de los inmediatos anteriores
  ' (normalizado o originario) y/o hay altas de claves de códigos
  Public Shared Function EsPrioritarioXML(ByVal depositoXBRL As XmlDocument, ByVal depositoXML As XmlDocument) As Boolean
    ' Returns False unless the D2 document has a non-empty value for 110119 that equals its value
    ' for 11011. After that, each XBRL code below 600000 not ending in 9 is compared with the same
    ' code plus a trailing 9 in the XBRL keys. Any differing pair returns False, and a missing
    ' partner is ignored. Example: 11021=100 with 110219=120 gives False, while 11021=100 with no
    ' 110219 passes.
    Dim infoDepoXBRL As InfoClavesD2
    infoDepoXBRL = ConsultarXML(depositoXBRL, True, False, False, False, False, False)
    Dim infoDepoXML As InfoClavesD2
    infoDepoXML = ConsultarXML(depositoXML, True, False, False, False, False, False)
    Dim claveNegocioContinuidadXML As String = ""
    Dim claveNegocioContinuidadXBRL As String = ""

    Dim claveNegocioContinuidad As String = "C11011".Replace("C", "")
    Dim claveNegocioContinuidadModif As String = "C110119".Replace("C", "")

    If infoDepoXML.Claves.ContainsKey(claveNegocioContinuidad) Then
      claveNegocioContinuidadXML = infoDepoXML.Claves(claveNegocioContinuidad)
    End If
    If infoDepoXML.Claves.ContainsKey(claveNegocioContinuidadModif) Then
      claveNegocioContinuidadXBRL = infoDepoXML.Claves(claveNegocioContinuidadModif)
    End If

    If claveNegocioContinuidadXBRL = String.Empty OrElse claveNegocioContinuidadXBRL <> claveNegocioContinuidadXML Then
      Return False
    End If

    For Each clave As KeyValuePair(Of String, String) In infoDepoXBRL.Claves
      ' cogemos todas las de ejercicio actual (no solo las de las financieras)
      ' no se compara la clave de negocio, puesto que ya se ha comparado anteriormente
      If CInt(clave.Key.Replace("C", "")) < 600000 AndAlso Not clave.Key.EndsWith("9") Then
        Dim claveEjerActual As String = clave.Key & "9"
        If infoDepoXBRL.Claves.ContainsKey(claveEjerActual) AndAlso infoDepoXBRL.Claves(claveEjerActual) <> clave.Value Then
          Return False  ' Si las cifras del ejercicio actual N han cambiado --> No Prioritario (Excepto Negocio en Continuidad)
        End If
      End If
    Next

    Return True
  End Function

  'Permite la Fusión del depósito en formato XBRL y el depósito en formato D2
  'Se mantiene las claves del formato D2 manteniendo como prioritarias aquellas que se corresponden 
  ' con claves de ejercicio anterior, de Negocio en Continuidad de Empresa y las que se corresponden con
  ' estados normalizados o codigos de entidad.
  'Se añaden las claves financieras presentadas en formato D2 que no existan
  Public Shared Function FusionarDepositosPrioridadXML(ByVal depositoXBRL As XmlDocument, ByVal depositoXML As XmlDocument, ByVal memoriaNormalizada As Boolean) As XmlDocument
    ' Both documents are parsed with every key kept. XBRL codes of 10000 or more that end in 9 are
    ' replaced by the D2 ones, every other XBRL code is kept, and D2 codes from 8000000 to 8999999
    ' fill any gaps. Example: XBRL 11021=100 and 110219=90 with D2 110219=80 give 11021=100 and
    ' 110219=80.
    Dim infoDepoXBRL As InfoClavesD2
    infoDepoXBRL = ConsultarXML(depositoXBRL, True, False, False, False, False, False)
    Dim infoDepoXML As InfoClavesD2
    infoDepoXML = ConsultarXML(depositoXML, True, False, False, False, False, False)
    Dim nuevoInfoDepo As InfoClavesD2
    nuevoInfoDepo.CIF = infoDepoXML.CIF
    nuevoInfoDepo.Descripcion = infoDepoXML.Descripcion
    nuevoInfoDepo.EjercicioDepos = infoDepoXML.EjercicioDepos
    nuevoInfoDepo.IdiomaCuestionario = infoDepoXML.IdiomaCuestionario
    nuevoInfoDepo.MemoriaNormalizada = infoDepoXML.MemoriaNormalizada
    nuevoInfoDepo.RazonSocial = infoDepoXML.RazonSocial
    nuevoInfoDepo.TipoCuestionario = infoDepoXML.TipoCuestionario
    ' A new dictionary, so unlike FusionarDepositos this leaves the parsed XBRL keys untouched.
    nuevoInfoDepo.Claves = New Dictionary(Of String, String)
    Dim numClave As Integer
    For Each clave As KeyValuePair(Of String, String) In infoDepoXBRL.Claves
      ' CInt runs only for keys ending in 9. Codes below 10000 are kept even when they end in 9,
      ' for example 1009.
      If Not clave.Key.EndsWith("9") OrElse CInt(clave.Key) < 10000 Then
        nuevoInfoDepo.Claves.Add(clave.Key, clave.Value)
      End If
    Next
    For Each clave As KeyValuePair(Of String, String) In infoDepoXML.Claves
      numClave = CInt(clave.Key.Replace("C", ""))
      ' The first loop excluded exactly this set from the XBRL side, so this Add cannot collide. A
      ' D2 key ending in 9 between 8000000 and 8999999 is added here and then skipped by the next
      ' test.
      If clave.Key.EndsWith("9") AndAlso numClave >= 10000 Then
        nuevoInfoDepo.Claves.Add(clave.Key, clave.Value)
      End If
      If (numClave >= 8000000 And numClave < 9000000) AndAlso Not nuevoInfoDepo.Claves.ContainsKey(clave.Key) Then
        nuevoInfoDepo.Claves.Add(clave.Key, clave.Value)
      End If
    Next

    ' Si se solicita indicar que son normalizadas...
    If memoriaNormalizada Then
      ' Code 9000000 is forced to 1, as in FusionarDepositos, whatever either document held.
      Dim claveNormalizada As String = "C9000000".Replace("C", "")
      If nuevoInfoDepo.Claves.ContainsKey(claveNormalizada) Then
        nuevoInfoDepo.Claves(claveNormalizada) = "1"
      Else
        nuevoInfoDepo.Claves.Add(claveNormalizada, "1")
      End If
    End If

    Return GenerarXML(nuevoInfoDepo, True, False)
  End Function


#Region "NOTA EMPRENDEDOR"

  ''' <summary>
  ''' True only for codes 1008 and 2014. FusionarDepositos uses it to let those D2 codes through.
  ''' </summary>
  Private Shared Function ClaveID(NumClave As Integer) As Boolean
    If NumClave = CInt("C1008".Replace("C", "")) OrElse (NumClave = CInt("C2014".Replace("C", ""))) Then
      ClaveID = True
    Else
      ClaveID = False
    End If
  End Function

#End Region

End Class
