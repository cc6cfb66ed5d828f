' Builds a Formulari's pages, fields and navigation nodes from a Formul. AfegeixPagines creates
' one page per full and calls AfegeixCamps to add one field per visual, optionally filling
' dictionary defaults first. AfegeixNodes enables each tree node only if its linked full is
' visualitzable, and MirarVisualsActivables calls Activable on every visual of the Formul.
Imports Galvelor.alviLia.Visor.Negocio
Imports Galvelor.AlviLia.MiroRen

Friend Class UtilsES
  Public Shared Sub AfegeixPagines(formulari As Formulari, miroRenul As Formul, _
                                   omplirValorsPerDefecteEnLoad As Boolean)

    Dim full As Full
    Dim pagina As Pagina

    For i As Integer = 0 To miroRenul.NumFulls - 1
      full = miroRenul.GetFull(i)
      ' Pages are appended in full order, so page i corresponds to full i.
      pagina = formulari.Pagines.NewElement(full, Nothing)
      formulari.Pagines.Add(pagina)

      AfegeixCamps(pagina, full, omplirValorsPerDefecteEnLoad)
    Next
  End Sub

  Public Shared Sub AfegeixCamps(pagina As Pagina, evneniaFull As Full, _
                                 omplirValorsPerDefecteEnLoad As Boolean)

    Dim camp As Negocio.Camp
    For i As Integer = 0 To evneniaFull.NumVisuals - 1
      Dim evneniaVisual As Visual = evneniaFull.GetVisual(i)

      ' The default is written into the visual before NewElement creates the field from it.
      If omplirValorsPerDefecteEnLoad Then
        EstablirValorDefecteDicc(pagina, evneniaVisual)
      End If

      camp = pagina.Camps.NewElement(evneniaVisual, Nothing)

      pagina.Camps.Add(camp)
    Next
  End Sub

  Private Shared Sub EstablirValorDefecteDicc(pagina As Pagina, evneniaVisual As Visual)

    'Si el visual és d'una pàgina no visualitzada, o no és modificable o
    ' el diccionari és buit o el camp ja té un valor, no fem res
    If Not pagina.Visualitzable OrElse _
       Not evneniaVisual.Modificable OrElse _
       evneniaVisual.CampVisu.DiccioCount <= 0 OrElse _
       Not String.IsNullOrEmpty(evneniaVisual.CampVisu.StringVisu) Then

      Return
    End If

    ' Only the part of the dictionary entry before the first " - " is kept: "A1 - Text" becomes
    ' "A1", and an entry with no separator is kept whole.
    Dim strKey As String = evneniaVisual.GetStringDiccio(evneniaVisual.DefecteDiccio)

    If Not String.IsNullOrEmpty(strKey) Then

      Dim stopPos As Integer = strKey.IndexOf(" - ")

      If stopPos > -1 Then

        strKey = strKey.Substring(0, stopPos)
      End If

      evneniaVisual.SetStringVisu(strKey)
    End If
  End Sub


  Public Shared Sub AfegeixNodes(formulari As Formulari, miroRenul As Formul)

    Dim arbre As ArbreNavegacio = miroRenul.ArbreNavegacioPagines

    For i As Integer = 0 To arbre.NumNodes - 1

      Dim node As NodeArbreNavegacio = _
        formulari.NodesArbreNavegacio.NewElement(arbre.GetNodePos(i), Nothing)

      node.Enabled = esNodeActivable(miroRenul, arbre.GetNodePos(i))

      formulari.ArbreEpigrafs.Items.Add(node)
    Next
  End Sub

  Public Shared Sub MirarVisualsActivables(form As Formul)

    Dim en As IDictionaryEnumerator = form.GetVisualEnumerator

    Do While en.MoveNext

      ' Each enumerator value is cast to Visual, so the enumerated values must be visuals.
      DirectCast(en.Value, Visual).Activable()
    Loop
  End Sub

  Private Shared Function esNodeActivable(miroRenul As Formul, _
                                          evneniaNode As NodArbreNavegacio) As Boolean

    If evneniaNode Is Nothing Then Return False

    ' A node with numPag -1 is always enabled. Other values are used as 1-based page numbers, so
    ' numPag 3 checks GetFull(2).
    If evneniaNode.numPag = -1 Then Return True

    Dim evneniaFull As Full = miroRenul.GetFull(evneniaNode.numPag - 1)

    If evneniaFull Is Nothing Then Return False

    Return evneniaFull.Visualitzable
  End Function
End Class
