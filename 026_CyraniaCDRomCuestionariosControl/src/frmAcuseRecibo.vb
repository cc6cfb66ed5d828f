' Shows the end-of-submission notice and lets the user save a PDF acknowledgement of receipt. The
' constructor keeps the submission data, Load fills in the localized texts, and clicking the link
' builds the PDF from that data and asks where to save it. The form closes after a successful save
' or from the close button.
Imports System.IO

Imports Galvelor.GARRATRA.Controles
Imports Cyrania.CDRom.Cuestionarios.Negocio

Public Class frmAcuseRecibo

	Private _datosEnvio As clsDatosEnvio
	Private _descripcionError As String
	Private _esExcepcion As Boolean

	Public Sub New(datosEnvio As clsDatosEnvio)

		' This call is required by the designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		_datosEnvio = datosEnvio
	End Sub

#Region "Metodos Privados"

	''' <summary>
	''' Moves focus to the download link so it is the first control the user lands on.
	''' </summary>
	Private Sub Inicializa()
		Me.Text = My.Resources.Textos.frmAcuseRecibo_Text
		Me.lblEnvioTerminado.Text = My.Resources.Textos.frmAcuseRecibo_lblEnvioTerminado_Text
		Me.linkDescargarAcuse.Text = My.Resources.Textos.frmAcuseRecibo_linkDescargarAcuse_Text
		Me.linkDescargarAcuse.Focus()
	End Sub

#End Region

#Region "Eventos"

	Private Sub frmAcuseRecibo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		Inicializa()
	End Sub

	Private Sub linkDescargarAcuse_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkDescargarAcuse.LinkClicked
		Try
			Dim idCuest As Depuracion.Interfaz.IDInstCuest = _datosEnvio.idCuest
			' The selected quarter is set on the identifier before it is used both to list
			' documents and to build the PDF.
			idCuest.COD_TRIMESTRE = _datosEnvio.trimestreSeleccionado

			' The document handler is created here only when the submission data has none, and
			' stored back so later clicks reuse it.
			If _datosEnvio.documentosCuestionario Is Nothing Then
				_datosEnvio.documentosCuestionario = New clsDocumentosCuestionario(New ImportadorDocumentosAlviLia, New ExportadorDocumentosAlviLia)
			End If

			' Document names go into the PDF sorted alphabetically.
			Dim docsOrdenados As List(Of String) = (From d As Comunes.Datos.DataSets.GD.DSTDocumentos.CDROM_DOCUMENTOSRow In _datosEnvio.documentosCuestionario.DameDocumentos(idCuest).CDROM_DOCUMENTOS
						 Select d.NOMBRE_EXTERNO Order By NOMBRE_EXTERNO).ToList
			Dim bytes() As Byte = clsAcuseRecibo.GenerarAcuseRecibo(idCuest, Path.GetFileName(_datosEnvio.rutaDatOrigen), docsOrdenados)

			' The timestamp runs from day down to seconds, so each save gets a new default name.
			Dim nombreFicheroPDF As String = "AcuseRecibo" & idCuest.COD_TIPO_CUESTIONARIO & idCuest.COD_EJERCICIO.ToString() & "_" & idCuest.COD_ID_EMPRESA & "_" & DateTime.Now.ToString("ddMMyyyyHHmmss") & ".pdf"
			Dim dialogoGuadar As New SaveFileDialog With {.FileName = nombreFicheroPDF, .Filter = "Ficheros PDF (*.pdf)|*.pdf|Todos los ficheros (*.*)|*.* "}
			' If the dialog is cancelled the form stays open so the user can retry. Any error is
			' shown without closing the form.
			If dialogoGuadar.ShowDialog() = DialogResult.OK Then
				File.WriteAllBytes(dialogoGuadar.FileName, bytes)
				Me.Close()
			Else
				GestorMensajes.Mensaje.MostrarExclamacion("No se ha guardado el PDF con el acuse de recibo", Me)
			End If
		Catch ex As Exception
			GestorMensajes.Mensaje.MostrarError("Se ha producido un error al generar el acuse de recibo", ex, Me)
		End Try
	End Sub

	Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
		Me.Close()
	End Sub

#End Region

End Class
