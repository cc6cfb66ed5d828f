Public Class frmSeleccioIntervalsImpressio

#Region "-- Propietats --"

    Private _numPagines As Integer = 0
    ''' <summary>
    ''' Keyed by page number, so pages come out in ascending order. The key and the value are both
    ''' the page.
    ''' </summary>
    Private _llistaPaginesImprimir As New SortedList(Of Integer, Integer)

#End Region

#Region "-- Constructor --"

    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Establim els textos dels controls
        InicialitzarControls()
    End Sub

#End Region

#Region "-- Getters / Setters --"

    ''' <summary>
    ''' Must be set before the form loads, because Load builds the list from it. With zero pages the
    ''' list is empty and every typed range is rejected.
    ''' </summary>
    Public WriteOnly Property NumPagines As Integer
        Set(value As Integer)
            _numPagines = value
        End Set
    End Property

    Public ReadOnly Property ObtenirPaginesImprimir() As SortedList(Of Integer, Integer)
        Get
            Return _llistaPaginesImprimir
        End Get
    End Property

#End Region

#Region "-- Events --"

    Private Sub frmSeleccioIntervalsImpressio_Load(sender As Object, e As EventArgs) Handles Me.Load
        llistaPagines.Items.Clear()

        ' Carreguem totes les pàgines a la llista
        For i As Integer = 1 To _numPagines
            llistaPagines.Items.Add(String.Format(My.Resources.Strings.Pagina, i))
        Next
    End Sub

    Private Sub txtIntervals_TextChanged(ByVal sender As Object, e As EventArgs) Handles txtIntervals.TextChanged
        ' Typing any text disables the list, and Accept then reads only the typed ranges, ignoring
        ' any ticked pages.
        llistaPagines.Enabled = String.IsNullOrEmpty(txtIntervals.Text)
    End Sub

    Private Sub btnAcceptar_Click(ByVal sender As Object, e As EventArgs) Handles btnAcceptar.Click
        '-- Validacions
        If llistaPagines.CheckedItems.Count = 0 AndAlso String.IsNullOrEmpty(txtIntervals.Text) Then
            MsgBox(My.Resources.Missatges.NoHaEspecificatPaginesImprimir, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim numPagina As Integer

        If llistaPagines.Enabled Then
            ' Eliminem els components de la llista de pàgines seleccionades amb el quadre
            _llistaPaginesImprimir.Clear()

            ' Afegim els components de la llista de pàgines seleccionades amb el quadre
            For Each page As String In llistaPagines.CheckedItems
                ' The page number is taken from the text after the last space, so the Pagina
                ' resource format must end with the number.
                numPagina = Convert.ToInt32(page.Substring(page.LastIndexOf(" "c) + 1))
                _llistaPaginesImprimir.Add(numPagina, numPagina)
            Next
        Else
            ' Obtenim les pàgines a imprimir en funció de la cadena introduïda pels usuaris
            Dim cadenaPagines As String = txtIntervals.Text.Replace(" ", "")
            If Not AnalitzarObtenirPaginesImprimirCadena(cadenaPagines, _llistaPaginesImprimir) Then
                MsgBox(My.Resources.Missatges.IntervalsImprimirNoValids, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region "-- Mètodes --"

    Private Sub InicialitzarControls()
        ' Establim els textos als controls
        Me.Text = My.Resources.Strings.frmSeleccioIntervalsImpressio_Text
        lblExplicacio.Text = My.Resources.Strings.frmSeleccioIntervalsImpressio_lblExplicacio_Text
        lblIntervals.Text = My.Resources.Strings.frmSeleccioIntervalsImpressio_lblIntervals_Text
        btnAcceptar.Text = My.Resources.Strings.frmSeleccioIntervalsImpressio_btnAcceptar_Text
        btnCancelar.Text = My.Resources.Strings.frmSeleccioIntervalsImpressio_btnCancelar_Text
    End Sub

    Private Function AnalitzarObtenirPaginesImprimirCadena(ByVal sIntervals As String, ByVal llistaPaginesImprimir As SortedList(Of Integer, Integer)) As Boolean
        Dim numPagI As Integer
        Dim numPagF As Integer
        ' The caller's list is filled in place. On False it may still hold pages added before the
        ' failing part.
        llistaPaginesImprimir.Clear()

        sIntervals = sIntervals.Replace(" ", "")

        For Each ch As Char In sIntervals
            If Not Char.IsDigit(ch) AndAlso ch <> ","c AndAlso ch <> "-"c Then
                Return False
            End If
        Next

        ' Busquem les diverses parts de 'sIntervals'
        Dim intervals As String() = sIntervals.Split(","c)
        For Each interval As String In intervals
            ' "1-2-3" gives three parts and is rejected. An empty part, as in "1,,2" or a trailing
            ' comma, fails to parse as an Integer.
            Dim parts As String() = interval.Split("-"c)

            ' Validem que el format sigui correcte
            If parts.Length = 0 OrElse parts.Length > 2 Then Return False

            ' Obtenim la pàgina inicial i la final del rang
            If parts.Length = 1 Then
                If Not Integer.TryParse(parts(0), numPagI) Then
                    Return False
                End If

                numPagI = Convert.ToInt32(parts(0))
                numPagF = numPagI
            ElseIf parts.Length = 2 Then
                If Not Integer.TryParse(parts(0), numPagI) OrElse Not Integer.TryParse(parts(1), numPagF) Then
                    Return False
                End If

                numPagI = Convert.ToInt32(parts(0))
                numPagF = Convert.ToInt32(parts(1))
            End If

            ' Validem que s'ajusta al nombre de pàgines
            If numPagI <= 0 OrElse numPagF <= 0 OrElse numPagI > _numPagines OrElse numPagF > _numPagines OrElse numPagI > numPagF Then
                Return False
            End If

            ' Afegim les pàgines al diccionari
            For i As Integer = numPagI To numPagF
                If Not llistaPaginesImprimir.ContainsKey(i) Then
                    llistaPaginesImprimir.Add(i, i)
                End If
            Next
        Next

        Return True
    End Function

#End Region

End Class
