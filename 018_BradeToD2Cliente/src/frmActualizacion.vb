#Region " Imports "

Imports BradeTo.D2.Utiles
Imports Galvelor.GARRATRA.Controles.GestorMensajes

#End Region

Public Class frmActualizacion

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Los datos relacionados con la verificación de actualizaciones 
        ' se configuran en el dataset general de la aplicacion.
        ' Añade el código que requiera la inicialización después de 
        ' llamar a InitializeComponent().
        If Globales.DatosAplicacion.VerificarActualizaciones Then
            ' Se comprueban las actualizaciones automáticamente.
            cbVerificarAutomaticamente.Checked = True
            nudDias.Enabled = True
        Else
            ' No se comprueban las actualizaciones automáticamente.
            cbVerificarAutomaticamente.Checked = False
            ' Checked starts False, so assigning False raises no CheckedChanged event. That is why
            ' the control is disabled here by hand.
            nudDias.Enabled = False
        End If

        ' NumericUpDown only accepts values inside its designer range of 1 to 20. A stored value
        ' of zero or less is raised to the minimum of 1.
        If Globales.DatosAplicacion.DiasActualizacion < 1 Then
            nudDias.Value = 1
        Else
            nudDias.Value = Globales.DatosAplicacion.DiasActualizacion
        End If

        ' A non-empty proxy address is what marks the proxy as in use. The password is not
        ' reloaded here, so it has to be typed again for each check.
        If Not Globales.DatosAplicacion.DireccionProxy = "" Then
            ' Se utiliza un proxy para acceder a internet.
            cbProxy.Checked = True
            tbDireccion.Text = Globales.DatosAplicacion.DireccionProxy
            tbPuerto.Text = Globales.DatosAplicacion.PuertoProxy
            tbUsuario.Text = Globales.DatosAplicacion.UsuarioProxy
        Else
            ' No se utiliza un proxy para acceder a internet.
            cbProxy.Checked = False
            ' As above, the proxy fields must be disabled explicitly because no CheckedChanged
            ' event fires.
            tbContraseña.Enabled = False
            tbDireccion.Enabled = False
            tbPuerto.Enabled = False
            tbUsuario.Enabled = False
        End If

        Me.Text = "Verificar Actualizaciones Depósito digital " & Constantes.EjercicioAplicacion & " (v." & My.Application.Info.Version.ToString() & ")"

    End Sub

    Private Sub cbProxy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbProxy.CheckedChanged
        If cbProxy.Checked Then
            tbContraseña.Enabled = True
            tbDireccion.Enabled = True
            tbPuerto.Enabled = True
            tbUsuario.Enabled = True
        Else
            tbContraseña.Enabled = False
            tbDireccion.Enabled = False
            tbPuerto.Enabled = False
            tbUsuario.Enabled = False
        End If
    End Sub

    Private Sub cbVerificarAutomaticamente_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbVerificarAutomaticamente.CheckedChanged
        If cbVerificarAutomaticamente.Checked Then
            nudDias.Enabled = True
        Else
            nudDias.Enabled = False
        End If
    End Sub

    Private Sub tbPuerto_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbPuerto.KeyPress
        Dim tecla As String

        tecla = e.KeyChar.ToString()

        ' Comprobar si la tecla pulsada se corresponde con un número o con la tecla de retroceso.
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub

    Private Sub btnConsultar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConsultar.Click
        Dim resultadoDepositoClases As DialogResult
        Dim UltimaVersion As clsVersion
        Me.Cursor = Cursors.WaitCursor
        Dim VersionActual As String = ""

        Try
            If cbProxy.Checked Then
                ' En caso de no indicar puerto, se establece el valor por defecto.
                Dim puerto As Integer
                ' Port 80 is used only for this check. The empty text is what gets saved.
                If tbPuerto.Text = "" Then
                    puerto = 80
                Else
                    puerto = CInt(tbPuerto.Text)
                End If

                If tbDireccion.Text = "" Then
                    ' Si no se indica la dirección del proxy, se muestra un aviso y se sale
                    ' del procedimiento.
                    Me.Cursor = Cursors.Default
                    MsgBox("Si indica que se debe acceder a internet mediante un proxy, es necesario especificar su dirección.")
                    Exit Sub
                End If
                ' Any exception from the lookup goes to the outer Catch. In that case nothing is
                ' saved and the last-check date stays unchanged.
                UltimaVersion = ControlVersiones.DameUltimaVersionD2(tbDireccion.Text, puerto, tbUsuario.Text, tbContraseña.Text)

            Else
                ' Se obtiene la última versión sin utilizar proxy para acceder a internet. 
                UltimaVersion = ControlVersiones.DameUltimaVersionD2()
            End If
            ' Se actualizan los datos de la aplicación.
            PasarDatosAlDataset()
            ' Settings and date are written only after a version was fetched, even if the
            ' comparison below then fails.
            Globales.DatosAplicacion.FechaUltimaComprobacion = Now()
            VersionActual = My.Application.Info.Version.ToString()
            Me.Cursor = Cursors.Default

            ' Se comprueba si la aplicación está actualizada.
            Try
                If ControlVersiones.EsUltimaVersion(VersionActual, UltimaVersion.Version) Then
                    ' La aplicación está actualizada.
                    Mensaje.MostrarInformacion("Dispone de la última versión del aplicativo.", "Actualizado. V." & My.Application.Info.Version.ToString(), Me)
                Else
                    ' La aplicación no está actualizada.
                    Me.Visible = False
                    ' This dialog hides while the new-version window is shown modally. Its result
                    ' is then passed back to whoever opened this form.
                    Dim frm As New frmNuevaVersion(UltimaVersion)
                    resultadoDepositoClases = frm.ShowDialog()
                    frm.Dispose()
                    Me.DialogResult = resultadoDepositoClases
                    Me.Close()
                End If
            Catch ex As Exception
                Mensaje.MostrarInformacion("No ha sido posible verificar si existe una nueva versión del D2.", "Aviso", Me)
            End Try

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Mensaje.MostrarExclamacion(ex.Message, "Error", Me)
        End Try
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        PasarDatosAlDataset()
        Me.Close()
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Closes without saving anything. CausesValidation is False, so validation does not block
        ' it.
        Me.Close()
    End Sub

    ''' <summary>
    ''' <para>Lleva los datos de la configuración de la actualización al dataset general de la aplicación.</para>
    ''' </summary>
    Private Sub PasarDatosAlDataset()
        If cbVerificarAutomaticamente.Checked Then
            ' Se comprueba si hay versiones del aplicativo de forma automática.
            Globales.DatosAplicacion.VerificarActualizaciones = True
        Else
            Globales.DatosAplicacion.VerificarActualizaciones = False
        End If
        Globales.DatosAplicacion.DiasActualizacion = CInt(nudDias.Value)

        If cbProxy.Checked Then
            Globales.DatosAplicacion.DireccionProxy = tbDireccion.Text
            Globales.DatosAplicacion.PuertoProxy = tbPuerto.Text
            Globales.DatosAplicacion.UsuarioProxy = tbUsuario.Text
        Else
            Globales.DatosAplicacion.DireccionProxy = ""
            Globales.DatosAplicacion.PuertoProxy = ""
            Globales.DatosAplicacion.UsuarioProxy = ""
        End If
    End Sub
End Class
