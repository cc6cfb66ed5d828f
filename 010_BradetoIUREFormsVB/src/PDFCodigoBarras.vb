' Checks PDF files for a signature and for an embedded digital fingerprint barcode. HuellaEnPDF
' opens the file, walks every page, extracts its images and passes each image to ExisteHuella.
' ExisteHuella decodes Data Matrix codes and accepts a code only if its text has one of four
' lengths. Read or decode errors give False instead of an exception, and readers, bitmaps and
' images are released in Finally blocks.
Imports iTextSharp.text.pdf
Imports Galvelor.GARRATRA.PDF.PdfImage
Imports ZXing

Public Class PDFCodigoBarras
	''' <summary>
	''' Lengths 27 and 45, one character longer than these, are also accepted by the check below.
	''' </summary>
	Private Const LONGITUD_MD5 As Integer = 26
	Private Const LONGITUD_SHA256 As Integer = 44

	Private Shared Function ExisteHuella(img As Image) As Boolean
		Dim mapaBits As Bitmap = Nothing
		Try
			mapaBits = New Bitmap(img)

			' Decoding allows rotated and inverted codes and a slower, more thorough search,
			' limited to Data Matrix. DecodeMultiple returns Nothing when it finds no code.
			Dim reader = New ZXing.BarcodeReader()
			reader.AutoRotate = True
			reader.TryInverted = True
			reader.Options = New ZXing.Common.DecodingOptions()
			reader.Options.TryHarder = True
			reader.Options.PossibleFormats = New List(Of ZXing.BarcodeFormat)()
			reader.Options.PossibleFormats.Add(BarcodeFormat.DATA_MATRIX)
			Dim resultados = reader.DecodeMultiple(mapaBits)
			If resultados Is Nothing Then
				Return False
			End If

			' For example, a 44-character text returns True, while a 40-character code is skipped
			' and the search continues with the next result.
			For Each resultado In resultados
				Dim tamanyo = resultado.Text.Length
				If tamanyo = LONGITUD_MD5 Or tamanyo = 27 Or resultado.Text.Length = LONGITUD_SHA256 Or tamanyo = 45 Then
					Return True
				End If
			Next
			Return False
		Catch ex As Exception
			Return False
		Finally
			If mapaBits IsNot Nothing Then
				mapaBits.Dispose()
			End If
		End Try
	End Function

	''' <summary>
	''' Returns True once GetSignatureNames yields at least one name. The loop only sets the flag,
	''' and an exception while reading is swallowed, leaving the value set so far.
	''' </summary>
	Public Shared Function PdfFirmado(pdf As String) As Boolean
		Dim esFirmado = False
		Dim reader As PdfReader = Nothing
		Try
			reader = New PdfReader(pdf)
			Dim campos As AcroFields = reader.AcroFields
			For Each nombreFirmas In campos.GetSignatureNames()
				Dim nombreFirma As String
				nombreFirma = nombreFirmas
				esFirmado = True
			Next
		Catch ex As Exception
		Finally
			If reader IsNot Nothing Then
				reader.Close()
			End If
		End Try
		Return esFirmado
	End Function

	Public Shared Function HuellaEnPDF(pdf As String) As Boolean
		Dim pdfr As PdfReader = Nothing
		Try
			' An unreadable or missing file counts as having no fingerprint.
			pdfr = New PdfReader(pdf)
		Catch ex As Exception
			Return False
		End Try

		If pdfr IsNot Nothing Then
			Try
			For pagina As Integer = 1 To pdfr.NumberOfPages
				Dim imagenes As List(Of Image) = Nothing
				' An error on one page skips to the next page. The Finally blocks dispose the
				' images and close the reader even when Return True leaves early.
				Try
					imagenes = ExtraccionImagenes.ExtraerImagenesPagina(pdfr.GetPageN(pagina), pdfr)
					For Each imagen In imagenes
						If ExisteHuella(imagen) Then
							Return True
						End If
					Next
				Catch ex As Exception
				Finally
					If imagenes IsNot Nothing Then
						For Each imagen In imagenes
							imagen.Dispose()
						Next
					End If
				End Try
			Next
			Finally
				pdfr.Close()
			End Try
		End If
		Return False
	End Function
End Class
