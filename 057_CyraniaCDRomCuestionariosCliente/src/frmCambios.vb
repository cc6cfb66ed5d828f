' Runs a dialog where the user picks one of three changes (the company CIF, the company code or
' the working directory) and then carries it out. On Load, Inicializa puts the three check boxes
' in a shared list and wires one handler to them. That handler keeps at most one box checked and
' enables Accept only while one is. Accept confirms the CIF or code change, runs the matching
' sub-dialog or directory routine, and on success shows a message, returns OK and closes.
' FormClosed detaches the handlers.
Imports Cyrania.CDRom.Comunes.Controles
Imports Cyrania.CDRom.Cuestionarios.Controles
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Galvelor.GARRATRA.Controles
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports Galvelor.GARRATRA.Controles.TextBoxes
Imports Cyrania.CDRom.Comunes.AccesoRecursos

Public Class frmCambios
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

#Region "Atributos"

    Private _idcuest As IDInstCuest
    ''' <summary>
    ''' Holds the three check boxes, filled in Inicializa, so the exclusivity handler and the
    ''' FormClosed cleanup walk the same set.
    ''' </summary>
    Private _listaCasillas As New List(Of TextoCheckBox)
    ''' <summary>
    ''' Backing field of CambiadoDirectorioTrabajo; Aceptar sets it True only after a successful
    ''' working-directory change, so the caller can read it once the dialog returns.
    ''' </summary>
    Private _CambiadoDirectorioTrabajo As Boolean
#End Region

#Region "Constructor"
    Public Sub New(ByVal idCuest As IDInstCuest)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _idcuest = idCuest
        Me.CambiadoDirectorioTrabajo = False
    End Sub
#End Region

#Region "Métodos privados"
    Private Sub Inicializa()
        ' Títulos de ventana, etc.
        Me.Text = My.Resources.Textos.frmPrincipal_Text & " " & clsDatosGlobales.CifEmpresa
        Me.AcceptButton = Me.btnAceptar
        'Mete los checkbox dentro de la lista
        _listaCasillas.Add(Me.chkCambioCIF)
        _listaCasillas.Add(Me.chkCambioCodigo)
        _listaCasillas.Add(Me.chkCambioDirectorioTrabajo)

        For Each _casilla As TextoCheckBox In _listaCasillas
            AddHandler _casilla.CheckedChanged, AddressOf Casillas_CheckedChanged
            _casilla.CampoObligatorio = Galvelor.GARRATRA.Controles.TextBoxes.TextoBase.TipoCampoObligatorio.Si
        Next
        ' Accept starts disabled because no box is checked yet; Casillas_CheckedChanged turns it
        ' on.
        btnAceptar.Enabled = False
    End Sub


    ''' <summary>
    ''' Opens the CIF-change dialog modally for the questionnaire id given to the constructor and
    ''' returns True only when it closes with OK; the Using block disposes it in both cases.
    ''' </summary>
    Private Function CambiarCif() As Boolean
        Dim hecho As Boolean
        Using frmCambioCIF As New frmCambioCIF(_idcuest)
            If frmCambioCIF.ShowDialog = DialogResult.OK Then
                hecho = True
            Else
                hecho = False
            End If
        End Using
        Return hecho

    End Function

    ''' <summary>
    ''' Loads the configuration for the global questionnaire type and passes it to the code-change
    ''' dialog together with the company id taken from clsDatosGlobales.IdCuest rather than
    ''' _idcuest; returns True only on OK.
    ''' </summary>
    Private Function CambiarCodigo() As Boolean
        Dim hecho As Boolean
        Dim _dst As DSTConfigCuestionarios = clsConfigurador.DameConfiguracion(clsDatosGlobales.TipoCuestionario)

        Using frmCambioCodigo As New frmCambioCodigo(clsDatosGlobales.IdCuest.COD_ID_EMPRESA, _dst)
            If frmCambioCodigo.ShowDialog = DialogResult.OK Then
                hecho = True
            Else
                hecho = False
            End If
        End Using
        Return hecho

    End Function

    ''' <summary>
    ''' The If/ElseIf chain runs at most one change, checked in the order CIF, code, directory. If
    ''' the user declines or the change fails, hecho stays False and the form remains open for
    ''' another choice.
    ''' </summary>
    Private Sub Aceptar()
        Dim _msg As String = String.Empty
        Dim _caption As String = String.Empty
        Dim hecho As Boolean = False
        If Me.chkCambioCIF.Checked = CheckState.Checked Then
            _msg = String.Format(My.Resources.Missatges.frmCambios_SeguroQuererCambiarCIF, _idcuest.COD_ID_EMPRESA)
            _caption = My.Resources.Missatges.MsgBox_Caption_CambioCIF
            If GestorMensajes.Mensaje.MostrarPregunta(_msg, _caption, Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta.Si, False, Me) = Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta.Si Then
                If CambiarCif() Then
                    _msg = My.Resources.Missatges.frmCambios_CIFCambiadoCorrectamente
                    hecho = True
                End If
            End If
        ElseIf Me.chkCambioCodigo.Checked = CheckState.Checked Then
            _msg = String.Format(My.Resources.Missatges.frmCambios_SeguroQuererCambiarCodigo, _idcuest.COD_ID_EMPRESA)
            _caption = My.Resources.Missatges.MsgBox_Caption_CambioCodigo
            If GestorMensajes.Mensaje.MostrarPregunta(_msg, _caption, Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta.Si, False, Me) = Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta.Si Then
                If CambiarCodigo() Then
                    _msg = My.Resources.Missatges.frmCambios_CodigoCambiadoCorrectamente
                    hecho = True
                End If
            End If
        ElseIf Me.chkCambioDirectorioTrabajo.Checked = CheckState.Checked Then
            ' Unlike the other two branches, no confirmation is asked here, and the caption is
            ' only filled in when the change succeeds.
            If clsDirectorioTrabajo.ModificarDirectorioTrabajo Then
                _msg = My.Resources.Missatges.frmCambios_DirectorioTrabajoCambiadoCorrectamente
                _caption = My.Resources.Missatges.MsgBox_Caption_CambioDirectorioTrabajo
                Me.CambiadoDirectorioTrabajo = True
                hecho = True
            End If
        End If
        If hecho Then
            GestorMensajes.Mensaje.MostrarInformacion(_msg, _caption, Me)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If

    End Sub
    Private Sub Cancelar()
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region "Eventos"

    Private Sub frmCambios_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        For Each _casilla As TextoCheckBox In _listaCasillas
            RemoveHandler _casilla.CheckedChanged, AddressOf Casillas_CheckedChanged
        Next
    End Sub

    Private Sub frmCambios_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Inicializa()
    End Sub

    ''' <summary>
    ''' Any exception from Aceptar is shown as an error message instead of escaping the click event.
    ''' </summary>
    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Try
            Aceptar()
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

    Private Sub Casillas_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The handler is only attached to the TextoCheckBox controls listed in Inicializa, so the
        ' sender can be taken as one.
        Dim _origen As TextoCheckBox = sender
        If _origen.Checked = CheckState.Checked Then
            'Deselecciona las otras
            For Each _casilla As TextoCheckBox In _listaCasillas
                If _casilla IsNot _origen Then
                    _casilla.Checked = CheckState.Unchecked
                End If
            Next
            btnAceptar.Enabled = True
        Else
            ' Unchecking the only checked box leaves none selected, so Accept is disabled until
            ' another is checked.
            btnAceptar.Enabled = False
        End If
    End Sub

#End Region

#Region "Propiedades"
    Public Property CambiadoDirectorioTrabajo As Boolean
        Get
            Return _CambiadoDirectorioTrabajo
        End Get
        Set(value As Boolean)
            _CambiadoDirectorioTrabajo = value
        End Set
    End Property
#End Region

End Class
