Imports System.Drawing.Printing
Imports Galvelor.alviLia.Visor.Negocio

''' <summary>
''' Imprimeix les pàgines del formulari actiu quan el visor llança OnPrint: vista prèvia, diàleg
''' d'impressió (amb selecció d'intervals de pàgines) o impressió directa a una impressora.
''' </summary>
Public Class Impressio

    Private _aplicacio As Aplicacion

    ' Estat de la impressió en curs
    Private _pagines As List(Of Pagina)
    Private _indexPagina As Integer
    Private _peticio As Negocio.PrintEventArgs

    Public Sub New(ByVal app As Aplicacion)
        Me._aplicacio = app

        ' Event Handlers
        AddHandler _aplicacio.OnQuit, AddressOf Me.Aplicacion_OnQuit
        AddHandler _aplicacio.OnPrint, AddressOf Me.Aplicacion_OnPrint
    End Sub

    Private Sub Aplicacion_OnPrint(ByVal source As Object, ByVal e As Negocio.PrintEventArgs)
        If _aplicacio.ActiveFormulario Is Nothing Then Return

        Dim document As New PrintDocument
        document.DocumentName = _aplicacio.ActiveFormulario.NombreDocumentoImpresion
        AddHandler document.BeginPrint, AddressOf Document_BeginPrint
        AddHandler document.QueryPageSettings, AddressOf Document_QueryPageSettings
        AddHandler document.PrintPage, AddressOf Document_PrintPage
        _peticio = e

        Try
            Select Case e.tipusImpressio
                Case eTipusImpressio.VistaPrevia
                    If Not HiHaPagines(e.pags) Then Return
                    Using dlg As New PrintPreviewDialog
                        dlg.Document = document
                        dlg.ShowDialog()
                    End Using

                Case eTipusImpressio.DialegImpressio
                    Using dlg As New PrintDialog
                        dlg.Document = document
                        dlg.AllowSomePages = True
                        dlg.UseEXDialog = True
                        If dlg.ShowDialog() <> DialogResult.OK Then Return
                        If dlg.PrinterSettings.PrintRange = PrintRange.SomePages Then
                            ' Els intervals es trien amb el formulari propi, que admet "1-3,5"
                            Using frm As New frmSeleccioIntervalsImpressio
                                frm.NumPagines = _aplicacio.ActiveFormulario.Pagines.Count
                                If frm.ShowDialog() <> DialogResult.OK Then Return
                                _peticio.pags = New List(Of Integer)(frm.ObtenirPaginesImprimir.Keys)
                            End Using
                        End If
                    End Using
                    If Not HiHaPagines(_peticio.pags) Then Return
                    document.Print()

                Case Else
                    If Not String.IsNullOrEmpty(e.nomImpressoraDirecta) Then document.PrinterSettings.PrinterName = e.nomImpressoraDirecta
                    If Not HiHaPagines(e.pags) Then Return
                    ' Sense missatges (processos per lots) no es mostra el diàleg d'estat
                    If Not _aplicacio.MissatgesImpressioActius Then document.PrintController = New StandardPrintController
                    document.Print()
            End Select
        Catch ex As Exception
            If Not _aplicacio.MissatgesImpressioActius Then Throw
            MsgBox(String.Format(My.Resources.Missatges.ErrorImpressio, ex.Message), MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Pàgines visualitzables i imprimibles pel tipus d'impressió; si la petició porta una llista
    ''' de números de pàgina (començant per 1), només aquestes.
    ''' </summary>
    Private Function PaginesImprimir(ByVal pags As List(Of Integer)) As List(Of Pagina)
        Dim pagines As New List(Of Pagina)
        For Each pagina As Pagina In _aplicacio.ActiveFormulario.Pagines
            If pagina.Visualitzable AndAlso pagina.Imprimible(_peticio.tipimp) AndAlso _
               (pags Is Nothing OrElse pags.Contains(pagina.NumPagina)) Then
                pagines.Add(pagina)
            End If
        Next
        Return pagines
    End Function

    Private Function HiHaPagines(ByVal pags As List(Of Integer)) As Boolean
        If PaginesImprimir(pags).Count > 0 Then Return True
        If _aplicacio.MissatgesImpressioActius Then MsgBox(My.Resources.Missatges.NoHiHaPaginesImprimir, MsgBoxStyle.Exclamation)
        Return False
    End Function

    Private Sub Document_BeginPrint(ByVal sender As Object, ByVal e As Printing.PrintEventArgs)
        ' Cada impressió (també cada refresc de la vista prèvia) torna a començar per la primera pàgina
        _pagines = PaginesImprimir(_peticio.pags)
        _indexPagina = 0
        e.Cancel = (_pagines.Count = 0)
    End Sub

    Private Sub Document_QueryPageSettings(ByVal sender As Object, ByVal e As QueryPageSettingsEventArgs)
        If _indexPagina < _pagines.Count Then e.PageSettings.Landscape = _pagines(_indexPagina).Apaisada
    End Sub

    Private Sub Document_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim pagina As Pagina = _pagines(_indexPagina)
        Dim g As Graphics = e.Graphics

        ' El graphic de la impressora treballa en centèsimes de polzada
        g.PageUnit = GraphicsUnit.Display
        ' La pàgina s'imprimeix com a imatge rasteritzada, a la resolució demanada o, sense, a la de la pàgina:
        ' libgdiplus no situa bé sobre la impressora el text que es pinta dins d'un rectangle (el valor dels
        ' camps queda fora del seu camp i no es veu)
        Dim resolucio As Integer = If(_peticio.resolucio > 0, _peticio.resolucio, pagina.Resolucio)
        Using bmp As Bitmap = Exportacio.RasteritzaPagina(_aplicacio, pagina, resolucio, _peticio.imprimirContingutCamps, _peticio.imprimirMarcaAigua, Aplicacion.eModoPintarControles.Imprimir)
            g.DrawImage(bmp, 0, 0, CSng(bmp.Width * 100 / resolucio), CSng(bmp.Height * 100 / resolucio))
        End Using

        _indexPagina += 1
        e.HasMorePages = _indexPagina < _pagines.Count
    End Sub

    Private Sub Aplicacion_OnQuit(ByVal sender As Object, ByVal e As EventArgs)
        SortirAplicacio()
    End Sub

    ''' <summary>
    ''' Treu els handlers perquè el visor deixi de cridar aquesta instància un cop tancat.
    ''' </summary>
    Private Sub SortirAplicacio()
        RemoveHandler _aplicacio.OnQuit, AddressOf Me.Aplicacion_OnQuit
        RemoveHandler _aplicacio.OnPrint, AddressOf Me.Aplicacion_OnPrint
    End Sub
End Class
