' Shows a startup form that drives login, company setup and the main window. The Shown handler
' checks the working directory and then loops: Entrada runs login and the date dialogs, and on
' success frmPrincipal opens modally. If frmPrincipal returns Retry, the login starts again.
' Entrada saves the company, access code and current quarter in clsDatosGlobales before
' frmPrincipal opens. The helper dialogs use this form as their owner, and ResituaVentana
' re-centres it after each dialog closes.
Imports Galvelor.GARRATRA.Controles
Imports Cyrania.CDRom.Cuestionarios.Controles
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Comunes.Controles

Public Class frmInicial

  Private Sub Inicializa()
    Me.Text = My.Resources.Textos.frmInicial_Text
    ' A zero size is raised to the form's minimum, so the form mostly serves as owner and anchor
    ' for the dialogs opened with Me.
    Me.Size = New Size(0, 0)
  End Sub

  ''' <summary>
  ''' ventana de acceso
  ''' </summary>
  Private Function Entrada() As Boolean
    Dim resultado_acceso As Boolean = False
    Dim visible_acceso As Boolean = True
    Dim resultado_login As DialogResult
    Dim pedir_fecha_cierre As Boolean = False
    Dim complemetar_fechas As Boolean = False
    Dim f1 As DateTime
    Dim f2 As DateTime
    Dim f3 As DateTime
    Dim f4 As DateTime
    Dim trimestre_max As Integer

    ''Para quitar el punto final
    Dim titulo As String = My.Resources.Textos.frmPrincipal_Text
    ' This drops the last character and needs a non-empty title, because an empty one would give
    ' Substring a length of -1.
    titulo = titulo.Substring(0, (titulo.Length) - 1)

    Dim frmAcceso As New frmLogin(titulo, My.Resources.Resources.CBT_login, My.Resources.Resources.CBT_codigo)

    ' Each pass assumes success; cancelling either date dialog clears resultado_acceso and shows
    ' the login again, while cancelling the login itself leaves the loop.
    Do Until resultado_acceso = True
      resultado_acceso = True
      If visible_acceso = True Then
        'muestra la ventana si es visible
        resultado_login = frmAcceso.ShowDialog(Me)
        ResituaVentana()
      Else
        resultado_login = DialogResult.OK
      End If

      'un usuario existente tras pulsar aceptar
      If resultado_login = DialogResult.OK Then
        clsDatosGlobales.CifEmpresa = frmAcceso.CIF
        clsDatosGlobales.CodigoAcceso = frmAcceso.CodigoEmpresa
        ' A new company has its questionnaire subtype reset and must always enter a closing date;
        ' an existing one only does so if it has no stored dates.
        If frmAcceso.EsEmpresaNueva = True Then
          pedir_fecha_cierre = True
          clsConfigurador.ActualizaSubTipoCuestionario(clsDatosGlobales.TipoCuestionario, clsDatosGlobales.CifEmpresa, Enumeraciones.enumSubTipoCuestionario.Ninguno)
        Else
          pedir_fecha_cierre = Not clsConfigurador.TieneFechasGrabadas(clsDatosGlobales.CifEmpresa)
        End If
        'Para comprobar que la ruta de datos existe
        clsComunesAlviLia.CrearRutaDatos(clsDatosGlobales.IdCuest)

        If pedir_fecha_cierre = True Then
          Dim FechaCierre As New frmFechaCierre
          Dim resultado_cierre As DialogResult = FechaCierre.ShowDialog(Me)
          ResituaVentana()

          If resultado_cierre = DialogResult.OK Then
            ' The four quarter dates are derived from the single closing date the user entered.
            Fechas.DameFechasTrimestres(FechaCierre.FechaCierre, f1, f2, f3, f4)
            complemetar_fechas = True
          Else
            visible_acceso = True
            resultado_acceso = False
            complemetar_fechas = False
          End If
        Else
          clsConfigurador.DameFechasTrimestres(clsDatosGlobales.CifEmpresa, f1, f2, f3, f4)
          complemetar_fechas = True
        End If

        clsDatosGlobales.TrimestreMaximoEnvio = clsConfigurador.DameTrimestreActual(clsDatosGlobales.CifEmpresa)
        trimestre_max = clsDatosGlobales.TrimestreMaximoEnvio
        ' The shown quarter is kept within 1 to 4, so a maximum of 5 gives 4, 0 gives 1, and 3
        ' stays 3.
        If clsDatosGlobales.TrimestreMaximoEnvio > 4 Then
          clsDatosGlobales.Trimestre = 4
        Else
          clsDatosGlobales.Trimestre = clsDatosGlobales.TrimestreMaximoEnvio
        End If
        If clsDatosGlobales.Trimestre = 0 Then
          clsDatosGlobales.Trimestre = 1
        End If

        ' Only reached with valid dates; the user can adjust them, and cancelling sends the flow
        ' back to login.
        If complemetar_fechas = True Then
          Dim frmFechas As New frmFechasTrimestres(clsDatosGlobales.CifEmpresa)
          frmFechas.FechaCierre1 = f1
          frmFechas.FechaCierre2 = f2
          frmFechas.FechaCierre3 = f3
          frmFechas.FechaCierre4 = f4
          frmFechas.TrimestreActual = trimestre_max
          Dim resultado As DialogResult = frmFechas.ShowDialog(Me)
          frmFechas.Dispose()
          ResituaVentana()
          If resultado = DialogResult.Cancel Then
            visible_acceso = True
            resultado_acceso = False
          End If
        End If
      End If
    Loop

    ' The result reflects the last login dialog, so it is True only when the loop ended after an
    ' accepted login.
    Return (resultado_login = DialogResult.OK)
  End Function

  Private Sub ResituaVentana()
    Me.SuspendLayout()
    Screen.FromPoint(Cursor.Position)
    ' The form moves to the cursor first, so CenterToScreen centres it on the monitor under the
    ' cursor.
    Me.Location = Cursor.Position
    Me.CenterToScreen()
    Me.ResumeLayout()
  End Sub

  Private Sub frmInicial_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.Inicializa()
  End Sub


  ' Mono lanza Shown cada vez que la ventana vuelve a mostrarse (el Me.Show tras Retry): sólo cuenta la primera.
  Private _mostrada As Boolean

  Private Sub frmInicial_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
    If _mostrada Then Exit Sub
    _mostrada = True
    Try
      ' The form closes straight away, with no login, if the working directory check fails.
      If clsDirectorioTrabajo.ComprobarDirectorioTrabajo = False Then
        Me.Close()
        Exit Sub
      End If

      Dim salir As Boolean = False

      While salir = False
        If Me.Entrada() = True Then
          GestorMensajes.Mensaje.MostrarInformacion(My.Resources.Missatges.frmInicial_RecuerdeMilesEuros, _
                                                    My.Resources.Missatges.MsgBox_Caption_UnidadCuenta, Me)
          Me.Hide()

          Dim frmPrincipal As New frmPrincipal
          Dim ret As DialogResult = frmPrincipal.ShowDialog(Me)
          frmPrincipal.Dispose()
          ' Retry from the main window brings this form back and runs the login loop again, while
          ' any other result closes the application form.
          If ret = Windows.Forms.DialogResult.Retry Then
            Me.Show()
            ResituaVentana()
          Else
            salir = True
            Me.Close()
          End If
        Else
          salir = True
          Me.Close()
        End If
      End While
    Catch ex As Exception
      ' Any exception in the flow is reported and then the form closes.
      clsMensajes.MostrarMensajeError(ex, Me)
      Me.Close()
    End Try
  End Sub
End Class
