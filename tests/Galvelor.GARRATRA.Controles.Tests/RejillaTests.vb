Imports Galvelor.GARRATRA.Controles.Botones
Imports Galvelor.GARRATRA.Controles.TextBoxes
Imports Xunit

Public Class RejillaTests

    ''' <summary>
    ''' Three rows, two in Madrid, aged 30, 41 and 25, so the filter Edad &gt; 26 keeps two rows and
    ''' grouping by Ciudad produces a Madrid node.
    ''' </summary>
    Private Shared Function Datos() As DataSet
        Dim ds As New DataSet
        Dim t As DataTable = ds.Tables.Add("Personas")
        t.Columns.Add("Nombre", GetType(String))
        t.Columns.Add("Ciudad", GetType(String))
        t.Columns.Add("Edad", GetType(Integer))
        t.Rows.Add("Ana", "Madrid", 30)
        t.Rows.Add("Luis", "Sevilla", 41)
        t.Rows.Add("Eva", "Madrid", 25)
        Return ds
    End Function

    Private Shared Function NuevaRejilla(frm As Form, agente As AgenteMemoria) As Rejilla.Rejilla
        Dim rj As New Rejilla.Rejilla With {.Dock = DockStyle.Fill}
        frm.Controls.Add(rj)
        frm.Show()
        ' IdAbsoluto is the same fixed value on every call, so the second grid built in a test
        ' reads from the shared agent what the first one saved; Cargar runs last, once the form is
        ' shown and the data bound.
        rj.Persistencia.IdAbsoluto = "prueba.rejilla"
        rj.DataSource = Datos()
        rj.DataMember = "Personas"
        rj.Persistencia.Cargar(agente)
        Return rj
    End Function

    ''' <summary>
    ''' Atiende el diálogo que abra la rejilla: hace lo indicado con él y lo acepta.
    ''' </summary>
    Private Shared Function Dialogo(accion As Action(Of Form), aceptar As String) As Timer
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   ' Modal tells the dialog apart from the test's own form, which
                                   ' is shown without being modal; the action runs before the
                                   ' accept button is clicked.
                                   If f.Modal Then
                                       t.Stop()
                                       accion(f)
                                       CType(f.Controls.Find(aceptar, True)(0), Boton).PerformClick()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Function NodosArbol(rj As Rejilla.Rejilla) As List(Of String)
        ' Only the second level of ArbolAgr is collected, the children of each root node, which is
        ' where the grouping values are expected.
        Dim arbol = CType(rj.Controls.Find("ArbolAgr", True)(0), TreeView)
        Dim textos As New List(Of String)
        For Each raiz As TreeNode In arbol.Nodes
            For Each n As TreeNode In raiz.Nodes
                textos.Add(n.Text)
            Next
        Next
        Return textos
    End Function

    <Fact>
    Public Sub FiltraAgrupaOcultaYRecuperaSuConfiguracion()
        Dim agente As New AgenteMemoria
        Using frm As New Form
            Dim rj = NuevaRejilla(frm, agente)
            Assert.Equal(3, rj.NumeroFilasEnVista)

            ' FuncFiltros opens the filter dialog modally, so it returns only after the Tick has
            ' typed the expression into txtFiltroActual and clicked btnAceptar.
            Using Dialogo(Sub(f) f.Controls.Find("txtFiltroActual", True)(0).Text = "Edad > 26", "btnAceptar")
                rj.FuncFiltros()
            End Using
            ' Edad > 26 keeps the rows aged 30 and 41 and drops the one aged 25.
            Assert.Equal(2, rj.NumeroFilasEnVista)

            Using Dialogo(Sub(f)
                              Dim lista = CType(f.Controls.Find("listTabla", True)(0), ListBox)
                              ' Selects Ciudad in listTabla by its exact text and inserts it as a
                              ' grouping level before the dialog is accepted.
                              lista.SelectedIndex = lista.FindStringExact("Ciudad")
                              CType(f.Controls.Find("cmdInsertar", True)(0), Boton).PerformClick()
                          End Sub, "cmdAceptar")
                rj.FuncAgrupacion()
            End Using
            ' Joining the node texts with a separator lets one Contains look for Madrid in any
            ' node, whatever else that node's text shows.
            Assert.Contains("Madrid", String.Join("|", NodosArbol(rj)))

            rj.DameColumna("Edad").Visible = False
            ' Guardar writes the filter, the grouping and the hidden Edad column into agente while
            ' the grid still exists; the second block shows that all three come back.
            rj.Persistencia.Guardar()
        End Using

        Using frm As New Form
            Dim rj = NuevaRejilla(frm, agente)
            Assert.False(rj.DameColumna("Edad").Visible)
            Assert.True(rj.DameColumna("Nombre").Visible)
            Assert.Equal(2, rj.NumeroFilasEnVista)
            Assert.Contains("Madrid", String.Join("|", NodosArbol(rj)))

            ' Ocultar una columna por la que se agrupa quita su nivel del árbol de agrupaciones.
            rj.EstablecerVisibilidadColumnas(False, "Ciudad")
            Assert.DoesNotContain("Madrid", String.Join("|", NodosArbol(rj)))
        End Using
    End Sub

    ' Dos columnas de datos que solo difieren en mayúsculas dan un identificador repetido: el diálogo de personalizar
    ' columnas lo avisa y se abre igualmente.
    <Fact>
    Public Sub PersonalizarColumnasSeAbreConUnIdentificadorRepetido()
        ' abierto is set only inside the Tick, when frmPersonalizarColumnas is visible, so the
        ' final assertion proves the dialog opened despite the warning.
        Dim abierto As Boolean = False
        Using frm As New Form
            Dim rj As New Rejilla.Rejilla With {.Dock = DockStyle.Fill}
            frm.Controls.Add(rj)
            frm.Show()
            Dim ds = Datos()
            ' The DataTable accepts CIUDAD next to Ciudad because column names that differ only in
            ' case are distinct columns.
            ds.Tables("Personas").Columns.Add("CIUDAD", GetType(String))
            rj.DataSource = ds
            rj.DataMember = "Personas"
            Using t As New Timer With {.Interval = 50}
                AddHandler t.Tick, Sub()
                                       ' Each Tick answers at most one form: a visible Mensaje is
                                       ' accepted and polling goes on, while the columns dialog
                                       ' stops the timer, sets the flag and is cancelled.
                                       For Each f As Form In Application.OpenForms
                                           If f.Visible AndAlso f.Name = "frmPersonalizarColumnas" Then
                                               t.Stop()
                                               abierto = True
                                               CType(f.Controls.Find("cmdCancelar", True)(0), Boton).PerformClick()
                                               Return
                                           ElseIf f.Visible AndAlso TypeOf f Is GestorMensajes.Mensaje Then
                                               CType(f.Controls.Find("cmdAceptar", True)(0), Boton).PerformClick()
                                               Return
                                           End If
                                       Next
                                   End Sub
                t.Start()
                ' The columns menu is the btnColumnas drop-down of the BarraPrincipal ToolStrip,
                ' and the drop-down is opened as a user would open it before its item is clicked.
                Dim btnColumnas = CType(CType(rj.Controls.Find("BarraPrincipal", True)(0), ToolStrip).Items("btnColumnas"), ToolStripDropDownButton)
                btnColumnas.ShowDropDown()
                ' The menu item is matched through the resource text
                ' InfoRejillaPersonalizarColumnas, which ResourceManager looks up for the current
                ' UI culture, and Single throws unless exactly one item has that text.
                Dim texto = New Resources.ResourceManager("Galvelor.GARRATRA.Controles.Resources", GetType(Rejilla.Rejilla).Assembly).GetString("InfoRejillaPersonalizarColumnas")
                btnColumnas.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = texto).PerformClick()
            End Using
        End Using
        Assert.True(abierto)
    End Sub

    ''' <summary>
    ''' Teclea en el control con el foco de la ventana: por cada letra, los mensajes de tecla abajo y arriba en la
    ''' cola, como los del servidor X; el bucle de mensajes saca el carácter (en minúscula).
    ''' </summary>
    Private Shared Sub Teclear(ventana As Control, texto As String)
        ' Descends from ventana through the single child that ContainsFocus at each level until it
        ' reaches the focused control; Single throws if focus is outside ventana.
        Dim c As Control = ventana
        While Not c.Focused
            c = c.Controls.Cast(Of Control).Single(Function(h) h.ContainsFocus)
        End While
        ' Msg and XplatUI are internal types of the Windows Forms assembly in use, reached by
        ' reflection, and PostMessage is chosen by its exact four-parameter signature.
        Dim tipo = GetType(Control).Assembly.GetType("System.Windows.Forms.Msg")
        Dim encolar = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static, Nothing, {GetType(IntPtr), tipo, GetType(IntPtr), GetType(IntPtr)}, Nothing)
        ' The letters go upper-case because &H100 and &H101, key down and key up, carry virtual
        ' key codes, and a letter's code is its upper-case ASCII value.
        For Each letra In texto.ToUpperInvariant()
            For Each mensaje In {&H100, &H101}
                encolar.Invoke(Nothing, {c.Handle, [Enum].ToObject(tipo, mensaje), New IntPtr(AscW(letra)), IntPtr.Zero})
            Next
            Application.DoEvents()
        Next
    End Sub

    ' El ejemplo de 069 del README, copiado tal cual (FormularioControles): la rejilla tiene sitio para sus filas y el
    ' PERT se ve; Insertar abre el detalle, que no se acepta con el nombre vacío, y la fila tecleada se elimina.
    <Fact>
    Public Sub ElEjemploDelReadmeMuestraFilasInsertaYElimina()
        Using frm As New FormularioControles
            frm.Show()
            ' DoEvents lets pending layout run after Show, before any size is measured.
            Application.DoEvents()
            Dim gantt = frm.Controls.OfType(Of Scheduler.RejillaGanttPertDetalle)().Single()
            ' IsNot gantt excludes the Gantt control in case OfType also matches it as a
            ' RejillaGrupo.
            Dim rg = frm.Controls.OfType(Of RejillaDetalle.RejillaGrupo)().Single(Function(c) c IsNot gantt)
            Dim grid = CType(rg.Controls.Find("dtGrid", True)(0), DataGridView)
            ' The grid must be at least as tall as its header plus three template rows; 1000 is
            ' just above the 900-pixel client height of FormularioControles.
            Assert.InRange(grid.Height, grid.ColumnHeadersHeight + 3 * grid.RowTemplate.Height, 1000)
            ' EvneniaPert1, found through nested controls, must be at least 100 pixels high inside
            ' the 350-pixel Gantt control.
            Assert.InRange(gantt.Controls.Find("EvneniaPert1", True)(0).Height, 100, 1000)

            Dim rechazado As Boolean
            Using Dialogo(Sub(f)
                              ' The first click comes with Nombre still empty, in a column that
                              ' allows no null; rechazado records whether the detail form is still
                              ' visible afterwards.
                              CType(f.Controls.Find("btnAceptar", True)(0), Boton).PerformClick()
                              rechazado = f.Visible
                              Teclear(f, "ana")
                          End Sub, "btnAceptar")
                ' PerformClick on btnInsertar returns only after the modal detail form has been
                ' handled by the Dialogo action and accepted.
                CType(rg.Controls.Find("btnInsertar", True)(0), Boton).PerformClick()
            End Using
            Assert.True(rechazado)
            ' Personas starts empty, so the inserted row is Rows(0), holding the typed text.
            Assert.Equal("ana", CType(rg.DataSource, DataSet).Tables("Personas").Rows(0)("Nombre"))
            Assert.Equal(1, grid.DisplayedRowCount(False))

            ' Eliminar asks for confirmation in a Mensaje, answered here with cmdSi.
            Using MensajeTests.Pulsar("cmdSi")
                CType(rg.Controls.Find("btnEliminar", True)(0), Boton).PerformClick()
            End Using
            Assert.Equal(0, grid.Rows.Count)
        End Using
    End Sub

    ' Pedidos con número Int16 obligatorio y sus líneas en una rejilla dentro del detalle: Insertar abre el detalle,
    ' con una fila provisional del pedido para las líneas.
    <Fact>
    Public Sub InsertarConLineasYNumeroCorto()
        Dim ds As New DataSet
        ds.Tables.Add("Pedidos").Columns.Add(New DataColumn("Numero", GetType(Short)) With {.AllowDBNull = False})
        ' Numero is Short, non-null and the primary key, so any provisional Pedidos row needs a
        ' distinct non-null Int16 value.
        ds.Tables("Pedidos").PrimaryKey = {ds.Tables("Pedidos").Columns("Numero")}
        ds.Tables.Add("Lineas").Columns.Add("Numero", GetType(Short))
        ds.Tables("Lineas").Columns.Add("Articulo", GetType(String))
        ' DataRelation requires both columns to have the same type, here Short on each side.
        ds.Relations.Add("PedidoLineas", ds.Tables("Pedidos").Columns("Numero"), ds.Tables("Lineas").Columns("Numero"))
        Using frm As New Form With {.ClientSize = New Size(800, 700)}
            Dim rg As New RejillaDetalle.RejillaGrupo With {.Dock = DockStyle.Fill}
            Dim lineas As New RejillaDetalle.RejillaGrupo With {.Dock = DockStyle.Fill, .RelacionPadre = "PedidoLineas"}
            rg.pnDetalle.Controls.Add(lineas)
            lineas.DataSource = ds : lineas.DataMember = "Lineas"
            rg.DataSource = ds : rg.DataMember = "Pedidos"
            frm.Controls.Add(rg)
            frm.Show()
            rg.Persistencia.Cargar(New AgenteMemoria)

            Dim abierto As String = Nothing
            Using t As New Timer With {.Interval = 50}
                AddHandler t.Tick, Sub()
                                       ' Takes the first form that is both modal and visible; a
                                       ' Mensaje is accepted, any other form is cancelled, and its
                                       ' Name is kept for the assertion.
                                       Dim f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Modal AndAlso x.Visible)
                                       If f Is Nothing Then Return
                                       t.Stop()
                                       abierto = f.Name
                                       CType(f.Controls.Find(If(TypeOf f Is GestorMensajes.Mensaje, "cmdAceptar", "btnCancelar"), True)(0), Boton).PerformClick()
                                   End Sub
                t.Start()
                ' btnInsertar also exists inside the nested lineas grid, so that grid's buttons
                ' are excluded and Single leaves the outer grid's button.
                CType(rg.Controls.Find("btnInsertar", True).Single(Function(b) Not lineas.Contains(b)), Boton).PerformClick()
            End Using
            Assert.Equal("frmDetallePedidos", abierto)
        End Using
    End Sub

    ' Con SoloRejilla, elegir después la vista PERT o Gantt (el orden en que lo escribe el diseñador) deja la rejilla
    ' a la vista.
    <Fact>
    Public Sub SoloRejillaNoMuestraLosDiagramas()
        Using frm As New Form With {.ClientSize = New Size(800, 600)}
            Dim gantt As New Scheduler.RejillaGanttPertDetalle With {.Dock = DockStyle.Fill, .SoloRejilla = True}
            frm.Controls.Add(gantt)
            frm.Show()
            For Each vision In {Scheduler.RejillaGanttPertDetalle.EnumTipoVision.VisionPert, Scheduler.RejillaGanttPertDetalle.EnumTipoVision.VisionGantt}
                gantt.TipoVision = vision
                ' DoEvents lets pending layout from the TipoVision change run before Visible is
                ' read; both diagrams must stay hidden after each value.
                Application.DoEvents()
                Assert.False(gantt.Controls.Find("EvneniaPert1", True)(0).Visible)
                Assert.False(gantt.Controls.Find("EvneniaGantt1", True)(0).Visible)
            Next
        End Using
    End Sub
End Class
