Imports System.IO
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.MiroRen

''' <summary>
''' Formulari de prova de dues pàgines A4 a 150 ppp: C1 (decimal, rang 0-10000) i C2 (text) a la
''' pàgina 1, C3 (decimal), C4 (llista) i C5 (llista jeràrquica, amb el codi "02") a la 2. L'arbre
''' té l'arrel i un epígraf per pàgina, que porta al primer camp de cadascuna.
''' </summary>
Friend Module FormulariProva

    ''' <summary>
    ''' NouFormul fills the value set first and registers it with AddFormulValor; every visual is
    ''' then created with the returned index, which binds it to those values. The value set also
    ''' goes back through ByRef fv, so tests can read stored values.
    ''' </summary>
    Friend Function NouFormul(ByRef fv As FormulValor) As Formul
        Dim id As New IdFormul()
        id.SetStringId("ID_CUEST", "1")
        fv = New FormulValor(id)
        ' C3 and C4 start empty, while C5 starts with "02", which matches the second entry of its
        ' list.
        Afegeix(fv, "C1", "1.5", EVisuTipus.e_VT_DECIMAL)
        Afegeix(fv, "C2", "hola", EVisuTipus.e_VT_TEXTE)
        Afegeix(fv, "C3", "", EVisuTipus.e_VT_DECIMAL)
        Afegeix(fv, "C4", "", EVisuTipus.e_VT_TEXTE)
        Afegeix(fv, "C5", "02", EVisuTipus.e_VT_TEXTE)

        Dim f As New Formul("PROVA")
        f.AddFull(New Full())
        f.AddFull(New Full())
        Dim idx As Integer = f.AddFormulValor(fv)
        Dim c1 As Visual = NouVisual(f, 0, "C1", idx, New Rectangle(150, 200, 300, 40))
        NouVisual(f, 0, "C2", idx, New Rectangle(150, 400, 600, 40))
        Dim c3 As Visual = NouVisual(f, 1, "C3", idx, New Rectangle(150, 200, 300, 40))
        Dim c4 As Visual = NouVisual(f, 1, "C4", idx, New Rectangle(150, 400, 600, 40))
        Dim c5 As Visual = NouVisual(f, 1, "C5", idx, New Rectangle(150, 600, 600, 40))
        ' MaxRang is given as a string; together with the 0-10000 range it makes "20.000" an
        ' out-of-range value in the visor tests.
        c1.MaxRang = "10000"
        c1.DescVisual = "Import"
        c1.AjudaVisual = "Import en euros"
        c4.SetDiccionari(New List(Of String) From {"01 - Barcelona", "02 - Girona"}, False)
        ' Each entry is a code, " - ", and a path whose levels are split by "|". "Nord" appears
        ' under both Catalunya and Aragó, so the tree must build each level from the entry's own
        ' parent path.
        c5.SetDiccionari(New List(Of String) From {"01 - Catalunya|Barcelona", "02 - Catalunya|Girona", "03 - Aragó|Nord|Osca", "04 - Catalunya|Nord|Olot"}, False)
        c5.ComboCodi = True
        ' Both pages share the same SVG bytes, but each page gets its own MemoryStream. 1240x1754
        ' is A4 at 150 ppp: 210 mm / 25.4 * 150 ≈ 1240 and 297 mm / 25.4 * 150 ≈ 1754.
        Dim fons As Byte() = System.Text.Encoding.UTF8.GetBytes("<svg xmlns=""http://www.w3.org/2000/svg"" width=""210mm"" height=""297mm""/>")
        For i As Integer = 0 To 1
            f.GetFull(i).SetFons(New Rectangle(0, 0, 1240, 1754), New MemoryStream(fons))
        Next

        Dim arbre As MiroRen.ArbreNavegacio = f.ArbreNavegacioPagines
        ' The root uses -1 for the parent, the page and the visual; each heading node names its
        ' page (1 or 2) and the NomVisual of the field it opens.
        arbre.AddNode(Node(0, -1, "PROVA", -1, -1), -1)
        arbre.AddNode(Node(1, 0, "Epígraf 1", 1, c1.NomVisual), -1)
        arbre.AddNode(Node(2, 0, "Epígraf 2", 2, c3.NomVisual), 1)
        ' Called once all nodes are added, so the node indexes are completed over the whole tree.
        arbre.CompletarIndexsNodes()
        Return f
    End Function

    Private Sub Afegeix(ByVal fv As FormulValor, ByVal nom As String, ByVal valor As String, ByVal tipus As EVisuTipus)
        Dim v As New ValorCampExpr()
        v.Init(nom, valor, tipus)
        fv.AddVar(v)
    End Sub

    Private Function NouVisual(ByVal f As Formul, ByVal full As Integer, ByVal nom As String, ByVal idx As Integer, ByVal pos As Rectangle) As Visual
        Dim v As Visual = f.NewVisual(full, nom, idx)
        v.Pos = pos
        ' Every visual is made editable, so a click or keys in the tests opens it in the field
        ' editor.
        v.Modificable = True
        Return v
    End Function

    ''' <summary>
    ''' The help text is derived from the label, e.g. "Epígraf 1" gives "Ajuda Epígraf 1"; the link
    ''' is left empty.
    ''' </summary>
    Private Function Node(ByVal codi As Integer, ByVal pare As Integer, ByVal text As String, ByVal pag As Integer, ByVal visual As Integer) As NodArbreNavegacio
        Return New NodArbreNavegacio() With {.codiNode = codi, .codiNodepare = pare, .etiqueta = text, .ajuda = "Ajuda " & text,
                                             .numPag = pag, .nomVisual = visual, .link = String.Empty}
    End Function
End Module
