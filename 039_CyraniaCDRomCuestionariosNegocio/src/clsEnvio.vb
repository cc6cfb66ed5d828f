' Builds the encrypted package for sending a questionnaire: a .DAT archive with the questionnaire
' data and rule explanations, and an .ATT file with its attachments, both placed in a
' per-questionnaire temporary folder. GeneraFicheros drives the flow. It marks and saves the
' questionnaires, gathers the file names for the annual or the quarterly ("CBT") case, checks and
' copies them from the company data folder, then compresses and encrypts them. The annual case
' first regenerates the XBRL exports and registers them as questionnaire attachments.
' GeneraFicheroZIP can then bundle DAT and ATT into one .ZIP, and BorrarDirectorioTmp removes the
' temporary folder afterwards. The drive checks report whether a drive is ready, empty and has
' room for a list of files.
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Depuracion.Formularios.Cache
Imports Cyrania.CDRom.XBRL.Negocio
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Comunes.Datos.DataSets
Imports Cyrania.CDRom.Comunes.Productos

Imports Galvelor.alviLia.Cyrania.CuestCyrania
Imports System.IO

Imports Galvelor.GARRATRA.EncriptadorDesencriptador
Imports Galvelor.GARRATRA.Zip

Public Class clsEnvio
	'Tamaño máximo total de archivos adjuntos
	Public Shared ReadOnly MAX_TAM_ADJUNTOS_MB As Integer = 100
	''' <summary>
	''' 100 MB in bytes: 100 × 1024 × 1024 = 104,857,600, well inside the Integer range.
	''' </summary>
	Public Shared ReadOnly MAX_TAM_ADJUNTOS_BYT As Integer = MAX_TAM_ADJUNTOS_MB * 1024 * 1024
	'Tamaño máximo fichero DAT + ATT
	Public Shared ReadOnly MAX_TAM_ITW_MB As Integer = 50
	''' <summary>
	''' 50 × 1024 × 1024 = 52,428,800 bytes; GeneraFicheroZIP applies this same 50 MB as a literal.
	''' </summary>
	Public Shared ReadOnly MAX_TAM_ITW_BYT As Integer = MAX_TAM_ITW_MB * 1024 * 1024
	'Tamaño máximo fichero ZIP correo
	Public Shared ReadOnly MAX_TAM_CORREO_MB As Integer = 25
	''' <summary>
	''' 25 × 1024 × 1024 = 26,214,400 bytes.
	''' </summary>
	Public Shared ReadOnly MAX_TAM_CORREO_BYT As Integer = MAX_TAM_CORREO_MB * 1024 * 1024

	''' <summary>
	''' Produces the DAT and ATT files in the temporary folder and returns their names and full
	''' paths through the ByRef parameters. documentos is passed on to the XBRL step, which creates
	''' it when it is Nothing, so the caller gets the instance back. Each failing step is rewrapped
	''' with a localized message naming the path involved, and the original exception is kept as
	''' InnerException. On success the ATT path is always set, but the ATT file exists only when
	''' there were attachments to pack.
	''' </summary>
	Public Shared Sub GeneraFicheros(idCuest As IDInstCuest _
																, codigoAcceso As String, trimestre As Integer _
																, envioDesdeDepuracion As Boolean _
																, ByRef documentos As clsDocumentosCuestionario _
																, ByRef idFicheroDat As String, ByRef rutaFicheroDat As String _
																, ByRef idFicheroAtt As String, ByRef rutaFicheroAtt As String _
																)
		' Quarterly questionnaires are recognized only by type code "CBT"; every other type takes
		' the annual path.
		Dim esTrimestral As Boolean = idCuest.COD_TIPO_CUESTIONARIO = "CBT"
		Dim rutaEmpresa As String = clsComunesAlviLia.ObtenerRutaDatos(idCuest)
		Dim rutaTmp As String = clsComunesAlviLia.ObtenerDirectorioEnvioTmp(idCuest)
		Try
			' CreateDirectory does nothing when the folder already exists, so a leftover folder is
			' reused, and the copies below overwrite files of the same name.
			IO.Directory.CreateDirectory(rutaTmp)
		Catch ex As Exception
			Throw New Exception(String.Format(My.Resources.Missatges.DirectorioTemporalErrorCreando, rutaTmp) & vbCrLf & ex.Message, ex)
		End Try
		'Establecemos id fichero, ya que nos hacen falta los nombres de los ficheros ATT y DAT
		Dim idFich = DameIdentificadorFichero(esTrimestral, codigoAcceso, trimestre)
		'20180723
		'GREQ044-XBRL
		If Not esTrimestral Then
			' Runs before anything is gathered or copied, so whatever it writes to the company
			' data folder is in place by then.
			GenerarXBRL(idCuest, envioDesdeDepuracion, documentos)
		End If
		Dim listaFicheros As New List(Of String)
		' The DAT name is fixed this early because the marking errors below report it, even though
		' the file is only created by the compression step.
		idFicheroDat = String.Format("{0}.DAT", idFich)
		rutaFicheroDat = Path.Combine(rutaTmp, idFicheroDat)
		Try
			' Marking and saving happen before the data files are gathered and copied.
			MarcarProcedenciaColaboracion(idCuest, envioDesdeDepuracion)
		Catch ex As Exception
			Throw New Exception(String.Format(My.Resources.Missatges.EstablecerProcColaboracion_Error, rutaFicheroDat) & vbCrLf & ex.Message, ex)
		End Try

		If esTrimestral = False Then
			Dim nombreFicheroCuestionario As String = clsComunesAlviLia.ObtenerNombreFicheroDatos(clsComunesAlviLia.eTipoFicheroDatos.Cuestionario, idCuest)
			listaFicheros.Add(nombreFicheroCuestionario)
			Dim nombreFicheroExplRegla As String = clsComunesAlviLia.ObtenerNombreFicheroDatos(clsComunesAlviLia.eTipoFicheroDatos.ExplicacionesReglas, idCuest)
			listaFicheros.Add(nombreFicheroExplRegla)
		Else
			Try
				' Stamps the chosen trimester on all four quarters and saves them before the
				' quarterly file names are read.
				MarcarTrimestreEnvio(idCuest, trimestre, envioDesdeDepuracion)
			Catch ex As Exception
				Throw New Exception(String.Format(My.Resources.Missatges.MarcarTrimestreEnvio_Error, rutaFicheroDat) & vbCrLf & ex.Message, ex)
			End Try
			listaFicheros.AddRange(clsComunesAlviLia.ObtenerNombreFicherosDatosTrimestral(idCuest))
			listaFicheros.AddRange(clsComunesAlviLia.ObtenerNombreFicherosExplicacionesTrimestral(idCuest))
		End If
		' Checked twice: once in the company folder, to fail before anything is copied, and again
		' in the temporary folder, because CopiarFicheros2RutaTmp silently skips missing sources.
		VerificaFicheros(rutaEmpresa, listaFicheros, esTrimestral)
		CopiarFicheros2RutaTmp(rutaEmpresa, listaFicheros, rutaTmp)
		VerificaFicheros(rutaTmp, listaFicheros, esTrimestral)
		Try
			' ComprimeFicheros adds only names that exist in the temporary folder, so quarterly
			' files absent from the company folder are left out instead of causing a failure.
			ComprimeFicheros(rutaTmp, listaFicheros, rutaFicheroDat)
		Catch ex As Exception
			Throw New Exception(String.Format(My.Resources.Missatges.Compresion_ErrorComprimiendoFichero, rutaFicheroDat) & vbCrLf & ex.Message, ex)
		End Try
		Try
			' Source and output are the same path, so the archive is handed to the encryptor under
			' the name it will be sent with.
			CifraFichero(rutaFicheroDat, rutaFicheroDat)
		Catch ex As Exception
			Throw New Exception(String.Format(My.Resources.Missatges.Encriptacion_ErrorEncriptandoFichero, rutaFicheroDat, rutaFicheroDat) & vbCrLf & ex.Message, ex)
		End Try
		' The list is reused for the quarterly attachments, so it must be emptied to keep data
		' files out of the ATT.
		listaFicheros.Clear()

		idFicheroAtt = String.Format("{0}.ATT", idFich)
		rutaFicheroAtt = Path.Combine(rutaTmp, idFicheroAtt)
		If esTrimestral = False Then
			Dim nombreFicheroAdjuntos As String = clsComunesAlviLia.ObtenerNombreFicheroDatos(clsComunesAlviLia.eTipoFicheroDatos.FicherosAdjuntos, idCuest)
			Dim rutaFicheroAdjutos = Path.Combine(rutaEmpresa, nombreFicheroAdjuntos)
			' A missing attachments file is not an error; in that case no ATT file is created.
			If File.Exists(rutaFicheroAdjutos) Then
				Dim rutaFicheroAdjutosTmp = Path.Combine(rutaTmp, nombreFicheroAdjuntos)
				CopiarFichero(rutaFicheroAdjutos, rutaFicheroAdjutosTmp)
				Try
					' The annual attachments file is not compressed again: its copy in the
					' temporary folder is encrypted straight into the ATT.
					CifraFichero(rutaFicheroAdjutosTmp, rutaFicheroAtt)
				Catch ex As Exception
					Throw New Exception(String.Format(My.Resources.Missatges.Encriptacion_ErrorEncriptandoFichero, rutaFicheroAdjutos, rutaFicheroAtt) & vbCrLf & ex.Message, ex)
				End Try
			End If
		Else
			Dim ListaNombreFicherosAdjuntos As List(Of String) = clsComunesAlviLia.ObtenerNombreFicherosAdjuntosTrimestral(idCuest)
			listaFicheros.AddRange(ListaNombreFicherosAdjuntos)
			CopiarFicheros2RutaTmp(rutaEmpresa, listaFicheros, rutaTmp)
			' Example: if none of the quarterly attachment files exist, nothing is compressed or
			' encrypted and no ATT file appears, even though rutaFicheroAtt has already been
			' returned.
			If ExisteAlgunFichero(rutaTmp, listaFicheros) Then
				Try
					ComprimeFicheros(rutaTmp, listaFicheros, rutaFicheroAtt)
				Catch ex As Exception
					Throw New Exception(String.Format(My.Resources.Missatges.Compresion_ErrorComprimiendoFichero, rutaFicheroAtt) & vbCrLf & ex.Message, ex)
				End Try
				Try
					CifraFichero(rutaFicheroAtt, rutaFicheroAtt)
				Catch ex As Exception
					Throw New Exception(String.Format(My.Resources.Missatges.Encriptacion_ErrorEncriptandoFichero, rutaFicheroAtt, rutaFicheroAtt) & vbCrLf & ex.Message, ex)
				End Try
			End If
		End If
	End Sub


	''' <summary>
	''' Packs DAT and ATT into a .ZIP next to the DAT with the same base name, so X.DAT and X.ATT
	''' give X.ZIP; a missing ATT is skipped by ComprimeFicheros. When the archive is over 50 MB
	''' (52,428,800 bytes), the ZIP is deleted, ficheroZipDestino is cleared and the result is
	''' False. An archive of exactly that size is kept.
	''' </summary>
	Public Shared Function GeneraFicheroZIP(rutaFicheroDat As String, rutaFicheroAtt As String, ByRef ficheroZipDestino As String) As Boolean
		Dim listaFicheros As New List(Of String)
		ficheroZipDestino = Path.Combine(IO.Path.GetDirectoryName(rutaFicheroDat), Path.GetFileNameWithoutExtension(rutaFicheroDat)) & ".ZIP"

		listaFicheros.Add(Path.GetFileName(rutaFicheroAtt))
		listaFicheros.Add(Path.GetFileName(rutaFicheroDat))
		ComprimeFicheros(IO.Path.GetDirectoryName(rutaFicheroDat), listaFicheros, ficheroZipDestino)
		'Comprobar si no supera los límites
		Dim fichInfo = New IO.FileInfo(ficheroZipDestino)
		If fichInfo.Length > 50 * 1024 * 1024 Then
			fichInfo.Delete()
			ficheroZipDestino = String.Empty
			Return False
		Else
			Return True
		End If
	End Function

	''' <summary>
	''' Deletes the temporary send folder with all its contents. Any error, such as the folder not
	''' existing or a file being locked, is ignored.
	''' </summary>
	Public Shared Sub BorrarDirectorioTmp(idCuest As IDInstCuest)
		Dim rutaTmp As String = clsComunesAlviLia.ObtenerDirectorioEnvioTmp(idCuest)
		Try
			IO.Directory.Delete(rutaTmp, True)
		Catch
		End Try
	End Sub

	Public Enum enumEstadoUnidad
		NoVacia
		NoPreparada
		Correcta
	End Enum
	''' <summary>
	''' Returns NoPreparada when the drive is not ready, and NoVacia when free space is below total
	''' size, meaning anything at all occupies the drive. It returns Correcta only when free space
	''' is not below total size. Example: a 1,000 MB drive with 999 MB free is NoVacia.
	''' </summary>
	Public Shared Function CompruebaUnidad(unidad As Char) As enumEstadoUnidad
		' A colon is appended to the letter, so 'E' becomes "E:".
		Dim driveInfo As System.IO.DriveInfo = My.Computer.FileSystem.GetDriveInfo(unidad & ":")
		If driveInfo.IsReady = False Then
			Return enumEstadoUnidad.NoPreparada
		End If
		Dim espacioDisponible As Long = driveInfo.TotalFreeSpace
		Dim espacioTotal As Long = driveInfo.TotalSize
		If espacioDisponible < espacioTotal Then
			Return enumEstadoUnidad.NoVacia
		End If
		Return enumEstadoUnidad.Correcta
	End Function

	''' <summary>
	''' Takes full file paths and sums the sizes of those that exist, then compares the sum with the
	''' drive's free space. Missing files count as zero, a drive that is not ready gives False, and
	''' free space equal to the need passes. Example: files of 30 and 20 MB need 50 MB, so 49 MB
	''' free fails.
	''' </summary>
	Public Shared Function CompruebaEspacioParaFicheros(unidad As Char, listaFicheros As List(Of String)) As Boolean
		Dim fichAux As FileInfo
		Dim driveInfo As System.IO.DriveInfo = My.Computer.FileSystem.GetDriveInfo(unidad & ":")
		If driveInfo.IsReady = False Then
			Return False
		End If
		Dim espacioDisponible As Long = driveInfo.TotalFreeSpace
		Dim espacioNecesario As Long = 0
		For Each fich In listaFicheros
			If File.Exists(fich) Then
				fichAux = My.Computer.FileSystem.GetFileInfo(fich)
				espacioNecesario = espacioNecesario + fichAux.Length
			End If
		Next
		If espacioDisponible < espacioNecesario Then
			Return False
		End If
		Return True
	End Function

	'20180723
	'GREQ044-XBRL
	Private Shared Sub GenerarXBRL(idCuest As IDInstCuest _
																 , envioDesdeDepuracion As Boolean _
																 , ByRef documentos As clsDocumentosCuestionario
																 )
		Try

			' Exports two XBRL files into the company data folder, named from the publication year
			' plus one followed by "1.XBRL" and "1_DA.XBRL". It then replaces the questionnaire's
			' attachments of those names with the fresh files and saves the document list.
			Dim xbrl As clsExportacionXBRL = New clsExportacionXBRL(idCuest)

			Dim nombreFicheroXBRLCuestionario As String = (Constantes.cAnyo_PublicacionCD + 1).ToString + "1.XBRL"
			Dim rutaFicheroXBRLCuestionario As String = Path.Combine(clsComunesAlviLia.ObtenerRutaDatos(idCuest) _
																														 , nombreFicheroXBRLCuestionario
																														 )
			If File.Exists(rutaFicheroXBRLCuestionario) Then
				' Attributes are reset first because a read-only file cannot be deleted.
				File.SetAttributes(rutaFicheroXBRLCuestionario, FileAttributes.Normal)
				File.Delete(rutaFicheroXBRLCuestionario)
			End If
			xbrl.ExportarClavesCuestionario(rutaFicheroXBRLCuestionario)

			Dim nombreFicheroXBRLCuestionarioADICIONALES As String = (Constantes.cAnyo_PublicacionCD + 1).ToString + "1_DA.XBRL"
			Dim rutaFicheroXBRLCuestionarioADICIONALES As String = Path.Combine(clsComunesAlviLia.ObtenerRutaDatos(idCuest) _
																																				, nombreFicheroXBRLCuestionarioADICIONALES
																																				)
			If File.Exists(rutaFicheroXBRLCuestionarioADICIONALES) Then
				File.SetAttributes(rutaFicheroXBRLCuestionarioADICIONALES, FileAttributes.Normal)
				File.Delete(rutaFicheroXBRLCuestionarioADICIONALES)
			End If
			xbrl.ExportarDatosAdicionalesCuestionario(rutaFicheroXBRLCuestionarioADICIONALES)

			'Actualizamos el fichero adjunto en el cuestionario (no hace falta abrir el cuestionario)
			If documentos Is Nothing Then
				' Created here when the caller passed none; because the parameter is ByRef, the
				' caller receives this instance.
				documentos = New clsDocumentosCuestionario(New ImportadorDocumentosAlviLia(), New ExportadorDocumentosAlviLia())
			End If
			documentos.CargarDocumentosCuestionario(idCuest)
			' Removing by name before adding keeps a repeated send from registering the same file
			' twice.
			documentos.EliminarFicheroAdjunto(idCuest, nombreFicheroXBRLCuestionario)
			documentos.EliminarFicheroAdjunto(idCuest, nombreFicheroXBRLCuestionarioADICIONALES)
			documentos.AnadirFicheroAdjunto(idCuest, rutaFicheroXBRLCuestionario, clsDatosGlobales.CategoriaXBRL)
			documentos.AnadirFicheroAdjunto(idCuest, rutaFicheroXBRLCuestionarioADICIONALES, clsDatosGlobales.CategoriaXBRLAdicionales)
			documentos.GuardaDocumentosCuestionario(idCuest)

			If File.Exists(rutaFicheroXBRLCuestionarioADICIONALES) Then
				'No lo guardamos como documento de cuestionario porque hay 2.000 (microcréditos)y tarda muchisimo. Los borramos
				File.SetAttributes(rutaFicheroXBRLCuestionarioADICIONALES, FileAttributes.Normal)
				File.Delete(rutaFicheroXBRLCuestionarioADICIONALES)
			End If


		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' For a "CBT" questionnaire the origin marking is applied to quarters 1 to 4; otherwise it is
	''' applied to the single questionnaire. The company's questionnaires are then saved in one
	''' call.
	''' </summary>
	Private Shared Sub MarcarProcedenciaColaboracion(idCuest As IDInstCuest, envioDesdeDepuracion As Boolean)
		If (idCuest.COD_TIPO_CUESTIONARIO = "CBT") Then
			For i = 1 To 4
				Dim idCuestAux As IDInstCuest = idCuest
				idCuestAux.COD_TRIMESTRE = i
				clsCuestionario.EstablecerProcedenciaColaboracion(idCuestAux)
			Next
		Else
			clsCuestionario.EstablecerProcedenciaColaboracion(idCuest)
		End If
		clsCuestionario.GuardaCuestionariosEmpresa(idCuest.COD_ID_EMPRESA, True)

		'si el envio esta lanzado desde depuracion, y se han descargado los cuestionarios en la cache de depuracion, no vuelvo a descargar  (queda protegido por marca de fecha para no descargar lo que se haya corregido en depuracion tras el envio a la web, o por nueva colaboracion o envio anual)
		If envioDesdeDepuracion = False Then
			clsCuestionario.DescargaCuestionariosEmpresa(idCuest.COD_ID_EMPRESA)
		End If
	End Sub
	''' <summary>
	''' Called only for quarterly sends; it writes the sending trimester onto every quarter, not
	''' just the one being sent.
	''' </summary>
	Private Shared Sub MarcarTrimestreEnvio(idCuest As IDInstCuest, trimestre As Integer, envioDesdeDepuracion As Boolean)
		For i = 1 To 4
			Dim idCuestAux As IDInstCuest = idCuest
			idCuestAux.COD_TRIMESTRE = i
			clsCuestionario.TrimestreEnvio(idCuestAux, trimestre)
		Next
		clsCuestionario.GuardaCuestionariosEmpresa(idCuest.COD_ID_EMPRESA, True)

		'si el envio esta lanzado desde depuracion, y se han descargado los cuestionarios en la cache de depuracion, no vuelvo a descargar  (queda protegido por marca de fecha para no descargar lo que se haya corregido en depuracion tras el envio a la web, o por nueva colaboracion o envio anual)
		If envioDesdeDepuracion = False Then
			clsCuestionario.DescargaCuestionariosEmpresa(idCuest.COD_ID_EMPRESA)
		End If
	End Sub
	''' <summary>
	''' Not called by GeneraFicheros. It clears the modified flag on all four quarters and follows
	''' the same save and conditional download pattern as the trimester marking.
	''' </summary>
	Public Shared Sub ResetTrimestresModificados(idCuest As IDInstCuest, envioDesdeDepuracion As Boolean)
		For i = 1 To 4
			Dim idCuestAux As IDInstCuest = idCuest
			idCuestAux.COD_TRIMESTRE = i
			clsCuestionario.TrimestreModificado(idCuestAux, False)
		Next
		clsCuestionario.GuardaCuestionariosEmpresa(idCuest.COD_ID_EMPRESA, True)

		'si el envio esta lanzado desde depuracion, y se han descargado los cuestionarios en la cache de depuracion, no vuelvo a descargar  (queda protegido por marca de fecha para no descargar lo que se haya corregido en depuracion tras el envio a la web, o por nueva colaboracion o envio anual)
		If envioDesdeDepuracion = False Then
			clsCuestionario.DescargaCuestionariosEmpresa(idCuest.COD_ID_EMPRESA)
		End If
	End Sub


	''' <summary>
	''' Builds the base name shared by DAT and ATT. The timestamp is ddMMyyyyHHmmss in local time
	''' with each part zero-padded, so day 5 and month 3 give "0503", followed by the four-digit
	''' year, and 09:07:03 gives "090703". Annual names use the CBA literal of the access code,
	''' "_A_" and the publication year plus one. Quarterly names use the raw access code, "_TN_",
	''' the trimester and the publication year plus two. Example: code "123" with trimester 2 gives
	''' "123_TN_2_&lt;year+2&gt;_&lt;stamp&gt;".
	''' </summary>
	Private Shared Function DameIdentificadorFichero(esTrimestral As Boolean, codigoAcceso As String, trimestre As Integer) As String
		Dim idFich As String = String.Empty
		Dim fechaHora As String
		Dim fechaHoraAux As DateTime = Now
		fechaHora = fechaHoraAux.Day.ToString.PadLeft(2, "0"c) & fechaHoraAux.Month.ToString.PadLeft(2, "0"c) & fechaHoraAux.Year.ToString.PadLeft(4, "0"c) & fechaHoraAux.Hour.ToString.PadLeft(2, "0"c) & fechaHoraAux.Minute.ToString.PadLeft(2, "0"c) & fechaHoraAux.Second.ToString.PadLeft(2, "0"c)
		If Not esTrimestral Then
			' CInt needs a numeric access code on the annual path; a non-numeric one throws here.
			idFich = CodigoEmpresa.ObtenerLiteralCodigoCBA(CInt(codigoAcceso)) & "_A_" & (Constantes.cAnyo_PublicacionCD + 1).ToString & "_" & fechaHora
		Else
			idFich = codigoAcceso & "_TN_" & trimestre.ToString() & "_" & (Constantes.cAnyo_PublicacionCD + 2).ToString & "_" & fechaHora
		End If
		Return idFich
	End Function

	''' <summary>
	''' Names are relative to directorioFicheros. Those not present there are skipped, and an empty
	''' or all-missing list still reaches Compress.
	''' </summary>
	Private Shared Sub ComprimeFicheros(directorioFicheros As String, listaNombreFicheros As List(Of String), rutaFicheroSalida As String)
		Dim zipper As MakeZip = New Galvelor.GARRATRA.Zip.MakeZip()
		For Each nombreFichero In listaNombreFicheros
			If IO.File.Exists(Path.Combine(directorioFicheros, nombreFichero)) Then
				zipper.AddFileIn(nombreFichero)
			End If
		Next
		zipper.Compress(directorioFicheros, rutaFicheroSalida)
	End Sub

	Private Shared Sub CifraFichero(rutaFicheroOrigen As String, rutaFicheroSalida As String)
		Dim cifrador As New Encriptador
		' The key file is looked up in the application's base directory rather than the working
		' directory, so it must sit next to the executable.
		Dim rutaPubKey As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PublicKey.bin")
		cifrador.encriptarArchivoNuevo_RSA_AES(rutaFicheroOrigen, rutaFicheroSalida, rutaPubKey)
	End Sub

	''' <summary>
	''' Annual: every listed file must exist, or an exception names the first missing path; an empty
	''' list passes. Quarterly: passes as soon as one existing file's name ends, case-insensitively,
	''' with the questionnaire-data indicator plus ".XML". Other quarterly files may then be
	''' missing. With no such file, including for an empty list, it throws.
	''' </summary>
	Private Shared Sub VerificaFicheros(directorioFicheros As String, listaFicheros As List(Of String), esTrimestral As Boolean)
		Dim rutaFichero As String
		If esTrimestral = False Then
			For Each nombreFichero In listaFicheros
				rutaFichero = Path.Combine(directorioFicheros, nombreFichero)
				If File.Exists(rutaFichero) = False Then
					Throw New Exception(String.Format(My.Resources.Missatges.FicheroIncluirEnvioNoExiste, rutaFichero))
				End If
			Next
		Else
			Dim indicadorTipoDatos As String = (clsComunesAlviLia.ObtenerIndicadorTipoFichero(clsComunesAlviLia.eTipoFicheroDatos.Cuestionario) & ".XML").ToUpper
			For Each nombreFichero In listaFicheros
				rutaFichero = Path.Combine(directorioFicheros, nombreFichero)
				If nombreFichero.ToUpper.EndsWith(indicadorTipoDatos) AndAlso File.Exists(rutaFichero) Then
					Return
				End If
			Next
			Throw New Exception(My.Resources.Missatges.FicheroIncluirEnvioNoExisteTrim)
		End If
	End Sub

	''' <summary>
	''' Missing sources are skipped and existing targets are overwritten. The first copy failure
	''' stops the remaining copies and is rewrapped with the temporary folder in the message.
	''' </summary>
	Private Shared Sub CopiarFicheros2RutaTmp(rutaEmpresa As String, listaFicheros As List(Of String), rutaTmp As String)
		Dim rutaFicheroSrc, rutaFicheroDst As String
		Try
			For Each nombreFichero In listaFicheros
				rutaFicheroSrc = Path.Combine(rutaEmpresa, nombreFichero)
				If File.Exists(rutaFicheroSrc) Then
					rutaFicheroDst = Path.Combine(rutaTmp, nombreFichero)
					File.Copy(rutaFicheroSrc, rutaFicheroDst, True)
				End If
			Next
		Catch ex As Exception
			Throw New Exception(String.Format(My.Resources.Missatges.CopiaFicherosEnvioError, rutaTmp) & vbCrLf & ex.Message, ex)
		End Try
	End Sub

	Private Shared Sub CopiarFichero(ficheroOrigen As String, ficheroDestino As String)
		Try
			File.Copy(ficheroOrigen, ficheroDestino, True)
		Catch ex As Exception
			Throw New Exception(String.Format(My.Resources.Missatges.CopiaFicherosEnvioError, Path.GetDirectoryName(ficheroDestino)) & vbCrLf & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' An empty list returns False.
	''' </summary>
	Private Shared Function ExisteAlgunFichero(directorioFicheros As String, listaFicheros As List(Of String)) As Boolean
		For Each nombreFichero In listaFicheros
			If File.Exists(Path.Combine(directorioFicheros, nombreFichero)) Then
				Return True
			End If
		Next
		Return False
	End Function

End Class
