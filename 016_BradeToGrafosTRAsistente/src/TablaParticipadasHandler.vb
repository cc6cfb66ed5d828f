' Shows, for the participant selected on the form, one row per company in _info.Empresas with that
' participant's direct capital and voting percentages, and writes user edits back into the
' participant's holdings. RefreshData either rebuilds every row, tagging each with its Sociedad,
' or rewrites only the changed cells when the same participant is still shown. OnCellBeginEdit
' saves the old value, and OnCellEndEdit validates the new one: on failure it restores the old
' value, otherwise it updates the model and queues a row, graph and error refresh. The shared
' _suppressGridEvents flag stops code-driven cell writes from being handled as user edits.
Imports System.Drawing
Imports System.Windows.Forms
Imports BradeTo.GrafosTR.Desposito2InfoTR
Imports BradeTo.GrafosTR.Estructuras

Public Class TablaParticipadasHandler
    Inherits TablaBaseHandler

    ''' <summary>
    ''' Document and name columns are read-only; only the two percentage columns can be edited.
    ''' </summary>
    Private ReadOnly _colDoc As New DataGridViewTextBoxColumn With {
        .HeaderText = "Documento",
        .ReadOnly = True,
        .Width = 100
    }
    Private ReadOnly _colDen As New DataGridViewTextBoxColumn With {
        .HeaderText = "Denominación",
        .ReadOnly = True,
        .Width = 200
    }
    Private ReadOnly _colDirCap As New DataGridViewTextBoxColumn With {
        .HeaderText = "% Part.Directa Capital",
        .Width = 100
    }
    Private ReadOnly _colDirVoto As New DataGridViewTextBoxColumn With {
        .HeaderText = "% Part.Directa Voto",
        .Width = 100
    }
    ''' <summary>
    ''' Values captured when editing starts in each percentage column, put back if the new value
    ''' fails validation.
    ''' </summary>
    Private _prevDirCap, _prevDirVoto As Object

    ''' <summary>
    ''' Document of the participant whose rows were last built; Nothing forces the next RefreshData
    ''' to do a full rebuild.
    ''' </summary>
    Private _lastParticipanteDocumento As String
    ''' <summary>
    ''' While True, the begin/end edit handlers return at once, so cells written by code are not
    ''' treated as user edits.
    ''' </summary>
    Private _suppressGridEvents As Boolean = False
    ''' <summary>
    ''' Fonts for the voting column, built once per base font and reused on every formatting
    ''' call.
    ''' </summary>
    Private _fontVotoBase, _fontVotoBold, _fontVotoRegular As Font

    ''' <summary>
    ''' The cache is keyed on the reference of the base font. A different Font object, even one
    ''' equal in value, disposes the old bold and regular fonts and builds new ones.
    ''' </summary>
    Private Function FuenteVoto(baseFont As Font, estilo As FontStyle) As Font
        If Not Object.ReferenceEquals(baseFont, _fontVotoBase) Then
            _fontVotoBold?.Dispose()
            _fontVotoRegular?.Dispose()
            _fontVotoBold = New Font(baseFont, FontStyle.Bold)
            _fontVotoRegular = New Font(baseFont, FontStyle.Regular)
            _fontVotoBase = baseFont
        End If
        ' Any style other than Bold gets the regular font.
        Return If(estilo = FontStyle.Bold, _fontVotoBold, _fontVotoRegular)
    End Function

    Public Sub New(form As IAsistenteContext, grid As DataGridView, info As InfoParticipacionesTR, colorEditable As Color)
        MyBase.New(form, grid, info, colorEditable)
    End Sub

    Public Overrides Sub Setup()
        MyBase.Setup()

        _grid.Columns.Clear()
        _grid.Columns.AddRange(_colDoc, _colDen, _colDirCap, _colDirVoto)
        _grid.SelectionMode = DataGridViewSelectionMode.CellSelect
        ' RefrescarVisibilidadColumnas applies this same form flag again later.
        _colDirVoto.Visible = _form.VotoDistinto
        NoPermitirOrdenar()
    End Sub

    Public Overrides Sub RefreshData()
        Dim participante = _form.ParticipanteSeleccionado()
        If participante Is Nothing Then
            ' With no participant, the grid is emptied and the last document is forgotten, so the
            ' next selection rebuilds.
            _grid.SuspendLayout()
            Try
                _grid.Rows.Clear()
            Finally
                _grid.ResumeLayout()
            End Try
            _lastParticipanteDocumento = Nothing
            Return
        End If

        ' Fast update path: update all cells, clear only if participant/dep changed
        If _lastParticipanteDocumento IsNot Nothing AndAlso _lastParticipanteDocumento = participante.Documento Then
            ' If the rows no longer match the companies (e.g. a company added or removed)
            If _grid.Rows.Count <> _info.Empresas.Count Then
                ' force rapid full rebuild for new participant
                _lastParticipanteDocumento = Nothing
                ' Recurses only once: with the document cleared, the second call takes the
                ' full-rebuild path. For example, 3 rows against 4 companies rebuilds all 4.
                RefreshData()
                Return
            End If

            _suppressGridEvents = True  ' <-- asegura que on value changed no vuelva a disparar
            _grid.SuspendLayout()
            Try
                For i As Integer = 0 To _grid.Rows.Count - 1
                    ' Rows without a Sociedad tag are skipped.
                    Dim sociedad = TryCast(_grid.Rows(i).Tag, Sociedad)
                    If sociedad Is Nothing Then Continue For
                    ' Companies are matched by Documento. A missing holding, or a missing value on
                    ' it, shows as 0.0.
                    Dim participacion = participante.Participadas.FirstOrDefault(Function(pa) pa.SociedadParticipada.Documento = sociedad.Documento)
                    Dim pctCap As Double = If(participacion IsNot Nothing AndAlso participacion.CapitalPorcentajeParticipacionDirecta.HasValue, participacion.CapitalPorcentajeParticipacionDirecta.Value, 0.0)
                    Dim pctVoto As Double = If(participacion IsNot Nothing AndAlso participacion.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.HasValue, participacion.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.Value, 0.0)

                    ' Equals on the boxed cell value compares both type and value, so a cell
                    ' already holding the Double 25.0 is left alone while any other content is
                    ' rewritten.
                    If Not Equals(_grid.Rows(i).Cells(_colDirCap.Index).Value, pctCap) Then
                        _grid.Rows(i).Cells(_colDirCap.Index).Value = pctCap
                    End If

                    ' The voting cell is only written while its column is visible.
                    If _colDirVoto.Visible AndAlso Not Equals(_grid.Rows(i).Cells(_colDirVoto.Index).Value, pctVoto) Then
                        _grid.Rows(i).Cells(_colDirVoto.Index).Value = pctVoto
                    End If

                    ' Repaints even an unchanged row, so CellFormatting can pick the voting font
                    ' again.
                    _grid.InvalidateRow(i)
                Next
            Finally
                _grid.ResumeLayout()
                _suppressGridEvents = False  ' <-- rehabilita
            End Try
            Return
        End If

        ' Full rebuild para nuevos participantes (sólo rara vez, p.ej. cambio de selección)
        _grid.SuspendLayout()
        Try
            _grid.Rows.Clear()
            ' OrderBy on a Boolean puts non-principal companies first and the principal one last.
            ' The sort is stable, so list order is kept within each group.
            For Each sociedad In _info.Empresas.OrderBy(Function(p) p.EsParticipadaPrincipal)
                Dim participacion = participante.Participadas.FirstOrDefault(Function(pa) pa.SociedadParticipada.Documento = sociedad.Documento)
                Dim pctCap As Double = If(participacion IsNot Nothing AndAlso participacion.CapitalPorcentajeParticipacionDirecta.HasValue, participacion.CapitalPorcentajeParticipacionDirecta.Value, 0.0)
                Dim pctVoto As Double = If(participacion IsNot Nothing AndAlso participacion.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.HasValue, participacion.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.Value, 0.0)
                ' Values are given in column order; the voting value is stored even when its
                ' column is hidden.
                Dim rowIdx As Integer = _grid.Rows.Add(sociedad.Documento, sociedad.Denominacion, pctCap, pctVoto)
                ' The tag is how every other method maps a row back to its company.
                _grid.Rows(rowIdx).Tag = sociedad
            Next
        Finally
            _grid.ResumeLayout()
        End Try

        ' Set only after the rows are built, so the next call for the same participant takes the
        ' in-place path.
        _lastParticipanteDocumento = participante.Documento
    End Sub

    Public Overrides Sub OnCellBeginEdit(e As DataGridViewCellCancelEventArgs)
        If e.RowIndex < 0 OrElse _suppressGridEvents Then Return
        If e.ColumnIndex = _colDirCap.Index Then
            ' The saved previous value is what OnCellEndEdit restores on a validation failure.
            _prevDirCap = _grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        ElseIf e.ColumnIndex = _colDirVoto.Index Then
            _prevDirVoto = _grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        End If
    End Sub

    Public Overrides Sub OnCellEndEdit(e As DataGridViewCellEventArgs)
        ' Header-row events and edits made by code are ignored.
        If e.RowIndex < 0 OrElse _suppressGridEvents Then Return
        Dim participante = _form.ParticipanteSeleccionado()
        If participante Is Nothing Then Return
        If e.ColumnIndex = _colDirCap.Index OrElse e.ColumnIndex = _colDirVoto.Index Then
            Dim newValue = _grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            Dim nuevoValor As Double
            Dim errMsg As String = ""
            ' On success nuevoValor holds the parsed number; on failure errMsg holds the text
            ' shown to the user.
            If Not ValidateCellValue(newValue, nuevoValor, errMsg) Then
                MessageBox.Show(errMsg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Suppressed so that restoring the saved value is not handled as a new edit.
                _suppressGridEvents = True
                Try
                    If e.ColumnIndex = _colDirCap.Index Then
                        _grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = _prevDirCap
                    Else
                        _grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = _prevDirVoto
                    End If
                Finally
                    _suppressGridEvents = False
                End Try
                Try
                    ' Deferred with BeginInvoke so the row rewrite runs after the grid has
                    ' finished ending the edit. Exceptions from queuing, for example when the grid
                    ' has no handle, are swallowed.
                    _grid.BeginInvoke(Sub() UpdateRowValues(e.RowIndex))
                Catch
                End Try
                Return
            End If
            ' Actualizar el objeto interno según tu lógica
            Dim sociedad = TryCast(_grid.Rows(e.RowIndex).Tag, Sociedad)
            ' Gets the participant's holding for this company through GetOrAddParticipada.
            Dim participacion = participante.GetOrAddParticipada(sociedad)
            If e.ColumnIndex = _colDirCap.Index Then
                ' A capital of 0 is stored as Nothing, which reads back as 0.0. The voting value
                ' is stored as given, including 0.
                If nuevoValor = 0.0 Then
                    participacion.CapitalPorcentajeParticipacionDirecta = Nothing
                Else
                    participacion.CapitalPorcentajeParticipacionDirecta = nuevoValor
                End If
            Else
                participacion.DerechoDeVotoPorcentajeParticipacionDirecta = nuevoValor
            End If
            Try
                ' After the model changes, the queued call re-reads the row from the model, then
                ' redraws the graph and the error list.
                _grid.BeginInvoke(Sub()
                                      UpdateRowValues(e.RowIndex)
                                      _form.RefrescarGrafo() ' <-- Aquí forzamos el refresco del grafo
                                      _form.RefrescarErrores()
                                  End Sub)
            Catch
            End Try
        End If
    End Sub


    Private Sub UpdateRowValues(rowIndex As Integer)
        ' Checks bounds because the call is deferred: rows may have been rebuilt or removed by the
        ' time it runs.
        If rowIndex < 0 OrElse rowIndex >= _grid.Rows.Count Then Return
        Dim participante = _form.ParticipanteSeleccionado()
        If participante Is Nothing Then Return
        Dim sociedad = TryCast(_grid.Rows(rowIndex).Tag, Sociedad)
        If sociedad Is Nothing Then Return
        Dim participacion = participante.Participadas.FirstOrDefault(Function(pa) pa.SociedadParticipada.Documento = sociedad.Documento)
        Dim pctCap As Double = If(participacion IsNot Nothing AndAlso participacion.CapitalPorcentajeParticipacionDirecta.HasValue, participacion.CapitalPorcentajeParticipacionDirecta.Value, 0.0)
        Dim pctVoto As Double = If(participacion IsNot Nothing AndAlso participacion.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.HasValue, participacion.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.Value, 0.0)
        ' Keeps these code-driven writes out of the edit handlers while the row is rewritten.
        _suppressGridEvents = True  ' <--- IMPORTANTE, EVITA BUCLE INFINITO
        _grid.SuspendLayout()
        Try
            _grid.Rows(rowIndex).Cells(_colDirCap.Index).Value = pctCap
            If _colDirVoto.Visible Then
                _grid.Rows(rowIndex).Cells(_colDirVoto.Index).Value = pctVoto
            End If
            _grid.InvalidateRow(rowIndex)
        Finally
            _grid.ResumeLayout()
            _suppressGridEvents = False  ' <--- IMPORTANTE, REHABILITA
        End Try
    End Sub

    Public Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
        MyBase.OnCellFormatting(e)
        ' Only voting-column cells get a font decision; the base class formats all the others.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso e.ColumnIndex = _colDirVoto.Index Then
            Dim participante = _form.ParticipanteSeleccionado()
            If participante Is Nothing Then Return

            Dim row = _grid.Rows(e.RowIndex)
            Dim sociedad = TryCast(row.Tag, Sociedad)
            If sociedad Is Nothing Then Return

            Dim participacion = participante.GetParticipacionDeParticipada(sociedad)
            If participacion IsNot Nothing Then
                ' A stored voting value above 0 gives bold, for example 30 gives bold, while 0 or
                ' no value gives regular.
                If participacion.DerechoDeVotoPorcentajeParticipacionDirecta.HasValue _
                   AndAlso participacion.DerechoDeVotoPorcentajeParticipacionDirecta.Value > 0 Then
                    ' The cell's current font is passed as the base, so the cached pair is reused
                    ' for as long as the grid keeps the same font object.
                    e.CellStyle.Font = FuenteVoto(e.CellStyle.Font, FontStyle.Bold)
                    Return
                End If
            End If
            e.CellStyle.Font = FuenteVoto(e.CellStyle.Font, FontStyle.Regular)
        End If
    End Sub

    Public Overrides Sub ApplyTitle(lbl As Label)
        If lbl IsNot Nothing Then
            Dim persona = _form.ParticipanteSeleccionado()
            If persona Is Nothing Then
                lbl.Text = "Empresas participadas"
            Else
                ' Names the selected participant by both its denomination and its document.
                lbl.Text = $"Empresas participadas de {persona.Denominacion} ({persona.Documento})"
            End If
        End If
    End Sub

    Public Overrides Sub RefrescarVisibilidadColumnas()
        ' Called when the form's VotoDistinto setting changes; no rows are rebuilt here.
        _colDirVoto.Visible = _form.VotoDistinto
    End Sub
End Class
