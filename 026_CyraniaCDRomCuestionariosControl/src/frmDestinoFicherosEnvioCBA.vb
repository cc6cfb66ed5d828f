' Lets the user pick a destination folder for a questionnaire's send files, then generates them
' through clsEnvio and records the results on the clsDatosEnvio object passed to the constructor.
' Next validates the folder, stores it, builds the data and attachment files and tries to pack
' them into a zip. The form closes with DialogResult.Yes only when generation succeeds. Any close
' with a Cancel result must first be confirmed in FormClosing.
Imports Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports System.Windows.Forms
Imports Galvelor.GARRATRA.Controles.TextBoxes
Imports Cyrania.CDRom.Cuestionarios.Negocio

Public Class frmDestinoFicherosEnvioCBA
	Private _datosEnvio As clsDatosEnvio
	Public Sub New(datosEnvio As clsDatosEnvio)

		' Llamada necesaria para el diseñador.
		InitializeComponent()
		' _datosEnvio must be assigned before Inicializa, which reads idCuest and
		' directorioDestino from it to fill the controls.
		_datosEnvio = datosEnvio
		Inicializa()
	End Sub

	#Region "Métodos privados"
	Private Sub Inicializa()
		Me.Text = My.Resources.Textos.frmDestinoFicherosEnvio_Text
		lblDirectorioDestino.Text = My.Resources.Textos.frmDestinoFicherosEnvio_lblDirectorioDestino_Text
		btnCancelar.Text = My.Resources.Textos.btnCancelar_Text
		btnSiguiente.Text = My.Resources.Textos.btnSiguiente_Text
		UsrResumenDepuracion.Inicializa(_datosEnvio.idCuest)
		txtDirectorioDestino.Text = _datosEnvio.directorioDestino
	End Sub
	Private Sub BuscarDirectorio()
		dlgFolder.Description = My.Resources.Textos.frmDestinoFicherosEnvio_dlgFolder_Description
		If dlgFolder.ShowDialog(Me) = DialogResult.OK Then
			txtDirectorioDestino.Text = dlgFolder.SelectedPath
		End If
		dlgFolder.Dispose()
	End Sub
	' Comprueba si se puede cerrar el formulario
	Private Function CompruebaCerrar() As Boolean
		' Only a Cancel result asks for confirmation, so the Yes result set after a successful
		' generation closes without a prompt.
		If DialogResult = DialogResult.Cancel Then
			If MostrarPregunta(My.Resources.Missatges.frmDestinoFicherosEnvio_CancelarProcesoEnvio, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me) = Respuesta.No Then
				Return False
			Else
				Return True
			End If
		Else
			Return True
		End If
	End Function
	Private Function ValidarDirectorioDestino(directorioDestino As String) As Boolean
		Dim Titulo As String = My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio

		' Upper-casing only changes this copy, so the drive check ignores case while the existence
		' check and the text box keep the path as typed.
		Dim raiz As String = directorioDestino.ToUpper
		If String.IsNullOrEmpty(directorioDestino) Then
			MostrarExclamacion(My.Resources.Missatges.DirectorioNoEspecificado, Titulo, Me)
			Return False
		End If
		If Not raiz.EndsWith("\") Then
			raiz += "\"
		End If

		' For example, "c:" becomes "C:\" and is rejected, while "C:\Datos" passes this check and
		' only the existence test below applies.
		If raiz = "C:\" Then
			MostrarExclamacion(My.Resources.Missatges.NoEsPosibleUnidadC, Titulo, Me)
			Return False
		End If

		' The existence test uses the path as entered, not the upper-cased copy.
		If Not My.Computer.FileSystem.DirectoryExists(directorioDestino) Then
			MostrarExclamacion(My.Resources.Missatges.UnidadDirectorioNoExiste, Titulo, Me)
			Return False
		End If

		Return True
	End Function
	Private Function GenerarFicherosEnvio() As Boolean
		Try
			Dim idFicheroDat As String = String.Empty
			Dim rutaDatOrigen As String = String.Empty
			Dim idFicheroAtt As String = String.Empty
			Dim rutaAttOrigen As String = String.Empty
			Dim rutaZipOrigen As String = String.Empty

			' The last four arguments come back filled with the generated file identifiers and
			' source paths, which are then copied onto _datosEnvio.
			clsEnvio.GeneraFicheros(_datosEnvio.idCuest,
									_datosEnvio.codigoAcceso,
									0,
									_datosEnvio.envioDesdeDepuracion,
									_datosEnvio.documentosCuestionario,
									idFicheroDat,
									rutaDatOrigen,
									idFicheroAtt,
									rutaAttOrigen)
			
			_datosEnvio.rutaDatOrigen = rutaDatOrigen
			_datosEnvio.rutaAttOrigen = rutaAttOrigen
			_datosEnvio.tieneAtt = True

			' A failed zip is not treated as an error: the flag is cleared and the path emptied,
			' so no earlier zip path is left behind.
			If clsEnvio.GeneraFicheroZIP(rutaDatOrigen, rutaAttOrigen, rutaZipOrigen) Then
				_datosEnvio.rutaZipOrigen = rutaZipOrigen
				_datosEnvio.tieneZip = True
			Else
				_datosEnvio.rutaZipOrigen = String.Empty
				_datosEnvio.tieneZip = False
			End If

			Return True
		Catch ex As Exception
			Dim formErrores As New frmErrores(ex.Message, True)
			formErrores.ShowDialog(Me)
			Return False
		End Try
	End Function
	#End Region

	#Region "Eventos"
	Private Sub frmDestinoFicherosEnvio_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
		Try
			If Not CompruebaCerrar() Then
				' Setting e.Cancel keeps the form open when the user answers No to the cancel
				' question.
				e.Cancel = True
			End If
		Catch ex As Exception
			MostrarError(ex.Message, ex, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me)
		End Try
	End Sub
	#End Region

	#Region "Métodos públicos"
	Private Sub frmDestinoFicherosEnvio_Load(sender As Object, e As EventArgs) Handles Me.Load
		UsrResumenDepuracion.MuestraResultadoTrimestre(0)
	End Sub
	#End Region

	#Region "Botones"
	Private Sub txtDirectorioDestino_BotonClick(sender As Object, e As EventArgs) Handles txtDirectorioDestino.BotonClick
		Try
			BuscarDirectorio()
		Catch ex As Exception
			MostrarError(ex.Message, ex, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me)
		End Try
	End Sub
	Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
		Me.DialogResult = DialogResult.Cancel
		Me.Close()
	End Sub
	Private Sub btnSiguiente_Click(sender As Object, e As EventArgs) Handles btnSiguiente.Click
		If Not ValidarDirectorioDestino(txtDirectorioDestino.Text) Then
			txtDirectorioDestino.Focus()
		Else
			' The folder is stored before generation, so it stays on _datosEnvio even if
			' generation fails.
			_datosEnvio.directorioDestino = txtDirectorioDestino.Text
			If GenerarFicherosEnvio() Then
				' Yes tells the caller that the files were generated, and it also skips the cancel
				' confirmation in FormClosing.
				Me.DialogResult = DialogResult.Yes
				Me.Close()
			End If
		End If
	End Sub
	#End Region
End Class
