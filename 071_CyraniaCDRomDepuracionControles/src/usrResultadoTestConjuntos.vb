' Shows the results of running rule and relation sets against one questionnaire instance: a
' summary grid (rjDatos) with one row per set and an editable ACTIVO checkbox, and one tab per set
' holding a usrResultadoTestReglas detail control. InicializarResultadoTest stores the instance
' id, edit flag and configuration, then may run the test. EjecutarTestConjuntos copies the tab
' selections into the grid and _conjuntosTest, asks the gestorDepuracion singleton to pass the
' rules, and then reloads through RefrescarResultadoTest and RefrescarControlesDetalleResultados.
' RefrescarResultadoTest creates the set tabs only when none exist yet; on every call it retitles
' them with counts of failed and unevaluated results. Switching tabs saves the grid layout of the
' tab being left, keyed by _idxTabActual, before recording the new index.
Imports Galvelor.AlviLia.Cyrania.CuestCyrania
Imports Cyrania.CDRom.Depuracion.Formularios
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Comunes.Controles
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Depuracion.Depura
Imports Galvelor.AlviLia.NetTramitNet
Imports Galvelor.GARRATRA.Controles.Rejilla
Imports Galvelor.GARRATRA.Controles

Friend NotInheritable Class usrResultadoTestConjuntos
    Inherits System.Windows.Forms.UserControl

#Region " Declaraciones de variables "

    ''' <summary>
    ''' Tab names that mark a tab as holding a rule set or a relation set; MarcarCheckboxesGrid and
    ''' the retitling loop in RefrescarResultadoTest select tabs by these names.
    ''' </summary>
    Private Const ccNOMBRETABREGLAS As String = "tbReglas"
    Private Const ccNOMBRETABRELACIONES As String = "tbRelaciones"

    ''' <summary>
    ''' Every call to gestorDepuracion passes this instance id; CambioTrimestre changes its
    ''' COD_TRIMESTRE in place before running the test again.
    ''' </summary>
    Private _idInstCuest As IDInstCuest
    Private _netTramitNet As Galvelor.AlviLia.NetTramitNet.NetTramitNet
    Private _controlDocumental As UserControl

    ''' <summary>
    ''' Latest result dataset, replaced on each refresh; it is bound to rjDatos and handed to every
    ''' detail control through RefrescarDatos.
    ''' </summary>
    Private _dsResultadoTest As DSTResultadoTest
    ''' <summary>
    ''' Codes of the sets whose ACTIVO box is ticked, rebuilt by CargarArrayListConjuntos; always
    ''' passed to DameResultadosTest, and passed to PasarReglasCuestionario only for a run of the
    ''' selected sets.
    ''' </summary>
    Private _conjuntosTest As New List(Of String)
    Private _modificable As Boolean
    Private _configuracion As clsConfiguracionDepuracion
    ''' <summary>
    ''' Becomes true only after InitializeComponent, so that SelectedIndexChanged events raised
    ''' while the designer builds the tabs are ignored.
    ''' </summary>
    Private _inicializado As Boolean = False
    ''' <summary>
    ''' Index of the tab that was selected before the current switch; GuardarPersistenciaRejillas
    ''' saves that tab's grid, so it must be read before tcBase_SelectedIndexChanged overwrites it.
    ''' </summary>
    Private _idxTabActual As Integer = 0

#End Region

#Region " Declaraciones de eventos "


    ''' <summary>
    ''' ExplicacionesModificadas is raised from RefrescarResultadoTestEvento when the gestor reports
    ''' pending explanation changes; the other three events come from toolbar buttons, and the host
    ''' decides what they do.
    ''' </summary>
    Public Delegate Sub ExplicacionesModificadasEventHandler()
    Public Event ExplicacionesModificadas As ExplicacionesModificadasEventHandler

    Public Delegate Sub ImprimirRelacionesIncumplidasEventHandler()
    Public Event ImprimirRelacionesIncumplidas As ImprimirRelacionesIncumplidasEventHandler

    Public Delegate Sub MostrarAyudaDepuracionEventHandler()
    Public Event MostrarAyudaDepuracion As MostrarAyudaDepuracionEventHandler


    Public Delegate Sub CerrarDepuracionEventHandler()
    Public Event CerrarDepuracion As CerrarDepuracionEventHandler
#End Region

#Region " Construcción y destrucción "
    ''' <summary> Constructor de la clase. </summary>
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        _inicializado = True
    End Sub

#End Region

#Region " Propiedades "

    ''' <summary> Referencia al objeto CtrlNet. </summary>
    Public Property netTramit() As Galvelor.AlviLia.NetTramitNet.NetTramitNet
        Get
            Return _netTramitNet
        End Get
        Set(ByVal Value As Galvelor.AlviLia.NetTramitNet.NetTramitNet)
            _netTramitNet = Value
        End Set
    End Property

    ''' <summary> Referencia al control documental. </summary>
    Public Property controlDocumental() As UserControl
        Get
            Return _controlDocumental
        End Get
        Set(ByVal Value As UserControl)
            _controlDocumental = Value
        End Set
    End Property


#End Region


#Region " Métodos públicos "

    ''' <summary>
    ''' Other members read _idInstCuest and _configuracion without checking them, so this call must
    ''' come before the rest; when pasarReglas is true it also runs the test on all sets.
    ''' </summary>
    Public Sub InicializarResultadoTest(ByVal idInstCuest As IDInstCuest, ByVal modificable As Boolean, _
        ByVal configuracion As clsConfiguracionDepuracion, ByVal pasarReglas As Boolean)

        _idInstCuest = idInstCuest
        _modificable = modificable
        _configuracion = configuracion

        Me.tlbBtnSeleccionados.Visible = _configuracion.activacionConjuntos
        Me.tlbBtnSeleccionados.Enabled = _modificable
        Me.tlbBtnTodoTest.Enabled = _modificable
        Me.tlbBtnDetalleRegla.Enabled = _modificable
        Me.tlbLblSITU.Visible = _configuracion.mostrarSitu
        Me.tlbTxtSITU.Visible = _configuracion.mostrarSitu
        Me.tlbBtnExcel.Visible = _configuracion.mostrarExportacionExcel
        Me.tlbBtnImprimir.Visible = _configuracion.mostrarImprimirRejillaActiva
        Me.tlbBtnInfExpReglas.Visible = _configuracion.mostrarGeneracionInforme
        Me.tlbBtnAyudaDepuracion.Visible = _configuracion.mostrarAyudaDepuracion

        'Cuando la configuración no contempla el conjunto Global, eliminamos el TabPage
        If Not _configuracion.mostrarConjuntosGlobal AndAlso Me.tabCtl.TabPages.Count > 0 Then
            Me.tabCtl.TabPages.RemoveAt(0)
        End If

        If pasarReglas Then
            EjecutarTestConjuntos(False)
        End If


    End Sub

    ''' <summary>
    ''' Runs again only when the trimester really changes: with COD_TRIMESTRE at 2, passing 2 does
    ''' nothing, while passing 3 stores 3 and runs all sets.
    ''' </summary>
    Public Sub CambioTrimestre(ByVal numTrimestre As Integer)
        If Not numTrimestre = _idInstCuest.COD_TRIMESTRE Then
            _idInstCuest.COD_TRIMESTRE = numTrimestre
            EjecutarTestConjuntos(False)
        End If

    End Sub

    Public Sub CalcularSITU()
        ' A negative value from DameSitu leaves the SITU box empty instead of showing a number.
        Dim situ As Integer = gestorDepuracion.singletonGestorDepuracion.Instancia.DameSitu(_idInstCuest, _modificable)

        If situ >= 0 Then
            Me.tlbTxtSITU.Text = situ.ToString()
        Else
            Me.tlbTxtSITU.Text = String.Empty
        End If

    End Sub

    ''' <summary>
    ''' Checkboxes are synced first so that _conjuntosTest holds the current ticks before the run;
    ''' with soloSeleccionados false, Nothing is passed in place of that list, and child execution
    ''' is always off.
    ''' </summary>
    Public Sub EjecutarTestConjuntos(ByVal soloSeleccionados As Boolean)

        MarcarCheckboxesGrid()

        Dim ejecutarHijos As Boolean = False

        Dim colConjuntos As List(Of String)
        If soloSeleccionados Then
            colConjuntos = _conjuntosTest
        Else
            colConjuntos = Nothing
        End If

        gestorDepuracion.singletonGestorDepuracion.Instancia.PasarReglasCuestionario( _
            _idInstCuest, True, colConjuntos, ejecutarHijos, True)

        RefrescarResultadoTest()
        RefrescarControlesDetalleResultados()
    End Sub

    ''' <summary>
    ''' Produces one entry per relation-set tab, skipping rule sets. Cumplidas is derived from the
    ''' set size: a set of 40 items with 5 failed and 3 unevaluated gives 40 - 5 - 3 = 32.
    ''' </summary>
    Public Function ObtenerResultadosConjuntos() As List(Of stResultadoConjunto)

        Dim lResultados As New List(Of stResultadoConjunto)

        For Each tpUnica As TabPage In Me.tabCtl.TabPages
            For Each ctrlHijo As Control In tpUnica.Controls
                If TypeOf ctrlHijo Is usrResultadoTestReglas Then
                    Dim ucRT As usrResultadoTestReglas = CType(ctrlHijo, usrResultadoTestReglas)
                    If Not ucRT.esDeReglas Then
                        Dim numTotal As Integer = _
                            gestorDepuracion.singletonGestorDepuracion.Instancia.ObtenerConjuntoCuestionario(_idInstCuest, ucRT.textoConjunto, False).Count
                        Dim res As New stResultadoConjunto
                        res.codigo = ucRT.textoConjunto
                        res.numCumplidas = numTotal - ucRT.NumIncumplidas - ucRT.NumNoEvaluadas
                        res.numExplicadas = ucRT.NumExplicadas
                        res.numIncumplidas = ucRT.NumIncumplidas
                        res.numNoEvaluadas = ucRT.NumNoEvaluadas
                        lResultados.Add(res)
                    End If
                End If
            Next
        Next

        Return lResultados
    End Function


#End Region

#Region " Métodos privados "

    ''' <summary>
    ''' Reloads the result dataset, rebinds the summary grid, updates SITU, adds the document tab
    ''' once, creates set tabs when needed, then counts the results per set and retitles the tabs.
    ''' </summary>
    Private Sub RefrescarResultadoTest()

        'Obtener el resultado del test 
        _dsResultadoTest = gestorDepuracion.singletonGestorDepuracion.Instancia.DameResultadosTest(_idInstCuest, _modificable, _conjuntosTest)

        ' Domains are attached to the grid before the dataset is bound to it as DataSource.
        Utils.AgregarDominios(Me.rjDatos, Me._dsResultadoTest.GTC_TP_RESULTADO_CONJUNTOS)

        Me.rjDatos.DataSource = _dsResultadoTest
        Me.rjDatos.DataMember = _dsResultadoTest.GTC_TP_RESULTADO_CONJUNTOS.TableName
        ' The summary grid never allows deleting rows, but it does allow selecting several at
        ' once.
        Me.rjDatos.Propiedades.Permisos.Permiso(Galvelor.GARRATRA.Controles.Rejilla.Permisos.EnumPermisos.Eliminar) = False
        Me.rjDatos.Propiedades.Permisos.Permiso(Galvelor.GARRATRA.Controles.Rejilla.Permisos.EnumPermisos.SelecMultiple) = True

        'Poner como sólo lectura las columnas que sean distintas la de checkbox
        Dim oCols() As Galvelor.GARRATRA.Controles.Rejilla.IColumna = Me.rjDatos.DameColumnas
        ' Only the ACTIVO checkbox column stays editable; the row-level cancel in
        ' rjDatos_CeldaInicioEdicionEvent restricts it further.
        For Each oCol As Galvelor.GARRATRA.Controles.Rejilla.IColumna In oCols
            If oCol.Nombre = _dsResultadoTest.GTC_TP_RESULTADO_CONJUNTOS.ACTIVOColumn.ColumnName Then
                oCol.SoloLectura = False
            Else
                oCol.SoloLectura = True
            End If
        Next
        CalcularSITU()

        Dim dIncumplidas As New Dictionary(Of Decimal, Integer)
        Dim dNoEvaluadas As New Dictionary(Of Decimal, Integer)

        Dim dCtoCod As New Dictionary(Of Decimal, String)

        'Añadir el control documental (por ahora visto desde aquí)
        If Me._configuracion.mostrarDocumentos AndAlso Me.tcDocumentos.TabPages("Documentos") Is Nothing AndAlso Not Me._controlDocumental Is Nothing Then
            Dim tpDocs As TabPage = New TabPage()
            tpDocs.Text = "Documentos"
            tpDocs.Name = "Documentos"
            Me.tcDocumentos.TabPages.Add(tpDocs)
            tpDocs.Controls.Add(Me._controlDocumental)
            Me._controlDocumental.Dock = DockStyle.Fill
        End If

        If Not Me._dsResultadoTest.GTC_TP_RESULTADO_CONJUNTOS Is Nothing Then

            ' Rule sets come first (ES_DE_REGLAS descending), then ORDEN; new tabs are added in
            ' this order.
            Dim strOrden As String = _dsResultadoTest.GTC_TP_RESULTADO_CONJUNTOS.ES_DE_REGLASColumn.ColumnName & " DESC, "
            strOrden = strOrden & _dsResultadoTest.GTC_TP_RESULTADO_CONJUNTOS.ORDENColumn.ColumnName
            Dim rows As DataRow() = _dsResultadoTest.GTC_TP_RESULTADO_CONJUNTOS.Select("", strOrden)

            If Not rows Is Nothing AndAlso rows.Length > 0 Then

                ' True only while no set tabs exist: a count of 1 when the Global tab is shown, or
                ' 0 when it was removed. Later refreshes therefore skip tab creation and only
                ' recount and retitle.
                Dim mostrarTodo As Boolean = ((Not _configuracion.mostrarConjuntosGlobal) AndAlso tabCtl.TabPages.Count = 0) OrElse (_configuracion.mostrarConjuntosGlobal AndAlso tabCtl.TabPages.Count = 1)
                Dim bEsDeReglas As Boolean

                For Each row As DSTResultadoTest.GTC_TP_RESULTADO_CONJUNTOSRow In rows

                    bEsDeReglas = Convert.ToBoolean(row.ES_DE_REGLAS)

                    'Comprobar si debe mostrarse el conjunto
                    If mostrarTodo Then

                        'Si es de relaciones o es de reglas y se escuchan los de reglas. No se visualiza si es de reglas y no se escuchan los de reglas
                        If (Not bEsDeReglas OrElse (bEsDeReglas AndAlso _configuracion.mostrarConjuntosReglas)) Then

                            'Añadimos una nueva pestaña con el resultado 
                            Dim tpResultadoTestReglas As New TabPage()

                            If bEsDeReglas Then
                                tpResultadoTestReglas.Name = ccNOMBRETABREGLAS
                            Else
                                tpResultadoTestReglas.Name = ccNOMBRETABRELACIONES
                            End If
                            ' The id is stored as text and read back with CDec, so it matches the
                            ' Decimal keys of dIncumplidas, dNoEvaluadas and dCtoCod.
                            tpResultadoTestReglas.Tag = CType(row.ID_CONJUNTO, String)

                            tabCtl.TabPages.Add(tpResultadoTestReglas)

                            NuevoControlResultadoReglasTest(tpResultadoTestReglas, _
                                Convert.ToBoolean(row.ES_DE_REGLAS), Convert.ToInt32(row.ID_CONJUNTO), row.COD_CONJUNTO)

                        End If
                    End If

                    ' Every row seeds the counters, including sets without a tab, so the tally
                    ' below can index them. Dictionary.Add throws on a duplicate key, so
                    ' ID_CONJUNTO must be unique in the table.
                    dIncumplidas.Add(row.ID_CONJUNTO, 0)
                    dNoEvaluadas.Add(row.ID_CONJUNTO, 0)
                    dCtoCod.Add(row.ID_CONJUNTO, row.COD_CONJUNTO)

                Next

            End If

        End If

        'Recorremos las relaciones para pasarlas vía row a la rejilla correspondiente
        If Not Me._dsResultadoTest.GTC_TP_RESULTADO_REGRELS Is Nothing Then
            ' Each result row adds one to its set's failed or unevaluated counter; any other
            ' result code is not counted. A row whose ID_CONJUNTO has no seeded entry throws
            ' KeyNotFoundException.
            For Each row As DSTResultadoTest.GTC_TP_RESULTADO_REGRELSRow In Me._dsResultadoTest.GTC_TP_RESULTADO_REGRELS
                If row.COD_RESULTADO_TEST = Dominios.ResultadoTest.enumResultadoTest.Incumplida Then
                    dIncumplidas(row.ID_CONJUNTO) = 1 + dIncumplidas(row.ID_CONJUNTO)
                ElseIf row.COD_RESULTADO_TEST = Dominios.ResultadoTest.enumResultadoTest.NoEvaluada Then
                    dNoEvaluadas(row.ID_CONJUNTO) = 1 + dNoEvaluadas(row.ID_CONJUNTO)
                End If
            Next

        End If

        For Each page As TabPage In tabCtl.TabPages
            ' Relation tabs are retitled only when their id is in all three dictionaries; tabs
            ' named for rule sets are retitled without that check.
            If page.Name = ccNOMBRETABREGLAS Or (page.Name = ccNOMBRETABRELACIONES AndAlso dCtoCod.ContainsKey(CDec(page.Tag)) AndAlso dIncumplidas.ContainsKey(CDec(page.Tag)) AndAlso dNoEvaluadas.ContainsKey(CDec(page.Tag))) Then
                ' For type "CBA" the text "CD_ROM" in the set code becomes "Relaciones". For other
                ' types "CD-ROM" becomes the trimester text; with trimester 2, for example, it
                ' becomes "TRIM.2. Relaciones básicas".
                If _idInstCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
                    page.Text = dCtoCod(CDec(page.Tag)).Replace("CD_ROM", "Relaciones")
                Else
                    page.Text = dCtoCod(CDec(page.Tag)).Replace("CD-ROM", "TRIM." & _idInstCuest.COD_TRIMESTRE.ToString & ". Relaciones básicas")
                End If
                If _configuracion.mostrarResumenEvaluacionPestanaConjuntos Then
                    ' With 4 failed and 1 unevaluated result, the title gains " (RI=4/NE=1)".
                    page.Text &= " (RI=" & dIncumplidas(CDec(page.Tag)) & "/NE=" & dNoEvaluadas(CDec(page.Tag)) & ")"
                End If

                For Each crHijo As Control In page.Controls
                    If TypeOf (crHijo) Is usrResultadoTestReglas Then
                        Dim ucRT As usrResultadoTestReglas = CType(crHijo, usrResultadoTestReglas)
                        ' The detail grid title repeats the tab title, followed by the company
                        ' code and the fiscal year of the instance.
                        ucRT.rejillaResultado.Propiedades.TituloRejilla = page.Text & "  " & Me._idInstCuest.COD_ID_EMPRESA & " " & Me._idInstCuest.COD_EJERCICIO
                        Exit For
                    End If
                Next
            End If
        Next
    End Sub


#Region " Métodos de eventos "

    ''' <summary>
    ''' Editing is cancelled on rows whose ES_DE_REGLAS is true, so only relation-set rows can be
    ''' ticked or unticked by the user.
    ''' </summary>
    Private Sub rjDatos_CeldaInicioEdicionEvent(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles rjDatos.CeldaInicioEdicionEvent
        If Convert.ToBoolean(CType(rjDatos.DataSource.Tables(rjDatos.DataMember).Rows(e.RowIndex), DSTResultadoTest.GTC_TP_RESULTADO_CONJUNTOSRow).ES_DE_REGLAS) Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' On each tab change: enable or disable the detail button, save the layout of the tab left
    ''' behind, possibly reload layouts, resync checkboxes, refresh the detail controls, then
    ''' remember the new index.
    ''' </summary>
    Private Sub tcBase_SelectedIndexChanged(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) Handles tabCtl.SelectedIndexChanged

        If Me._inicializado Then

            ' False only when the Global tab is shown and selected, that is, when index 0 is
            ' selected.
            Dim bEsTestConjuntos As Boolean = ((_configuracion.mostrarConjuntosGlobal AndAlso tabCtl.SelectedIndex <> 0) OrElse _
                (Not _configuracion.mostrarConjuntosGlobal))

            ' The detail button is enabled only when the data is modifiable and a set tab is
            ' selected.
            Me.tlbBtnDetalleRegla.Enabled = If(Not _modificable, False, bEsTestConjuntos)

            Try
                Me.ParentForm.Cursor = Cursors.WaitCursor

                If Not Me.tabCtl.SelectedTab Is Nothing AndAlso (Me.tabCtl.SelectedTab.Text <> String.Empty) Then

                    ' The save must come before _idxTabActual is updated below, because it saves
                    ' the tab that was just left.
                    GuardarPersistenciaRejillas()

                    'La persistencia para el tab Global no debe restaurarse porque se machaca con el resto de resultados
                    If bEsTestConjuntos Then
                        ' RecuperarPersistenciaRejillas reloads the saved layout into the grids of
                        ' every set tab, not only the one selected.
                        RecuperarPersistenciaRejillas()
                    End If

                    MarcarCheckboxesGrid()
                    RefrescarControlesDetalleResultados()

                    _idxTabActual = Me.tabCtl.SelectedIndex
                End If

            Catch excp As Exception
                GestorMensajes.Mensaje.MostrarError(excp, Me)
            Finally
                Me.ParentForm.Cursor = Cursors.Default

            End Try

        End If

    End Sub

    Private Sub GuardarPersistenciaRejillas()
        ' The layout is saved only if the previous tab is not Global, and only if either saving is
        ' not restricted to administrators or the current role is neither Lector nor NoAutorizado.
        If ((_configuracion.mostrarConjuntosGlobal AndAlso _idxTabActual <> 0) OrElse _
                (Not _configuracion.mostrarConjuntosGlobal)) AndAlso _
           (Not _configuracion.guardarPersistenciaSoloAdministrador OrElse _
           (singletonPersistencia.Instancia.ObtenerRol() <> Rol.Lector AndAlso singletonPersistencia.Instancia.ObtenerRol() <> Rol.NoAutorizado)) Then

            Dim tpActual As TabPage = Me.tabCtl.TabPages.Item(_idxTabActual)

            For Each ctr As Control In tpActual.Controls
                If TypeOf ctr Is usrResultadoTestReglas Then
                    CType(ctr, usrResultadoTestReglas).rejillaResultado.Persistencia.Guardar()
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub RecuperarPersistenciaRejillas()

        ' The same role rule as for saving applies; only the first detail control found on each
        ' tab is loaded.
        If Not _configuracion.guardarPersistenciaSoloAdministrador OrElse _
               (singletonPersistencia.Instancia.ObtenerRol() <> Rol.Lector AndAlso singletonPersistencia.Instancia.ObtenerRol() <> Rol.NoAutorizado) Then

            For Each tpUnica As TabPage In Me.tabCtl.TabPages
                For Each ctr As Control In tpUnica.Controls
                    If TypeOf ctr Is usrResultadoTestReglas Then
                        CType(ctr, usrResultadoTestReglas).rejillaResultado.Persistencia.Cargar(singletonPersistencia.Instancia)
                        Exit For
                    End If
                Next
            Next

        End If
    End Sub

    Private Sub BarraHerramientas_ItemClicked(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles BarraHerramientas.ItemClicked

        ' The original cursor is kept so that the Finally block restores it even when an action
        ' fails.
        Dim cursor As Cursor = Me.Cursor

        ' Salir and the help button always proceed. Other buttons proceed when there is no
        ' netTramit, or when GuardaValorCampoActivo(True) returns true; otherwise the click is
        ' ignored.
        If e.ClickedItem Is tlbBtnSalir OrElse e.ClickedItem Is tlbBtnAyudaDepuracion OrElse _netTramitNet Is Nothing OrElse _
            (Not _netTramitNet Is Nothing AndAlso _netTramitNet.GuardaValorCampoActivo(True)) Then

            Try
                Me.Cursor = Cursors.WaitCursor

                If e.ClickedItem Is tlbBtnTodoTest Then
                    EjecutarTestConjuntos(False)
                ElseIf e.ClickedItem Is tlbBtnSeleccionados Then
                    EjecutarTestConjuntos(True)
                ElseIf e.ClickedItem Is tlbBtnDetalleRegla Then
                    DetalleRegla()
                ElseIf e.ClickedItem Is tlbBtnImprimir Then
                    Impresion()
                ElseIf e.ClickedItem Is tlbBtnExcel Then
                    Exportar()
                ElseIf e.ClickedItem Is tlbBtnSalir Then
                    RaiseEvent CerrarDepuracion()
                ElseIf e.ClickedItem Is tlbBtnInfExpReglas Then
                    RaiseEvent ImprimirRelacionesIncumplidas()
                ElseIf e.ClickedItem Is tlbBtnAyudaDepuracion Then
                    RaiseEvent MostrarAyudaDepuracion()
                End If

            Catch excp As Exception
                GestorMensajes.Mensaje.MostrarError(excp, Me.ParentForm)
            Finally
                Me.Cursor = cursor
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Focus is passed straight to the tab control, so the SITU box cannot be typed into.
    ''' </summary>
    Private Sub tlbTxtSITU_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlbTxtSITU.GotFocus
        tabCtl.Focus()
    End Sub

    ''' <summary> Pintar los TabPage en vertical </summary>
    Private Sub TabControl1_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles tcDocumentos.DrawItem
        ' Draws each tab caption rotated by 270 degrees so it reads vertically, with a white
        ' background on the selected tab.
        Dim g As Graphics = e.Graphics
        Dim t As TabPage = tcDocumentos.TabPages(e.Index)
        Dim r As Rectangle = tcDocumentos.GetTabRect(e.Index)

        If (e.State = DrawItemState.Selected) Then
            g.FillRectangle(Brushes.White, e.Bounds)
        End If

        Dim f As New Font("Microsoft Sans Serif", 12, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim headerLabel As New Label()
        headerLabel.Text = t.Text
        headerLabel.Size = t.Size

        ' The origin moves down the tab by a height-based offset. With a tab height of 90, "Test"
        ' starts at y = 90 - 30 = 60, and any other tab at y = 180 - 10 = 170.
        If t.Text = "Test" Then
            g.TranslateTransform(CType(r.X, Single), CType((r.Height - (r.Height / 3)), Single))
        Else
            g.TranslateTransform(CType(r.X, Single), CType((r.Height * 2) - (r.Height / 9), Single))
        End If
        g.RotateTransform(270)
        g.DrawString(headerLabel.Text, f, Brushes.Black, 0, 0)
        f.Dispose()

    End Sub

    ''' <summary>
    ''' Each detail control is reinitialized with the current id, edit flag and configuration, then
    ''' given the latest dataset; this runs after every test run, refresh and tab change.
    ''' </summary>
    Private Sub RefrescarControlesDetalleResultados()
        For Each tpUnica As TabPage In tabCtl.TabPages
            For Each ctrlHijo As Control In tpUnica.Controls
                If TypeOf ctrlHijo Is usrResultadoTestReglas Then
                    Dim ucRT As usrResultadoTestReglas = CType(ctrlHijo, usrResultadoTestReglas)
                    ucRT.InicializarResultadoTest(_idInstCuest, Me._modificable, _configuracion)
                    ucRT.RefrescarDatos(_dsResultadoTest)
                    Exit For
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Opens the detail of the current row in the selected tab's grid; with no current row, an
    ''' error message is shown instead.
    ''' </summary>
    Private Sub DetalleRegla()

        Dim tpCurrent As TabPage = Me.tabCtl.SelectedTab

        If Not tpCurrent Is Nothing Then

            For Each ctrlHijo As Control In tpCurrent.Controls
                If TypeOf ctrlHijo Is usrResultadoTestReglas Then
                    Dim ucRT As usrResultadoTestReglas = CType(ctrlHijo, usrResultadoTestReglas)
                    Dim estado As DSTResultadoTest.GTC_TP_RESULTADO_REGRELSRow = CType(ucRT.rejillaResultado.FilaActual, DSTResultadoTest.GTC_TP_RESULTADO_REGRELSRow)
                    If Not estado Is Nothing Then
                        ucRT.AbrirDetalle(estado)
                    Else
                        GestorMensajes.Mensaje.MostrarError("Debe seleccionar una fila", Me)
                    End If
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub Exportar()

        Dim fExportacion As New SaveFileDialog
        Dim CodConjuntos As ArrayList = Nothing
        Dim DescConjuntos As ArrayList = Nothing

        fExportacion.Title = "Seleccionar fichero de resultados"
        fExportacion.Filter = "Fichero Excel | *.xls"
        ' The suggested file name is built from the questionnaire type and fiscal year, as
        ' GTC_<type>_RelacionesFallidas<year>.xls.
        fExportacion.FileName = "GTC_" & _idInstCuest.COD_TIPO_CUESTIONARIO & "_RelacionesFallidas" & _idInstCuest.COD_EJERCICIO.ToString & ".xls"

        If fExportacion.ShowDialog(Me) = DialogResult.OK Then
            BuscarIdentificadoresCjts(CodConjuntos, DescConjuntos)
        End If

    End Sub


    ''' <summary>
    ''' Prints the grid of the first detail control on the selected tab, if there is one.
    ''' </summary>
    Private Sub Impresion()

        Dim tpCurrent As TabPage = Me.tabCtl.SelectedTab
        If Not tpCurrent Is Nothing Then
            For Each ctrlHijo As Control In tpCurrent.Controls
                If TypeOf ctrlHijo Is usrResultadoTestReglas Then
                    CType(ctrlHijo, usrResultadoTestReglas).rejillaResultado.FuncImprimir()
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub MostrarPanelOcultable()
    End Sub

#End Region

    ''' <summary>
    ''' Builds the detail control for a new set tab, fills it to the page, subscribes to its refresh
    ''' signal, and loads its saved grid layout right away.
    ''' </summary>
    Private Sub NuevoControlResultadoReglasTest(ByVal tpUnica As System.Windows.Forms.TabPage, _
                ByVal bEsDeReglas As Boolean, ByVal CodigoConjunto As Integer, ByVal TextoConjunto As String)

        Dim tpResultadoTestReglas As New usrResultadoTestReglas()
        tpUnica.Controls.Add(tpResultadoTestReglas)

        tpResultadoTestReglas.InicializarResultadoTest(_idInstCuest, Me._modificable, _configuracion)

        tpResultadoTestReglas.esDeReglas = bEsDeReglas
        tpResultadoTestReglas.codigoConjunto = CodigoConjunto
        tpResultadoTestReglas.textoConjunto = TextoConjunto
        tpResultadoTestReglas.netTramit = Me._netTramitNet

        ' When the detail control raises RefrescarResultadoTestEv, the whole view reloads through
        ' RefrescarResultadoTestEvento.
        AddHandler tpResultadoTestReglas.RefrescarResultadoTestEv, AddressOf RefrescarResultadoTestEvento

        tpResultadoTestReglas.DockPadding.Top = 2
        tpResultadoTestReglas.Dock = DockStyle.Fill

        tpResultadoTestReglas.rejillaResultado.Persistencia.Cargar(singletonPersistencia.Instancia)
    End Sub

    ''' <summary>
    ''' Does nothing until rjDatos has a DataSource, so on the first run _conjuntosTest stays as it
    ''' was. After that, each row's ACTIVO is taken from the matching relation tab: its selection
    ''' state, or true for a rule set.
    ''' </summary>
    Private Sub MarcarCheckboxesGrid()

        Dim oDataSource As DSTResultadoTest
        If Not Me.rjDatos.DataSource Is Nothing Then
            oDataSource = Me.rjDatos.DataSource
            'Deshacemos los cambios que hubiera pendientes en el dataset 
            oDataSource.AcceptChanges()
            For Each row As DSTResultadoTest.GTC_TP_RESULTADO_CONJUNTOSRow In oDataSource.GTC_TP_RESULTADO_CONJUNTOS
                For Each tpUnica As TabPage In tabCtl.TabPages
                    If tpUnica.Name = ccNOMBRETABRELACIONES Then
                        For Each ctrlHijo As Control In tpUnica.Controls
                            If TypeOf ctrlHijo Is usrResultadoTestReglas Then
                                Dim ucRT As usrResultadoTestReglas = CType(ctrlHijo, usrResultadoTestReglas)
                                If ucRT.codigoConjunto = row.ID_CONJUNTO Then
                                    row.ACTIVO = ucRT.estaSeleccionado Or ucRT.esDeReglas
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                Next
            Next
            CargarArrayListConjuntos()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds _conjuntosTest from scratch with the COD_CONJUNTO of every row whose ACTIVO is
    ''' true.
    ''' </summary>
    Private Sub CargarArrayListConjuntos()

        _conjuntosTest.Clear()

        Dim oDataSource As DSTResultadoTest
        oDataSource = Me.rjDatos.DataSource

        For Each row As DSTResultadoTest.GTC_TP_RESULTADO_CONJUNTOSRow In oDataSource.GTC_TP_RESULTADO_CONJUNTOS
            If row.ACTIVO Then
                _conjuntosTest.Add(row.COD_CONJUNTO)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts at tab index 1, skipping the first tab. Only controls of exactly type
    ''' usrResultadoTestReglas that are not rule sets add their code and text, in tab order.
    ''' </summary>
    Private Sub BuscarIdentificadoresCjts(ByRef aCodConjuntos As ArrayList, ByRef aDescConjuntos As ArrayList)

        Dim tpUnica As TabPage
        Dim tpResultadoTestReglas As usrResultadoTestReglas
        Dim i As Integer

        aCodConjuntos = New ArrayList
        aDescConjuntos = New ArrayList
        For i = 1 To Me.tabCtl.TabPages.Count - 1
            tpUnica = Me.tabCtl.TabPages(i)
            For Each ctrlHijo As Control In tpUnica.Controls
                If ctrlHijo.GetType Is GetType(usrResultadoTestReglas) Then
                    tpResultadoTestReglas = ctrlHijo
                    If Not tpResultadoTestReglas.esDeReglas Then
                        aCodConjuntos.Add(tpResultadoTestReglas.codigoConjunto)
                        aDescConjuntos.Add(tpResultadoTestReglas.textoConjunto)
                    End If
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Reloads everything after a detail control signals a change, then tells the host when the
    ''' gestor reports pending changes to explanations.
    ''' </summary>
    Private Sub RefrescarResultadoTestEvento(ByVal source As Object, ByVal e As EventArgs)
        RefrescarResultadoTest()
        RefrescarControlesDetalleResultados()

        If gestorDepuracion.singletonGestorDepuracion.Instancia.HayCambiosExplicacionesPendientes(_idInstCuest) Then
            RaiseEvent ExplicacionesModificadas()
        End If

    End Sub

#End Region

End Class
