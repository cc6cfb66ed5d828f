' Lets the user edit the four quarterly closing dates of one company, shows a delivery date 21
' days after each, and saves all four together. On Load, Inicializar sets captions, attaches the
' TextChanged handlers and fills _lista in quarter order; CargaFechas then copies the values
' passed through the FechaCierre setters into the text boxes. Typing in a box records it as
' _txtFechaActivo and locks the other boxes until Actualizar checks that one date against
' clsFechasTrimestres and its neighbours. Aceptar parses all four boxes, hands them to
' clsConfigurador.ActualizaFechasTrimestres and closes with DialogResult.OK.
Option Strict On

Imports System.Globalization
Imports System.Windows.Forms
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports Galvelor.GARRATRA.Controles.Formulario
Imports Galvelor.GARRATRA.Controles.TextBoxes

Imports Cyrania.CDRom.Comunes.Controles
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Comunes.Utils

Public Class frmFechasTrimestres
    Inherits Formulario

    ''' <summary>
    ''' Received in the constructor and read only by Aceptar when the dates are saved.
    ''' </summary>
    Private _cifEmpresa As String
    ''' <summary>
    ''' Read only by CargaFechas during Load, so the FechaCierre setters must be called before the
    ''' form is shown for these values to appear.
    ''' </summary>
    Private _fechaCierre1 As Date
    Private _fechaCierre2 As Date
    Private _fechaCierre3 As Date
    Private _fechaCierre4 As Date
    ''' <summary>
    ''' ActualizaFechaEntrega replaces the delivery label of every quarter below this number with
    ''' the yaObtenido text; the default 1 leaves all four dates visible and 5 replaces all four.
    ''' </summary>
    Private _trimestreActual As Integer = 1
    ''' <summary>
    ''' True while CargaFechas writes the boxes, so that those writes are not taken for user edits.
    ''' </summary>
    Private _cargandoFechas As Boolean = False

    ''' <summary>
    ''' Box the user last typed in, set by txtFechaCierre_TextChanged; it is the only date
    ''' Actualizar validates and stays Nothing until the first edit.
    ''' </summary>
    Private _txtFechaActivo As TextoFecha
    Private _diccio As New Dictionary(Of TextoFecha, Integer)
    ''' <summary>
    ''' Its order defines the quarter number: position 0 is quarter 1, position 3 is quarter 4.
    ''' </summary>
    Private _lista As New List(Of TextoFecha)

#Region "Propiedades"
    Public WriteOnly Property TrimestreActual() As Integer
        Set(ByVal Value As Integer)
            Me._trimestreActual = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter parses the current text box with a dd/MM/yyyy pattern, so after an edit it
    ''' returns the edited text, not the value given to the setter; text that is not a date makes
    ''' the conversion throw.
    ''' </summary>
    Public Property FechaCierre1() As Date
        Get
            Dim dtFmt As New DateTimeFormatInfo
            dtFmt.ShortDatePattern = "dd/MM/yyyy"

            Return Convert.ToDateTime(Me.txtFechaCierre1.Text, dtFmt)
        End Get
        Set(ByVal Value As Date)
            _fechaCierre1 = Value
        End Set
    End Property

    Public Property FechaCierre2() As Date
        Get
            Dim dtFmt As New DateTimeFormatInfo
            dtFmt.ShortDatePattern = "dd/MM/yyyy"

            Return Convert.ToDateTime(Me.txtFechaCierre2.Text, dtFmt)
        End Get
        Set(ByVal Value As Date)
            _fechaCierre2 = Value
        End Set
    End Property

    Public Property FechaCierre3() As Date
        Get
            Dim dtFmt As New DateTimeFormatInfo
            dtFmt.ShortDatePattern = "dd/MM/yyyy"

            Return Convert.ToDateTime(Me.txtFechaCierre3.Text, dtFmt)
        End Get
        Set(ByVal Value As Date)
            _fechaCierre3 = Value
        End Set
    End Property

    Public Property FechaCierre4() As Date
        Get
            Dim dtFmt As New DateTimeFormatInfo
            dtFmt.ShortDatePattern = "dd/MM/yyyy"

            Return Convert.ToDateTime(Me.txtFechaCierre4.Text, dtFmt)
        End Get
        Set(ByVal Value As Date)
            _fechaCierre4 = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Actualizar starts disabled because nothing has been edited yet. The handlers are attached by
    ''' AddHandler here and detached in frmFechasTrimestres_FormClosed.
    ''' </summary>
    Private Sub Inicializar()
        Me.Text = My.Resources.Textos.frmPrincipal_Text & " " & clsDatosGlobales.CifEmpresa

        Me.btnActualizar.Text = My.Resources.Textos.frmFechasTrimestre_btnActualizar_Text
        Me.btnAceptar.Text = My.Resources.Textos.frmFechasTrimestre_btnAceptar_Text
        Me.btnCancelar.Text = My.Resources.Textos.frmFechasTrimestre_btnCancelar_Text

        Me.btnAceptar.Enabled = True
        Me.btnCancelar.Enabled = True
        Me.btnActualizar.Enabled = False

        AddHandler txtFechaCierre1.TextChanged, AddressOf txtFechaCierre_TextChanged
        AddHandler txtFechaCierre2.TextChanged, AddressOf txtFechaCierre_TextChanged
        AddHandler txtFechaCierre3.TextChanged, AddressOf txtFechaCierre_TextChanged
        AddHandler txtFechaCierre4.TextChanged, AddressOf txtFechaCierre_TextChanged

        _lista.Add(txtFechaCierre1)
        _lista.Add(txtFechaCierre2)
        _lista.Add(txtFechaCierre3)
        _lista.Add(txtFechaCierre4)
    End Sub

    ''' <summary>
    ''' Any box whose text is not a date makes Convert.ToDateTime throw before anything is saved;
    ''' btnAceptar_Click shows the error and the form stays open.
    ''' </summary>
    Private Sub Aceptar()

        Dim dtFmt As New DateTimeFormatInfo
        dtFmt.ShortDatePattern = "dd/MM/yyyy"

        clsConfigurador.ActualizaFechasTrimestres(_cifEmpresa, Convert.ToDateTime(txtFechaCierre1.Text, dtFmt), Convert.ToDateTime(txtFechaCierre2.Text, dtFmt), _
                                                               Convert.ToDateTime(txtFechaCierre3.Text, dtFmt), Convert.ToDateTime(txtFechaCierre4.Text, dtFmt))
        ' Setting DialogResult before Close tells the caller of ShowDialog that the dates were
        ' stored.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancelar()
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks, in order: that the text parses, the rules of clsFechasTrimestres, order against the
    ''' neighbouring quarters, and a gap of 89 to 92 days to each neighbour. Each failure shows a
    ''' message and returns without leaving update mode.
    ''' </summary>
    Private Sub Actualizar()

        Dim dtFmt As New DateTimeFormatInfo
        dtFmt.ShortDatePattern = "dd/MM/yyyy"


        Dim titulo As String = My.Resources.Missatges.MsgBox_Caption_ComprobacionFechas

        ' An empty or unparseable active box is rejected here, before any neighbour is read.
        If Me._txtFechaActivo.EstaVacio OrElse Not Date.TryParse(Me._txtFechaActivo.Text, dtFmt, DateTimeStyles.None, Nothing) Then
            Mensaje.MostrarExclamacion(My.Resources.Missatges.frmFechaCierre_FechaCierreNoValida, titulo, Me)
            Exit Sub
        End If

        ' Sentinels for a missing neighbour: quarter 1 has no previous date and quarter 4 no next
        ' date, and the checks below skip a neighbour equal to its sentinel.
        Dim fechaMin As Date = #1/1/1601#
        Dim fechaMax As Date = #12/31/9999#

        Dim fechaTrimestre As Date = Convert.ToDateTime(Me._txtFechaActivo.Text, dtFmt)
        ' Turns the list position into a quarter number; for the third box IndexOf gives 2, so
        ' idxActual is 3, the previous date comes from _lista(1) and the next from _lista(3).
        Dim idxActual As Integer = _lista.IndexOf(Me._txtFechaActivo) + 1

        Dim fechaAnterior As Date, fechaPosterior As Date
        If idxActual > 1 Then
            'No se analiza la primera fecha
            fechaAnterior = Convert.ToDateTime(_lista(idxActual - 2).Text, dtFmt)
        Else
            fechaAnterior = fechaMin
        End If

        If idxActual < 4 Then
            'No se analiza la cuarta fecha
            fechaPosterior = Convert.ToDateTime(_lista(idxActual).Text, dtFmt)
        Else
            fechaPosterior = fechaMax
        End If

        ' Shared header for every message below: the year computed from
        ' Constantes.cAnyo_PublicacionCD plus 2 and the quarter number.
        Dim msg As String = String.Format(My.Resources.Missatges.frmFechasTrimestres_EjercicioEconomico, Constantes.cAnyo_PublicacionCD + 2, idxActual)

        Dim fechaOrigen As Date, fechaFinal As Date
        ' fechaOrigen and fechaFinal are handed to this call and then printed as the allowed range
        ' in the RangoTrimestreNoValido message.
        Select Case clsFechasTrimestres.ValidaFechasTrimestre(fechaTrimestre, idxActual, fechaOrigen, fechaFinal)
            Case clsFechasTrimestres.enumValidacionTrimestre.FechaEjercicioSiguiente
                Mensaje.MostrarExclamacion(msg & vbCrLf & vbCrLf & _
                                           String.Format(My.Resources.Missatges.frmFechasTrimestre_FechaEjercicioSiguiente, fechaTrimestre.ToString("dd/MM/yyyy"), Constantes.cAnyo_PublicacionCD + 3), _
                                           titulo, Me)
                Exit Sub
            Case clsFechasTrimestres.enumValidacionTrimestre.FechaFueraEjercicio
                Mensaje.MostrarExclamacion(msg & vbCrLf & vbCrLf & _
                                           String.Format(My.Resources.Missatges.frmFechasTrimestre_FechaFueraEjercicio, Constantes.cAnyo_PublicacionCD + 2), _
                                           titulo, Me)
                Exit Sub
            Case clsFechasTrimestres.enumValidacionTrimestre.RangoTrimestreNoValido
                Mensaje.MostrarExclamacion(msg & vbCrLf & vbCrLf & _
                                           String.Format(My.Resources.Missatges.frmFechasTrimestre_RangoTrimestreNoValido, fechaTrimestre.ToString("dd/MM/yyyy"), fechaOrigen.ToString("dd/MM/yyyy"), fechaFinal.ToString("dd/MM/yyyy")), _
                                           titulo, Me)
                Exit Sub
            Case Else
                'Nada que objetar
        End Select

        ' A date earlier than the previous quarter's date is refused outright, with no option to
        ' keep it.
        If fechaTrimestre < fechaAnterior AndAlso fechaAnterior <> fechaMin AndAlso idxActual > 1 Then
            'La fecha del trimestre no puede ser anterior a la fecha del trimestre anterior
            Mensaje.MostrarInformacion(msg & vbCrLf & vbCrLf & _
                                       String.Format(My.Resources.Missatges.frmFechasTrimestres_FechaConsignadaDebeSerMayor, fechaTrimestre.ToString("dd/MM/yyyy"), fechaAnterior.ToString("dd/MM/yyyy")), _
                                       titulo, Me)
            Exit Sub
        End If

        If fechaTrimestre > fechaPosterior AndAlso fechaPosterior <> fechaMax AndAlso idxActual < 4 Then
            'La fecha del trimestre no puede ser posterior a la fecha del trimestre siguiente
            Mensaje.MostrarInformacion(msg & vbCrLf & vbCrLf & _
                                       String.Format(My.Resources.Missatges.frmFechasTrimestres_FechaConsignadaDebeSerMenor, fechaTrimestre.ToString("dd/MM/yyyy"), fechaPosterior.ToString("dd/MM/yyyy")), _
                                       titulo, Me)
            Exit Sub
        End If

        Dim difDias As Integer
        Dim resp As Mensaje.Respuesta

        ' Gap to the previous quarter: previous 31/03 and new 30/06 give 91 days and pass
        ' silently; 31/07 would give 122 days and the user is asked whether to keep it.
        If fechaTrimestre > fechaAnterior AndAlso fechaAnterior <> fechaMin Then
            'El intervalo entre los dos trimestres consecutivos debe estar entre 89 y 92 dias
            difDias = (fechaTrimestre - fechaAnterior).Days

            If difDias < 89 OrElse difDias > 92 Then
                resp = Mensaje.MostrarPregunta(msg & vbCrLf & vbCrLf & _
                                               String.Format(My.Resources.Missatges.frmFechasTrimestresNumeroDiasTrimestreAnterior, fechaTrimestre.ToString("dd/MM/yyyy"), fechaAnterior.ToString("dd/MM/yyyy"), difDias.ToString()), _
                                               titulo, _
                                               Mensaje.Respuesta.Si, False, Me)

                ' Answering Si keeps the date and refreshes the labels; any other answer leaves
                ' only the active box editable so it can be corrected.
                If resp = Mensaje.Respuesta.Si Then
                    ActualizaFechaEntrega()
                Else
                    PonModoActualizar()
                    Exit Sub
                End If
            Else
                ActualizaFechaEntrega()
            End If
        End If

        If fechaTrimestre < fechaPosterior AndAlso fechaPosterior <> fechaMax Then
            'El intervalo entre los dos trimestres consecutivos debe estar entre 89 y 92 dias
            difDias = (fechaPosterior - fechaTrimestre).Days

            If difDias < 89 OrElse difDias > 92 Then
                resp = Mensaje.MostrarPregunta(msg & vbCrLf & vbCrLf & _
                                               String.Format(My.Resources.Missatges.frmFechasTrimestresNumeroDiasTrimestrePosterior, fechaTrimestre.ToString("dd/MM/yyyy"), fechaPosterior.ToString("dd/MM/yyyy"), difDias.ToString()), _
                                               titulo, _
                                               Mensaje.Respuesta.Si, False, Me)

                If resp = Mensaje.Respuesta.Si Then
                    ActualizaFechaEntrega()
                Else
                    PonModoActualizar()
                    Exit Sub
                End If
            Else
                ActualizaFechaEntrega()
            End If
        End If

        ' Covers the cases where neither gap block ran, such as quarter 1 with a later next date;
        ' recalculating the labels again gives the same result.
        ActualizaFechaEntrega()

        ' Validation passed, so all boxes are unlocked and Aceptar becomes available again.
        PonModoAceptar()
    End Sub

    Private Sub CargaFechas()

        ' Without this flag each assignment below would fire TextChanged and leave the form in
        ' update mode with the fourth box active.
        Me._cargandoFechas = True

        Me.txtFechaCierre1.Text = Me._fechaCierre1.ToString(DateTimeFormatInfo.CurrentInfo)
        Me.txtFechaCierre2.Text = Me._fechaCierre2.ToString(DateTimeFormatInfo.CurrentInfo)
        Me.txtFechaCierre3.Text = Me._fechaCierre3.ToString(DateTimeFormatInfo.CurrentInfo)
        Me.txtFechaCierre4.Text = Me._fechaCierre4.ToString(DateTimeFormatInfo.CurrentInfo)

        ActualizaFechaEntrega()

        Me._cargandoFechas = False
    End Sub

    ''' <summary>
    ''' Each delivery date is the closing date plus 21 days, so 30/06 gives 21/07. Afterwards the
    ''' quarters below _trimestreActual are overwritten; with _trimestreActual = 3, labels 1 and 2
    ''' show the yaObtenido text.
    ''' </summary>
    Private Sub ActualizaFechaEntrega()
        Dim fecha As Date = Nothing
        Dim dtFmt As New DateTimeFormatInfo
        dtFmt.ShortDatePattern = "dd/MM/yyyy"

        fecha = Convert.ToDateTime(Me.txtFechaCierre1.Text, dtFmt)
        fecha = fecha.AddDays(21)
        Me.lblFechaEntrega1.Text = fecha.ToString("dd/MM/yyyy")

        fecha = Convert.ToDateTime(Me.txtFechaCierre2.Text, dtFmt)
        fecha = fecha.AddDays(21)
        Me.lblFechaEntrega2.Text = fecha.ToString("dd/MM/yyyy")

        fecha = Convert.ToDateTime(Me.txtFechaCierre3.Text, dtFmt)
        fecha = fecha.AddDays(21)
        Me.lblFechaEntrega3.Text = fecha.ToString("dd/MM/yyyy")

        fecha = Convert.ToDateTime(Me.txtFechaCierre4.Text, dtFmt)
        fecha = fecha.AddDays(21)
        Me.lblFechaEntrega4.Text = fecha.ToString("dd/MM/yyyy")

        If Me._trimestreActual >= 2 Then
            Me.lblFechaEntrega1.Text = My.Resources.Textos.yaObtenido
        End If
        If Me._trimestreActual >= 3 Then
            Me.lblFechaEntrega2.Text = My.Resources.Textos.yaObtenido
        End If
        If Me._trimestreActual >= 4 Then
            Me.lblFechaEntrega3.Text = My.Resources.Textos.yaObtenido
        End If
        If Me._trimestreActual >= 5 Then
            Me.lblFechaEntrega4.Text = My.Resources.Textos.yaObtenido
        End If
    End Sub

    ''' <summary>
    ''' Reverses PonModoActualizar and moves focus to Aceptar.
    ''' </summary>
    Private Sub PonModoAceptar()
        For Each txt As TextoFecha In _lista
            txt.Enabled = True
        Next

        Me.btnActualizar.Enabled = False
        Me.btnAceptar.Enabled = True

        Me.btnAceptar.Focus()

    End Sub

    ''' <summary>
    ''' While an edit is pending only the active box can change and Aceptar is disabled, so a date
    ''' cannot be saved before Actualizar has checked it.
    ''' </summary>
    Private Sub PonModoActualizar()

        Me.btnActualizar.Enabled = True
        Me.btnAceptar.Enabled = False

        For Each txt As Control In _lista
            txt.Enabled = (txt Is _txtFechaActivo)
        Next
    End Sub

    ''' <summary>
    ''' Detaches the four handlers added in Inicializar.
    ''' </summary>
    Private Sub frmFechasTrimestres_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        RemoveHandler txtFechaCierre1.TextChanged, AddressOf txtFechaCierre_TextChanged
        RemoveHandler txtFechaCierre2.TextChanged, AddressOf txtFechaCierre_TextChanged
        RemoveHandler txtFechaCierre3.TextChanged, AddressOf txtFechaCierre_TextChanged
        RemoveHandler txtFechaCierre4.TextChanged, AddressOf txtFechaCierre_TextChanged
    End Sub

    ''' <summary>
    ''' Inicializar must run first: it fills _lista and attaches the handlers that CargaFechas
    ''' guards against with _cargandoFechas.
    ''' </summary>
    Private Sub frmFechasTrimestres_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inicializar()
        CargaFechas()
    End Sub

    ''' <summary>
    ''' Fires on every keystroke, so the box being typed in becomes the active one and the others
    ''' are locked again.
    ''' </summary>
    Private Sub txtFechaCierre_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Not _cargandoFechas Then
            ' The cast holds because only the four TextoFecha boxes are subscribed to this
            ' handler.
            _txtFechaActivo = DirectCast(sender, TextoFecha)
            PonModoActualizar()
        End If
    End Sub

    ''' <summary>
    ''' Conversion errors from Aceptar are shown as messages here instead of escaping the event
    ''' handler.
    ''' </summary>
    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Try
            Aceptar()
        Catch ex As Exception
            clsMensajes.MostrarMensajeError(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Errors from Actualizar, such as a neighbour box that does not parse, are shown here and
    ''' leave the form in its current mode.
    ''' </summary>
    Private Sub btnActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActualizar.Click
        Try
            Actualizar()
        Catch ex As Exception
            clsMensajes.MostrarMensajeError(ex, Me)
        End Try
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Try
            Cancelar()
        Catch ex As Exception
            clsMensajes.MostrarMensajeError(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The date properties and TrimestreActual are set separately by the caller after construction.
    ''' </summary>
    Public Sub New(ByVal cifEmpresa As String)
        Me.InitializeComponent()
        _cifEmpresa = cifEmpresa

    End Sub
End Class
