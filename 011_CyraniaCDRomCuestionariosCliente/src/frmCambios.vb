' A modal dialog that applies exactly one change to the current questionnaire instance, picked
' from five mutually exclusive check boxes: CIF, code, questionnaire subtype, amount division or
' working directory. Load registers the boxes and their shared CheckedChanged handler, which keeps
' at most one box ticked and enables the accept button only while one is ticked. Aceptar
' dispatches to one helper, and on success shows a confirmation, returns DialogResult.OK and
' closes. The caller can read CambiadoDirectorioTrabajo afterwards, and FormClosed detaches the
' handlers that Load attached.
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Cuestionarios.Controles
Imports Galvelor.GARRATRA.Controles
Imports Galvelor.GARRATRA.Controles.TextBoxes
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports Cyrania.CDRom.Comunes.Controles

Public Class frmCambios

#Region " Declaraciones " 

    ''' <summary>
    ''' Instance identifier given to the constructor; used for the CIF dialog and for the prompt
    ''' texts.
    ''' </summary>
    Private _idcuest As IDInstCuest
    ''' <summary>
    ''' The five option boxes, kept together so the exclusivity handler and FormClosed can walk them
    ''' in one loop.
    ''' </summary>
    Private _listaCasillas As New List(Of TextoCheckBox)

    ''' <summary>
    ''' Set to True only by the working-directory branch of Aceptar, so the caller knows to react
    ''' after the dialog returns.
    ''' </summary>
    Private _CambiadoDirectorioTrabajo As Boolean
    Public Property CambiadoDirectorioTrabajo() As Boolean
        Get
            Return _CambiadoDirectorioTrabajo
        End Get
        Set(ByVal value As Boolean)
            _CambiadoDirectorioTrabajo = value
        End Set
    End Property

#End Region

#Region " SubNew "

    Public Sub New(ByVal idCuest As IDInstCuest)

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        _idcuest = idCuest

        Me.CambiadoDirectorioTrabajo = False

    End Sub

#End Region

#Region " Privadas "

    ''' <summary>
    ''' Called from Load rather than the constructor, so the title and handlers are set up once the
    ''' form is actually being shown.
    ''' </summary>
    Private Sub Inicializa()
        Me.Text = My.Resources.Textos.frmPrincipal_Text & " " & Negocio.clsDatosGlobales.CifEmpresa
        ' Pressing Enter fires btnAceptar, but only while it is enabled, which means only while an
        ' option is ticked.
        Me.AcceptButton = Me.btnAceptar

        _listaCasillas.Add(chkCambioCIF)
        _listaCasillas.Add(chkCambioCodigo)
        _listaCasillas.Add(chkCambioTipoCuestionario)
        _listaCasillas.Add(chkCambioUnidades)
        _listaCasillas.Add(chkCambioDirectorioTrabajo)

        For Each casilla As TextoCheckBox In _listaCasillas
            AddHandler casilla.CheckedChanged, AddressOf Casillas_CheckedChanged
            casilla.CampoObligatorio = TextoBase.TipoCampoObligatorio.Obligatorio
        Next

        ' Accept starts disabled because no box is ticked yet; Casillas_CheckedChanged is the only
        ' code here that enables it.
        Me.btnAceptar.Enabled = False

    End Sub
    ''' <summary>
    ''' Toggles the subtype: Normal becomes Reducido, and any other value is treated as Reducido and
    ''' becomes Normal. For example, with the current value Normal the prompt shows Normal then
    ''' Reducido, and a Yes saves Reducido. It asks for its own confirmation, so Aceptar does not
    ''' prompt first for this option.
    ''' </summary>
    Private Function CambiarSubTipoCuestionario() As Boolean
        Dim subtipoCuestionarioNuevo As enumSubTipoCuestionario
        Dim descSubtipoActual As String
        Dim descSubtipoNuevo As String

        If Negocio.clsDatosGlobales.SubTipoCuestionario = enumSubTipoCuestionario.Normal Then
            descSubtipoActual = "Normal"
            subtipoCuestionarioNuevo = enumSubTipoCuestionario.Reducido
            descSubtipoNuevo = "Reducido"
        Else
            descSubtipoActual = "Reducido"
            subtipoCuestionarioNuevo = enumSubTipoCuestionario.Normal
            descSubtipoNuevo = "Normal"
        End If

        Dim textoMensaje As String = String.Format(My.Resources.Missatges.frmCambios_SeguroQuererCambiarSubtipoCuestionario, descSubtipoActual, descSubtipoNuevo)
        Dim titulo As String = My.Resources.Missatges.MsgBox_Caption_CambioTipoCuestionario
        Dim resp As Mensaje.Respuesta = Mensaje.MostrarPregunta(textoMensaje, titulo, Mensaje.Respuesta.Si, False, Me)

        If resp = Mensaje.Respuesta.Si Then
            Negocio.clsCambiosTutelados.CambiaSubtipoCuestionario(Negocio.clsDatosGlobales.IdCuest, subtipoCuestionarioNuevo)
            Return True
        Else
            Return False
        End If

    End Function

    Private Function CambiarCif() As Boolean
        ' The Using block disposes the child dialog on both return paths; OK from it counts as a
        ' successful change.
        Using frm As New frmCambioCIF(_idcuest)

            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Return (True)
            Else
                Return (False)
            End If
        End Using

    End Function

    Private Function CambiarCodigo() As Boolean
        Dim cfg As Cyrania.CDRom.Comunes.AccesoRecursos.DSTConfigCuestionarios
        Dim frm As frmCambioCodigo

        ' Loads the configuration for the globally selected questionnaire type, which the code
        ' dialog needs along with the company id taken from the global IdCuest.
        cfg = Cyrania.CDRom.Cuestionarios.Negocio.clsConfigurador.DameConfiguracion(Negocio.clsDatosGlobales.TipoCuestionario)

        frm = New frmCambioCodigo(Negocio.clsDatosGlobales.IdCuest.COD_ID_EMPRESA, cfg)

        ' Finally disposes the dialog even if ShowDialog throws, so the exception still reaches
        ' Aceptar's catch.
        Try
            If (frm.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                Return (True)
            Else
                Return (False)
            End If
        Finally
            frm.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' No dialog of its own; it always returns True, and failures surface only as exceptions caught
    ''' in Aceptar.
    ''' </summary>
    Private Function CambiarDivisionImportes() As Boolean
        Cyrania.CDRom.Cuestionarios.Negocio.clsCambiosTutelados.CambiaDividirImportes(Negocio.clsDatosGlobales.IdCuest, True)
        Return (True)
    End Function

    ''' <summary>
    ''' Handles only the first ticked box in this ElseIf chain. If the user declines a prompt or a
    ''' helper returns False, resp stays False and the form stays open for another attempt.
    ''' </summary>
    Private Sub Aceptar()
        Dim resp As Boolean = False
        Dim textoMensaje, titulo As String
        textoMensaje = String.Empty : titulo = String.Empty

        Try

            'cambio de CIF
            If chkCambioCIF.Checked = CheckState.Checked Then
                ' Title and text are set before the prompt; on success only the text is replaced,
                ' so the success message reuses this title.
                textoMensaje = String.Format(My.Resources.Missatges.frmCambios_SeguroQuererCambiarCIF, _idcuest.COD_ID_EMPRESA)
                titulo = My.Resources.Missatges.MsgBox_Caption_CambioCIF

                If Mensaje.MostrarPregunta(textoMensaje, titulo, Mensaje.Respuesta.Si, False, Me) = Mensaje.Respuesta.Si Then
                    If CambiarCif() Then
                        textoMensaje = My.Resources.Missatges.frmCambios_CIFCambiadoCorrectamente
                        resp = True
                    End If
                End If

            ElseIf chkCambioCodigo.Checked = CheckState.Checked Then

                textoMensaje = String.Format(My.Resources.Missatges.frmCambios_SeguroQuererCambiarCodigo, _idcuest.COD_ID_EMPRESA)
                titulo = My.Resources.Missatges.MsgBox_Caption_CambioCodigo
                If Mensaje.MostrarPregunta(textoMensaje, titulo, Mensaje.Respuesta.Si, False, Me) = Mensaje.Respuesta.Si Then
                    If CambiarCodigo() Then
                        textoMensaje = My.Resources.Missatges.frmCambios_CodigoCambiadoCorrectamente
                        resp = True
                    End If
                End If

            ElseIf chkCambioTipoCuestionario.Checked = CheckState.Checked Then
                If CambiarSubTipoCuestionario() Then
                    textoMensaje = My.Resources.Missatges.frmCambios_TipoCuestionarioCambiadoCorrectamente
                    resp = True
                End If

            ElseIf chkCambioUnidades.Checked = CheckState.Checked Then
                textoMensaje = My.Resources.Missatges.frmCambios_SeguroQuererCambiarImportes
                titulo = My.Resources.Missatges.MsgBox_Caption_CambioUnidades
                If Mensaje.MostrarPregunta(textoMensaje, titulo, Mensaje.Respuesta.Si, False, Me) = Mensaje.Respuesta.Si Then
                    If CambiarDivisionImportes() Then
                        textoMensaje = My.Resources.Missatges.frmCambios_ImportesCambiadosCorrectamente
                        resp = True
                    End If
                End If
            ElseIf chkCambioDirectorioTrabajo.Checked = CheckState.Checked Then
                ' No confirmation prompt in this branch; the title is assigned only on success,
                ' because it is shown only then.
                If clsDirectorioTrabajo.ModificarDirectorioTrabajo() Then
                    textoMensaje = My.Resources.Missatges.frmCambios_DirectorioTrabajoCambiadoCorrectamente
                    titulo = My.Resources.Missatges.MsgBox_Caption_CambioDirectorioTrabajo

                    Me.CambiadoDirectorioTrabajo = True
                    resp = True
                End If
            End If

            ' Only a confirmed and completed change closes the dialog with OK; every other path
            ' leaves it open.
            If resp Then
                Mensaje.MostrarInformacion(textoMensaje, titulo, Me)
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If

        Catch ex As Exception
            clsMensajes.MostrarMensajeError(ex, Me)
        End Try
    End Sub

    Private Sub Cancelar()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region " Manejadores "

    Private Sub frmCambios_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Mirrors the AddHandler loop in Inicializa, so that no handler stays attached to the
        ' boxes once the form has closed.
        For Each casilla As TextoCheckBox In _listaCasillas
            RemoveHandler casilla.CheckedChanged, AddressOf Casillas_CheckedChanged
        Next

    End Sub

    Private Sub frmCambios_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Inicializa()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Aceptar()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Cancelar()
    End Sub

    Private Sub Casillas_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim casilla As TextoCheckBox = DirectCast(sender, TextoCheckBox) 'casilla seleccionada

        If casilla.Checked = CheckState.Checked Then
            For Each otracasilla As TextoCheckBox In _listaCasillas
                If otracasilla IsNot casilla Then
                    otracasilla.Checked = CheckState.Unchecked
                End If
            Next
            btnAceptar.Enabled = True
        Else
            ' Unticking the only ticked box leaves none selected, so accepting is blocked again.
            btnAceptar.Enabled = False
        End If

    End Sub

#End Region

End Class
