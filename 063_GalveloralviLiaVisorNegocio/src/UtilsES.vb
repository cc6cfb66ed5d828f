' Builds the business form's pages, fields and navigation nodes from a loaded source form. Each
' sheet becomes a page, and each visual on that sheet becomes a field on the page. When asked,
' dictionary defaults are written into empty visuals before their fields are created. Navigation
' nodes are enabled only when the sheet they point to is visualizable. A separate pass calls
' Activable on every visual of the source form.
Imports Galvelor.AlviLia.MiroRen
Public Class UtilsES

    ''' <summary>
    ''' Afegeix les pàgines d'un formulari al formulari de negoci
    ''' </summary>
    Public Shared Sub AfegeixPagines(ByVal formulari As Formulari, _
                                     ByVal miroRenul As Formul, _
                                     ByVal omplirValorsPerDefecteEnLoad As Boolean)
        Dim evneniaFull As Full
        Dim pagina As Pagina

        For i As Integer = 0 To miroRenul.NumFulls - 1
            evneniaFull = miroRenul.GetFull(i)
            ' The page is added to the form before its fields are filled in.
            pagina = formulari.Pagines.NewElement(evneniaFull, Nothing)
            formulari.Pagines.Add(pagina)

            AfegeixCamps(pagina, evneniaFull, omplirValorsPerDefecteEnLoad)
        Next
    End Sub

    ''' <summary>
    ''' Afegeix els camps d'un full d-galvelor a una pàgina de negoci
    ''' </summary>
    Public Shared Sub AfegeixCamps(ByVal pagina As Pagina, _
                                   ByVal evneniaFull As Full, _
                                   ByVal omplirValorsPerDefecteEnLoad As Boolean)

        Dim evneniaVisual As Visual
        Dim camp As Camp

        For i As Integer = 0 To evneniaFull.NumVisuals - 1
            evneniaVisual = evneniaFull.GetVisual(i)

            ' The default is set before the field is created, so the new field is built from a
            ' visual that already holds that value.
            If omplirValorsPerDefecteEnLoad Then
                EstablirValorDefecteDicc(pagina, evneniaVisual)
            End If

            camp = pagina.Camps.NewElement(evneniaVisual, Nothing)
            pagina.Camps.Add(camp)
        Next
    End Sub

    Private Shared Sub EstablirValorDefecteDicc(ByVal pagina As Pagina, ByVal evneniaVisual As Visual)
        ' A default is written only when the page is visualizable, the visual is modifiable, it
        ' has dictionary entries and it is still empty, so an existing value is never overwritten.
        If pagina.Visualitzable AndAlso evneniaVisual.Modificable() AndAlso evneniaVisual.CampVisu.DiccioCount > 0 AndAlso String.IsNullOrEmpty(evneniaVisual.CampVisu.StringVisu) Then

            Dim def As String = evneniaVisual.GetStringDiccio(evneniaVisual.DefecteDiccio)
            If String.IsNullOrEmpty(def) = False Then
                Dim i As Integer = def.IndexOf(" - ")

                ' Only the text before the first " - " is kept, so an entry like "X - description"
                ' becomes "X".
                If i > -1 Then def = def.Substring(0, i)

                evneniaVisual.SetStringVisu(def) 'Ho establim de manera que s'actualitzin les dades
            End If
        End If
    End Sub

    Public Shared Sub AfegeixNodes(ByVal formulari As Formulari, _
                                   ByVal miroRenul As Formul)
        Dim evneniaArbre As ArbreNavegacio = miroRenul.ArbreNavegacioPagines
        Dim nodeNav As NodeArbreNavegacio

        For i As Integer = 0 To evneniaArbre.NumNodes() - 1
            nodeNav = formulari.NodesArbreNavegacio.NewElement(evneniaArbre.GetNodePos(i), Nothing)
            ' The node is enabled or disabled before it is added to the tree.
            nodeNav.Enabled = esNodeActivable(miroRenul, evneniaArbre.GetNodePos(i))

            formulari.ArbreEpigrafs.Items.Add(nodeNav)
        Next
    End Sub

    Public Shared Sub MirarVisualsActivables(ByVal form As Formul)
        Dim itera As IDictionaryEnumerator = form.GetVisualEnumerator()
        While itera.MoveNext()
            ' The result of Activable is not used here.
            CType(itera.Value, Visual).Activable()
        End While
    End Sub

    Private Shared Function esNodeActivable(ByVal miroRenul As Formul, _
                                            ByVal evneniaNode As NodArbreNavegacio) As Boolean
        If evneniaNode Is Nothing Then Return False

        ' A node whose numPag is -1 has no page and is always enabled.
        If evneniaNode.numPag = -1 Then Return True

        ' numPag counts from 1 while GetFull counts from 0, so numPag 3 reads sheet 2.
        Dim evneniaFull As Full = miroRenul.GetFull(evneniaNode.numPag - 1)
        If evneniaFull Is Nothing Then
            Return False
        Else
            Return evneniaFull.Visualitzable
        End If
    End Function
End Class
