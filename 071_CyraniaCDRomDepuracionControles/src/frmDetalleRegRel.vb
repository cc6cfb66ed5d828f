' Shows the detail of one rule or relation of a questionnaire while it is being checked: its
' title, help text, explanations, evaluation status and grids with the fields used by its
' expression. The caller must set NetTramitNet and then call CargarRegla before the form is shown;
' the Load handler throws otherwise. CargarRegla gets the rule and its FormulValor from the
' debugging manager singleton and, unless the form is read-only, opens a value transaction on that
' FormulValor. The user edits values in the grids and Probar writes them back and re-runs the
' rules. Aceptar keeps the changes and saves the explanations, while any other close rolls the
' transaction back and re-evaluates. The host's active-field validation is switched off for the
' form's lifetime and restored in the Closed handler.
Imports System.Text
Imports Galvelor.GARRATRA.Controles
Imports Galvelor.AlviLia.MiroRen

Imports Cyrania.CDRom.Comunes
Imports Cyrania.CDRom.Comunes.Controles
Imports Cyrania.CDRom.Depuracion.Formularios.ReglasFormulas
Imports Cyrania.CDRom.Comunes.Importes
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Depuracion.Formularios
Imports Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion
Imports Galvelor.AlviLia

Friend NotInheritable Class frmDetalleRegRel    ' Pasa a ser friend, ya no se ejecuta directamente
    Inherits Formulario.Formulario

#Region " Declaraciones "

    ''' <summary>
    ''' Name of the DataTable behind each grid and of its columns; Clave and Idxfv together form the
    ''' primary key used by Rows.Find when the grid values are refreshed.
    ''' </summary>
    Private Const cTABLA_CAMPOS As String = "Campos"
    Private Const cCOL_ORDEN As String = "Orden"
    Private Const cCOL_CONCEPTO As String = "Concepto"
    Private Const cCOL_CLAVE As String = "Clave"
    Private Const cCOL_IDXFV As String = "Idxfv"
    Private Const cCOL_EDITABLE As String = "Editable"
    Private Const cCOL_VALOR As String = "Valor"

    ''' <summary>
    ''' Host control; it gives the Formul used to resolve quarter FormulValor objects and field
    ''' metadata, and it moves the active field when a grid row is selected.
    ''' </summary>
    Private netTramit As NetTramitNet.NetTramitNet
    ''' <summary>
    ''' FormulValor of the rule, whose field values the grids edit; in editable mode all edits
    ''' happen inside the transaction begun in CargarRegla.
    ''' </summary>
    Private fvCuestionario As FormulValor
    Private reg As ReglasFormulas.ReglaRelacion
    ''' <summary>
    ''' Chooses between the first and the second set of descriptions and help texts of the rule
    ''' (sDescConcepto/sAyudaDepuracion or the ones ending in 2).
    ''' </summary>
    Private bAyudasDefecto As Boolean
    ''' <summary>
    ''' Last selected grid row; its text is written back to the field when the selection moves to
    ''' another row.
    ''' </summary>
    Private rowAnt As DataRow
    Private bSoloLectura As Boolean
    ''' <summary>
    ''' With SoloLectura set, keeps Aceptar and the explanation box usable so explanations can still
    ''' be saved.
    ''' </summary>
    Private bExplicarRelaciones As Boolean

    ''' <summary>
    ''' Questionnaire id and list of sets kept from CargarRegla so that later re-runs of the rules
    ''' use the same arguments.
    ''' </summary>
    Private idCuestAux As IDInstCuest
    Private aConjuntosAux As List(Of String)

    ''' <summary>
    ''' True when the set holds rules instead of relations; it changes the title, the status texts
    ''' and stops explanations from being saved.
    ''' </summary>
    Private bCjtEsDeReglas As Boolean
    ''' <summary>
    ''' Value of netTramit.validarCampoActivo before the form disabled it, restored in the Closed
    ''' handler.
    ''' </summary>
    Private bValidarCampoActivo As Boolean
    Private configDepuracion As clsConfiguracionDepuracion

    ''' <summary>
    ''' Height of the help text plus its splitter, added to or removed from the form when the help
    ''' panel is shown or hidden.
    ''' </summary>
    Private iAlturaActual As Integer
    ''' <summary>
    ''' Set only by Aceptar; CerrarFormulario uses it to pick the DialogResult and to decide whether
    ''' to roll back.
    ''' </summary>
    Private aceptadosCambios As Boolean
    ''' <summary>
    ''' Grid last entered or moved in; Probar commits its current row before re-running the rules.
    ''' </summary>
    Private rejillaClavesActual As Rejilla.Rejilla

#End Region

#Region " Constructor "

    Public Sub New()
        InitializeComponent()
        Inicializar()
    End Sub

#End Region

#Region " PROPIEDADES "


    '------------------------------------------------------
    ' Nombre:		NetTramitNet
    ' Descripción:	Acceso al control NetTramit al que está asociado el formulario
    '------------------------------------------------------
    <System.ComponentModel.Browsable(False)> _
    Friend WriteOnly Property NetTramitNet() As NetTramitNet.NetTramitNet
        Set(ByVal Value As NetTramitNet.NetTramitNet)
            netTramit = Value

        End Set
    End Property

    ''' <summary>
    ''' Must be set before CargarRegla, because that call opens the value transaction only when the
    ''' form is editable and CerrarFormulario rolls back under the same flag.
    ''' </summary>
    Public Property SoloLectura() As Boolean
        Get
            Return bSoloLectura
        End Get
        Set(ByVal value As Boolean)
            bSoloLectura = value
            ModificarSoloLecturaControles()
        End Set
    End Property

    ''' <summary>
    ''' Combined with SoloLectura in ModificarSoloLecturaControles, so setting it also refreshes the
    ''' buttons and the explanation box.
    ''' </summary>
    Public Property ExplicarRelaciones() As Boolean
        Get
            Return bExplicarRelaciones
        End Get
        Set(ByVal value As Boolean)
            bExplicarRelaciones = value
            ModificarSoloLecturaControles()
        End Set
    End Property

#End Region

#Region " Métodos públicos "

    ''' <summary>
    ''' NetTramitNet must be set first, and the rule must exist; either failure throws.
    ''' </summary>
    Public Sub CargarRegla(ByVal idCuest As IDInstCuest, ByVal CodConjunto As String, ByVal EsDeReglas As Boolean, ByVal CodRegla As String, ByVal Conjuntos As List(Of String), ByVal configuracion As clsConfiguracionDepuracion)
        Dim strExplicacionEmpleado As String = String.Empty
        Dim strExplicacionCBanco As String = String.Empty
        Dim conjunto As ReglasFormulas.ConjuntoReglas
        Dim descConcepto As String

        If netTramit Is Nothing Then
            Throw New ApplicationException("La propiedad NetTramitNet no puede ser nothing.")
        End If
        ' The rule is looked up by questionnaire, set code, set kind and rule code; the form keeps
        ' it in reg for every later evaluation and grid load.
        reg = singletonGestorDepuracion.Instancia.ObtenerReglaCuestionario(idCuest, CodConjunto, EsDeReglas, CodRegla)
        If reg Is Nothing Then
            Throw New ApplicationException("No es posible encontrar la regla con código " & CodRegla & " para el conjunto " & CodConjunto & ".")
        End If

        idCuestAux = idCuest
        aConjuntosAux = Conjuntos
        configDepuracion = configuracion
        ' Partial left and right results are shown only when the debugging configuration asks for
        ' them.
        txtCalculoParteDerecha.Visible = configDepuracion.mostrarCalculosParciales
        txtCalculoParteIzquierda.Visible = configDepuracion.mostrarCalculosParciales

        ' In single-explanation mode the employee box is hidden and the other box takes the whole
        ' area.
        If configuracion.mostrarUnaExplicacion Then
            txtExplicacionEmp.Visible = False
            txtExplicacionCB.Dock = DockStyle.Fill

        End If
        fvCuestionario = reg.FormulValor

        ' Rule sets carry no explanations, so the second tab page is removed; for relations both
        ' explanation texts are requested from the manager.
        If EsDeReglas Then
            tbDetalleRegla.TabPages.RemoveAt(1)
        Else
            singletonGestorDepuracion.Instancia.ObtenerExplicacionesReglaCuestionario(idCuest, reg.datos.sCodigoReglaRel, strExplicacionEmpleado, strExplicacionCBanco)
            ' Line ends are first reduced to LF and then expanded to CRLF, so mixed text shows
            ' correctly; for example "a\nb\r\nc" becomes "a\nb\nc" and then "a\r\nb\r\nc", whereas
            ' a single LF to CRLF step would turn the existing "\r\n" into "\r\r\n".
            strExplicacionEmpleado = strExplicacionEmpleado.Replace(ControlChars.CrLf, ControlChars.Lf)
            txtExplicacionEmp.Text = strExplicacionEmpleado.Replace(ControlChars.Lf, ControlChars.CrLf)
            strExplicacionCBanco = strExplicacionCBanco.Replace(ControlChars.CrLf, ControlChars.Lf)
            txtExplicacionCB.Text = strExplicacionCBanco.Replace(ControlChars.Lf, ControlChars.CrLf)
        End If

        ' When the set is not found the form assumes default helps and a set of relations.
        conjunto = singletonGestorDepuracion.Instancia.ObtenerConjuntoCuestionario(idCuest, CodConjunto, EsDeReglas)
        If Not conjunto Is Nothing Then
            bAyudasDefecto = conjunto.datos.bAyudasDefecto
            bCjtEsDeReglas = conjunto.datos.bEsDeReglas
        Else
            bAyudasDefecto = True
            bCjtEsDeReglas = False
        End If

        If bAyudasDefecto Then
            descConcepto = reg.datos.sDescConcepto
        Else
            descConcepto = reg.datos.sDescConcepto2
        End If
        ' An empty chosen description falls back to the rule's own description.
        If descConcepto = "" Then
            descConcepto = reg.datos.sDescReglaReglacion
        End If

        If bCjtEsDeReglas Then
            Me.Text = "Código de regla: " & reg.datos.sCodigoReglaRel & ". " & descConcepto
        Else
            Me.Text = "Código de relación: " & reg.datos.sCodigoReglaRel & ". " & descConcepto
        End If

        If bAyudasDefecto Then
            txtAyuda.Text = reg.datos.sAyudaDepuracion
            ' Only the default-help text includes the raw expression after the concept and
            ' formula.
            txtFormulaConcepto.Text = "Concepto:" & ControlChars.NewLine & reg.datos.sDescConcepto & ControlChars.NewLine & "Fórmula:" & ControlChars.NewLine & reg.datos.sDescFormula & ControlChars.NewLine & "Expresión: " & reg.datos.sExpresion
        Else
            txtAyuda.Text = reg.datos.sAyudaDepuracion2
            txtFormulaConcepto.Text = "Concepto:" & ControlChars.NewLine & reg.datos.sDescConcepto2 & ControlChars.NewLine & "Fórmula:" & ControlChars.NewLine & reg.datos.sDescFormula2
        End If

        ' Active-field validation in the host is turned off while the form is open so moving the
        ' active field from the grids is not blocked; the Closed handler puts the saved value
        ' back.
        bValidarCampoActivo = netTramit.validarCampoActivo
        netTramit.validarCampoActivo = False

        ' First evaluation also rebuilds the expression dependencies and the per-set panel, so
        ' status, totals and set counts are filled before the grids load.
        PasoReglas(True, False)

        CargarRejillaClaves()

        ' Begins the value transaction only in editable mode; CerrarFormulario and btRestaurar
        ' roll it back.
        If Not bSoloLectura Then
            fvCuestionario.BeginTransValor()
        End If

    End Sub

#End Region

#Region " Métodos privados "

    Private Sub Inicializar()
        bSoloLectura = False
        bValidarCampoActivo = True
        bExplicarRelaciones = False
        aceptadosCambios = False
        Me.rejillaClavesActual = Nothing
        'El formulario de depuración solo puede arrancarse si ya se ha inicializado Persistencia
        'con Singleton
        MyBase.CargarPersistencia(Cyrania.CDRom.Comunes.Controles.singletonPersistencia.Instancia)

        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub

    ''' <summary>
    ''' Not binds tighter than Or, so Aceptar is visible when the form is editable or explanations
    ''' are allowed; for example read-only with ExplicarRelaciones keeps Aceptar, a Cancelar button
    ''' and an editable explanation box, while plain read-only leaves just a Cerrar button.
    ''' </summary>
    Private Sub ModificarSoloLecturaControles()
        rejillaClavesIzq.ReadOnly = bSoloLectura
        rejillaClavesDer.ReadOnly = bSoloLectura
        btProbar.Visible = Not bSoloLectura
        btRestaurar.Visible = Not bSoloLectura
        btAceptar.Visible = Not bSoloLectura Or bExplicarRelaciones
        If bSoloLectura And Not bExplicarRelaciones Then
            btCancelar.TipoBoton = Botones.Boton.TipologiaBoton.Cerrar
        Else
            btCancelar.TipoBoton = Botones.Boton.TipologiaBoton.Cancelar
        End If
        txtExplicacionCB.ReadOnly = bSoloLectura And Not bExplicarRelaciones
    End Sub

    ''' <summary>
    ''' Rebuilds one detail control per grouped set, with current and previous results both starting
    ''' at the same number of unmet rules; later only ResultadoActual is refreshed, so the pair
    ''' shows the effect of the edits since the panel was built.
    ''' </summary>
    Private Sub CrearDetalleConjuntos()

        Dim aNoAgrupados As New List(Of String)
        Dim aConjuntos As New List(Of String)
        Dim usrDetalleConjunto As usrDetalleEvaluacionConjunto
        Dim conjunto As ReglasFormulas.ConjuntoReglas
        Dim nombre As String


        ' Only the second list, the grouped set names, is shown in the panel.
        singletonGestorDepuracion.Instancia.ObtenerNombreConjuntosCuestionario(idCuestAux, True, aNoAgrupados, aConjuntos)

        panelDetalleConjuntos.Controls.Clear()
        'Los añade en orden inverso para que el primero aparezca encima.
        For icjt As Integer = aConjuntos.Count - 1 To 0 Step -1
            usrDetalleConjunto = New usrDetalleEvaluacionConjunto
            usrDetalleConjunto.Dock = DockStyle.Top

            nombre = aConjuntos(icjt)
            usrDetalleConjunto.NombreConjunto = nombre

            ' TRAMIT-1862 - 25-11-2016

            If idCuestAux.COD_TIPO_CUESTIONARIO = "CBA" Then
                ' For CBA questionnaires the "CD_ROM" part becomes "Relaciones", with a line break
                ' added when the name contains "complementarias" in any case; other types replace
                ' the hyphenated "CD-ROM" instead, so a name without that exact text is shown
                ' unchanged.
                If nombre.ToLower.Contains("complementarias") Then
                    usrDetalleConjunto.DescripcionConjunto = nombre.Replace("CD_ROM", "Relaciones" & vbCrLf)
                Else
                    usrDetalleConjunto.DescripcionConjunto = nombre.Replace("CD_ROM", "Relaciones")
                End If
            Else
                usrDetalleConjunto.DescripcionConjunto = nombre.Replace("CD-ROM", "Relaciones básicas")
            End If

            ' Sets in the panel are always looked up as relation sets.
            conjunto = singletonGestorDepuracion.Instancia.ObtenerConjuntoCuestionario(idCuestAux, nombre, False)

            usrDetalleConjunto.ResultadoActual = conjunto.EstadisticasConjunto.iIncumplidasTotal
            usrDetalleConjunto.ResultadoAnterior = conjunto.EstadisticasConjunto.iIncumplidasTotal
            ' Rules that could not be evaluated and rules that did not compile are shown together
            ' as not evaluated.
            usrDetalleConjunto.NoEvaluadas = conjunto.EstadisticasConjunto.iNoEvaluablesTotal + conjunto.EstadisticasConjunto.iNoCompiladasTotal

            panelDetalleConjuntos.Controls.Add(usrDetalleConjunto)
        Next icjt

    End Sub

    ''' <summary>
    ''' A numeric comparison shows left-side and right-side keys in separate grids with totals; any
    ''' other expression puts all keys in the left grid and leaves the right one empty.
    ''' </summary>
    Private Sub CargarRejillaClaves()
        Dim liClavesIzq As ArrayList
        Dim liClavesDer As ArrayList

        If reg.ExpresionComparaNumericos Then
            liClavesIzq = reg.ClavesUtilizadasIzquierda
            liClavesDer = reg.ClavesUtilizadasDerecha
        Else
            liClavesIzq = reg.ClavesUtilizadasIzquierda
            liClavesIzq.AddRange(reg.ClavesUtilizadasDerecha)
            liClavesDer = New ArrayList
        End If

        ' A grid gets a table only when it has keys, so a grid without keys keeps no DataSource.
        If liClavesIzq.Count > 0 Then
            CargarRejillaClaves(rejillaClavesIzq, liClavesIzq)
        End If
        If liClavesDer.Count > 0 Then
            CargarRejillaClaves(rejillaClavesDer, liClavesDer)
        End If

        ' The left grid also stays visible when there are no keys at all, so the form never shows
        ' an empty key area.
        rejillaClavesIzq.Visible = (liClavesIzq.Count > 0) OrElse (liClavesIzq.Count = 0 AndAlso liClavesDer.Count = 0)
        rejillaClavesDer.Visible = (liClavesDer.Count > 0)
        ' Totals appear only for numeric comparisons with more than one key on that side, since
        ' with one key the total equals its value.
        pnlTotalIzq.Visible = reg.ExpresionComparaNumericos AndAlso (liClavesIzq.Count > 1)
        pnlTotalDer.Visible = reg.ExpresionComparaNumericos AndAlso (liClavesDer.Count > 1)
    End Sub

    ''' <summary>
    ''' Builds the rows on the first call and, on later calls, only refreshes the Valor of the
    ''' existing rows found by key and FormulValor index. Keys look like "C0450" or, for quarterly
    ''' questionnaires, "C0450;2" with the quarter after the semicolon.
    ''' </summary>
    Private Sub CargarRejillaClaves(ByVal rejClaves As Rejilla.Rejilla, ByVal lisClaves As ArrayList)

        Dim tablaClaves As DataTable
        Dim row As DataRow
        Dim valor As IValorCampExpr
        Dim nOrden As Integer
        Dim bTablaNueva As Boolean
        Dim campFV As Camp
        Dim bCampDiccio As Boolean
        Dim fv As FormulValor

        Dim form As Formul = netTramit.Formulario

        Dim bEsTrimestral As Boolean

        ' Only CBT questionnaires take the quarter part of the key into account.
        bEsTrimestral = idCuestAux.COD_TIPO_CUESTIONARIO = "CBT"

        bTablaNueva = (rejClaves.DataSource Is Nothing)
        tablaClaves = ObtenerTablaClaves(rejClaves)

        nOrden = 1

        Dim SufijoConcepto As String
        Dim IdxForm As Integer

        ' The set keeps each key name once, so a key used on both sides or more than once gets a
        ' single row.
        Dim hsClaves As New HashSet(Of String)
        Dim identificadorSituVarAntigua As Boolean
        Dim useAcumulado As Boolean
        Dim dicAcumulados As Dictionary(Of String, String)

        For Each nombreClave As String In lisClaves
            hsClaves.Add(nombreClave)
        Next

        identificadorSituVarAntigua = False
        dicAcumulados = New Dictionary(Of String, String)
        ' Quarterly questionnaires load the accumulable fields and check whether any key names a
        ' non-zero quarter; only then are quarter suffixes added to the concepts. A non-numeric
        ' part after the semicolon makes CInt throw.
        If bEsTrimestral Then
            dicAcumulados = singletonGestorDepuracion.Instancia.ObtenerAcumulablesCuestionario(idCuestAux)
            For Each nombreClaveApp As String In hsClaves
                If nombreClaveApp.Contains(";") Then
                    If CInt(nombreClaveApp.Split(";"c)(1)) <> 0 Then
                        identificadorSituVarAntigua = True
                        Exit For
                    End If
                End If
            Next
        End If

        For Each nombreClave As String In hsClaves
            fv = fvCuestionario
            useAcumulado = True
            SufijoConcepto = ""
            ' A key such as "C0450;2" is read from the FormulValor at position 1 of the Formul,
            ' and quarters outside 1 to 4, including 0, are skipped.
            If bEsTrimestral AndAlso nombreClave.Contains(";") Then
                Dim PartesNombreClave As String() = nombreClave.Split(";"c)
                nombreClave = PartesNombreClave(0)
                Dim trimestre As Integer = CInt(PartesNombreClave(1))
                If trimestre < 1 OrElse trimestre > 4 Then
                    Continue For
                End If

                fv = form.GetFormulValor(trimestre - 1)
                ' Values from a FormulValor other than the rule's own are marked not editable
                ' through the Editable column.
                If form.GetIndexFV(fv.IdFormul) <> form.GetIndexFV(fvCuestionario.IdFormul) Then
                    useAcumulado = False
                End If

                If identificadorSituVarAntigua Then
                    Dim idFormulCyrania As Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania = CType(fv.IdFormul, Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania)
                    Dim numeralTrimestre As String

                    Select Case idFormulCyrania.Trimestre
                        Case "1"
                            numeralTrimestre = "I"
                        Case "2"
                            numeralTrimestre = "II"
                        Case "3"
                            numeralTrimestre = "III"
                        Case "4"
                            numeralTrimestre = "IV"
                        Case Else
                            numeralTrimestre = ""
                    End Select

                    If numeralTrimestre = "" Then
                        SufijoConcepto = ""
                    Else
                        If dicAcumulados.ContainsKey(nombreClave) AndAlso
                           idFormulCyrania.Trimestre <> "1" Then
                            SufijoConcepto = " (TRIM I a " & numeralTrimestre & ")"
                        Else
                            SufijoConcepto = " (TRIM " & numeralTrimestre & ")"
                        End If
                    End If
                End If
            End If

            ' The FormulValor index joins the key number in the row's primary key, so the same key
            ' from two quarters gets two rows.
            IdxForm = form.GetIndexFV(fv.IdFormul)
            valor = fv.GetCamp(nombreClave)
            ' Drops the leading letter, so "C0450" becomes "0450"; keys whose rest is not numeric
            ' or whose field is missing are skipped and do not take an order number.
            nombreClave = nombreClave.Substring(1)

            If IsNumeric(nombreClave) AndAlso Not valor Is Nothing Then
                If bTablaNueva Then
                    row = tablaClaves.NewRow
                    row.Item(cCOL_ORDEN) = nOrden
                    row.Item(cCOL_CLAVE) = CLng(nombreClave)
                    row.Item(cCOL_IDXFV) = IdxForm
                    row.Item(cCOL_EDITABLE) = useAcumulado
                    ' Macros in the field description are replaced for the questionnaire's
                    ' exercise before the quarter suffix is appended.
                    row.Item(cCOL_CONCEPTO) = singletonGestorDepuracion.Instancia.SubstituirMacrosDescripcion(valor.Descripcion, idCuestAux.COD_EJERCICIO) & SufijoConcepto
                Else
                    row = tablaClaves.Rows.Find(New Object() {CLng(nombreClave), IdxForm})
                End If


                'Camp Diccio
                campFV = form.GetCamp(IdxForm, "C" & nombreClave)
                ' A non-zero DiccioCount marks a field with a list of allowed values, whose value
                ' is shown as raw text.
                bCampDiccio = Not campFV Is Nothing AndAlso campFV.DiccioCount

                ' Numeric non-list fields are shown formatted, except a zero in a field that must
                ' not treat zero as null, which keeps the field's own string.
                If valor.VCTipus = EVCTipus.Numeric AndAlso Not bCampDiccio Then
                    'Hay que gestionar el nuls_as_zero tb desde el depurador:
                    If Not valor.NulSiZero AndAlso valor.Valor = 0.0@ Then
                        row.Item(cCOL_VALOR) = valor.ValStr
                    Else
                        row.Item(cCOL_VALOR) = Importe2StringVisualizacion(valor.Valor).ToString
                    End If
                Else
                    row.Item(cCOL_VALOR) = valor.ValStr
                End If

                If bTablaNueva Then
                    tablaClaves.Rows.Add(row)
                End If

                ' The order number counts only the rows shown, giving a 1-based display order.
                nOrden += 1
            End If
        Next nombreClave
    End Sub

    ''' <summary>
    ''' Creates the DataSet and table on the first call for a grid and configures the grid; later
    ''' calls return the table already bound to it.
    ''' </summary>
    Private Function ObtenerTablaClaves(ByVal rejClaves As Rejilla.Rejilla) As DataTable
        Dim ds As DataSet
        Dim tablaClaves As DataTable
        ' Two-element array in VB, holding the Clave and Idxfv columns of the primary key.
        Dim cols(1) As DataColumn

        If rejClaves.DataSource Is Nothing Then
            ds = New DataSet()
            tablaClaves = ds.Tables.Add(cTABLA_CAMPOS)

            tablaClaves.Columns.Add(cCOL_ORDEN, GetType(Integer))
            tablaClaves.Columns(cCOL_ORDEN).ReadOnly = True

            tablaClaves.Columns.Add(cCOL_CONCEPTO, GetType(String))
            tablaClaves.Columns(cCOL_CONCEPTO).ReadOnly = True

            cols(0) = tablaClaves.Columns.Add(cCOL_CLAVE, GetType(Integer))
            tablaClaves.Columns(cCOL_CLAVE).ReadOnly = True

            cols(1) = tablaClaves.Columns.Add(cCOL_IDXFV, GetType(Integer))
            tablaClaves.Columns(cCOL_IDXFV).ReadOnly = True

            tablaClaves.Columns.Add(cCOL_EDITABLE, GetType(Boolean))
            tablaClaves.Columns(cCOL_EDITABLE).ReadOnly = True

            ' Valor is the only column left writable, so it is the only one the user can edit.
            tablaClaves.Columns.Add(cCOL_VALOR, GetType(String))

            tablaClaves.PrimaryKey = cols

            rejClaves.DataSource = ds
            rejClaves.DataMember = cTABLA_CAMPOS

            'CONFIGURAR VISIBILIDAD COLUMNAS
            rejClaves.DameColumna(cCOL_VALOR).Alineacion = DataGridViewContentAlignment.MiddleRight
            ' The FormulValor index and the editable flag are kept in the row but hidden from the
            ' user.
            rejClaves.DameColumna(cCOL_IDXFV).Visible = False
            rejClaves.DameColumna(cCOL_EDITABLE).Visible = False

            ' para mantener Intro viva.
            rejClaves.Propiedades.Permisos.Permiso(Rejilla.Permisos.EnumPermisos.admite_intro) = True

            rejClaves.PintarManual = True
        Else

            ds = rejClaves.DataSource

            tablaClaves = ds.Tables(cTABLA_CAMPOS)
        End If

        Return tablaClaves
    End Function

    ''' <summary>
    ''' Writes a grid row's text back to the field of the rule's FormulValor and returns False when
    ''' any check fails. Rows from another quarter are ignored and count as success.
    ''' </summary>
    Private Function ActualizaValorRow(ByVal row As DataRow) As Boolean
        Dim bEditable As Boolean
        Dim nombreClave As String
        Dim valorDataRow As String
        Dim valor As IValorCampExpr
        Dim valorANumero As String
        Dim bOk As Boolean
        Dim campFV As Camp
        Dim bCampDiccio As Boolean

        Dim iIDXFV As Integer

        bEditable = CType(row.Item(cCOL_EDITABLE), Boolean)

        If Not bEditable Then Return True

        bOk = True
        valorDataRow = ""
        nombreClave = "C" & CType(row.Item(cCOL_CLAVE), String)

        If Not row.IsNull(cCOL_VALOR) Then
            valorDataRow = CType(row.Item(cCOL_VALOR), String)
        End If

        ' Field metadata (length and allowed list) comes from the Formul at the rule's own
        ' FormulValor index.
        iIDXFV = netTramit.Formulario.GetIndexFV(fvCuestionario.IdFormul)
        'PATRON VALIDAR LONGITUD
        campFV = netTramit.Formulario.GetCamp(iIDXFV, nombreClave)
        valor = fvCuestionario.GetCamp(nombreClave)


        If valor.VCTipus = EVCTipus.Numeric Then
            ' Dots are removed only for the length check; for example "1.234,5" is counted as
            ' "1234,5", six characters, against the field length.
            valorANumero = valorDataRow.Replace(".", "")  'Quita el separador de miles  ( 1.000 -> 1000)
        Else
            valorANumero = valorDataRow
        End If

        ' On a failed check an error is shown and the text is cleared, so an empty value is what
        ' gets stored.
        If Not campFV Is Nothing AndAlso campFV.Longi > 0 AndAlso valorANumero.Length > campFV.Longi Then
            GestorMensajes.Mensaje.MostrarError("Se ha sobrepasado la longitud máxima admitida por la clave " & nombreClave, Nothing, "Error validación", Me)
            valorDataRow = ""
            bOk = False
        End If

        bCampDiccio = Not campFV Is Nothing AndAlso campFV.DiccioCount

        ' Numeric text is converted with the field's decimals, and a conversion failure shows an
        ' error and makes the result False.
        If valor.VCTipus = EVCTipus.Numeric AndAlso Not bCampDiccio Then
            If Not StringVisualizacion2Importe(valorDataRow, valor.Decimals, valor.Valor) Then
                GestorMensajes.Mensaje.MostrarError("Formato de número incorrecto para la clave " & nombreClave, Nothing, "Error validación", Me)
                bOk = False
            End If
            'Hay que gestionar el nuls_as_zero tb desde el depurador:
            If Not valor.NulSiZero AndAlso valorDataRow = "0" Then
                valor.ValStr = "0"
            Else

                'Corrige la visualización del número: si es decimal le pone el punto decimal.
                Dim valorTmp As String = Importe2StringVisualizacion(valor.Valor)
                If row.Item(cCOL_VALOR).ToString <> valorTmp Then
                    'El setter de la propiedad Data de la columna (que no disparará evento de cambio de valor)
                    row.Item(cCOL_VALOR) = valorTmp
                End If
            End If
        Else
            ' List fields must hold one of their allowed values; an unknown value is reported and
            ' cleared before it is stored.
            If bCampDiccio AndAlso Not campFV.EstaDiccio(valorDataRow, True) Then
                GestorMensajes.Mensaje.MostrarError("El valor introducido no está definido en la lista para la clave " & nombreClave, Nothing, "Error validación", Me)
                valorDataRow = ""
                bOk = False
            End If

            valor.ValStr = valorDataRow
            If row.Item(cCOL_VALOR).ToString <> valor.ValStr Then
                'El setter de la propiedad Data de la columna (que no disparará evento de cambio de valor)
                row.Item(cCOL_VALOR) = valor.ValStr
            End If
        End If

        Return bOk
    End Function

    ''' <summary>
    ''' Called when the selection moves: commits the row that was left, then moves the host's active
    ''' field to the newly selected editable row unless it is already there. The result of the
    ''' commit is not checked here.
    ''' </summary>
    Private Sub ActualizarSituarCampo(ByVal rejClaves As Rejilla.Rejilla)
        Dim nombreClave As String
        Dim rowAct As DataRow
        Dim nombreClaveAct As String = ""
        Dim idfv As Galvelor.AlviLia.IIdFormul = Nothing

        rowAct = rejClaves.FilaActual

        'Guardar valor campo editado + Actualizar el campo activo 
        If Not rowAnt Is Nothing Then
            ActualizaValorRow(rowAnt)
        End If

        If Not rowAct Is Nothing AndAlso CType(rowAct.Item(cCOL_EDITABLE), Boolean) Then
            nombreClave = "C" & CType(rowAct.Item(cCOL_CLAVE), String)

            ' Only the field name of the active field is compared; the FormulValor id returned
            ' with it is not used.
            netTramit.ObtenerCampoActivo(idfv, nombreClaveAct)
            If nombreClaveAct <> nombreClave Then
                netTramit.SituarCampo(fvCuestionario.IdFormul, nombreClave)
            End If
        End If

        rowAnt = rowAct

    End Sub
    ''' <summary>
    ''' Commits every row of a visible grid, stopping at the first row that fails so only one error
    ''' is shown; rows after it are not written. Hidden grids are skipped, as they may have no
    ''' DataSource.
    ''' </summary>
    Private Sub ActualizaValoresClaves(ByVal rejClaves As Rejilla.Rejilla)
        ' Mantener el valor en el Depurador Y Situar el campo almacenado en el DataRow

        Dim ds As DataSet
        Dim row As DataRow

        If rejClaves.Visible Then
            ds = rejClaves.DataSource

            For Each row In ds.Tables(cTABLA_CAMPOS).Rows
                If Not ActualizaValorRow(row) Then
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Re-evaluates the rules of the chosen sets through the manager; callers pass (True, False) on
    ''' loading, (False, True) on accepting and (False, False) when testing, restoring or
    ''' cancelling. Rebuilding the set panel also resets the previous results shown there.
    ''' </summary>
    Private Sub PasoReglas(ByVal bCrearDetalleConjuntos As Boolean, ByVal bCompletarResultadosTest As Boolean)

        singletonGestorDepuracion.Instancia.PasarReglasCuestionario(idCuestAux, bCompletarResultadosTest, aConjuntosAux, False, True)

        If bCrearDetalleConjuntos Then
            reg.CompletarDependenciasVarsExpresion(True)
            CrearDetalleConjuntos()
        End If

        ActualizarCalculosParciales()
        ActualizarEtiquetaSituacion()

    End Sub

    ''' <summary>
    ''' Maps the rule's evaluation result to the status label's text and colours; for a relation
    ''' that is not met, any text in either explanation box turns red "Incumplida" into yellow
    ''' "Explicada", and the TextChanged handler of the explanation box re-runs this so the label
    ''' follows as the user types.
    ''' </summary>
    Private Sub ActualizarEtiquetaSituacion()

        lblMotivoNoEvaluada.Text = ""

        Select Case reg.ResultadoEvaluacion
            Case ReglasFormulas.ExpresionEvaluable.enumResultadosEvaluacion.rConjuntoOPCumplido
                lbSituacion.BackColor = Color.LawnGreen
                lbSituacion.ForeColor = Color.Black

                If bCjtEsDeReglas Then
                    lbSituacion.Text = "Generadora evaluada"
                Else
                    lbSituacion.Text = "Cumplida"
                End If

            Case ReglasFormulas.ExpresionEvaluable.enumResultadosEvaluacion.rNoCumplido
                If bCjtEsDeReglas Then
                    lbSituacion.BackColor = Color.LawnGreen
                    lbSituacion.ForeColor = Color.Black
                    lbSituacion.Text = "Generadora evaluada"
                ElseIf txtExplicacionCB.Text = "" AndAlso txtExplicacionEmp.Text = "" Then
                    lbSituacion.BackColor = Color.Red
                    lbSituacion.ForeColor = Color.White
                    lbSituacion.Text = "Incumplida"
                Else
                    lbSituacion.BackColor = Color.Yellow
                    lbSituacion.ForeColor = Color.Black
                    lbSituacion.Text = "Explicada"
                End If
            Case ReglasFormulas.ExpresionEvaluable.enumResultadosEvaluacion.rNoEvaluada_NoCompilada
                lbSituacion.BackColor = Color.BurlyWood
                lbSituacion.ForeColor = Color.White
                lbSituacion.Text = "No compilada"
            Case ReglasFormulas.ExpresionEvaluable.enumResultadosEvaluacion.rNoEvaluada_NoEvaluable
                lbSituacion.BackColor = Color.Peru
                lbSituacion.ForeColor = Color.White
                lbSituacion.Text = "No evaluable"
                lblMotivoNoEvaluada.Text = reg.MotivoNoEvaluacion
        End Select

        ' The SITU number is appended only for relations and only when the configuration asks for
        ' it.
        If Not bCjtEsDeReglas Then
            If configDepuracion.mostrarSitu Then
                lbSituacion.Text &= " SITU " & reg.datos.iSITU.ToString
            End If
        End If

    End Sub

    ''' <summary>
    ''' Formats the left and right results with two decimals into both the partial-result boxes and
    ''' the total panels, then refreshes only the current count of each set detail.
    ''' </summary>
    Private Sub ActualizarCalculosParciales()
        Dim valorIzquierdo As String, valorDerecho As String
        Dim sConjunto As String
        Dim conjunto As ReglasFormulas.ConjuntoReglas
        Dim usrDetalleConjunto As usrDetalleEvaluacionConjunto


        valorIzquierdo = ExpresionEvaluable.FormatearResultadoEvaluacion(reg.ResultadoEvaluacionValorIzquierdo, 2)
        valorDerecho = ExpresionEvaluable.FormatearResultadoEvaluacion(reg.ResultadoEvaluacionValorDerecho, 2)

        Me.txtCalculoParteIzquierda.Text = valorIzquierdo
        Me.txtCalculoParteDerecha.Text = valorDerecho

        txtTotalIzq.Text = valorIzquierdo
        txtTotalDer.Text = valorDerecho

        For Each usrDetalleConjunto In panelDetalleConjuntos.Controls
            sConjunto = usrDetalleConjunto.NombreConjunto
            conjunto = singletonGestorDepuracion.Instancia.ObtenerConjuntoCuestionario(idCuestAux, sConjunto, False)
            usrDetalleConjunto.ResultadoActual = conjunto.EstadisticasConjunto.iIncumplidasTotal
        Next

    End Sub

    ''' <summary>
    ''' The stored height is taken while the help text is visible and reused to grow or shrink the
    ''' form; for example, with the help box at 88 and a splitter of 4, showing it adds 92 to the
    ''' form. A call asking for the state already shown changes nothing.
    ''' </summary>
    Private Sub MostrarPanelAyuda(ByVal bMostrar As Boolean)

        MyBase.SuspendLayout()
        'bVisible original
        If txtFormulaConcepto.Visible Then
            iAlturaActual = txtFormulaConcepto.Height + Me.SplitInferior.Height
        End If
        'Hay que mostrarlo y no está visible
        If bMostrar AndAlso Not txtFormulaConcepto.Visible Then
            Me.Height += iAlturaActual
            Me.panelInferior.Height = Me.panelSuperior.Height + CInt(iAlturaActual)
            txtFormulaConcepto.Visible = True
            Me.SplitInferior.Visible = True
            txtFormulaConcepto.BringToFront()
            Me.SplitInferior.BringToFront()
            ' Bringing the help box, splitter and upper panel to the front in this order sets
            ' their docking order within the lower panel.
            Me.panelSuperior.BringToFront()
            'Hay que ocultarlo y está visible
        ElseIf Not bMostrar AndAlso txtFormulaConcepto.Visible Then
            Me.Height -= iAlturaActual
            Me.panelInferior.Height = Me.panelSuperior.Height
            Me.SplitInferior.Visible = False
            txtFormulaConcepto.Visible = False
        End If

        MyBase.ResumeLayout()

    End Sub

    ''' <summary>
    ''' The limit is measured in UTF-8 bytes, not characters, so accented letters count twice; for
    ''' example 3990 characters with 20 "ñ" take 4010 bytes and the message reports 10 too many.
    ''' </summary>
    Private Function ValidaExplicaciones(ByVal explicacion As String) As Boolean
        'Validador para el campo de texto libre. Puesta a 4000 por limitación de la tabla
        Dim bOK As Boolean
        Dim codificacion As Encoding = System.Text.Encoding.UTF8
        Dim totalbytes As Integer
        Dim limite As Integer

        bOK = True
        limite = 4000

        totalbytes = codificacion.GetBytes(explicacion).Length

        If totalbytes > limite Then
            bOK = False
            GestorMensajes.Mensaje.MostrarExclamacion("La explicación supera el limite de caracteres posibles en " & (totalbytes - limite).ToString, "Validación de longitud", Me)
        End If

        Return bOK
    End Function

    ''' <summary>
    ''' Runs on every close path through FormClosing. Without Aceptar, an editable form rolls back
    ''' the value transaction, reloads the grid values and re-evaluates so the host shows the
    ''' restored values.
    ''' </summary>
    Private Sub CerrarFormulario()

        If Me.aceptadosCambios Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            If Not bSoloLectura Then
                fvCuestionario.RollbackTransValor()
                CargarRejillaClaves()
                PasoReglas(False, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sizes a grid to show its rows without scrolling, between 1 and 10 rows; for example 0 rows
    ''' give 1 and 25 rows give 10, with height = header + row height × rows + 4. Returns the change
    ''' in height, or 0 for a hidden grid.
    ''' </summary>
    Private Function ModificarAlturaRejilla(ByVal rejillaClaves As Rejilla.Rejilla) As Integer
        Dim iAltura As Integer
        Dim iAlturaOriginal As Integer
        Dim iFilas As Integer

        If Not rejillaClaves.Visible Then
            Return 0
        End If
        iAlturaOriginal = rejillaClaves.Height

        iFilas = Math.Min(Math.Max(1, rejillaClaves.NumeroFilasEnVista), 10)    'Como mucho visualiza 10 filas

        iAltura = rejillaClaves.Propiedades.AlturaCabecera + (rejillaClaves.Propiedades.AlturaFila * iFilas) + 4

        rejillaClaves.Height = iAltura
        ModificarAlturaRejilla = iAltura - iAlturaOriginal

    End Function

    ''' <summary>
    ''' The grid's row index is used directly as the index into the table rows.
    ''' </summary>
    Private Function PuedeEditarClave(ByVal ds As DataSet, ByVal idxRow As Integer) As Boolean
        'Devuelve si es editable la fila con índice indicado
        Dim row As DataRow

        row = ds.Tables(cTABLA_CAMPOS).Rows(idxRow)
        If Not row Is Nothing AndAlso Not CType(row.Item(cCOL_EDITABLE), Boolean) Then
            GestorMensajes.Mensaje.MostrarExclamacion("La clave seleccionada no es editable ya que es de un trimestre distinto al activo.", "Información", Me)

            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Non-editable rows get a fixed light colour, and the Valor cell a slightly darker colour when
    ''' selected.
    ''' </summary>
    Private Sub PintarFilaNoEditable(ByVal row As DataRow, ByVal cellStyle As DataGridViewCellStyle, ByVal nombreColumna As String)
        If Not row Is Nothing AndAlso Not CType(row.Item(cCOL_EDITABLE), Boolean) Then
            'tomados de la configuración de color de fila no editable de ACCESS
            cellStyle.ForeColor = Color.Black
            cellStyle.BackColor = Color.FromArgb(255, 227, 170)
            cellStyle.SelectionForeColor = Color.Black
            If nombreColumna = cCOL_VALOR Then
                cellStyle.SelectionBackColor = Color.FromArgb(255, 205, 145)
            Else
                cellStyle.SelectionBackColor = Color.FromArgb(255, 227, 170)
            End If
        End If
    End Sub

#End Region

#Region " Manejadores de eventos "

    Private Sub frmDetalleRegRel_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CerrarFormulario()
    End Sub

    Private Sub frmDetalleRegRel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rolUsuario As Rol
        Dim iAlturaPestana As Integer
        Dim iAlturaGlobalRejillas As Integer
        Dim iAugeTabPagina1 As Integer
        ' CargarRegla must have run, since it sets fvCuestionario and loads the grids used below.
        If fvCuestionario Is Nothing Then
            Throw New ApplicationException("Se debe inicializar con CargarRegla")
        End If

        rolUsuario = singletonPersistencia.Instancia.ObtenerRol()

        ' The help panel is forced open on first display, before the tab page height is measured.
        Me.btnAyuda.Checked = True
        'La primera vez que se muestre en pantalla, fuerza la visualización del panel de ayuda
        MostrarPanelAyuda(True)
        'La necesita para los cálculos:
        iAlturaPestana = tbPagina1.Height

        'Modificamos altura estático rejillaClaves para quepa un maximo de 10 filas (sin scroll).
        ModificarAlturaRejilla(rejillaClavesIzq)
        ' The grids are resized first so their heights are final when the total height is added
        ' up.
        ModificarAlturaRejilla(rejillaClavesDer)

        'Calculamos el alto que debemos añadir al formulario:
        iAlturaGlobalRejillas = 0
        iAlturaGlobalRejillas += If(rejillaClavesIzq.Visible, rejillaClavesIzq.Height, 0)
        iAlturaGlobalRejillas += If(rejillaClavesDer.Visible, rejillaClavesDer.Height, 0)
        iAlturaGlobalRejillas += If(pnlTotalIzq.Visible, pnlTotalIzq.Height, 0)
        iAlturaGlobalRejillas += If(pnlTotalDer.Visible, pnlTotalDer.Height, 0)

        ' The tab page takes the height of the visible grids and totals, and the form grows by the
        ' difference; for example a 200 high page with grids of 150 and 100 and no totals becomes
        ' 250 and the form grows by 50.
        iAugeTabPagina1 = iAlturaGlobalRejillas
        tbPagina1.Height = iAugeTabPagina1
        'Se mantiene el alto original de la pestaña
        Me.Height += iAugeTabPagina1 - iAlturaPestana

    End Sub

    Private Sub btAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAceptar.Click

        ' An explanation over the byte limit leaves the form open with nothing committed.
        If ValidaExplicaciones(txtExplicacionCB.Text) Then
            If Not bSoloLectura Then
                ActualizaValoresClaves(rejillaClavesIzq)
                ActualizaValoresClaves(rejillaClavesDer)
                ' Values of both grids are committed before the final evaluation, which also
                ' completes the test results.
                PasoReglas(False, True)
            End If

            ' Explanations are saved only when the form is editable or allows explanations, and
            ' never for rule sets.
            If (Not bSoloLectura Or bExplicarRelaciones) AndAlso Not bCjtEsDeReglas Then
                singletonGestorDepuracion.Instancia.EstablecerExplicacionesCuestionario(idCuestAux, reg.datos.sCodigoReglaRel, txtExplicacionEmp.Text, txtExplicacionCB.Text)
            End If
            ' Marks the changes as accepted so the close that follows does not roll them back.
            aceptadosCambios = True
            Close()
        End If
    End Sub

    Private Sub btCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancelar.Click
        ' Closing without Aceptar makes CerrarFormulario roll back the edits.
        Close()
    End Sub

    ''' <summary>
    ''' Commits the current row of the last used grid, re-evaluates without rebuilding the set panel
    ''' and refreshes the grid values, keeping the transaction open for more tests.
    ''' </summary>
    Private Sub btProbar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btProbar.Click
        If rejillaClavesActual IsNot Nothing Then
            ActualizarSituarCampo(rejillaClavesActual)
        End If

        PasoReglas(False, False)
        CargarRejillaClaves()
    End Sub

    Private Sub btRestaurar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRestaurar.Click
        ' Undoes the edits through the value transaction, then refreshes the grids and the
        ' evaluation.
        fvCuestionario.RollbackTransValor()
        CargarRejillaClaves()
        PasoReglas(False, False)
    End Sub

    ''' <summary>
    ''' Selecting another row in either grid records that grid and commits the row that was left.
    ''' </summary>
    Private Sub rejillaClavesIzq_FilaIndiceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rejillaClavesIzq.FilaIndiceChanged
        rejillaClavesActual = rejillaClavesIzq
        ActualizarSituarCampo(rejillaClavesIzq)
    End Sub

    Private Sub rejillaClavesDer_FilaIndiceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rejillaClavesDer.FilaIndiceChanged
        rejillaClavesActual = rejillaClavesDer
        ActualizarSituarCampo(rejillaClavesDer)
    End Sub

    ''' <summary>
    ''' Entering a grid commits a row left in the other grid; this is only needed when both grids
    ''' are visible, since with one grid the previous row always belongs to it.
    ''' </summary>
    Private Sub rejillaClavesIzq_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles rejillaClavesIzq.Enter
        If rejillaClavesDer.Visible Then
            rejillaClavesActual = rejillaClavesIzq
            ActualizarSituarCampo(rejillaClavesIzq)
        End If
    End Sub

    Private Sub rejillaClavesDer_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles rejillaClavesDer.Enter
        If rejillaClavesIzq.Visible Then
            rejillaClavesActual = rejillaClavesDer
            ActualizarSituarCampo(rejillaClavesDer)
        End If
    End Sub

    ''' <summary>
    ''' Stops editing of rows from another quarter before the cell enters edit mode.
    ''' </summary>
    Private Sub rejillaClavesIzq_CeldaInicioEdicionEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles rejillaClavesIzq.CeldaInicioEdicionEvent
        If Not PuedeEditarClave(rejillaClavesIzq.DataSource, e.RowIndex) Then
            e.Cancel = True
        End If
    End Sub

    Private Sub rejillaClavesDer_CeldaInicioEdicionEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles rejillaClavesDer.CeldaInicioEdicionEvent
        If Not PuedeEditarClave(rejillaClavesDer.DataSource, e.RowIndex) Then
            e.Cancel = True
        End If
    End Sub

    Private Sub rejillaClavesIzq_PintarCeldaEvent(ByVal sender As Object, ByVal e As Galvelor.GARRATRA.Controles.Rejilla.Rejilla.PintarCeldaEventArgs) Handles rejillaClavesIzq.PintarCeldaEvent
        PintarFilaNoEditable(e.Fila, e.CellStyle, e.NombreColumna)
    End Sub

    Private Sub rejillaClavesDer_PintarCeldaEvent(ByVal sender As Object, ByVal e As Galvelor.GARRATRA.Controles.Rejilla.Rejilla.PintarCeldaEventArgs) Handles rejillaClavesDer.PintarCeldaEvent
        PintarFilaNoEditable(e.Fila, e.CellStyle, e.NombreColumna)
    End Sub

    ''' <summary>
    ''' Restores the host's active-field validation saved in CargarRegla and drops the last selected
    ''' row.
    ''' </summary>
    Private Sub frmDetalleRegRel_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        rowAnt = Nothing
        netTramit.validarCampoActivo = bValidarCampoActivo
    End Sub

    Private Sub txtExplicacionCB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtExplicacionCB.TextChanged
        ' Keeps the "Explicada" or "Incumplida" status in step with the explanation text.
        ActualizarEtiquetaSituacion()
    End Sub
    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        MostrarPanelAyuda(btnAyuda.Checked)
    End Sub
    Private Sub frmDetalleRegRel_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Splits the combined height of both explanation boxes and their splitter evenly, using
        ' integer division; for example 100 + 60 + 4 gives 82 for the upper box.
        txtExplicacionCB.Height = (txtExplicacionCB.Height + txtExplicacionEmp.Height + Me.SplitterExplicacion.Height) \ 2
    End Sub

    Private Sub tbDetalleRegla_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbDetalleRegla.SelectedIndexChanged
        ' The same even split is applied when the second tab page is shown.
        If Me.tbDetalleRegla.SelectedIndex = 1 Then
            txtExplicacionCB.Height = (txtExplicacionCB.Height + txtExplicacionEmp.Height + Me.SplitterExplicacion.Height) \ 2
        End If
    End Sub

#End Region

#Region "Persistencia"
    Public Overrides Sub AplicarConfig(ByVal config As System.Xml.XmlDocument)
        Dim objXmlConfig As Persistencia.ConfiguracionXML.XMLConfig

        ' A missing configuration leaves the designer sizes; stored values are read with defaults,
        ' and a non-numeric stored value makes CInt throw.
        If config Is Nothing Then Return
        MyBase.AplicarConfig(config)
        objXmlConfig = New Persistencia.ConfiguracionXML.XMLConfig(config)
        Me.panelInferior.Height = CInt(objXmlConfig.Buscar("panelInferiorHeight", "184"))
        Me.txtFormulaConcepto.Height = CInt(objXmlConfig.Buscar("txtFormulaConcepto", "88"))
        gbSituacion.Width = CInt(objXmlConfig.Buscar("gbSituacionWidth", "152"))
        panelCalculoBotones.Width = CInt(objXmlConfig.Buscar("panelCalculoBotonesWidth", "304"))
        ' Recomputed from the restored height so MostrarPanelAyuda grows and shrinks the form by
        ' the right amount.
        iAlturaActual = txtFormulaConcepto.Height + Me.SplitInferior.Height

    End Sub
    Public Overrides Function Modificado(ByVal config As System.Xml.XmlDocument) As Boolean
        Dim objXmlConfig As Persistencia.ConfiguracionXML.XMLConfig

        objXmlConfig = New Persistencia.ConfiguracionXML.XMLConfig(config)

        ' When only administrators may save layouts, any other role reports no change.
        If configDepuracion.guardarPersistenciaSoloAdministrador Then
            If singletonPersistencia.Instancia.ObtenerRol <> Rol.administrador AndAlso singletonPersistencia.Instancia.ObtenerRol <> Rol.SuperAdministrador Then
                Return False
            End If
        End If

        ' OrElse stops at the first difference found, so later sizes are compared only while
        ' earlier ones match.
        Return MyBase.Modificado(config) OrElse _
            objXmlConfig.Modificado("panelInferiorHeight", panelInferior.Height.ToString) OrElse _
            objXmlConfig.Modificado("txtFormulaConcepto", Me.txtFormulaConcepto.Height.ToString) OrElse _
            objXmlConfig.Modificado("gbSituacionWidth", Me.gbSituacion.Width.ToString) OrElse _
            objXmlConfig.Modificado("panelCalculoBotonesWidth", Me.panelCalculoBotones.Width.ToString)
    End Function
    Public Overrides Function ObtenerConfig() As System.Xml.XmlDocument
        Dim objXmlConfig As Persistencia.ConfiguracionXML.XMLConfig
        ' The help panel is hidden first, so the stored lower panel height is the collapsed one;
        ' this also hides the panel on the form.
        MostrarPanelAyuda(False)
        objXmlConfig = New Persistencia.ConfiguracionXML.XMLConfig(MyBase.ObtenerConfig())
        objXmlConfig.Insertar("panelInferiorHeight", Me.panelInferior.Height.ToString)
        objXmlConfig.Insertar("txtFormulaConcepto", Me.txtFormulaConcepto.Height.ToString)
        objXmlConfig.Insertar("gbSituacionWidth", Me.gbSituacion.Width.ToString)
        objXmlConfig.Insertar("panelCalculoBotonesWidth", Me.panelCalculoBotones.Width.ToString)
        Return objXmlConfig.DocumentoXML
    End Function
#End Region

End Class
