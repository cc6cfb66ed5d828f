' Wizard dialog for editing an InfoParticipacionesTR in place: it adds, edits and removes natural
' persons and companies, edits participation percentages in grids, draws the ownership graph and
' lists validation errors. Grid behaviour lives in ITablaHandler objects created lazily by
' EnsureHandlersInitialized. Each handler gets the form as IAsistenteContext, so it can call back
' RefrescarGrafo, RefrescarErrores and ParticipanteSeleccionado. After every change the same
' sequence runs: refresh the participants grid, LlenarRejillas, RefrescarGrafo, RefrescarErrores.
' Aceptar is the only path that fills ClavesTitularesReales and closes with OK.
Imports BradeTo.GrafosTR.Desposito2InfoTR
Imports BradeTo.GrafosTR.InfoTR2Img

Public Class frmAsistente
    Implements IAsistenteContext

    'handlers de rejillas
    Dim handlerParticipadas As ITablaHandler
    Dim handlerTodasCapital As ITablaHandler
    Dim handlerTodasVoto As ITablaHandler
    Dim handlerParticipantes As ITablaHandler
    Dim handlerErrores As ITablaHandler

    Private _infoTR As BradeTo.GrafosTR.Desposito2InfoTR.InfoParticipacionesTR
    Private clavesDeposito As Dictionary(Of String, String)
    Private _ejerccioDeposito As Integer
    Private clavesTR As Dictionary(Of String, String)
    Private numEmpresas As Integer = 0

    ''' <summary>
    ''' Upper limits checked before opening the add dialogs: numMaxTR against NumeroPersonasFisicas
    ''' in AltaTR, numMaxEmpresas against NumeroEmpresas in AltaEmpresa.
    ''' </summary>
    Private numMaxTR As Integer = 6
    Private numMaxEmpresas As Integer = 40
    ''' <summary>
    ''' Equals the combo index as filled by LlenarComboTipoTabla: 0 shows the companies held by the
    ''' selected participant, 1 the all-companies capital matrix, 2 the all-companies voting matrix
    ''' (offered only when _votoDistintoCapital is True).
    ''' </summary>
    Private tipoTablaSeleccionada As Integer
    ''' <summary>
    ''' Passed to every handler to mark the cells the user may edit.
    ''' </summary>
    Private colorCeldaEditable As Color = Color.LightYellow
    Private colorEmpresaDeclarada As Color = Color.CadetBlue

    ''' <summary>
    ''' When False, voting rights are treated as equal to capital: the voting table is not offered
    ''' and unchecking the box copies capital onto the voting figures.
    ''' </summary>
    Private _votoDistintoCapital As Boolean = False

    ''' <summary>
    ''' Only TablaErroresHandler receives these two colours, one for capital errors and one for
    ''' voting errors.
    ''' </summary>
    Private colorErrorCapital As Color = Color.LightYellow
    Private colorErrorVoto As Color = Color.MistyRose

    Public ReadOnly Property ColorEmpresa() As Color Implements IAsistenteContext.ColorEmpresa
        Get
            Return colorEmpresaDeclarada
        End Get
    End Property

    Public ReadOnly Property VotoDistinto() As Boolean Implements IAsistenteContext.VotoDistinto
        Get
            Return _votoDistintoCapital
        End Get
    End Property

    ''' <summary>
    ''' Assigned only in Aceptar, so it stays Nothing when the dialog is cancelled or closed any
    ''' other way.
    ''' </summary>
    Public ReadOnly Property ClavesTitularesReales As Dictionary(Of String, String)

        Get
            Return Me.clavesTR
        End Get
    End Property

    ''' <summary>
    ''' InitializeComponent must run first so the grids exist. _infoTR must be set before
    ''' EnsureHandlersInitialized, because each handler receives it when it is constructed.
    ''' </summary>
    Public Sub New(infoParticipacionesTR As InfoParticipacionesTR, ejercicio As Integer, VotoDistintoCapital As Boolean)
        InitializeComponent()
        _infoTR = infoParticipacionesTR
        _ejerccioDeposito = ejercicio
        _votoDistintoCapital = VotoDistintoCapital
        EnsureHandlersInitialized()
    End Sub
    ''' <summary>
    ''' LlenarComboTipoTabla sets SelectedIndex to 0, which raises cmbTipoTabla_SelectedIndexChanged
    ''' when the index changes and so fills the grids.
    ''' </summary>
    Private Sub frmAsistente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LlenarComboTipoTabla()

        graphControl.ToolBarIsVisible = False 'ocultar barra de herramientas
        graphControl.BuildHitTree = False
        graphControl.LayoutEditingEnabled = False 'activar para mover

        ' Setting Checked raises chkVotoDistintoCapital_CheckedChanged if the value differs from
        ' the designer default.
        chkVotoDistintoCapital.Checked = _votoDistintoCapital

        ' Safe to repeat: only handlers still missing are created.
        EnsureHandlersInitialized()

        Me.WindowState = FormWindowState.Maximized

    End Sub
    Private Sub btnAltaTR_Click(sender As Object, e As EventArgs) Handles btnAltaTR.Click
        ' Each button handler wraps its action so any exception ends as a message box instead of
        ' reaching the form.
        Try
            AltaTR()
        Catch ex As Exception
            MessageBox.Show("Error al añadir el titular real: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Both persons and companies enter the model through AddSociedad. The dialog receives _infoTR
    ''' but returns the new participant only on OK; nothing changes on Cancel.
    ''' </summary>
    Private Sub AltaTR()
        If _infoTR.NumeroPersonasFisicas >= numMaxTR Then
            MessageBox.Show(String.Format("No se pueden añadir más de {0} titulares reales.", numMaxTR), "Límite alcanzado", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim frm As New BradeTo.GrafosTR.Asistente.frmPersonaFisica(_infoTR)
        If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            _infoTR.AddSociedad(frm.Participante)

            ' Participants grid first, then the visible detail grid, then the graph and the error
            ' list. Both RefrescarGrafo and RefrescarErrores reprocess the graph.
            If handlerParticipantes IsNot Nothing Then handlerParticipantes.RefreshData()
            LlenarRejillas()
            RefrescarGrafo()
            RefrescarErrores()
        End If
    End Sub
    Private Sub btnBajaParticipante_Click(sender As Object, e As EventArgs) Handles btnBajaParticipante.Click
        Try
            BajaParticipante()
        Catch ex As Exception
            MessageBox.Show("Error al eliminar el participante: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Requires exactly one selected row. Only a company that takes part in some participation asks
    ''' for confirmation; persons and uninvolved companies are removed at once.
    ''' </summary>
    Private Sub BajaParticipante()
        If tablaParticipantes.SelectedRows.Count = 0 Then
            MessageBox.Show("Selecciona un participante para eliminar.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If tablaParticipantes.SelectedRows.Count > 1 Then
            MessageBox.Show("Sólo se puede eliminar un participante a la vez.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Nothing when the selected row is not bound to a Sociedad.
        Dim participanteSel = ParticipanteSeleccionado()
        If participanteSel Is Nothing Then Exit Sub

        If Not participanteSel.EsPersonaFisica AndAlso _infoTR.IntervieneEnParticipacion(participanteSel) Then
            If MessageBox.Show("Esta empresa es participada por un titular real u otra empresa, si la elimina se eliminará de las lista de empresas participadas. ¿Está seguro de que quiere eliminarla?", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> DialogResult.Yes Then
                Exit Sub
            End If
        End If

        _infoTR.RemoveSociedad(participanteSel)

        If handlerParticipantes IsNot Nothing Then handlerParticipantes.RefreshData()
        LlenarRejillas()
        RefrescarGrafo()
        RefrescarErrores()
    End Sub
    Private Sub btnModParticipante_Click(sender As Object, e As EventArgs) Handles btnModParticipante.Click
        Try
            ModificarParticipante()
        Catch ex As Exception
            MessageBox.Show("Error al modificar el participante: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same one-row rule as BajaParticipante, then dispatch by EsPersonaFisica. The declaring
    ''' company is kept out here only because OnParticipantSelectedChanged disables the button.
    ''' </summary>
    Private Sub ModificarParticipante()
        If tablaParticipantes.SelectedRows.Count = 0 Then
            MessageBox.Show("Selecciona un participante para modificar.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If tablaParticipantes.SelectedRows.Count > 1 Then
            MessageBox.Show("Sólo se puede modificar un participante a la vez.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim participanteSel = ParticipanteSeleccionado()
        If participanteSel Is Nothing Then Exit Sub

        If participanteSel.EsPersonaFisica Then
            ModificarTR(participanteSel)
        Else
            ModificarEmp(participanteSel)
        End If

    End Sub
    ''' <summary>
    ''' Edits in place: each field from the dialog's copy is written onto the existing instance p,
    ''' so other objects that reference p see the new data. Strings are trimmed; the birth date is
    ''' copied as is.
    ''' </summary>
    Private Sub ModificarTR(p As Estructuras.Sociedad)
        Dim doc = p.Documento
        Dim frm As New BradeTo.GrafosTR.Asistente.frmPersonaFisica(_infoTR, p)

        If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            p.Denominacion = frm.Participante.Denominacion.Trim()
            p.PaisExpedicion = frm.Participante.PaisExpedicion.Trim()
            p.TipoDocumento = frm.Participante.TipoDocumento.Trim()
            p.Documento = frm.Participante.Documento.Trim()
            p.FechaNacimiento = frm.Participante.FechaNacimiento
            p.Nacionalidad = frm.Participante.Nacionalidad.Trim()
            p.Residencia = frm.Participante.Residencia.Trim()

            If handlerParticipantes IsNot Nothing Then handlerParticipantes.RefreshData()
            LlenarRejillas()
            RefrescarGrafo()
            RefrescarErrores()
        End If
    End Sub

    ''' <summary>
    ''' Same in-place copy as ModificarTR, but for company fields: DomicilioSocial and
    ''' DatosRegistralesLEI instead of birth date and residence.
    ''' </summary>
    Private Sub ModificarEmp(p As Estructuras.Sociedad)
        Dim doc = p.Documento
        Dim frm As New BradeTo.GrafosTR.Asistente.frmEmpresa(_infoTR, p)

        If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            p.Denominacion = frm.Empresa.Denominacion.Trim()
            p.PaisExpedicion = frm.Empresa.PaisExpedicion.Trim()
            p.TipoDocumento = frm.Empresa.TipoDocumento.Trim()
            p.Documento = frm.Empresa.Documento.Trim()
            p.Nacionalidad = frm.Empresa.Nacionalidad.Trim()
            p.DomicilioSocial = frm.Empresa.DomicilioSocial.Trim()
            p.DatosRegistralesLEI = frm.Empresa.DatosRegistralesLEI.Trim()

            If handlerParticipantes IsNot Nothing Then handlerParticipantes.RefreshData()
            LlenarRejillas()
            RefrescarGrafo()
            RefrescarErrores()
        End If
    End Sub

    ''' <summary>
    ''' With an errors handler present, the work is delegated and the method returns. The code below
    ''' runs only when handlerErrores is Nothing.
    ''' </summary>
    Public Sub RefrescarErrores() Implements IAsistenteContext.RefrescarErrores
        If handlerErrores IsNot Nothing Then
            handlerErrores.RefreshData()
            Exit Sub
        End If
        ' The graph is reprocessed before incidents are read, as Aceptar also does.
        _infoTR.ProcesaGrafo()
        tablaErrores.Rows.Clear()

        ' Llenar con las incidencias que no sean avisos.
        Dim incid = _infoTR.DameIncidencias(
            Function(e) e.Tipo = Estructuras.IncidenciaInfoParticipaciones.TipoIncidencia.ErrorValidacionSoftware OrElse
             e.Tipo = Estructuras.IncidenciaInfoParticipaciones.TipoIncidencia.ErrorValidacion)
        ' Only the two error types pass the filter, so warnings never reach this list; one row per
        ' description.
        For Each incidencia In incid
            tablaErrores.Rows.Add(incidencia.Descripcion)
        Next
    End Sub
    ''' <summary>
    ''' Exposed through IAsistenteContext so handlers can redraw after an edit. Processing first
    ''' means GraphGen builds from freshly processed data; assigning Graph replaces the whole
    ''' drawing.
    ''' </summary>
    Public Sub RefrescarGrafo() Implements IAsistenteContext.RefrescarGrafo
        _infoTR.ProcesaGrafo()
        Dim grafico = GraphGen.GetGraph(_infoTR)
        graphControl.Graph = grafico
    End Sub
    ''' <summary>
    ''' Runs once from the Shown handler. It only ever sets the two flags to True and never clears
    ''' them. Aceptar reads them to skip listing a mismatch the user already entered correctly.
    ''' </summary>
    Private Sub CompararParticipacionesIntroducidasCalculadas()
        ' Recorre las personas físicas y marca las que tienen el porcentaje indirecto introducido igual al calculado
        For Each personaFisica In _infoTR.PersonasFisicas
            Dim valorIntroducido = personaFisica.PorcentajeParticipacionIndirectaCapital(_infoTR.ParticipadaPrincipal)
            ' First throws if the person has no entry among the principal company's participants;
            ' frmAsistente_Shown has no Try around this call.
            Dim valorCalculado = _infoTR.ParticipadaPrincipal.Participantes.First(Function(x) x.SociedadParticipante Is personaFisica).CapitalPorcentajeParticipacionIndirectaCalculado
            valorCalculado = If(valorCalculado, 0.0) ' Trata los valores nulos como si fueran 0.
            ' Exact comparison with no rounding, unlike Aceptar. Entered 33.33 against calculated
            ' 33.3333 leaves the flag False.
            If valorIntroducido.Equals(valorCalculado) Then
                personaFisica.ParticipacionIndirectaCapitalIntroducidaIgualCalculada = True
            End If

            valorIntroducido = personaFisica.PorcentajeParticipacionIndirectaVoto(_infoTR.ParticipadaPrincipal)
            valorCalculado = _infoTR.ParticipadaPrincipal.Participantes.First(Function(x) x.SociedadParticipante Is personaFisica).DerechoDeVotoPorcentajeParticipacionIndirectaCalculado
            valorCalculado = If(valorCalculado, 0.0)
            ' The voting check compares the unwrapped values; a calculated Nothing was mapped to 0
            ' on the line above.
            If valorIntroducido.Value.Equals(valorCalculado.Value) Then
                personaFisica.ParticipacionIndirectaVotoIntroducidaIgualCalculada = True
            End If
        Next
    End Sub
    Private Sub tablaTodas_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles tablaTodas.CellBeginEdit
    End Sub

    ''' <summary>
    ''' Both matrix handlers edit the same grid, so the current table type picks one. At type 0 the
    ''' grid is hidden and edits are ignored.
    ''' </summary>
    Private Sub tablaTodas_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles tablaTodas.CellEndEdit
        EnsureHandlersInitialized()
        If tipoTablaSeleccionada = 1 Then
            If handlerTodasCapital IsNot Nothing Then handlerTodasCapital.OnCellEndEdit(e)
        ElseIf tipoTablaSeleccionada = 2 Then
            If handlerTodasVoto IsNot Nothing Then handlerTodasVoto.OnCellEndEdit(e)
        End If
    End Sub
    Private Sub btnAltaEmp_Click_1(sender As Object, e As EventArgs) Handles btnAltaEmp.Click
        Try
            AltaEmpresa()
        Catch ex As Exception
            MessageBox.Show("Error al añadir la empresa: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as AltaTR, with the company limit and frmEmpresa.
    ''' </summary>
    Private Sub AltaEmpresa()
        If _infoTR.NumeroEmpresas >= numMaxEmpresas Then
            MessageBox.Show(String.Format("No se pueden añadir más de {0} empresas.", numMaxEmpresas), "Límite alcanzado", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If


        Dim frm As New BradeTo.GrafosTR.Asistente.frmEmpresa(_infoTR)
        If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            _infoTR.AddSociedad(frm.Empresa)

            If handlerParticipantes IsNot Nothing Then handlerParticipantes.RefreshData()
            LlenarRejillas()
            RefrescarGrafo()
            RefrescarErrores()
        End If
    End Sub
    ''' <summary>
    ''' Exits without refreshing when nothing is selected, so the grid keeps its last contents. The
    ''' handler is refreshed without arguments and has the form as context.
    ''' </summary>
    Private Sub LlenarRejillaParticipadasSeleccionadas()
        EnsureHandlersInitialized()
        Dim participanteSel = ParticipanteSeleccionado()
        If participanteSel Is Nothing Then Exit Sub
        If handlerParticipadas IsNot Nothing Then
            handlerParticipadas.ApplyTitle(lblTituloRejillaParticipadas)
            handlerParticipadas.RefreshData()
        End If
    End Sub
    Private Sub tablaParticipadas_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles tablaParticipadas.CellEndEdit
        EnsureHandlersInitialized()
        If handlerParticipadas IsNot Nothing Then handlerParticipadas.OnCellEndEdit(e)
    End Sub
    ''' <summary>
    ''' Reads only the first selected row. Returns Nothing for no selection or for a row not bound
    ''' to a Sociedad; handlers call it through IAsistenteContext.
    ''' </summary>
    Public Function ParticipanteSeleccionado() As Estructuras.Sociedad Implements IAsistenteContext.ParticipanteSeleccionado
        If tablaParticipantes.SelectedRows.Count = 0 Then Return Nothing
        Return TryCast(tablaParticipantes.SelectedRows(0).DataBoundItem, Estructuras.Sociedad)
    End Function
    ''' <summary>
    ''' Subscribed once in EnsureHandlersInitialized to the participants handler's selection event.
    ''' The declaring company can be neither removed nor modified, so both buttons are disabled for
    ''' it.
    ''' </summary>
    Private Sub OnParticipantSelectedChanged(ByVal participanteSel As Estructuras.Sociedad)
        If participanteSel Is Nothing Then
            btnBajaParticipante.Enabled = False
            btnModParticipante.Enabled = False
            Exit Sub
        End If

        If participanteSel.EsParticipadaPrincipal Then
            btnBajaParticipante.Enabled = False
            btnModParticipante.Enabled = False
        Else
            btnBajaParticipante.Enabled = True
            btnModParticipante.Enabled = True
        End If
        ' Refreshes the participadas grid even while the matrix view is showing.
        LlenarRejillaParticipadasSeleccionadas()

    End Sub
    ''' <summary>
    ''' Builds a matrix with one column per company and one row per participant (persons and
    ''' companies). Each cell holds the direct capital or voting percentage of the row's holder in
    ''' the column's company, 0 when there is no participation.
    ''' </summary>
    Private Sub LlenarRejillaTodas(ByVal esCapital As Boolean)

        ' La esCapital se usa para mostrar participaciones totales
        ' sino se usa para mostrar participaciones totales por derechos de voto
        If esCapital Then
            lblTituloRejillaTodas.Text = "Participaciones en el capital"
        Else
            lblTituloRejillaTodas.Text = "Participaciones por derecho de voto"
        End If

        tablaTodas.Columns.Clear()
        tablaTodas.Rows.Clear()
        'Columnas
        For Each dep In _infoTR.Empresas.OrderBy(Function(p) p.EsParticipadaPrincipal)
            Dim column = New DataGridViewTextBoxColumn
            column.Name = dep.Documento
            column.HeaderText = dep.Documento & " -" & dep.Denominacion
            column.Tag = dep
            'Pone color a cabecera de la empresa declarada
            If dep.EsParticipadaPrincipal Then
                column.HeaderCell.Style.BackColor = colorEmpresaDeclarada
            End If
            tablaTodas.Columns.Add(column)
        Next

        'llenar las filas
        'para todas las empresas
        For Each sociedad In _infoTR.Sociedades.OrderBy(Function(p) Not p.EsPersonaFisica).ThenBy(Function(p) p.EsParticipadaPrincipal).ToList
            Dim numFila = tablaTodas.Rows.Add()
            tablaTodas.Rows(numFila).HeaderCell.Value = sociedad.Documento & " -" & sociedad.Denominacion
            tablaTodas.Rows(numFila).Tag = sociedad
            If sociedad.EsParticipadaPrincipal Then
                tablaTodas.Rows(numFila).HeaderCell.Style.BackColor = colorEmpresaDeclarada
            End If
            'pone los valores de participación en las empresas
            For index = 0 To _infoTR.Empresas.Count - 1 Step 1
                ' The column index lines up with _infoTR.Empresas.Count because the columns were
                ' created from that same collection; the company is recovered from the column Tag.
                Dim empresa = DirectCast(tablaTodas.Columns(index).Tag, Estructuras.Sociedad)
                'Cargar participaciones
                Dim participacion = sociedad.Participadas.FirstOrDefault(Function(p) p.SociedadParticipada.Documento = empresa.Documento)

                Dim Participacionvalor As Double
                If esCapital Then
                    ' GetValueOrDefault turns a missing percentage into 0.
                    Participacionvalor = If(participacion IsNot Nothing, participacion.CapitalPorcentajeParticipacionDirecta.GetValueOrDefault, 0)
                Else
                    Participacionvalor = If(participacion IsNot Nothing, participacion.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.GetValueOrDefault, 0)
                End If
                tablaTodas.Rows(numFila).Cells(index).Value = Participacionvalor
            Next
        Next

        ' Called on the capital handler in both modes; both handlers wrap the same tablaTodas.
        handlerTodasCapital.NoPermitirOrdenar()
        tablaTodas.AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)
    End Sub

    Private Sub tablaParticipadas_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles tablaParticipadas.CellBeginEdit
        EnsureHandlersInitialized()
        If handlerParticipadas IsNot Nothing Then handlerParticipadas.OnCellBeginEdit(e)
    End Sub
    ''' <summary>
    ''' RowIndex is -1 for the header row, which is ignored. Double-click itself rejects the
    ''' declaring company, unlike the Modify button path, and has no Try around the edit.
    ''' </summary>
    Private Sub tablaParticipantes_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles tablaParticipantes.CellDoubleClick
        If e.RowIndex >= 0 Then
            Dim sociedad = TryCast(tablaParticipantes.Rows(e.RowIndex).DataBoundItem, Estructuras.Sociedad)
            If sociedad IsNot Nothing Then
                If sociedad.EsPersonaFisica Then
                    ModificarTR(sociedad)
                ElseIf Not sociedad.EsParticipadaPrincipal Then
                    ModificarEmp(sociedad)
                Else
                    MessageBox.Show("No se puede modificar la empresa declarante.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
    End Sub
    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        Try
            Aceptar()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Closes only after these steps: reprocess, block on errors, confirm holdings at or below 25%,
    ''' overwrite declared indirect percentages with the rounded calculated ones, then collect the
    ''' keys.
    ''' </summary>
    Private Sub Aceptar()

        _infoTR.ProcesaGrafo()

        ' Any software-validation incidence or any validation error blocks closing; other
        ' incidence types do not.
        If _infoTR.DameIncidencias(Estructuras.IncidenciaInfoParticipaciones.TipoIncidencia.ErrorValidacionSoftware).Any() OrElse
            _infoTR.DameErrores(Estructuras.IncidenciaInfoParticipaciones.TipoIncidencia.ErrorValidacion).Any() Then
            MessageBox.Show("Debe solucionar todos los errores antes de cerrar el asistente", "Errores Validación", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Validación de querer volcar o no en el cuestionario las participaciones por un valor inferior o igual al 25%
        Dim valores25 As New List(Of String)
        ' Only persons holding a direct participation in the declaring company are checked. The
        ' bound is inclusive: 25 is listed, 25.01 is not. The default answer is No.
        For Each personaFisica In _infoTR.PersonasFisicas
            Dim participacionPrincipal = personaFisica.Participadas.FirstOrDefault(Function(p) p.SociedadParticipada.EsParticipadaPrincipal)
            If participacionPrincipal Is Nothing Then Continue For
            'Verifica si alguna de las participaciones directas es inferior o igual al 25%
            If participacionPrincipal.TieneParticipacionCapital AndAlso participacionPrincipal.CapitalTotalPorcentajeParticipacionDirecta <= 25 Then
                valores25.Add(String.Format("{0}: Participación total en el capital <= 25%", personaFisica.Documento))
            End If
            If participacionPrincipal.TieneParticipacionVoto AndAlso participacionPrincipal.DerechoDeVotoTotalPorcentajeParticipacionDirecta <= 25 Then
                valores25.Add(String.Format("{0}: Participación total por derechos de voto <=25%", personaFisica.Documento))
            End If
        Next
        If valores25.Count > 0 Then
            Dim respuesta = MessageBox.Show("Los siguientes titulares reales tienen una participación inferior o igual al 25% en la empresa declarante:" & vbNewLine &
                          String.Join(vbNewLine, valores25) & vbNewLine & "Sus datos no se volcarán en el cuestionario" & vbNewLine & "¿Desea continuar?",
                          "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            If respuesta = DialogResult.No Then
                Exit Sub
            End If
        End If

        'Ajuste de errores en participaciones indirectas por distinto tratamiento de decimales.
        valores25.Clear()
        ' valores25 is reused here to collect mismatch messages. Declared Nothing counts as 0, and
        ' the calculated value is rounded to 2 decimals. Declared 33.33 with calculated 33.3333
        ' rounds equal, so nothing changes. Declared 33.3 is overwritten with 33.33.
        For Each personaFisica In _infoTR.PersonasFisicas
            Dim proveedorTR = personaFisica.Participadas.FirstOrDefault(Function(p) p.SociedadParticipada.EsParticipadaPrincipal)
            If proveedorTR Is Nothing Then Continue For

            Dim valoresIntroducidosCapital As Double? = If(proveedorTR IsNot Nothing AndAlso proveedorTR.CapitalPorcentajeParticipacionIndirectaDeclarado.HasValue,
                proveedorTR.CapitalPorcentajeParticipacionIndirectaDeclarado,
                0.0)
            Dim valorCalculadoCapital = _infoTR.ParticipadaPrincipal.Participantes.First(Function(x) x.SociedadParticipante Is personaFisica).CapitalPorcentajeParticipacionIndirectaCalculado
            valorCalculadoCapital = If(valorCalculadoCapital, 0.0)
            valorCalculadoCapital = Math.Round(valorCalculadoCapital.Value, 2)
            If valoresIntroducidosCapital.Value <> valorCalculadoCapital.Value Then
                'El valor del proveedor contiene un error en tratamiento de decimales
                If Not (personaFisica.ParticipacionIndirectaCapitalIntroducidaIgualCalculada) Then 'Si se ha validado ya no se marca.
                    valores25.Add(String.Format("{0}: La participación indirecta en capital introducida ({1}) no coincide con la calculada ({2}).", personaFisica.Documento, valoresIntroducidosCapital, valorCalculadoCapital))
                End If
                proveedorTR.CapitalPorcentajeParticipacionIndirectaDeclarado = valorCalculadoCapital
            End If

            Dim valoresIntroducidosVoto As Double? = If(proveedorTR IsNot Nothing AndAlso proveedorTR.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado.HasValue,
                proveedorTR.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado,
                0.0)
            Dim valorCalculadoVoto = _infoTR.ParticipadaPrincipal.Participantes.First(Function(x) x.SociedadParticipante Is personaFisica).DerechoDeVotoPorcentajeParticipacionIndirectaCalculado
            valorCalculadoVoto = If(valorCalculadoVoto, 0.0)
            valorCalculadoVoto = Math.Round(valorCalculadoVoto.Value, 2)
            If valoresIntroducidosVoto.Value <> valorCalculadoVoto.Value Then
                'El valor del proveedor contiene un error en tratamiento de decimales
                If (Not proveedorTR.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado Is Nothing) AndAlso
                Not (personaFisica.ParticipacionIndirectaVotoIntroducidaIgualCalculada) Then 'Si se ha validado ya no se marca.
                    valores25.Add(String.Format("{0}: La participación indirecta por derechos de voto introducida ({1}) no coincide con la calculada ({2}).", personaFisica.Documento, valoresIntroducidosVoto, valorCalculadoVoto))
                End If
                proveedorTR.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado = valorCalculadoVoto
            End If

        Next

        ' Informational only; closing continues whatever the user clicks.
        If valores25.Count > 0 Then
            MessageBox.Show("Se han ajustado las participaciones indirectas de las personas físicas a los valores calculados. Los siguientes valores no coincidían:" & vbNewLine &
                            String.Join(vbNewLine, valores25), "Ajuste de participaciones indirectas", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' Keys are taken only after every check passed and the adjusted declared values were
        ' written into the model.
        clavesTR = _infoTR.ObtenerClaves()

        ' Callers see OK and can then read ClavesTitularesReales.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Leaves clavesTR unassigned; edits already applied to _infoTR are not undone here.
    ''' </summary>
    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmbTipoTabla_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoTabla.SelectedIndexChanged
        ' Items.Clear in LlenarComboTipoTabla briefly leaves the index at -1; that is mapped to 0.
        tipoTablaSeleccionada = If(cmbTipoTabla.SelectedIndex >= 0, cmbTipoTabla.SelectedIndex, 0)

        MostrarOcultarRejillas()
        LlenarRejillas()
    End Sub

    ''' <summary>
    ''' Types 1 and 2 share one panel because both show tablaTodas. LlenarRejillas applies the same
    ''' visibility again.
    ''' </summary>
    Private Sub MostrarOcultarRejillas()
        If tipoTablaSeleccionada = 0 Then
            pnlTablaParticipadas.Visible = True
            pnlTablaTodas.Visible = False
        Else
            pnlTablaParticipadas.Visible = False
            pnlTablaTodas.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Refreshes only the view matching tipoTablaSeleccionada, then the error list.
    ''' </summary>
    Private Sub LlenarRejillas()
        EnsureHandlersInitialized()
        If tipoTablaSeleccionada = 0 Then
            pnlTablaParticipadas.Visible = True
            pnlTablaTodas.Visible = False
            LlenarRejillaParticipadasSeleccionadas()
        ElseIf tipoTablaSeleccionada = 1 Then
            pnlTablaParticipadas.Visible = False
            pnlTablaTodas.Visible = True
            If handlerTodasCapital IsNot Nothing Then
                handlerTodasCapital.ApplyTitle(lblTituloRejillaTodas)
                handlerTodasCapital.RefreshData()
            End If
        ElseIf tipoTablaSeleccionada = 2 Then
            pnlTablaParticipadas.Visible = False
            pnlTablaTodas.Visible = True
            If handlerTodasVoto IsNot Nothing Then
                handlerTodasVoto.ApplyTitle(lblTituloRejillaTodas)
                handlerTodasVoto.RefreshData()
            End If
        End If
        ' Repeated after every refill because new DataGridViewTextBoxColumn columns default to
        ' automatic sorting.
        NoPermitirOrdenarTabla(tablaTodas)
        ' Mostrar errores asociados en la rejilla de errores
        If handlerErrores IsNot Nothing Then handlerErrores.RefreshData()
    End Sub

    Private Sub tablaParticipadas_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles tablaParticipadas.CellFormatting
        EnsureHandlersInitialized()
        If handlerParticipadas IsNot Nothing Then handlerParticipadas.OnCellFormatting(e)
    End Sub

    ''' <summary>
    ''' Routed like tablaTodas_CellEndEdit so that the active handler formats the shared grid.
    ''' </summary>
    Private Sub tablaTodas_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles tablaTodas.CellFormatting
        EnsureHandlersInitialized()
        If tipoTablaSeleccionada = 1 Then
            If handlerTodasCapital IsNot Nothing Then handlerTodasCapital.OnCellFormatting(e)
        ElseIf tipoTablaSeleccionada = 2 Then
            If handlerTodasVoto IsNot Nothing Then handlerTodasVoto.OnCellFormatting(e)
        End If
    End Sub
    ''' <summary>
    ''' Initial population once the form is visible. The comparison runs last because it reads
    ''' calculated percentages, which exist only after RefrescarGrafo and RefrescarErrores have
    ''' called ProcesaGrafo.
    ''' </summary>
    Private Sub frmAsistente_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        EnsureHandlersInitialized()
        If handlerParticipantes IsNot Nothing Then handlerParticipantes.RefreshData()
        LlenarRejillas()
        RefrescarGrafo()
        RefrescarErrores()
        CompararParticipacionesIntroducidasCalculadas()
    End Sub
    ''' <summary>
    ''' Also blocks dragging columns into a new order.
    ''' </summary>
    Private Sub NoPermitirOrdenarTabla(dv As DataGridView)
        For Each column As DataGridViewColumn In dv.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        dv.AllowUserToOrderColumns = False
    End Sub

    ''' <summary>
    ''' Repainted on every row paint, so the declaring company's header colour survives data
    ''' refreshes.
    ''' </summary>
    Private Sub tablaParticipantes_RowPrePaint(sender As Object, e As DataGridViewRowPrePaintEventArgs) Handles tablaParticipantes.RowPrePaint
        Dim row = Me.tablaParticipantes.Rows(e.RowIndex)
        Dim sociedad = TryCast(row.DataBoundItem, Estructuras.Sociedad)
        If sociedad IsNot Nothing AndAlso sociedad.EsParticipadaPrincipal Then
            row.HeaderCell.Style.BackColor = colorEmpresaDeclarada
        End If
    End Sub
    Private Sub tablaParticipadas_RowPrePaint(sender As Object, e As DataGridViewRowPrePaintEventArgs) Handles tablaParticipadas.RowPrePaint
        Dim row = Me.tablaParticipadas.Rows(e.RowIndex)
        ' This grid's rows carry their Sociedad in Tag rather than DataBoundItem; rows without one
        ' keep the default colour.
        Dim sociedad = TryCast(row.Tag, Estructuras.Sociedad)
        If sociedad IsNot Nothing AndAlso sociedad.EsParticipadaPrincipal Then
            row.HeaderCell.Style.BackColor = colorEmpresaDeclarada
        End If
    End Sub

    ''' <summary>
    ''' Only unchecking asks for confirmation, because it discards voting data. Checking just
    ''' enables the separate voting view.
    ''' </summary>
    Private Sub chkVotoDistintoCapital_CheckedChanged(sender As Object, e As EventArgs) Handles chkVotoDistintoCapital.CheckedChanged
        If Not chkVotoDistintoCapital.Checked Then
            Dim resultado = MessageBox.Show("¿Está seguro de que desea eliminar la distinción entre capital y derecho de voto? Se perderán los datos de voto.", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If resultado = DialogResult.No Then
                ' Restablecer el estado del checkbox sin disparar el evento CheckedChanged
                Dim currentState = chkVotoDistintoCapital.Checked
                RemoveHandler chkVotoDistintoCapital.CheckedChanged, AddressOf chkVotoDistintoCapital_CheckedChanged
                chkVotoDistintoCapital.Checked = Not currentState
                AddHandler chkVotoDistintoCapital.CheckedChanged, AddressOf chkVotoDistintoCapital_CheckedChanged
                Exit Sub
            End If
        End If

        _votoDistintoCapital = Me.chkVotoDistintoCapital.Checked
        EnsureHandlersInitialized()
        If handlerParticipadas IsNot Nothing Then
            ' Column visibility depends on VotoDistinto, which the handler reads from this form.
            handlerParticipadas.RefrescarVisibilidadColumnas()
            handlerParticipadas.RefreshData()
        End If

        If Not _votoDistintoCapital Then
            ' IgualarCapitalYDerechoDeVotoDirecto copies direct capital onto voting, then the
            ' grids, graph and errors are redrawn.
            ResetearParticipacionesVoto()
        End If
        ' Rebuilding the combo adds or removes the voting item and resets the selection to 0, so a
        ' stale type 2 cannot stay selected.
        LlenarComboTipoTabla()

    End Sub

    Private Sub ResetearParticipacionesVoto()
        _infoTR.IgualarCapitalYDerechoDeVotoDirecto()
        LlenarRejillas()
        RefrescarGrafo()
        RefrescarErrores()
    End Sub

    ''' <summary>
    ''' The order of Items.Add defines the tipoTablaSeleccionada values; DropDownList keeps the user
    ''' from typing free text.
    ''' </summary>
    Private Sub LlenarComboTipoTabla()
        cmbTipoTabla.Items.Clear()


        cmbTipoTabla.Items.Add("Empresas de la participante")
        cmbTipoTabla.Items.Add("Todas las empresas participación capital")
        If _votoDistintoCapital Then
            cmbTipoTabla.Items.Add("Todas las empresas participación voto")
        End If

        cmbTipoTabla.SelectedIndex = 0
        cmbTipoTabla.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub
    ''' <summary>
    ''' Derives the separate-voting flag from the data; a Nothing info yields False.
    ''' </summary>
    Public Sub New(infoParticipacionesTR As InfoParticipacionesTR, ejercicio As Integer)
        Me.New(infoParticipacionesTR, ejercicio, infoParticipacionesTR IsNot Nothing AndAlso infoParticipacionesTR.HayParticipacionesDerechoDeVoto)
    End Sub
    ''' <summary>
    ''' Idempotent lazy creation: each handler is built and Setup once, when its grid exists. The
    ''' capital and voting handlers differ only in the final True/False argument.
    ''' </summary>
    Private Sub EnsureHandlersInitialized()
        If handlerParticipadas Is Nothing AndAlso tablaParticipadas IsNot Nothing Then
            handlerParticipadas = New TablaParticipadasHandler(Me, tablaParticipadas, _infoTR, colorCeldaEditable)
            handlerParticipadas.Setup()
        End If
        If handlerTodasCapital Is Nothing AndAlso tablaTodas IsNot Nothing Then
            handlerTodasCapital = New TablaTodasHandler(Me, tablaTodas, _infoTR, colorCeldaEditable, True)
            handlerTodasCapital.Setup()
        End If
        If handlerTodasVoto Is Nothing AndAlso tablaTodas IsNot Nothing Then
            handlerTodasVoto = New TablaTodasHandler(Me, tablaTodas, _infoTR, colorCeldaEditable, False)
            handlerTodasVoto.Setup()
        End If
        If handlerParticipantes Is Nothing AndAlso tablaParticipantes IsNot Nothing Then
            handlerParticipantes = New TablaParticipantesHandler(Me, tablaParticipantes, _infoTR, colorCeldaEditable)
            handlerParticipantes.Setup()
            ' The event is reached through the concrete TablaParticipantesHandler type. It is
            ' subscribed only once because creation is guarded by the Nothing check.
            AddHandler DirectCast(handlerParticipantes, TablaParticipantesHandler).SelectedParticipantChanged, AddressOf OnParticipantSelectedChanged
        End If
        If handlerErrores Is Nothing AndAlso tablaErrores IsNot Nothing Then
            handlerErrores = New TablaErroresHandler(Me, tablaErrores, _infoTR, colorCeldaEditable, colorErrorCapital, colorErrorVoto)
            handlerErrores.Setup()
        End If
    End Sub
End Class
