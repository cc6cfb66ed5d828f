' A user control that shows, for one questionnaire instance, three counts (cumplidas, explicadas,
' incumplidas) in a Basicas row and, only for CBA, a Complementarias row, all read from
' Negocio.clsConfigurador. Inicializa must run first: it stores the instance identifier, fixes the
' questionnaire type, fills the quarter texts and lays out the labels. MuestraResultadoTrimestre
' then clears the cells, picks the annual CBA query or the quarterly CBT query, and shows either
' the counts or a not-debugged text. The _esDepurado flag set by the latest query is exposed
' through EsDepurado.
Imports Cyrania.CDRom.Comunes
Imports Cyrania.CDRom.Depuracion.Interfaz

Public Class usrResumenDepuracion

#Region "Miembros"

    ''' <summary>
    ''' Set only in Inicializa. It chooses between the annual two-row layout (CBA) and the quarterly
    ''' one-row layout (CBT).
    ''' </summary>
    Private _tipoCuestionario As Utils.Enumeraciones.enumTipoCuestionario
    Private _idCuest As IDInstCuest
    ''' <summary>
    ''' Keys 1 to 4 map to the quarter texts inserted into the lblInformacion heading. Looking up
    ''' any other key throws KeyNotFoundException.
    ''' </summary>
    Private _cadenasTrimestre As Dictionary(Of Integer, String)

    ''' <summary>
    ''' Stays False until a query runs. After that it holds the value left by the latest
    ''' DameDepuracion call.
    ''' </summary>
    Private _esDepurado As Boolean = False
#End Region

#Region "Propiedades"

    Public ReadOnly Property EsDepurado() As Boolean
        Get
            Return _esDepurado
        End Get
    End Property

#End Region

#Region "Metodos"
    ''' <summary>
    ''' Any COD_TIPO_CUESTIONARIO other than exactly "CBA", including Nothing, is treated as CBT.
    ''' </summary>
    Public Sub Inicializa(ByVal idCuest As IDInstCuest)
        _idCuest = idCuest

        If idCuest.COD_TIPO_CUESTIONARIO = "CBA" Then _
            _tipoCuestionario = Utils.Enumeraciones.enumTipoCuestionario.CBA Else _
            _tipoCuestionario = Utils.Enumeraciones.enumTipoCuestionario.CBT

        _cadenasTrimestre = New Dictionary(Of Integer, String)
        _cadenasTrimestre.Add(1, My.Resources.Textos.usrResumenDepuracion_TextoTrimestre1)
        _cadenasTrimestre.Add(2, My.Resources.Textos.usrResumenDepuracion_TextoTrimestre2)
        _cadenasTrimestre.Add(3, My.Resources.Textos.usrResumenDepuracion_TextoTrimestre3)
        _cadenasTrimestre.Add(4, My.Resources.Textos.usrResumenDepuracion_TextoTrimestre4)

        CargaContoles()
    End Sub

    ''' <summary>
    ''' The cells are reset first so numbers from a previous quarter don't linger. For CBA,
    ''' numTrimestre is ignored and the heading keeps its annual text. For CBT, passing 3 shows
    ''' quarter-3 counts under a heading built from the third text. A value outside 1 to 4 throws at
    ''' the dictionary lookup after the counts have already been written.
    ''' </summary>
    Public Sub MuestraResultadoTrimestre(ByVal numTrimestre As Integer)
        ReseteaValorCeldas()

        If _tipoCuestionario = Utils.Enumeraciones.enumTipoCuestionario.CBA Then
            MuestraResultadosCBA()
        Else
            MuestraResultadosCBT(numTrimestre)
            Me.lblInformacion.Text = String.Format(My.Resources.Textos.usrResumenDepuracion_lblInformacion_Text_Trimestral, _cadenasTrimestre(numTrimestre))
        End If
    End Sub

#Region "Metodos privados"

    Private Sub MuestraResultadosCBT(ByVal numTrimestre As Integer)
        Dim textoNoDpurado As String = My.Resources.Textos.usrResumenDepuracion_TextoNoDepurado

        Dim cumplidas As Integer
        Dim explicadas As Integer
        Dim incumplidas As Integer

        Negocio.clsConfigurador.DameDepuracionCBT(_idCuest.COD_ID_EMPRESA, numTrimestre, Me._esDepurado, cumplidas, explicadas, incumplidas)

        ' If the query reports the data as not debugged, each cell gets the not-debugged text and
        ' the returned counts are ignored.
        If Me._esDepurado = False Then
            Me.lblBasicasCumplidas.Text = textoNoDpurado
            Me.lblBasicasExplicadas.Text = textoNoDpurado
            Me.lblBasicasIncumplidas.Text = textoNoDpurado
        Else
            Me.lblBasicasCumplidas.Text = cumplidas.ToString
            Me.lblBasicasExplicadas.Text = explicadas.ToString
            Me.lblBasicasIncumplidas.Text = incumplidas.ToString
        End If
    End Sub

    Private Sub MuestraResultadosCBA()

        Dim textoNoDpurado As String = My.Resources.Textos.usrResumenDepuracion_TextoNoDepurado
        Dim basCumplidas As Integer
        Dim basExplicadas As Integer
        Dim basIncumplidas As Integer
        Dim comCumplidas As Integer
        Dim comExplicadas As Integer
        Dim comIncumplidas As Integer

        ' Same rule as the CBT query, but one annual call fills both rows and no quarter is
        ' passed.
        Negocio.clsConfigurador.DameDepuracionCBA(_idCuest.COD_ID_EMPRESA, Me._esDepurado, basCumplidas, basExplicadas, basIncumplidas, comCumplidas, comExplicadas, comIncumplidas)

        If Me._esDepurado = False Then
            Me.lblBasicasCumplidas.Text = textoNoDpurado
            Me.lblBasicasExplicadas.Text = textoNoDpurado
            Me.lblBasicasIncumplidas.Text = textoNoDpurado

            Me.lblComplementariasCumplidas.Text = textoNoDpurado
            Me.lblComplementariasExplicadas.Text = textoNoDpurado
            Me.lblComplementariasIncumplidas.Text = textoNoDpurado
        Else
            Me.lblBasicasCumplidas.Text = basCumplidas.ToString
            Me.lblBasicasExplicadas.Text = basExplicadas.ToString
            Me.lblBasicasIncumplidas.Text = basIncumplidas.ToString

            Me.lblComplementariasCumplidas.Text = comCumplidas.ToString
            Me.lblComplementariasExplicadas.Text = comExplicadas.ToString
            Me.lblComplementariasIncumplidas.Text = comIncumplidas.ToString

        End If

    End Sub

    ''' <summary>
    ''' For CBT the heading starts at quarter 1 until MuestraResultadoTrimestre is called with
    ''' another quarter.
    ''' </summary>
    Private Sub CargaContoles()

        If _tipoCuestionario = Utils.Enumeraciones.enumTipoCuestionario.CBA Then
            Me.lblInformacion.Text = My.Resources.Textos.usrResumenDepuracion_lblInformacion_Text_Anual
        Else
            Me.lblInformacion.Text = String.Format(My.Resources.Textos.usrResumenDepuracion_lblInformacion_Text_Trimestral, _cadenasTrimestre(1))
        End If

        ' Only CBA has complementary results, so for CBT this row and its three cells are hidden.
        Me.lblFilaComplementarias.Visible = _tipoCuestionario = Utils.Enumeraciones.enumTipoCuestionario.CBA
        Me.lblComplementariasCumplidas.Visible = _tipoCuestionario = Utils.Enumeraciones.enumTipoCuestionario.CBA
        Me.lblComplementariasExplicadas.Visible = _tipoCuestionario = Utils.Enumeraciones.enumTipoCuestionario.CBA
        Me.lblComplementariasIncumplidas.Visible = _tipoCuestionario = Utils.Enumeraciones.enumTipoCuestionario.CBA

        ReseteaValorCeldas()

    End Sub

    ''' <summary>
    ''' Both rows are reset whatever the type. For CBT the complementary cells are hidden, so their
    ''' text is never seen.
    ''' </summary>
    Private Sub ReseteaValorCeldas()

        Me.lblBasicasCumplidas.Text = "0"
        Me.lblBasicasExplicadas.Text = "0"
        Me.lblBasicasIncumplidas.Text = "0"

        Me.lblComplementariasCumplidas.Text = "0"
        Me.lblComplementariasExplicadas.Text = "0"
        Me.lblComplementariasIncumplidas.Text = "0"

    End Sub

#End Region

#End Region

End Class
