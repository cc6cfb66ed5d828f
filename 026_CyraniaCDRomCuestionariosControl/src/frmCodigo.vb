Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Comunes
Imports Cyrania.CDRom.Comunes.Controles
Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Galvelor.GARRATRA.Controles.GestorMensajes

''' <summary>
''' Dialog that asks, twice, for the access code of a new company or of a company stored without a
''' code. It returns OK and exposes the code in CodigoEmpresa once clsLogin accepts it; the caller
''' stores it.
''' </summary>
Public Class frmCodigo

#Region "Variables privadas"

  ''' <summary>
  ''' The third invalid code closes the dialog with Cancel.
  ''' </summary>
  Private Const NUMERO_MAXIMO_INTENTOS As Integer = 3

  Private _cif As String
  Private _titulo As String
  Private _imagenFondo As Image
  Private _codigoEmpresa As String = String.Empty
  ''' <summary>
  ''' Counts only CodigoNoValido results. Mismatched confirmations and the other refusals do not use
  ''' up attempts.
  ''' </summary>
  Private _intentos As Integer = 0
  ''' <summary>
  ''' Taken once at construction from the global type. It selects the icon and both configurations
  ''' passed to clsLogin.
  ''' </summary>
  Private _tipoCuestionario As Utils.Enumeraciones.enumTipoCuestionario

#End Region

#Region "Propiedades"

  Public ReadOnly Property CodigoEmpresa As String
    Get
      Return Me._codigoEmpresa
    End Get
  End Property

#End Region

  ''' <summary>
  ''' Only stores the arguments. The UI is set up in Inicializa on Load.
  ''' </summary>
  Public Sub New(ByVal cif As String, ByVal titulo As String, ByVal imagenFondo As Image)

    ' Llamada necesaria para el diseñador.
    InitializeComponent()

    Me._cif = cif
    Me._titulo = titulo
    Me._imagenFondo = imagenFondo
    Me._tipoCuestionario = clsDatosGlobales.TipoCuestionario

  End Sub

#Region "Métodos privados"

  Private Sub Inicializa()

    Me.Text = _titulo
    Me.BackgroundImage = _imagenFondo
    If Me._tipoCuestionario = Utils.Enumeraciones.enumTipoCuestionario.CBA Then
      Me.Icon = My.Resources.CBA
    Else
      Me.Icon = My.Resources.CBT
    End If
    Me.btnAceptar.ToolTipTexto = My.Resources.Ayudas.frmCodigo_btnAceptar_Tooltip
    Me.lblCIF.Text = _cif

    ' With btnAceptar as AcceptButton, pressing Enter runs the same validation as clicking.
    Me.AcceptButton = btnAceptar
    txtCodigo.Select()

  End Sub

  ''' <summary>
  ''' Both typed codes, the CIF and the current and previous configurations go to
  ''' clsLogin.ValidarCifCodigos, which also fills cifEncontrado with the other CIF when the code is
  ''' already in use. Refusals show a message and leave the dialog open.
  ''' </summary>
  Private Sub Aceptar()

    Dim codigo1 As String = txtCodigo.Text
    Dim codigo2 As String = txtConfirmacion.Text
    Dim cifEncontrado As String = String.Empty
    Dim titulo As String = My.Resources.Missatges.MsgBox_Caption_ValidacionCodigo

    ' Any result not listed below falls through to accepting the code.
    Select Case clsLogin.ValidarCifCodigos(_cif, codigo1, codigo2, _tipoCuestionario, clsConfigurador.DameConfiguracion(_tipoCuestionario), clsConfigurador.DameConfiguracionAnterior(_tipoCuestionario), cifEncontrado)
      Case clsLogin.enumValidacionCIFCodigo.CodigosDiferentes
        Mensaje.MostrarExclamacion(My.Resources.Missatges.CodigosDiferentes, titulo, Me)
        Exit Sub
      Case clsLogin.enumValidacionCIFCodigo.CodigoNoValido
        ' After the last allowed attempt the dialog closes with Cancel.
        _intentos += 1
        If _intentos >= NUMERO_MAXIMO_INTENTOS Then
          Mensaje.MostrarExclamacion(My.Resources.Missatges.ExcedidoNumeroIntentos, My.Resources.Missatges.MsgBox_Caption_ContrasenaIncorrecta, Me)
          Me.DialogResult = Windows.Forms.DialogResult.Cancel
          Me.Close()
        Else
          Mensaje.MostrarExclamacion(My.Resources.Missatges.CodigoNoValido, My.Resources.Missatges.MsgBox_Caption_ContrasenaIncorrecta, Me)
        End If
        Exit Sub
      Case clsLogin.enumValidacionCIFCodigo.CodigoDistintoCIFAnterior
        Mensaje.MostrarExclamacion(My.Resources.Missatges.CifAnteriorOtroCodigo, titulo, Me)
        Exit Sub
      Case clsLogin.enumValidacionCIFCodigo.CodigoUsadoOtroCIF
        ' A code held by another CIF is reassigned only if the user answers Yes. The default
        ' answer is No.
        If Mensaje.MostrarPregunta(String.Format(My.Resources.Missatges.CodigoUsadoOtroCifDeseaReasignar, cifEncontrado), titulo, Mensaje.Respuesta.No, False, Me) <> Mensaje.Respuesta.Si Then
          Exit Sub
        End If
      Case clsLogin.enumValidacionCIFCodigo.CodigoUsadoOtroCIFAnosAnteriores
        If Mensaje.MostrarPregunta(String.Format(My.Resources.Missatges.CodigoUsadoOtroCifAnteriorDeseaReasignar, cifEncontrado), titulo, Mensaje.Respuesta.No, False, Me) <> Mensaje.Respuesta.Si Then
          Exit Sub
        End If
    End Select

    ' ValidarCifCodigos hands back the code without leading zeros.
    _codigoEmpresa = codigo1
    ' Only this path returns OK. CodigoEmpresa is non-empty only after reaching it.
    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()

  End Sub

#End Region

#Region "Métodos de eventos"

  Private Sub frmCodigo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Inicializa()
  End Sub

  Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
    Try
      Aceptar()
    Catch ex As Exception
      ' An exception from validation is shown, and the dialog stays open with its attempt count
      ' unchanged.
      clsMensajes.MostrarMensajeError(ex, Me)
    End Try
  End Sub

  Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
    ' Cancelling leaves CodigoEmpresa empty.
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

#End Region

End Class
