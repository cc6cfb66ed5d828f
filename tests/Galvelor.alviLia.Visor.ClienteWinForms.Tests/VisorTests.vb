Imports System.Reflection
Imports Galvelor.AlviLia
Imports Galvelor.alviLia.Visor.ClienteWinForms
Imports Galvelor.alviLia.Visor.Negocio
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The tests drive the Visor by calling its protected handlers through reflection and pumping
''' messages with DoEvents. They share Application.OpenForms and the dialog timers, so parallel runs
''' are turned off above.
''' </summary>
Public Class VisorTests

    ''' <summary>
    ''' Obre el formulari de prova com ho fa NetTramitNet: el Visor sobre una Aplicacion, la càrrega
    ''' en memòria i la impressió, i després Create i Show de la primera pàgina.
    ''' </summary>
    Private Shared Function Obre(ByRef app As Aplicacion, ByRef fv As FormulValor) As Form
        app = New Aplicacion()
        Dim frm As New Form With {.Width = 1000, .Height = 750}
        frm.Controls.Add(New Visor(app) With {.Dock = DockStyle.Fill})
        Dim memoria As New Galvelor.alviLia.Visor.ES.alviLiaMemoria(app)
        Dim impressio As New Galvelor.alviLia.Visor.ES.Impressio(app)
        ' The host form is shown before Create. The final DoEvents lets pending layout and paint
        ' messages run, so tests read settled geometry and the active field.
        frm.Show()
        app.Create(Nothing, New NewEventArgs(FormulariProva.NouFormul(fv)))
        app.ActiveFormulario.Show()
        app.ActivePagina.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>
    ''' Troba searches depth-first in control order and returns the first visible T. A hidden match
    ''' is skipped, but its children are still searched; if nothing matches, it returns Nothing.
    ''' </summary>
    Friend Shared Function Troba(Of T As Control)(ByVal pare As Control) As T
        For Each c As Control In pare.Controls
            If TypeOf c Is T AndAlso c.Visible Then Return CType(c, T)
            Dim r As T = Troba(Of T)(c)
            If r IsNot Nothing Then Return r
        Next
        Return Nothing
    End Function

    ''' <summary>Prem el botó de la barra d'eines del Visor que té aquest nom.</summary>
    Private Shared Sub Prem(ByVal frm As Form, ByVal nom As String, Optional ByVal vegades As Integer = 1)
        Dim boto As ToolStripItem = Nothing
        ' Prem searches breadth-first from the form for a ToolStrip whose Items contain the key
        ' nom, and it stops at the first one found.
        Dim pendents As New Queue(Of Control)(New Control() {frm})
        While boto Is Nothing AndAlso pendents.Count > 0
            Dim c As Control = pendents.Dequeue()
            If TypeOf c Is ToolStrip AndAlso CType(c, ToolStrip).Items.ContainsKey(nom) Then boto = CType(c, ToolStrip).Items(nom)
            For Each fill As Control In c.Controls
                pendents.Enqueue(fill)
            Next
        End While
        ' The button must be enabled; the assertion message is its name.
        Assert.True(boto.Enabled, nom)
        ' Repeated clicks run back to back; messages are pumped only once, after the last click.
        For i As Integer = 1 To vegades
            boto.PerformClick()
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>Envia la tecla al control com ho fa el teclat (PreviewKeyDown i KeyDown).</summary>
    Friend Shared Sub Tecla(ByVal c As Control, ByVal k As Keys)
        Dim f As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        ' OnPreviewKeyDown is protected, so it is called through reflection; the control then
        ' handles the key as it would for one typed by the user.
        GetType(Control).GetMethod("OnPreviewKeyDown", f).Invoke(c, {New PreviewKeyDownEventArgs(k)})
        Application.DoEvents()
    End Sub

    ''' <summary>Mentre dura, cada diàleg modal que s'obre en desa el títol i hi prem el botó indicat (o es tanca).</summary>
    Friend Class Dialeg
        Implements IDisposable
        ''' <summary>
        ''' A WinForms Timer ticks on the UI thread, so it keeps firing inside a modal dialog's
        ''' message loop. This lets Tick handle a dialog that a key press opened and is still
        ''' blocking on.
        ''' </summary>
        Private WithEvents _t As New Timer With {.Interval = 100}
        Private _boto As String
        Public Text As String
        Public Sub New(Optional ByVal boto As String = Nothing)
            _boto = boto
            _t.Start()
        End Sub
        Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _t.Tick
            For Each f As Form In Application.OpenForms
                ' Each tick handles at most one visible modal form. It keeps the form's title in
                ' Text, then closes it or clicks the first descendant button with the given name.
                If f.Modal AndAlso f.Visible Then
                    Text = f.Text
                    If _boto Is Nothing Then f.Close() Else CType(f.Controls.Find(_boto, True)(0), Button).PerformClick()
                    Exit For
                End If
            Next
        End Sub
        ''' <summary>
        ''' Disposing stops the timer, so dialogs opened later in the test are left alone.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            _t.Dispose()
        End Sub
    End Class

    Private Shared Function Editor(ByVal app As Aplicacion) As Control
        Return CType(app.ActiveVisorCamp.EditorCamp, Control)
    End Function

    ''' <summary>Clica al mig del camp de la pàgina activa que té aquest codi.</summary>
    Private Shared Sub Clica(ByVal frm As Form, ByVal app As Aplicacion, ByVal codi As String)
        Dim sup As SuperficieGrafica = Troba(Of SuperficieGrafica)(frm)
        ' Clica takes the centre with integer division: a client rectangle at X=150 with Width=300
        ' is hit at X=300.
        Dim camp As Camp = (From c As Camp In app.ActivePagina.Camps Where c.Codi = codi).First()
        Dim r As Rectangle = sup.ObtenirRectangleClientCamp(camp)
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(sup, {New MouseEventArgs(MouseButtons.Left, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)})
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub LArbreDEpigrafsPortaALaPaginaIAlCamp()
        Dim app As Aplicacion = Nothing, fv As FormulValor = Nothing
        Using frm As Form = Obre(app, fv)
            Dim arbre As ArbreNavegacio = Troba(Of ArbreNavegacio)(frm)
            ' Nodes(0) is the "PROVA" root, and Nodes(1) is its second child.
            Dim node As TreeNode = arbre.Nodes(0).Nodes(1)
            Assert.Equal("Epígraf 2", node.Text.Trim())
            ' Un clic de l'usuari: NodeMouseClick i després la selecció.
            GetType(TreeView).GetMethod("OnNodeMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(arbre, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 5, 5)})
            arbre.SelectedNode = node
            Application.DoEvents()

            ' The Epígraf 2 node names page 2 and C3's visual, so both the page and the edited
            ' field must follow.
            Assert.Equal(2, app.ActivePagina.NumPagina)
            Assert.Equal("C3", app.ActiveCamp.Codi)
            Assert.Same(app.ActiveCamp, app.ActiveVisorCamp.EditorCamp.Camp)

            ' Tornar a seleccionar el formulari refà l'arbre sense repetir els fills de l'arrel.
            Dim formulari As Formulari = app.ActiveFormulario
            Dim arrel As NodeArbreNavegacio = formulari.NodesArbreNavegacio.ItemCodi(0)
            ' Toggling Selected rebuilds the tree; both the TreeView and the model root must still
            ' hold exactly two children.
            formulari.Selected = False
            formulari.Selected = True
            Assert.Equal(2, arbre.Nodes(0).Nodes.Count)
            Assert.Equal(2, arrel.Fills.Count)
        End Using
    End Sub

    <Fact>
    Public Sub LaBarraDEinesCanviaDePaginaIFaZoomDinsElsLimits()
        Dim app As Aplicacion = Nothing, fv As FormulValor = Nothing
        Using frm As Form = Obre(app, fv)
            ' La pàgina 2 té la mateixa amplada i el doble d'alçada: la zona de desplaçament la segueix.
            Dim full As MiroRen.Full = app.ActiveFormulario.Pagines.Item(1).Full
            ' The page's own background bytes are reused with a height of 3508, twice 1754, so
            ' only the page size changes.
            full.SetFons(New Rectangle(0, 0, 1240, 3508), New IO.MemoryStream(full.GetFons().ToArray()))
            Dim sup As SuperficieGrafica = Troba(Of SuperficieGrafica)(frm)
            Dim alcada As Integer = sup.AutoScrollMinSize.Height
            Prem(frm, "btnPagSeguent")
            Assert.Equal(2, app.ActivePagina.NumPagina)
            sup.Refresh()
            ' The scroll height must double; ±1 allows for rounding at the current zoom.
            Assert.InRange(sup.AutoScrollMinSize.Height, alcada * 2 - 1, alcada * 2 + 1)
            Prem(frm, "btnPagPrimera")
            Assert.Equal(1, app.ActivePagina.NumPagina)

            Dim zoom As Double = sup.Zoom
            Prem(frm, "btnApropar")
            ' Each zoom-in multiplies by 1.25, and one zoom-out restores the previous value.
            Assert.Equal(zoom * 1.25, sup.Zoom, 6)
            Assert.Equal(sup.Zoom, app.ActiveVisorPagina.FactorZoom, 6)
            Prem(frm, "btnAllunyar")
            Assert.Equal(zoom, sup.Zoom, 6)
            ' 1.25^16 ≈ 35.5, so 16 zoom-ins pass the upper limit from any start above about 0.28
            ' and must stop at exactly 10.
            Prem(frm, "btnApropar", 16)
            Assert.Equal(10.0, sup.Zoom)
            ' From 10, thirty zoom-outs would give 10 / 1.25^30 ≈ 0.012, so the value must stop at
            ' the lower limit of 0.05.
            Prem(frm, "btnAllunyar", 30)
            Assert.Equal(0.05, sup.Zoom)
        End Using
    End Sub

    <Fact>
    Public Sub ElClicSobreUnCampLObreEnEdicio()
        Dim app As Aplicacion = Nothing, fv As FormulValor = Nothing
        Using frm As Form = Obre(app, fv)
            ' The first field of page 1 is active when the form opens.
            Assert.Equal("C1", app.ActiveCamp.Codi)
            Dim sup As SuperficieGrafica = Troba(Of SuperficieGrafica)(frm)
            Dim c2 As Camp = (From c As Camp In app.ActivePagina.Camps Where c.Codi = "C2").First()
            Dim r As Rectangle = sup.ObtenirRectangleClientCamp(c2)
            Dim punt As New Point(r.X + r.Width \ 2, r.Y + r.Height \ 2)
            GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(sup, {New MouseEventArgs(MouseButtons.Left, 1, punt.X, punt.Y, 0)})
            Application.DoEvents()

            Assert.Equal("C2", app.ActiveCamp.Codi)
            ' The editor is placed over the field, so it contains the clicked centre point.
            Assert.True(Editor(app).Bounds.Contains(punt))
        End Using
    End Sub

    <Fact>
    Public Sub ElValorEscritArribaAlValorIUnValorErroniEsRebutja()
        Dim app As Aplicacion = Nothing, fv As FormulValor = Nothing
        Using frm As Form = Obre(app, fv)
            Dim txt As Control = Editor(app).Controls.Find("txtEdicio", True)(0)
            ' "2.500,75" uses a dot for thousands and a comma for decimals; the value set stores
            ' it as "2500.75".
            txt.Text = "2.500,75"
            Tecla(txt, Keys.Tab)
            Assert.Equal("2500.75", fv.GetCamp("C1").ValStr)
            Assert.Equal("C2", app.ActiveCamp.Codi)

            Tecla(Editor(app).Controls.Find("txtEdicio", True)(0), Keys.Tab Or Keys.Shift)
            Assert.Equal("C1", app.ActiveCamp.Codi)
            txt = Editor(app).Controls.Find("txtEdicio", True)(0)
            txt.Text = "abc"
            ' "abc" is rejected: the alert titled with the ControlBase_Alerta resource is closed,
            ' C1 stays active, and its stored value is unchanged.
            Using missatge As New Dialeg()
                Tecla(txt, Keys.Tab)
                Assert.Equal(New Resources.ResourceManager("Galvelor.alviLia.Visor.ClienteWinForms.Missatges", GetType(Visor).Assembly).GetString("ControlBase_Alerta"), missatge.Text)
            End Using
            Assert.Equal("C1", app.ActiveCamp.Codi)
            Assert.Equal("2500.75", fv.GetCamp("C1").ValStr)
        End Using
    End Sub

    <Fact>
    Public Sub LaVistaPreviaGeneraLesPaginesDelFormulari()
        Dim app As Aplicacion = Nothing, fv As FormulValor = Nothing
        Using frm As Form = Obre(app, fv)
            Dim pagines As Integer = 0, nom As String = Nothing
            ' The preview is modal, so this timer inspects it while Prem waits for the click to
            ' return.
            Using t As New Timer With {.Interval = 200}
                ' El diàleg de vista prèvia es torna a generar comptant les pàgines, i es tanca.
                AddHandler t.Tick, Sub()
                                       For Each f As Form In Application.OpenForms
                                           Dim dlg As PrintPreviewDialog = TryCast(f, PrintPreviewDialog)
                                           If dlg Is Nothing OrElse Not dlg.Visible Then Continue For
                                           ' On the first tick with a visible preview, the
                                           ' document name is recorded, a PrintPage counter is
                                           ' attached, and the preview is regenerated so pages are
                                           ' counted. A later tick closes the dialog once at least
                                           ' one page was printed.
                                           If nom Is Nothing Then
                                               nom = dlg.Document.DocumentName
                                               AddHandler dlg.Document.PrintPage, Sub() pagines += 1
                                               dlg.PrintPreviewControl.InvalidatePreview()
                                           ElseIf pagines > 0 Then
                                               t.Stop()
                                               dlg.Close()
                                           End If
                                       Next
                                   End Sub
                t.Start()
                Prem(frm, "btnImprimirVistaPrevia")
            End Using
            Assert.StartsWith("PROVA", nom)
            ' One page per Full added to the formulari.
            Assert.Equal(2, pagines)
        End Using
    End Sub

    <Fact>
    Public Sub F1IUnValorForaDeRangObrenLAjudaDelCamp()
        Dim app As Aplicacion = Nothing, fv As FormulValor = Nothing
        Using frm As Form = Obre(app, fv)
            Dim txt As Control = Editor(app).Controls.Find("txtEdicio", True)(0)
            ' F1 opens the field help with C1's AjudaVisual text; in this mode the Acceptar button
            ' is hidden.
            Tecla(txt, Keys.F1)
            Dim ajuda As frmAjudaCamp = Application.OpenForms.OfType(Of frmAjudaCamp)().Single()
            Assert.Equal("Import en euros", ajuda.Controls.Find("txtAjuda", True)(0).Text)
            Assert.False(ajuda.Controls.Find("btnAcceptar", True)(0).Visible)
            ajuda.Close()

            ' Fora del rang 0-10000: el diàleg en mode RangNoValid; Acceptar desa el valor i passa al camp següent.
            txt.Text = "20.000"
            Using dialeg As New Dialeg("btnAcceptar")
                Tecla(txt, Keys.Tab)
                ' The range dialog is titled with the field code, and accepting it keeps the value
                ' and moves on to C2.
                Assert.Equal("C1", dialeg.Text)
            End Using
            Assert.Equal("20000", fv.GetCamp("C1").ValStr)
            Assert.Equal("C2", app.ActiveCamp.Codi)
        End Using
    End Sub

    <Fact>
    Public Sub ShiftTabAlPrimerCampDeLaPaginaDesaElValorEscrit()
        Dim app As Aplicacion = Nothing, fv As FormulValor = Nothing
        Using frm As Form = Obre(app, fv)
            Prem(frm, "btnPagSeguent")
            ' C3 is the first field of page 2, so Shift+Tab leaves toward page 1.
            Assert.Equal("C3", app.ActiveCamp.Codi)
            Dim txt As Control = Editor(app).Controls.Find("txtEdicio", True)(0)
            txt.Text = "7"
            ' Deixar el camp cap a la pàgina anterior: el valor escrit es desa abans de la pregunta.
            Using pregunta As New Dialeg()
                ' The question is closed without an answer, yet the typed value must already be
                ' stored.
                Tecla(txt, Keys.Tab Or Keys.Shift)
            End Using
            Assert.Equal("7", fv.GetCamp("C3").ValStr)
        End Using
    End Sub

    <Fact>
    Public Sub LaLlistaJerarquicaMostraIConservaElCodiDesat()
        Dim app As Aplicacion = Nothing, fv As FormulValor = Nothing
        Using frm As Form = Obre(app, fv)
            Prem(frm, "btnPagSeguent")
            Clica(frm, app, "C5")
            Assert.Equal("C5", app.ActiveCamp.Codi)
            Dim arbre As TreeView = CType(Editor(app).Controls.Find("treeLlista", True)(0), TreeView)
            ' The stored code "02" selects the "Girona" leaf.
            Assert.Equal("Girona", arbre.SelectedNode?.Text)
            ' Nord és a Aragó i a Catalunya: cada entrada penja del seu.
            Dim catalunya As TreeNode = arbre.Nodes(0).Nodes(0)
            Assert.Equal({"Barcelona", "Girona", "Nord"}, catalunya.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal("Olot", catalunya.Nodes(2).Nodes(0).Text)
            Assert.Equal({"Osca"}, arbre.Nodes(0).Nodes(1).Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            ' C5 és el darrer camp: l'avís de final de formulari es tanca.
            Using avis As New Dialeg()
                ' The Tab goes to the tree itself. The end-of-form notice is closed, and the
                ' stored code must stay "02".
                Tecla(arbre, Keys.Tab)
            End Using
            Assert.Equal("02", fv.GetCamp("C5").ValStr)
        End Using
    End Sub

    <Fact>
    Public Sub CopiarUnaLlistaSenseValorNoFalla()
        Dim app As Aplicacion = Nothing, fv As FormulValor = Nothing
        Using frm As Form = Obre(app, fv)
            Prem(frm, "btnPagSeguent")
            Clica(frm, app, "C4")
            Assert.Equal("C4", app.ActiveCamp.Codi)
            ' C4 has no value; copying must leave C4 active and throw nothing.
            Prem(frm, "btnCopiar")
            Assert.Equal("C4", app.ActiveCamp.Codi)
        End Using
    End Sub
End Class
