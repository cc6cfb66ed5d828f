' Runs the whole sending wizard inside the Load handler of an invisible host form. It builds one
' dialog per step, all sharing the same clsDatosEnvio, and shows them in turn modally against the
' host's owner. Each dialog's DialogResult moves the step number, the channel chosen on step 2
' picks the step 3 dialog, and the web-sending block is recomputed on each move. The host's own
' DialogResult reports the outcome: OK, No or the default Cancel.
#Region " Importación de espacios de nombre "

Imports Galvelor.GARRATRA.Controles
Imports Cyrania.CDRom.Comunes.Controles
Imports Cyrania.CDRom.Comunes.Datos.DataSets
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Cuestionarios.Controles.Formularios.GestionFicheros
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Depuracion.Formularios
#End Region

Public Class frmWizard

#Region "Constantes"
#End Region

#Region "Campos"

    ''' <summary>
    ''' Shared by every step dialog and read again in the finally block to remove the temp
    ''' directory, so it must be set before the form is shown.
    ''' </summary>
    Private _datosEnvio As clsDatosEnvio

#End Region

#Region "Propiedades"

    Public Property DatosEnvio() As clsDatosEnvio
        Get
            Return _datosEnvio
        End Get
        Set(ByVal value As clsDatosEnvio)
            _datosEnvio = value
        End Set
    End Property

#End Region

#Region "Métodos Privados"

    Private Sub frmWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Size = New System.Drawing.Size(0, 0)
        ' The default outcome, left as Cancel when the loop ends by Cancel or an exception aborts
        ' it.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Dim fin As Boolean = False
        ' Set from the radio button after step 2 and read on step 3; Retry from step 4 clears it,
        ' so step 3 then shows the e-mail dialog.
        Dim EnvioCanalWeb As Boolean
        Dim resultadoVentana As System.Windows.Forms.DialogResult
        Dim resultadoGuardar As Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta
        Dim frmDestinoCBA As frmDestinoFicherosEnvioCBA = Nothing
        Dim frmDestinoCBT As frmDestinoFicherosEnvioCBT = Nothing
        Dim frmSeleccionTipoEnvio As frmSeleccionTipoEnvio = Nothing
        Dim frmEnviowebCertificado As frmEnvioWebSelCertificado = Nothing
        Dim frmEnvioWeb As frmEnvioWeb = Nothing
        Dim frmEnvioCorreo As frmEnvioCorreoElectronico = Nothing


        Try
            Me.Hide()

            ' Only the destination dialog matching the questionnaire type is created, and step 1
            ' tests the same type to pick it, so the other variable stays Nothing.
            If clsDatosGlobales.TipoCuestionario = enumTipoCuestionario.anual Then
                frmDestinoCBA = New frmDestinoFicherosEnvioCBA(DatosEnvio)

            Else
                frmDestinoCBT = New frmDestinoFicherosEnvioCBT(DatosEnvio)

            End If

            frmSeleccionTipoEnvio = New frmSeleccionTipoEnvio(DatosEnvio)
            frmEnviowebCertificado = New frmEnvioWebSelCertificado(DatosEnvio)
            frmEnvioWeb = New frmEnvioWeb(DatosEnvio)
            frmEnvioCorreo = New frmEnvioCorreoElectronico(DatosEnvio)

            ' Step protocol: Yes advances, No goes back, OK finishes, Cancel aborts, and Retry on
            ' step 4 returns to step 3. No on step 1 reaches step 0, which ends with result No.
            ' The steps are centred on the wizard's owner: Mono places this hidden host only after its
            ' Load, where the steps run, and a zero-sized form gets no usable height there.
            Dim paso As Integer = 1
            While fin = False

                Select Case paso
                    Case 0
                        Me.DialogResult = System.Windows.Forms.DialogResult.No
                        fin = True
                    Case 1
                        If clsDatosGlobales.TipoCuestionario = enumTipoCuestionario.anual Then
                            resultadoVentana = frmDestinoCBA.ShowDialog(Me.Owner)

                        Else
                            resultadoVentana = frmDestinoCBT.ShowDialog(Me.Owner)


                        End If

                    Case 2
                        resultadoVentana = frmSeleccionTipoEnvio.ShowDialog(Me.Owner)
                        EnvioCanalWeb = frmSeleccionTipoEnvio.rbCanalWeb.Checked
                    Case 3
                        If EnvioCanalWeb Then

                            resultadoVentana = frmEnviowebCertificado.ShowDialog(Me.Owner)

                        Else

                            resultadoVentana = frmEnvioCorreo.ShowDialog(Me.Owner)
                        End If
                    Case 4
                        resultadoVentana = frmEnvioWeb.ShowDialog(Me.Owner)
                End Select


                ' A result not matched here (for example Abort), or Retry outside step 4, leaves
                ' paso unchanged, so the same step dialog is shown again on the next pass.
                Select Case resultadoVentana
                    Case Windows.Forms.DialogResult.Yes
                        ' Leaving step 1 blocks web sending for an annual questionnaire without a
                        ' zip, or a quarterly one with attachments but no zip. AndAlso binds
                        ' tighter than OrElse, so each type test pairs with its own flags.
                        ' Example: quarterly with tieneAtt True and tieneZip False gives True. Any
                        ' other Yes clears the block.
                        If paso = 1 _
                        AndAlso (clsDatosGlobales.TipoCuestionario = enumTipoCuestionario.anual AndAlso Not _
                                 _datosEnvio.tieneZip _
                                 OrElse (clsDatosGlobales.TipoCuestionario = enumTipoCuestionario.trimestral AndAlso _
                                         _datosEnvio.tieneAtt AndAlso Not _datosEnvio.tieneZip)) Then frmSeleccionTipoEnvio.BloquearEnvioWeb = True Else _
                            frmSeleccionTipoEnvio.BloquearEnvioWeb = False
                        paso += 1


                    Case Windows.Forms.DialogResult.No
                        ' Going back from step 3 lands on step 2 again, so the same blocking rule
                        ' is recomputed for it; going back from any other step clears the block.
                        If paso = 3 _
                         AndAlso (clsDatosGlobales.TipoCuestionario = enumTipoCuestionario.anual AndAlso Not _
                                  _datosEnvio.tieneZip _
                                  OrElse (clsDatosGlobales.TipoCuestionario = enumTipoCuestionario.trimestral AndAlso _
                                          _datosEnvio.tieneAtt AndAlso Not _datosEnvio.tieneZip)) Then frmSeleccionTipoEnvio.BloquearEnvioWeb = True Else _
                            frmSeleccionTipoEnvio.BloquearEnvioWeb = False
                        paso -= 1

                    Case Windows.Forms.DialogResult.OK
                        Dim mensaje As String = My.Resources.Missatges.frmDestinoFicherosEnvio_DeseaHacerCopiaSeguridad
                        Dim titulo As String = My.Resources.Missatges.MsgBox_Caption_CopiaSeguridad
                        ' Finishing asks whether to make a backup copy; only a Si answer opens the
                        ' backup form for the current questionnaire, and either way the wizard
                        ' ends with OK.
                        resultadoGuardar = Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarPregunta(mensaje, titulo, Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Botones.SiNo, False, Me.Parent)
                        If resultadoGuardar = Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta.Si Then
                            'LLAMAR AL FORMULARIO DE COPIA DE SEGURIDAD
                            Using frmCopiaSeguridad As New frmGeneracionCopiaSeguridad(clsDatosGlobales.IdCuest, Nothing)
                                frmCopiaSeguridad.ShowDialog(Me)
                            End Using
                        End If
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        fin = True
                    Case Windows.Forms.DialogResult.Cancel
                        fin = True
                    Case Windows.Forms.DialogResult.Retry
                        ' Retry is honoured only on step 4: it drops the web channel and returns
                        ' to step 3.
                        If paso = 4 Then EnvioCanalWeb = False : paso = 3
                End Select

            End While

        Catch ex As Exception
            ' Only the message text is shown, and the DialogResult stays as it was, normally the
            ' Cancel set at the start.
            Dim msg As String = ex.Message
            Using frm As New frmErrores(msg, False)
                frm.ShowDialog(Me)
            End Using
        Finally
            If frmDestinoCBA IsNot Nothing Then frmDestinoCBA.Dispose()
            If frmDestinoCBT IsNot Nothing Then frmDestinoCBT.Dispose()
            If frmSeleccionTipoEnvio IsNot Nothing Then frmSeleccionTipoEnvio.Dispose()
            If frmEnviowebCertificado IsNot Nothing Then frmEnviowebCertificado.Dispose()
            If frmEnvioWeb IsNot Nothing Then frmEnvioWeb.Dispose()
            If frmEnvioCorreo IsNot Nothing Then frmEnvioCorreo.Dispose()
            Me.Close()
            ' Runs on every exit, normal or by exception.
            clsEnvio.BorrarDirectorioTmp(_datosEnvio.idCuest)
        End Try

    End Sub


#End Region

#Region "Metodos de Certificacion"
#End Region

#Region "Eventos"

#End Region

End Class
