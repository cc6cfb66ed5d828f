Imports BradeTo.GrafosTR.Desposito2InfoTR
Imports BradeTo.GrafosTR.Estructuras

''' <summary>
''' Handler para la tabla “Todas”. 
''' En cuanto cambias el valor de la celda
''' * actualizamos el modelo
''' * refrescamos la celda editada, el grafo y los errores.
''' </summary>
Public Class TablaTodasHandler
    Inherits TablaBaseHandler

    ''' <summary>
    ''' True  → tabla de capital
    ''' False → tabla de derecho de voto
    ''' </summary>
    Private ReadOnly _isCapital As Boolean 'en false, es de derechos de voto

    ''' <summary>
    ''' Suprime la llamada recursiva.
    ''' </summary>
    Private _suppressGridEvents As Boolean = False

    ''' <summary>
    ''' Valor previo de la celda (para restaurar si la validación falla).
    ''' </summary>
    Private _prevCellValue As Object

    ''' <summary>
    ''' Fuentes reutilizadas en el formato de la tabla de derecho de voto.
    ''' </summary>
    Private _fontBase As Font
    Private _fontBold As Font
    Private _fontRegular As Font

    Public Sub New(form As IAsistenteContext,
                   grid As DataGridView,
                   info As InfoParticipacionesTR,
                   colorEditable As Color,
                   isCapital As Boolean)
        MyBase.New(form, grid, info, colorEditable)
        _isCapital = isCapital
    End Sub

    ''' <summary>
    ''' Clears the grid, so the next RefreshData rebuilds it unless _info has no companies and no
    ''' participants.
    ''' </summary>
    Public Overrides Sub Setup()
        MyBase.Setup()
        _grid.Columns.Clear()
        _grid.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Comprueba que el layout actual de filas/columnas sigue
    ''' exactamente el orden (y contenido tipo Sociedad) en _info.
    ''' Si algo difiere, es que ha habido reordenamiento de filas
    ''' (por ejemplo, al marcar “EsPrincipal”) o de columnas.
    ''' </summary>
    Private Function IsLayoutMatchingExpected() As Boolean
        ' (1) Número de columnas
        If _grid.Columns.Count <> _info.Empresas.Count Then Return False
        ' (2) Número de filas
        If _grid.Rows.Count <> _info.Sociedades.Count Then Return False
        ' Mismo orden que usa la reconstrucción en RefreshData
        Dim empresasOrdenadas = (From p As Sociedad In _info.Empresas Order By p.EsParticipadaPrincipal).ToList()
        Dim sociedadesOrdenadas = (From ac As Sociedad In _info.Sociedades Order By Not ac.EsPersonaFisica, ac.EsParticipadaPrincipal).ToList()
        ' (3) Cada columna debe contener la misma Sociedad que en _info
        For i As Integer = 0 To _info.Empresas.Count - 1
            ' Tags are compared by Documento, not by reference, so a rebuilt but equal Sociedad
            ' still counts as matching.
            Dim colSoc As Sociedad = TryCast(_grid.Columns(i).Tag, Sociedad)
            If colSoc Is Nothing OrElse colSoc.Documento <> empresasOrdenadas(i).Documento Then
                Return False
            End If
        Next
        ' (4) Cada fila debe contener la misma Sociedad que en _info
        For rIndex As Integer = 0 To _info.Sociedades.Count - 1
            Dim rowSoc As Sociedad = TryCast(_grid.Rows(rIndex).Tag, Sociedad)
            If rowSoc Is Nothing OrElse rowSoc.Documento <> sociedadesOrdenadas(rIndex).Documento Then
                Return False
            End If
        Next
        ' Si llegamos aquí, el layout es el mismo que en _info
        Return True
    End Function

    ''' <summary>
    ''' Si el layout no ha cambiado solo actualiza los valores,
    ''' para conservar el layout y evitar saltos cuando se sincroniza con el grafo.
    ''' En otro caso reconstruye el grid.
    ''' </summary>
    Public Overrides Sub RefreshData()
        'SOLO doy valor al grid, en algunas ocasiones porque el modelo ha cambiado, pero NO el layout, evito reconstruir el grid
        If IsLayoutMatchingExpected() Then
            'optimizo, no reconstruyo todo el grid

            _suppressGridEvents = True
            _grid.SuspendLayout()
            Try
                For rowIndex As Integer = 0 To _grid.Rows.Count - 1
                    ' CType is safe here because the layout check has already confirmed that every
                    ' row and column tag is a Sociedad.
                    Dim origen As Sociedad = CType(_grid.Rows(rowIndex).Tag, Sociedad)
                    For colIndex As Integer = 0 To _grid.Columns.Count - 1
                        Dim destino As Sociedad = CType(_grid.Columns(colIndex).Tag, Sociedad)
                        ' A missing participation shows as 0.
                        Dim p As Participacion = origen.Participadas.FirstOrDefault(Function(pa) pa.SociedadParticipada.Documento = destino.Documento)
                        Dim valorParticipacion As Double = 0
                        If _isCapital Then
                            valorParticipacion = If(p IsNot Nothing AndAlso p.CapitalPorcentajeParticipacionDirecta.HasValue,
                            p.CapitalPorcentajeParticipacionDirecta.Value, 0.0)
                        Else
                            ' The voting table reads
                            ' DerechoDeVotoOCapitalPorcentajeParticipacionDirecta, while edits
                            ' write DerechoDeVotoPorcentajeParticipacionDirecta.
                            valorParticipacion = If(p IsNot Nothing AndAlso p.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.HasValue,
                            p.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.Value, 0.0)
                        End If
                        ' Only changed values are written. A string left in the cell by editing
                        ' never equals the Double, so it is replaced.
                        If Not Object.Equals(_grid.Rows(rowIndex).Cells(colIndex).Value, valorParticipacion) Then
                            _grid.Rows(rowIndex).Cells(colIndex).Value = valorParticipacion
                        End If
                    Next
                    ' Repaints every row, even with unchanged values, so the bold formatting is
                    ' recomputed from the model.
                    _grid.InvalidateRow(rowIndex)
                Next
            Finally
                _grid.ResumeLayout()
                ' Cleared in Finally so an exception cannot leave edit events switched off.
                _suppressGridEvents = False
            End Try
            Return 'fin optimizacion
        End If
        _grid.SuspendLayout()
        Try
            _grid.Columns.Clear()
            _grid.Rows.Clear()

            'COLUMNAS
            For Each subject As Sociedad In From p As Sociedad In _info.Empresas Order By p.EsParticipadaPrincipal

                ' Columns are ordered with non-principal companies first and the principal last,
                ' because False sorts before True.
                Dim col As New DataGridViewTextBoxColumn With {
                    .Name = subject.Documento,
                    .HeaderText = subject.Documento & " -" & subject.Denominacion,
                    .Tag = subject
                }
                If subject.EsParticipadaPrincipal Then
                    col.HeaderCell.Style.BackColor = _form.ColorEmpresa
                End If

                _grid.Columns.Add(col)
            Next

            'FILAS
            For Each account As Sociedad In (From ac As Sociedad In _info.Sociedades Order By Not ac.EsPersonaFisica, ac.EsParticipadaPrincipal).ToList()

                ' Rows put natural persons first, then non-principal before principal. The tag is
                ' what later edits use to find the shareholder.
                Dim rowIndex As Integer = _grid.Rows.Add()
                _grid.Rows(rowIndex).HeaderCell.Value = account.Documento & " -" & account.Denominacion
                _grid.Rows(rowIndex).Tag = account

                If account.EsParticipadaPrincipal Then
                    _grid.Rows(rowIndex).HeaderCell.Style.BackColor = _form.ColorEmpresa
                End If

                'si hay datos cargamos en el grid
                For iColumn As Integer = 0 To _info.Empresas.Count - 1
                    Dim c As Sociedad = CType(_grid.Columns(iColumn).Tag, Sociedad)
                    Dim p As Participacion = account.Participadas.FirstOrDefault(Function(pa) pa.SociedadParticipada.Documento = c.Documento)

                    Dim valorParticipacion As Double = 0

                    If _isCapital Then
                        valorParticipacion = If(p IsNot Nothing AndAlso p.CapitalPorcentajeParticipacionDirecta.HasValue,
                                                p.CapitalPorcentajeParticipacionDirecta.Value, 0.0)
                    Else
                        valorParticipacion = If(p IsNot Nothing AndAlso p.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.HasValue,
                                                p.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.Value, 0.0)
                    End If

                    ' Cells are filled by column position, so this relies on there being one
                    ' column per entry in _info.Empresas.
                    _grid.Rows(rowIndex).Cells(iColumn).Value = valorParticipacion
                Next
            Next

            ' Sizes the row headers to fit the longest "Documento -Denominacion" label.
            _grid.AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)
        Finally
            _grid.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Guarda el valor antes de editar.
    ''' </summary>
    Public Overrides Sub OnCellBeginEdit(e As DataGridViewCellCancelEventArgs)
        ' Header cells have index -1 and hold no participation.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        If _suppressGridEvents Then Return
        ' Kept so that a failed validation can put back what the user had before editing.
        _prevCellValue = _grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
    End Sub

    ''' <summary>
    ''' Tras editar:
    ''' * valida
    ''' * actualiza el modelo
    ''' * refresca SÓLO la celda editada
    ''' * refresca el grafo y los errores
    ''' </summary>
    Public Overrides Sub OnCellEndEdit(e As DataGridViewCellEventArgs)
        'si es válido
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        If _suppressGridEvents Then Return

        Dim row As DataGridViewRow = _grid.Rows(e.RowIndex)
        Dim col As DataGridViewColumn = _grid.Columns(e.ColumnIndex)

        ' 1) VALIDAR
        Dim parsed As Double
        Dim err As String = "" ' aqui cogemos el error
        ' On failure, err holds the message and parsed must not be used.
        If Not Me.ValidateCellValue(row.Cells(e.ColumnIndex).Value, parsed, err) Then
            MessageBox.Show(err, "Error",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)

            ' Restaurar valor previo sin recursión
            _suppressGridEvents = True
            Try
                ' The flag stops this programmatic write from being treated as a user edit.
                row.Cells(e.ColumnIndex).Value = _prevCellValue
            Finally
                _suppressGridEvents = False
            End Try

            ' Refrescar solo la celda inválida asincrónicamente
            Try
                ' Deferred until the grid has finished its own end-edit processing. The cell is
                ' then reread from the model, so it ends up showing the stored value, not just
                ' _prevCellValue.
                _grid.BeginInvoke(
                New MethodInvoker(
                    Sub()
                        UpdateCellFromModel(e.RowIndex, e.ColumnIndex)
                    End Sub))
            Catch
            End Try
            ' The model is left untouched when validation fails.
            Return
        End If

        ' 2) ACTUALIZAR MODELO
        Dim sociedadFila = CType(row.Tag, Sociedad)
        Dim sociedadColumna = CType(col.Tag, Sociedad)
        Dim participacion = sociedadFila.GetOrAddParticipada(sociedadColumna)

        If _isCapital Then
            ' A capital of 0 is stored as no value, and it still displays as 0.
            If parsed = 0 Then
                participacion.CapitalPorcentajeParticipacionDirecta = Nothing
            Else
                participacion.CapitalPorcentajeParticipacionDirecta = parsed
            End If
        Else
            ' Voting stores parsed as is, 0 included. The bold check treats 0 like no value.
            participacion.DerechoDeVotoPorcentajeParticipacionDirecta = parsed
        End If

        ' 3) REFRESCAR LA CELDA EDITADA
        '    Primero la celda que el usuario acaba de modificar:
        Try
            ' If the call cannot be queued, for example before the grid has a window handle, the
            ' exception is swallowed. The cell, graph and errors are then not refreshed.
            _grid.BeginInvoke(
            New MethodInvoker(
                Sub()
                    UpdateCellFromModel(e.RowIndex, e.ColumnIndex)
                    ' 3.1) Actualizar grafo y errores
                    _form.RefrescarGrafo()
                    _form.RefrescarErrores()
                End Sub))
        Catch
        End Try

    End Sub


    ''' <summary>
    ''' Refresca el VALOR (∈ grid) de la celda (rowIndex, colIndex)
    ''' a partir del modelo.
    ''' </summary>
    Private Sub UpdateCellFromModel(rowIndex As Integer, colIndex As Integer)
        ' The deferred call may run after the grid was rebuilt, so stale indexes are ignored.
        If rowIndex < 0 OrElse rowIndex >= _grid.Rows.Count _
        OrElse colIndex < 0 OrElse colIndex >= _grid.Columns.Count Then Return

        Dim row = _grid.Rows(rowIndex)
        Dim col = _grid.Columns(colIndex)
        Dim origen = CType(row.Tag, Sociedad)
        Dim destino = CType(col.Tag, Sociedad)
        Dim p = origen.Participadas.
          FirstOrDefault(Function(pa) pa.SociedadParticipada.Documento = destino.Documento)

        Dim valor As Double = 0
        If _isCapital Then
            valor = If(p IsNot Nothing AndAlso p.CapitalPorcentajeParticipacionDirecta.HasValue,
                   p.CapitalPorcentajeParticipacionDirecta.Value,
                   0.0)
        Else
            valor = If(p IsNot Nothing AndAlso p.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.HasValue,
                   p.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.Value,
                   0.0)
        End If

        ' The flag keeps this write from re-entering the edit handlers.
        _suppressGridEvents = True
        _grid.SuspendLayout()
        Try
            row.Cells(colIndex).Value = valor
            _grid.InvalidateCell(colIndex, rowIndex)
        Finally
            _grid.ResumeLayout()
            _suppressGridEvents = False
        End Try
    End Sub

    ''' <summary>
    ''' En la tabla de derecho de voto, marco negrita cuando hay DV directo.
    ''' </summary>
    Public Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
        MyBase.OnCellFormatting(e)
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        ' Capital cells keep the base formatting.
        If _isCapital Then Return

        ' La fila es la accionista y la columna la empresa
        Dim accionista = CType(_grid.Rows(e.RowIndex).Tag, Sociedad)
        Dim empresa = CType(_grid.Columns(e.ColumnIndex).Tag, Sociedad)
        Dim part = accionista.GetParticipacionDeParticipada(empresa)

        ' Bold only for a direct voting value above 0. Both branches set the font, so every voting
        ' cell gets an explicit weight.
        If part IsNot Nothing AndAlso
       part.DerechoDeVotoPorcentajeParticipacionDirecta.HasValue AndAlso
       part.DerechoDeVotoPorcentajeParticipacionDirecta.Value > 0 Then
            e.CellStyle.Font = GetFormatFont(e.CellStyle.Font, True)
        Else
            e.CellStyle.Font = GetFormatFont(e.CellStyle.Font, False)
        End If
    End Sub

    Private Function GetFormatFont(baseFont As Font, bold As Boolean) As Font
        If _fontBase Is Nothing OrElse Not _fontBase.Equals(baseFont) Then
            _fontBase = baseFont
            _fontBold = New Font(baseFont, FontStyle.Bold)
            _fontRegular = New Font(baseFont, FontStyle.Regular)
        End If
        Return If(bold, _fontBold, _fontRegular)
    End Function

    Public Overrides Sub ApplyTitle(lbl As Label)
        If lbl Is Nothing Then Return
        If _isCapital Then
            lbl.Text = "Participaciones en el capital"
        Else
            lbl.Text = "Participaciones por derecho de voto"
        End If
    End Sub

End Class
