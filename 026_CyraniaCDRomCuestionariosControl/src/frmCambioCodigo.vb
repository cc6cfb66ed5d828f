' Shows a dialog that asks for a new access code for a given CIF, validates it against the current
' configuration and questionnaire type, and applies it through CambiaCodigo. The CIF and
' configuration come from the constructor, and the type is read from clsDatosGlobales when the
' dialog is built. An invalid code, or one already used by the same CIF, keeps the dialog open. A
' code used by another CIF is applied only if the user agrees. After OK, CodigoNuevo holds the
' accepted code.
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Comunes
Imports Cyrania.CDRom.Comunes.Controles
Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports Cyrania.CDRom.Cuestionarios.Controles.My.Resources


Public Class frmCambioCodigo

#Region "Definiciones"

#Region "Variables privadas"

  Private _cif As String
  Private _dsConfiguracionActual As DSTConfigCuestionarios = Nothing
  ''' <summary>
  ''' Stays Nothing until a change succeeds.
  ''' </summary>
  Private _codigoNuevo As String
  Private _tipoCuestionario As Utils.Enumeraciones.enumTipoCuestionario


#End Region

#Region "Propiedades (getters/setters)"
  ''' <summary>
  ''' Read this only after the dialog returns OK; otherwise it is Nothing.
  ''' </summary>
  Public ReadOnly Property CodigoNuevo As String
    Get
      Return Me._codigoNuevo
    End Get
  End Property

#End Region

#End Region

#Region "Inicialización de variables. Eventos de los controles."

  Public Sub New(ByVal cif As String, ByVal dsConfigActual As DSTConfigCuestionarios)

    ' Llamada necesaria para el diseñador.
    InitializeComponent()

    Me._cif = cif
    Me._dsConfiguracionActual = dsConfigActual

    ' Read once here, so later changes to the global type do not affect this dialog.
    Me._tipoCuestionario = clsDatosGlobales.TipoCuestionario

  End Sub

#End Region

#Region "Implementación de métodos, etc."

#Region "Métodos privados"

  Private Sub Inicializa()

    Me.Text = frmCambioCodigo_Caption
    lblIntroduzca.Text = frmCambioCodigo_lblIntroduzca_Text

    Me.AcceptButton = btnAceptar
    txtCodigo.Select()

  End Sub

  Private Sub Aceptar()

    Dim codigoNuevo As String
    Dim nombreEmpresa As String = String.Empty

    ' Unlike the CIF dialog, the code is not trimmed or upper-cased, so spaces and case reach
    ' validation unchanged.
    codigoNuevo = txtCodigo.Text

    ' nombreEmpresa is filled by the validation and shown in the reassignment question.
    Select Case clsLogin.ValidarCifCodigo(_cif, codigoNuevo, _tipoCuestionario, _dsConfiguracionActual, nombreEmpresa)
      Case clsLogin.enumValidacionCIFCodigo.CodigoNoValido
        Mensaje.MostrarInformacion(Missatges.ContrasenaIncorrecta, Missatges.MsgBox_Caption_ValidacionCodigo, Me)
        Exit Sub

      Case clsLogin.enumValidacionCIFCodigo.CodigoUsadoMismoCIF
        Mensaje.MostrarInformacion(Missatges.CodigoUsadoMismoCif, Missatges.MsgBox_Caption_ValidacionCodigo, Me)
        Exit Sub

      Case clsLogin.enumValidacionCIFCodigo.CodigoUsadoOtroCIF
        ' Only an explicit Si reassigns; any other answer returns and leaves the dialog open.
        If Mensaje.MostrarPregunta(String.Format(Missatges.CodigoUsadoOtroCifDeseaReasignar, nombreEmpresa), _
                                   Missatges.MsgBox_Caption_ValidacionCodigo, Mensaje.Respuesta.Si, False, Me) = Mensaje.Respuesta.Si Then
          clsCambiosTutelados.CambiaCodigo(codigoNuevo)
        Else
          Exit Sub
        End If
      ' Every result not listed above, including new ones, changes the code without asking.
      Case Else
        clsCambiosTutelados.CambiaCodigo(codigoNuevo)

    End Select

    'Actualizamos al codigo nuevo
    _codigoNuevo = codigoNuevo

    'Se resetea el CIF y se pasa finalmente al cuestionario
    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()

  End Sub

  Private Sub Cancelar()

    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()

  End Sub

#End Region

#Region "Métodos de eventos"

  Private Sub frmCambioCodigo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Inicializa()

  End Sub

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

#End Region

#End Region

End Class
