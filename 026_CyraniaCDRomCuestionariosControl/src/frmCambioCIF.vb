' Shows a dialog that asks for a replacement CIF for one questionnaire instance and applies it
' only when the business layer reports the CIF as new. The constructor stores the instance
' identifier, Load sets the texts and focus, and Aceptar normalises the input, compares it with
' the current CIF, picks the configuration by questionnaire type and validates. OK is returned
' only after CambiaCif runs. An equal or already used CIF returns Cancel, and an incorrect CIF
' keeps the dialog open.
Imports Cyrania.CDRom.Comunes
Imports Cyrania.CDRom.Comunes.Controles
Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports Cyrania.CDRom.Cuestionarios.Controles.My.Resources

Public Class frmCambioCIF

#Region "Definiciones"

#Region "Variables privadas"

  ''' <summary>
  ''' Instance whose CIF is changed; its COD_ID_EMPRESA is compared with the input and the whole
  ''' value is passed to CambiaCif.
  ''' </summary>
  Private _idCuest As Depuracion.Interfaz.IDInstCuest

#End Region

#End Region

#Region "Inicialización de variables. Eventos de los controles."

  Public Sub New(ByVal idCuest As Depuracion.Interfaz.IDInstCuest)

    ' Llamada necesaria para el diseñador.
    InitializeComponent()

    ' Only the constructor sets this, so Aceptar depends on the caller passing a non-Nothing
    ' identifier.
    Me._idCuest = idCuest

  End Sub

#End Region

#Region "Implementación de métodos, etc."

#Region "Métodos privados"

  Private Sub Inicializa()

    Me.Text = My.Resources.Textos.frmCambioCIF_Caption
    lblIntroduzca.Text = My.Resources.Textos.frmCambioCIF_lblIntroduzca_Text

    Me.AcceptButton = btnAceptar
    ' AcceptButton lets Enter run Aceptar, and Select puts the caret in the box so typing can
    ' start at once.
    txtCIF.Select()

  End Sub

  Private Sub Aceptar()

    Dim cif As String
    Dim config As DSTConfigCuestionarios
    Dim validacion As Cyrania.CDRom.Cuestionarios.Negocio.clsLogin.enumValidacionCIF
    Dim nombreEmpresa As String = String.Empty

    ' Trimming and upper-casing make " b123 " compare and validate as "B123".
    cif = txtCIF.Text.Trim.ToUpper

    Dim tituloMsgBox As String = Missatges.MsgBox_Caption_ValidacionCIF

    '===========================================================================================================
    'Si el nuevo CIF es el mismo que el antiguo no se sigue el proceso porque en vez de cambiarlo lo que hace es se reseteam	
    '===========================================================================================================
		If cif = Me._idCuest.COD_ID_EMPRESA.ToUpper Then
			Mensaje.MostrarInformacion(Missatges.CIFNuevoCoincideAntiguo, tituloMsgBox, Me)
			' Cancel tells the caller that nothing was changed.
			Me.DialogResult = Windows.Forms.DialogResult.Cancel
			Me.Close()
			Exit Sub
		End If

    ' Only the exact code "CBA" selects the CBA configuration; any other value, including empty,
    ' falls to CBI.
    If Me._idCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
      config = clsConfigurador.DameConfiguracion(Utils.Enumeraciones.enumTipoCuestionario.CBA)
    Else
      config = clsConfigurador.DameConfiguracion(Utils.Enumeraciones.enumTipoCuestionario.CBI)
    End If

    validacion = clsLogin.ValidarCIF(cif, config, nombreEmpresa)
    ' A result matched by no Case leaves the dialog open with no message.
    Select Case validacion
      Case clsLogin.enumValidacionCIF.CIFIncorrecto
        Mensaje.MostrarExclamacion(Missatges.CifIncorrecto, tituloMsgBox, Me)
        ' Returning without closing lets the user correct the entry.
        Exit Sub
      Case clsLogin.enumValidacionCIF.CIFConocidoSinCodigo, clsLogin.enumValidacionCIF.CIFConocidoConCodigo
				Dim cadenaError As String
				' The message gets the CIF, the publication year and the following year, so for
				' year N it shows N and N+1.
				cadenaError = String.Format(Missatges.CIfYaUsado, cif, Utils.Constantes.cAnyo_PublicacionCD.ToString, (Utils.Constantes.cAnyo_PublicacionCD + 1).ToString)
        Mensaje.MostrarInformacion(cadenaError, tituloMsgBox, Me)

        'Se vuelve a la pantalla de login
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

        Exit Sub
      Case clsLogin.enumValidacionCIF.CIFNuevo
        ' If CambiaCif throws, control goes to btnAceptar_Click, the dialog stays open and
        ' DialogResult is not set.
        clsCambiosTutelados.CambiaCif(Me._idCuest, cif)

        'Se resetea el CIF y se pasa finalmente al cuestionario
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Select

  End Sub

  Private Sub Cancelar()

    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()

  End Sub

#End Region

#Region "Métodos de eventos"

  Private Sub frmCambioCIF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Inicializa()

  End Sub

  Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click

    Try
      Aceptar()
    Catch ex As Exception
      ' Errors are shown and the dialog stays open for another try.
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

  Private Sub txtCIF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCIF.KeyPress
    ' Upper-casing as the user types matches the ToUpper in Aceptar, so the value on screen is the
    ' value validated.
    If Char.IsLower(e.KeyChar) Then
      e.KeyChar = Char.ToUpper(e.KeyChar)
    End If
  End Sub

#End Region

#End Region

End Class
