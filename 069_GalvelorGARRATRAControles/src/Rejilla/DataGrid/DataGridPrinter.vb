' Prints a DragDropGrid through a maximized print preview. The grid is split into strips of
' columns that fit the paper width and into bands of rows that fit the height. ImprimirDataGrid
' stores the grid, the title label and the column order, then opens the preview. BeginPrint asks
' once for page setup and printer, picks the rows, builds the PaginaH list with one row queue per
' strip and estimates the page total. Each PrintPage draws the title and header bands, then
' DrawRows dequeues the rows that fit and DrawVerticalGridLines adds the column lines and the
' footer, while the shared CurrentPageH and PageNumber move on.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace Rejilla.DataGrid
Friend NotInheritable Class DataGridPrinter

    Private WithEvents ThePrintDocument As PrintDocument
    Private ThePreviewDialog As PrintPreviewDialog
    Private TheDataGrid As DragDropGrid
    ''' <summary>
    ''' One entry per column strip, rebuilt on every BeginPrint; CurrentPageH indexes into it.
    ''' </summary>
    Private listaPaginasH As List(Of PaginaH)
    Private colsOrdenadas() As IColumna
    ''' <summary>
    ''' Set once the page setup and printer dialogs have been accepted, so later BeginPrint calls
    ''' reuse the paper size, margins and selection choice; ImprimirDataGrid resets it.
    ''' </summary>
    Private bPaginasConfiguradas As Boolean = False
    Private lblTitulo As ToolStripLabel
    ''' <summary>
    ''' Estimated total for the footer's page/total text, computed in BeginPrint as vertical bands
    ''' times strips.
    ''' </summary>
    Private numTotalesDePaginas As Integer

    Private bSoloSeleccion As Boolean = False

    'Variables de página
    Private Const kVerticalCellLeeway As Integer = 10
    ''' <summary>
    ''' CurrentPageH is the strip drawn by the next PrintPage and wraps to 0 after the last strip;
    ''' PageNumber is the 1-based page number shown in the footer.
    ''' </summary>
    Private CurrentPageH, PageNumber As Integer
    'Dimensiones útiles de papel: son las dimensiones útiles deducidas en la creación del pintado así como los márgenes asociados
    Private PageWidth, PageHeight As Integer
    Private TopMargin, LeftMargin As Integer

#Region "Clase auxiliar interna que representa cada página horizontal"

    ''' <summary>
    ''' A strip of consecutive columns narrow enough to share one sheet, with its own queue of rows
    ''' still to print; every strip gets the same rows, so the strips advance in step.
    ''' </summary>
    Friend NotInheritable Class PaginaH
        Friend Sub New()
        End Sub

        Private mColumnas As New ArrayList

        Private cola As New Queue(Of DataGridViewRow)

        ' El Ancho de la página se calcula cuando se pinta (se establece que puede pintarse siempre con una columna cuando más)
        Friend ReadOnly Property AnchoPagina As Integer
            Get
                ' Recomputed on each read as the sum of the strip's column widths; e.g. columns of
                ' 300 and 250 give 550.
                Dim ancho As Integer = 0
                For Each col As IColumna In Columnas
                    ancho += col.Ancho
                Next
                Return ancho
            End Get
        End Property

        Friend ReadOnly Property Columnas As ArrayList
            Get
                Return mColumnas
            End Get
        End Property

        Friend Property ColaFilas As Queue(Of DataGridViewRow)
            Get
                Return cola
            End Get
            Set(ByVal value As Queue(Of DataGridViewRow))
                cola = value
            End Set
        End Property
    End Class

#End Region

    ''' <summary>
    ''' Stores the grid, title label and column order for the event handlers, then shows the preview
    ''' modally, which drives BeginPrint and the PrintPage calls.
    ''' </summary>
    Friend Sub ImprimirDataGrid(ByVal aGrid As DragDropGrid, ByVal labelTitulo As ToolStripLabel, ByVal cols As IColumna())
        TheDataGrid = aGrid
        lblTitulo = labelTitulo
        colsOrdenadas = cols

        ThePrintDocument = New PrintDocument
        bPaginasConfiguradas = False
        ThePreviewDialog = New PrintPreviewDialog
        Try
            ThePreviewDialog.Icon = My.Resources.FuncImprimir
        Catch ex As Exception

        End Try
        ThePreviewDialog.Text = My.Resources.InfoPrintPrevisualizacionImp
        ThePreviewDialog.WindowState = FormWindowState.Maximized
        ThePreviewDialog.Document = ThePrintDocument
        ThePreviewDialog.ShowDialog()

    End Sub


    ''' <summary>
    ''' Draws the title band and, under it, the column header band for the current strip; together
    ''' they are AlturaTituloCabecera high and as wide as the strip.
    ''' </summary>
    Private Sub DrawHeader(ByVal g As Graphics)

        Dim sformat As New StringFormat()
        sformat.Trimming = StringTrimming.EllipsisCharacter
        sformat.FormatFlags = StringFormatFlags.NoWrap Or StringFormatFlags.LineLimit

        'Formatear el DataGrid para que tenga un tamaño adecuado
        Dim infoPagina As PaginaH = listaPaginasH(CurrentPageH)

        Dim currentLeft As Double = LeftMargin ' Establece la posición en X donde dibujar.
        Dim rf, rHeader, rtitulo As RectangleF


        rtitulo = New RectangleF
        rtitulo.X = LeftMargin
        rtitulo.Y = TopMargin
        ' Title height is the label font size in points plus 10; e.g. a 9 pt font gives a 19-unit
        ' band.
        rtitulo.Height = (lblTitulo.Font.SizeInPoints) + 10
        rtitulo.Width = infoPagina.AnchoPagina

        Dim oBrushFore As Brush = New SolidBrush(HeaderStyle.ForeColor)
        Dim oBrushBack As Brush = New SolidBrush(HeaderStyle.BackColor)
        Dim oBrushBackTitulo As Brush = New Drawing2D.LinearGradientBrush(rtitulo, Util.ColorAzul, Util.ColorAzulOscuro, Drawing2D.LinearGradientMode.Vertical)
        Dim oBrushForeTitulo As Brush = New SolidBrush(lblTitulo.ForeColor)

        'dibujar título
        g.FillRectangle(oBrushBackTitulo, rtitulo)
        ' With an image, the image is scaled to 16x16 and drawn 2 units in, and the text rectangle
        ' moves 20 units right so the two don't overlap.
        If lblTitulo.Image Is Nothing Then
            g.DrawString(lblTitulo.Text, lblTitulo.Font, oBrushForeTitulo, rtitulo, sformat)
        Else
            'Imagen
            Using bmpTitulo As New Bitmap(lblTitulo.Image, 16, 16)
                g.DrawImage(bmpTitulo, New PointF(rtitulo.X + 2, rtitulo.Y + 2))
            End Using
            'Texto
            rtitulo.X += 20
            g.DrawString(lblTitulo.Text, lblTitulo.Font, oBrushForeTitulo, rtitulo, sformat)
        End If

        rf = New RectangleF
        rf.X = LeftMargin
        rf.Y = TopMargin + rtitulo.Height
        rf.Height = (HeaderStyle.Font.SizeInPoints + 10)
        rf.Width = infoPagina.AnchoPagina

        g.FillRectangle(oBrushBack, rf)
        For Each col As IColumna In infoPagina.Columnas

            ' Uses the header cell's own style alignment when it has one, otherwise the inherited
            ' one, split into its horizontal and vertical parts.
            If TheDataGrid.Columns(col.Nombre).HeaderCell.HasStyle Then
                sformat.Alignment = Alineacion(TheDataGrid.Columns(col.Nombre).HeaderCell.Style.Alignment)
                sformat.LineAlignment = AlineacionLinea(TheDataGrid.Columns(col.Nombre).HeaderCell.Style.Alignment)
            Else
                sformat.Alignment = Alineacion(TheDataGrid.Columns(col.Nombre).HeaderCell.InheritedStyle.Alignment)
                sformat.LineAlignment = AlineacionLinea(TheDataGrid.Columns(col.Nombre).HeaderCell.InheritedStyle.Alignment)
            End If
            rHeader = New RectangleF(currentLeft, rf.Y, col.Ancho, rf.Height)
            g.DrawString(col.Cabecera, HeaderStyle.Font, oBrushFore, rHeader, sformat)
            currentLeft += col.Ancho
        Next

        oBrushForeTitulo.Dispose()
        oBrushBackTitulo.Dispose()
        oBrushBack.Dispose()
        oBrushFore.Dispose()
        sformat.Dispose()
    End Sub

    ''' <summary>
    ''' Dibuja las filas de la página horizontal actual y de acuerdo a la posición vertical actual del papel
    ''' Devuelve true si en la página actual faltan filas que pintarse de la lista de páginas horizontales.
    ''' </summary>
    ''' <param name="g">Grafics del papel del PrintDocument</param>
    ''' <returns>true si quedan más filas por pintarse</returns>
    ''' <remarks></remarks>
    Private Function DrawRows(ByVal g As Graphics) As Boolean
        Dim lastBottom As Integer = TopMargin
        Dim currentLeft As Single

        Dim i As Integer

        Dim infoPagina As PaginaH = listaPaginasH(CurrentPageH)

        Dim sformat As New StringFormat()
        sformat.Trimming = StringTrimming.EllipsisCharacter
        sformat.FormatFlags = StringFormatFlags.NoWrap Or StringFormatFlags.LineLimit

        ' Initialize top to top margin + header.
        Dim celda As RectangleF
        Dim fila As New RectangleF(0, 0, 0, 0)
        fila.X = LeftMargin
        fila.Y = TopMargin + AlturaTituloCabecera()
        fila.Width = infoPagina.AnchoPagina


        'bucle de filas
        Dim strTexto As String
        Dim oRow As DataGridViewRow
        Dim penColumn As Pen
        'Con las filas que caben en la página, imprime
        While infoPagina.ColaFilas.Count > 0 AndAlso infoPagina.ColaFilas.Peek.Height + (fila.Y) <= (PageHeight + 60)
            oRow = infoPagina.ColaFilas.Dequeue

            fila.Height = oRow.Height
            'dibuja inferior
            If TheDataGrid.CellBorderStyle <> DataGridViewCellBorderStyle.None Then
                penColumn = New Pen(TheDataGrid.GridColor, 1)
                g.DrawLine(penColumn, fila.Left, fila.Bottom, fila.Right, fila.Bottom)
                penColumn.Dispose()
            End If

            currentLeft = LeftMargin ' Sets the left position to print.
            i = 0
            For Each col As IColumna In infoPagina.Columnas
                'pintado de cada celda
                sformat.Alignment = Alineacion(col.Alineacion)
                sformat.LineAlignment = AlineacionLinea(col.Alineacion)
                celda = New RectangleF(currentLeft, fila.Y, col.Ancho, fila.Height - 1)
                'Fondo
                'Pintar con estilo las celdas
                Dim estilo As DataGridViewCellStyle = TheDataGrid.PintarCelda(oRow.Index, oRow.Cells(col.Nombre).ColumnIndex, oRow.Cells(col.Nombre).Value)

                Dim brush As New SolidBrush(estilo.BackColor)
                g.FillRectangle(brush, celda)
                brush.Dispose()
                If col.TipoDatos.Equals(GetType(Boolean)) Then
                    'Contenido Boolean 
                    Dim rectBoolCheck As New Rectangle
                    rectBoolCheck.Location = New Point(CInt(celda.X), CInt(celda.Y + 1))
                    rectBoolCheck.Size = New Size(CInt(celda.Width), CInt(celda.Height - 2))

                    ' DBNull prints as a greyed checked box, True as a checked box and False as an
                    ' empty box.
                    If oRow.Cells(col.Nombre).Value Is DBNull.Value Then
                        System.Windows.Forms.ControlPaint.DrawCheckBox(g, rectBoolCheck, ButtonState.Checked Or ButtonState.Inactive)
                    ElseIf CBool(oRow.Cells(col.Nombre).Value) Then
                        System.Windows.Forms.ControlPaint.DrawCheckBox(g, rectBoolCheck, ButtonState.Checked)
                    Else
                        System.Windows.Forms.ControlPaint.DrawCheckBox(g, rectBoolCheck, ButtonState.Normal)
                    End If
                Else
                    'Contenido Texto
                    strTexto = oRow.Cells(col.Nombre).FormattedValue.ToString
                    brush = New SolidBrush(estilo.ForeColor)
                    g.DrawString(strTexto, TheDataGrid.Font, brush, celda, sformat)
                    brush.Dispose()
                End If
                lastBottom = CInt(celda.Bottom)
                currentLeft += col.Ancho
                i += 1
            Next
            fila.Y += fila.Height
        End While
        ' Grid lines and the footer are drawn after the rows so the lines end at the bottom of the
        ' last printed cell.
        Me.DrawVerticalGridLines(g, lastBottom)

        sformat.Dispose()
        ' Strips print left to right within each band; after the last strip the index wraps to 0,
        ' and more pages are requested only if strip 0 still has rows.
        If CurrentPageH = listaPaginasH.Count - 1 Then
            CurrentPageH = 0

            'Quedan filas por pintar en siguientes páginas verticales
            If listaPaginasH(CurrentPageH).ColaFilas.Count = 0 Then
                Return False
            Else
                Return True
            End If

        Else
            ' Se pasa a la siguiente página horizontal
            CurrentPageH += 1
            Return True
        End If
    End Function

    ''' <summary>
    ''' Draws the left edge and, if borders are shown, one line after each column from the header
    ''' bottom down to bottom; then it draws the page footer.
    ''' </summary>
    Private Sub DrawVerticalGridLines(ByVal g As Graphics, ByVal bottom As Integer)

        Dim currentLeft As Single = LeftMargin 'Posición de inicio de dibujar
        Dim pagina As PaginaH = listaPaginasH(CurrentPageH)
        Dim altFila As Single = HeaderStyle.Font.SizeInPoints + 10
        Dim gridPen As New Pen(TheDataGrid.GridColor, 1)
        g.DrawLine(gridPen, currentLeft, TopMargin + AlturaTituloCabecera, currentLeft, bottom)
        For Each col As IColumna In pagina.Columnas
            currentLeft += col.Ancho
            If TheDataGrid.CellBorderStyle <> DataGridViewCellBorderStyle.None Then
                g.DrawLine(gridPen, currentLeft, TopMargin + AlturaTituloCabecera, currentLeft, bottom)
            End If

            ' For every column except the strip's last, a gray line and a whitesmoke line one unit
            ' apart mark the header separator, inset 2 units from the top and bottom of the header
            ' band.
            If currentLeft < LeftMargin + pagina.AnchoPagina Then

                Dim penGrayLine As New Pen(Drawing.Color.Gray)
                Dim penWhiteLine As New Pen(Drawing.Color.WhiteSmoke)


                g.DrawLine(penGrayLine, currentLeft, TopMargin + AlturaTituloCabecera - altFila + 2, currentLeft, TopMargin + AlturaTituloCabecera - 2)

                g.DrawLine(penWhiteLine, currentLeft + 1, TopMargin + AlturaTituloCabecera - altFila + 2, currentLeft + 1, TopMargin + AlturaTituloCabecera - 2)

                penGrayLine.Dispose()
                penWhiteLine.Dispose()

            End If
        Next
        'Dibuja footer
        Dim strFooter As String = Format(System.DateTime.Now, My.Resources.FormatoDeFechaGenerico) & "   (" & PageNumber & "/" & numTotalesDePaginas & ")"
        ' Footer text is the current date in the resource format, then
        ' (PageNumber/numTotalesDePaginas), e.g. (2/6); it is right-aligned in a 20-unit band
        ' ending at the bottom of the usable area.
        Dim rfooter As New RectangleF
        rfooter.X = LeftMargin
        rfooter.Y = (TopMargin + PageHeight) - 20
        rfooter.Height = 20
        rfooter.Width = PageWidth

        Dim sformat As New StringFormat()
        sformat.Trimming = StringTrimming.EllipsisCharacter
        sformat.FormatFlags = StringFormatFlags.NoWrap Or StringFormatFlags.LineLimit

        sformat.Alignment = StringAlignment.Far
        Dim oBrushFore As Brush = New SolidBrush(TheDataGrid.ForeColor)
        g.DrawString(strFooter, TheDataGrid.Font, oBrushFore, rfooter, sformat)
        oBrushFore.Dispose()
        gridPen.Dispose()
        sformat.Dispose()
    End Sub

    Private Function HeaderStyle() As DataGridViewCellStyle
        Return TheDataGrid.ColumnHeadersDefaultCellStyle
    End Function

    Private Function AlturaTituloCabecera() As Single
        ' Sum of the title and header band heights, each a font size in points plus 10; e.g. fonts
        ' of 9 and 8 pt give 19 + 18 = 37.
        Return lblTitulo.Font.SizeInPoints + 10 + HeaderStyle.Font.SizeInPoints + 10
    End Function

#Region "Utilidades de estilos de celdas"

    ''' <summary>
    ''' Maps only the horizontal part of a cell alignment: left or NotSet to Near, right to Far,
    ''' centre to Center; any other value falls off the end and returns the default, Near.
    ''' </summary>
    Private Shared Function Alineacion(ByVal alineac As DataGridViewContentAlignment) As StringAlignment
        Select Case alineac
            Case DataGridViewContentAlignment.NotSet, _
                DataGridViewContentAlignment.TopLeft, _
                DataGridViewContentAlignment.MiddleLeft, _
                DataGridViewContentAlignment.BottomLeft
                Return StringAlignment.Near

            Case DataGridViewContentAlignment.TopRight, _
                DataGridViewContentAlignment.MiddleRight, _
                DataGridViewContentAlignment.BottomRight
                Return StringAlignment.Far

            Case DataGridViewContentAlignment.TopCenter, _
                DataGridViewContentAlignment.MiddleCenter, _
                DataGridViewContentAlignment.BottomCenter

                Return StringAlignment.Center
        End Select
    End Function
    ''' <summary>
    ''' Maps only the vertical part: bottom to Far, middle or NotSet to Center, top to Near;
    ''' unlisted values return the default, Near.
    ''' </summary>
    Private Shared Function AlineacionLinea(ByVal alineacion As DataGridViewContentAlignment) As StringAlignment
        Select Case alineacion

            Case DataGridViewContentAlignment.BottomLeft, _
                DataGridViewContentAlignment.BottomCenter, _
                DataGridViewContentAlignment.BottomRight
                Return StringAlignment.Far

            Case DataGridViewContentAlignment.NotSet, _
                DataGridViewContentAlignment.MiddleLeft, _
                DataGridViewContentAlignment.MiddleCenter, _
                DataGridViewContentAlignment.MiddleRight
                Return StringAlignment.Center

            Case DataGridViewContentAlignment.TopLeft, _
                DataGridViewContentAlignment.TopCenter, _
                DataGridViewContentAlignment.TopRight
                Return StringAlignment.Near
        End Select
    End Function


#End Region

#Region "Manejadores de Eventos del dialogo de Previsualización"


    ''' <summary>
    ''' Prepares a print run. On the first run it asks for page setup and printer; every run then
    ''' picks the rows, splits the columns into strips, gives each strip a queue of all rows,
    ''' estimates the page count, and resets CurrentPageH and PageNumber.
    ''' </summary>
    Private Sub ThePrintDocument_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles ThePrintDocument.BeginPrint

        Dim paginaHoriz As PaginaH
        Dim oPrintDialog As PrintDialog
        Dim oPageSetupDialog As New PageSetupDialog
        Dim listaFilas As New List(Of DataGridViewRow)


        CurrentPageH = 0
        PageNumber = 1

        If Not bPaginasConfiguradas Then
            'configurar el tamaño de la página que vamos a utilizar para imprimir
            oPageSetupDialog.Document = ThePrintDocument
            oPageSetupDialog.AllowPrinter = False
            oPageSetupDialog.MinMargins = New Printing.Margins(0, 0, 0, 80)
            ' On cancel, e.Cancel starts False, so negating it cancels the job, and the preview is
            ' closed.
            If oPageSetupDialog.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = Not e.Cancel
                ThePreviewDialog.Close()
                Exit Sub
            End If
            oPageSetupDialog.Dispose()
            oPageSetupDialog = Nothing

            'fijar que el número de copias
            oPrintDialog = New PrintDialog
            oPrintDialog.PrinterSettings = ThePrintDocument.PrinterSettings

            'permitir imprimir filas (registros) seleccionadas
            If TheDataGrid.SelectedRows.Count > 1 Then
                oPrintDialog.AllowSelection = True
                oPrintDialog.PrinterSettings.PrintRange = PrintRange.Selection
            Else
                oPrintDialog.AllowSelection = False
            End If

            'mostrar menu de opciones de impresora
            If oPrintDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                e.Cancel = Not e.Cancel
                ThePreviewDialog.Close()
                Exit Sub
            End If

            ' AllowSelection is reused to record whether the user kept Selection as the range, and
            ' that becomes bSoloSeleccion.
            oPrintDialog.AllowSelection = oPrintDialog.PrinterSettings.PrintRange = PrintRange.Selection
            ThePrintDocument.PrinterSettings = oPrintDialog.PrinterSettings
            bSoloSeleccion = oPrintDialog.AllowSelection

            'Obtener dimensiones del papel
            With Me.ThePrintDocument.DefaultPageSettings
                ' PaperSize is given in portrait, so landscape swaps width and height before the
                ' margins are subtracted; e.g. 850 x 1100 with 100 margins all round gives 900 x
                ' 650 in landscape.
                If .Landscape Then
                    PageWidth = (.PaperSize.Height)
                    PageHeight = (.PaperSize.Width)
                Else
                    PageWidth = (.PaperSize.Width)
                    PageHeight = (.PaperSize.Height)
                End If
                LeftMargin = .Margins.Left
                TopMargin = .Margins.Top
                PageWidth = PageWidth - LeftMargin - .Margins.Right
                PageHeight = PageHeight - .Margins.Top - .Margins.Bottom

            End With

            oPrintDialog.Dispose()
            oPrintDialog = Nothing
            bPaginasConfiguradas = True
        End If

        listaFilas = New List(Of DataGridViewRow)
        'Selección de filas
        For Each row As DataGridViewRow In TheDataGrid.Rows
            If row.Selected Then
                listaFilas.Add(row)
            ElseIf Not bSoloSeleccion Then
                listaFilas.Add(row)
            End If
        Next

        Dim msj As String
        If listaFilas.Count = 0 Then
            If bSoloSeleccion Then
                msj = My.Resources.ErrorPrintNoFilasSeleccionadas
            Else
                msj = My.Resources.ErrorPrintNoFilas
            End If
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarExclamacion(msj, Nothing)
            e.Cancel = Not e.Cancel
            Exit Sub
        End If


        'BUCLE PARA CALCULAR LAS COLUMNAS DE CADA PÁGINA HORIZONTAL 
        'si hay columnas, el bucle recorre las columnas y mete a lo sumo una por página
        listaPaginasH = New List(Of PaginaH)
        paginaHoriz = New PaginaH
        listaPaginasH.Add(paginaHoriz)
        For Each col As IColumna In colsOrdenadas
            'Ancho máximo soportado por una página
            If col.Ancho > Me.PageWidth Then
                Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarExclamacion(String.Format(My.Resources.ErrorPrintAnchoColumna, col.Cabecera, col.Ancho.ToString, PageWidth.ToString), Nothing)
                e.Cancel = Not e.Cancel
                Exit For
            End If

            ' The comparison is strict: a column joins the current strip only if the total stays
            ' below PageWidth; e.g. with PageWidth 700 and widths 300, 300, 200, the third column
            ' starts a second strip because 600 + 200 = 800.
            If paginaHoriz.AnchoPagina + col.Ancho < Me.PageWidth Then
                paginaHoriz.Columnas.Add(col)
            Else
                paginaHoriz = New PaginaH
                paginaHoriz.Columnas.Add(col)
                listaPaginasH.Add(paginaHoriz)
            End If
        Next

        ' Algoritmo para definir la cola de filas
        'Asignar las filas que debe imprimir cada página horizontal
        For Each pagHoriz As PaginaH In listaPaginasH
            For Each filaPasada As DataGridViewRow In listaFilas
                pagHoriz.ColaFilas.Enqueue(filaPasada)
            Next
        Next

        'Algoritmo para ver cuantas páginas verticales esperar
        Dim altura As Integer = 0
        Dim paginasV As Integer = 1
        ' Counts bands by filling greedily against PageHeight minus the title, header and
        ' TopMargin; e.g. with 100 units available and 20-unit rows, 12 rows give bands of 5, 5
        ' and 2, so paginasV is 3.
        For Each filaPasada As DataGridViewRow In listaFilas
            If (altura + filaPasada.Height) > (Me.PageHeight - (HeaderStyle.Font.SizeInPoints + 10 + _
                Me.TopMargin + lblTitulo.Font.SizeInPoints + 10)) Then
                paginasV += 1
                altura = filaPasada.Height
            Else
                altura += filaPasada.Height
            End If
        Next
        ' E.g. 3 bands times 2 strips gives 6 as the footer's total; this estimate is computed
        ' apart from the fit test that DrawRows applies.
        numTotalesDePaginas = paginasV * listaPaginasH.Count


    End Sub

    ''' <summary>
    ''' Draws one sheet: the header bands, then the rows of the current strip; the result of
    ''' DrawRows tells the preview whether more sheets follow.
    ''' </summary>
    Private Sub ThePrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles ThePrintDocument.PrintPage

        Try
            DrawHeader(e.Graphics)

            e.HasMorePages = DrawRows(e.Graphics)
            PageNumber += 1

        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Nothing)
            e.Cancel = Not e.Cancel
        End Try

    End Sub

#End Region

End Class
End Namespace
