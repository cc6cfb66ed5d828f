Imports System.Drawing
Imports System.Windows.Forms
Imports BradeTo.GrafosTR.Desposito2InfoTR
Imports BradeTo.GrafosTR.Estructuras

Public Class TablaParticipantesHandler
    Inherits TablaBaseHandler

    Private ReadOnly _binding As BindingSource
    Private ReadOnly _colTipo As New DataGridViewTextBoxColumn With {
        .HeaderText = "Tipo",
        .DataPropertyName = "TipoParticipante",
        .Name = "Tipo",
        .Width = 100
    }
    Private ReadOnly _colDoc As New DataGridViewTextBoxColumn With {
        .HeaderText = "Documento",
        .DataPropertyName = "Documento",
        .Name = "Documento",
        .Width = 100
    }
    Private ReadOnly _colDen As New DataGridViewTextBoxColumn With {
        .HeaderText = "Denominación",
        .DataPropertyName = "Denominacion",
        .Name = "Denominacion",
        .Width = 200
    }

    Public Sub New(form As IAsistenteContext, grid As DataGridView, info As InfoParticipacionesTR, colorEditable As Color)
        MyBase.New(form, grid, info, colorEditable)
        ' The source knows its item type before the grid is bound to it, so the columns find their
        ' properties (Mono's grid looks them up only when it is bound).
        _binding = New BindingSource() With {.DataSource = GetType(Sociedad)}
    End Sub

    Public Overrides Sub Setup()
        MyBase.Setup()

        _grid.AutoGenerateColumns = False
        _grid.Columns.Clear()
        _grid.Columns.AddRange(_colTipo, _colDoc, _colDen)
        _grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        _grid.AllowUserToAddRows = False
        _grid.AllowUserToDeleteRows = False
        _grid.ReadOnly = True
        _grid.MultiSelect = False
        _grid.DataSource = _binding
        ' Removing the handler before adding it keeps a single subscription when Setup runs
        ' more than once.
        RemoveHandler _grid.SelectionChanged, AddressOf OnGridSelectionChanged
        AddHandler _grid.SelectionChanged, AddressOf OnGridSelectionChanged
        NoPermitirOrdenar()
    End Sub

    Public Overrides Sub RefreshData()
        If _info IsNot Nothing Then
            ' Natural persons come first, since Not True is False and sorts first, then
            ' companies. Within each group the main company goes last.
            Dim orderedList = _info.Sociedades.OrderBy(Function(p) Not p.EsPersonaFisica).ThenBy(Function(p) p.EsParticipadaPrincipal).ToList()
            If _binding Is Nothing Then
                _grid.SuspendLayout()
                Try
                    _grid.Rows.Clear()
                    For Each sociedad In orderedList
                        Dim idx As Integer = _grid.Rows.Add()
                        _grid.Rows(idx).Tag = sociedad
                        _grid.Rows(idx).HeaderCell.Value = sociedad.Documento & " -" & sociedad.Denominacion
                    Next
                Finally
                    _grid.ResumeLayout()
                End Try
            Else
                ' Each refresh assigns a freshly built list, so the rows follow the current
                ' Sociedades.
                _binding.DataSource = orderedList
            End If
        End If
    End Sub

    Public Sub Rebind()
        RefreshData()
    End Sub

    Public Overrides Sub OnCellBeginEdit(e As DataGridViewCellCancelEventArgs)
        ' No-op: _grid es de solo lectura
    End Sub

    Public Overrides Sub OnCellEndEdit(e As DataGridViewCellEventArgs)
        ' No-op: _grid es de solo lectura
    End Sub

    Public Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
        MyBase.OnCellFormatting(e)

        If e.RowIndex >= 0 Then
            Dim sociedad = TryCast(_grid.Rows(e.RowIndex).DataBoundItem, Sociedad)
            If sociedad IsNot Nothing AndAlso sociedad.EsParticipadaPrincipal Then
                ' The header colour is set only on rows of the main company.
                _grid.Rows(e.RowIndex).HeaderCell.Style.BackColor = _form.ColorEmpresa
            End If
        End If
    End Sub

    Public Overrides Sub ApplyTitle(lbl As Label)
        If lbl IsNot Nothing Then
            lbl.Text = "Participantes"
        End If
    End Sub

    Public Sub RefreshSelectionVisual()
    End Sub

    ' Evento que expone la selección actual
    Public Event SelectedParticipantChanged(participante As Sociedad)

    ''' <summary>
    ''' Raises the event with Nothing when no row is selected or current, so listeners must
    ''' handle Nothing.
    ''' </summary>
    Private Sub OnGridSelectionChanged(sender As Object, e As EventArgs)
        Try
            Dim selectedSociedad As Sociedad = Nothing

            ' Toma la primera fila seleccionada, si existe
            If _grid.SelectedRows.Count > 0 Then
                ' With MultiSelect off, at most one row is selected.
                selectedSociedad = TryCast(_grid.SelectedRows(0).DataBoundItem, Sociedad)
            ElseIf _grid.CurrentRow IsNot Nothing Then
                ' Si el usuario hace click y mueve el cursor, puede que currentRow cambie, pero al seleccionar una fila sí hay SelectedRows.
                selectedSociedad = TryCast(_grid.CurrentRow.DataBoundItem, Sociedad)
            End If

            ' Dispara el evento con el participante seleccionado (o Nothing)
            RaiseEvent SelectedParticipantChanged(selectedSociedad)

        Catch
            ' Silenciar excepciones en esta fase
        End Try
    End Sub
End Class
