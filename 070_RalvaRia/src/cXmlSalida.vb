' Writes XML text and Base64-encoded file contents into a FileStream supplied by the caller,
' encoding every string with the code page named at construction. The constructor only stores that
' stream, and each write lands at its current position, so AbrirYPosicionarseDesdeElFinal can move
' that position back before further writes. Element and attribute helpers build tag strings and
' pass them to EscribeTexto, escaping values through SustituirCaracteres where asked.
' EscribeFichero reads a binary file in chunks and writes it into the same stream as Base64.
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports RalvaRia.Util

Class cXmlSalida

	''' <summary>
	''' Row order matters for escaping: "&amp;" comes first, so the "&amp;" inside entities added by
	''' later rows is not escaped again.
	''' </summary>
	Dim _arrayCaracteresSustituir(,) As String = {{"&", "&amp;"}, _
																									{"<", "&lt;"}, _
																									{">", "&gt;"}, _
																									{Chr(34), "&quot;"}, _
																									{"'", "&apos;"}}

	''' <summary>
	''' 196608 is 3 × 65536, a multiple of the Base64 input block of 3 bytes, so every full chunk
	''' encodes with no leftover bytes.
	''' </summary>
	Const kTamBufferLectura As Integer = 196608 ' 192Kb de lectura

	Private _StreamSalida As FileStream
	Private _NombreCodificacion As String

	Public Sub New(ByVal pNombreCodificacion As String, _
								 ByRef StreamSalida As FileStream)
		_NombreCodificacion = pNombreCodificacion
		_StreamSalida = StreamSalida
	End Sub

	Public Function Abrir(ByVal PathFicheroXmlSalida As String) As Boolean
		Try
			Return True
		Catch vEx As Exception
			Throw vEx
		End Try
	End Function

	Public Sub AbrirYPosicionarseDesdeElFinal(ByVal PathFicheroXmlSalida As String, _
																						ByVal DesplazamientoDesdeElFinal As Long)
		Try
			' The position is measured from the start of the stream. For a 1000-byte stream and an
			' offset of 10, it moves to 990, and the next writes overwrite the last 10 bytes.
			_StreamSalida.Seek(_StreamSalida.Length - DesplazamientoDesdeElFinal, SeekOrigin.Begin)
		Catch vEx As Exception
			Throw vEx
		End Try
	End Sub

	Public Function Cerrar() As Boolean
		Try
			If _StreamSalida IsNot Nothing Then
			End If
			Return True
		Catch vEx As Exception
			Throw vEx
		End Try
	End Function

	''' <summary>
	''' Text that Formato.ValorNulo reports as null writes nothing and still returns True. Other
	''' text is encoded with the stored code page and written at the stream's current position.
	''' </summary>
	Public Function EscribeTexto(ByVal Texto As String) As Boolean
		Try

			If Formato.ValorNulo(Texto) Then
				EscribeTexto = True
				Exit Function
			End If

			Dim vBytes() As Byte = Encoding.GetEncoding(_NombreCodificacion).GetBytes(Texto)
			_StreamSalida.Write(vBytes, 0, vBytes.Length)
			EscribeTexto = True
		Catch vEx As Exception
			Throw vEx
		End Try
	End Function


	''' <summary>
	''' Throws if the file does not exist. Otherwise it appends the file's bytes as Base64 text at
	''' the current stream position and returns True.
	''' </summary>
	Public Function EscribeFichero(ByVal pathFicheroBinario As String, _
																 Optional ByRef vProgreso As cProgreso = Nothing) As Boolean
		Dim vOK As Boolean = True

		Dim vCrypto As New ToBase64Transform
		Try

			If Not System.IO.File.Exists(pathFicheroBinario) Then
				Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.FicheroNoExiste, pathFicheroBinario, Nothing, Nothing))
			End If

			Dim vBufferSalida(vCrypto.OutputBlockSize - 1) As Byte
			Dim vBufferEntrada() As Byte
			Dim vPosicionladoDeLectura As Integer = 0
			Dim vNumBytesLeidos As Integer
			Dim vUltimoBloque As Boolean = False

			vPosicionladoDeLectura = 0

			Using vSourceStream As New IO.FileStream(pathFicheroBinario, IO.FileMode.Open, IO.FileAccess.Read)

				Dim vPosicionCripto As Integer ' posicion dentro del buffer de entrada 
				Dim vBloqueEntrada As Integer

				'Leemos todo el fichero de entrada hasta el final:
				Do 'utilizando bloques de tamaño kTamBufferLectura bytes
					' The chunk that reaches or passes the end of the file is read whole and
					' marked last. For a 200000-byte file, the reads are 196608 bytes and then
					' 3392 bytes.
					If (vPosicionladoDeLectura + kTamBufferLectura) >= vSourceStream.Length Then
						vNumBytesLeidos = vSourceStream.Length - vPosicionladoDeLectura
						vUltimoBloque = True
					Else
						vNumBytesLeidos = kTamBufferLectura
					End If
					vPosicionladoDeLectura += vNumBytesLeidos

					' metemos los datos leidos en el search buffer
					ReDim vBufferEntrada(vNumBytesLeidos - 1)
					vSourceStream.Read(vBufferEntrada, 0, vNumBytesLeidos)

					'Actualizamos el progreso
					If vProgreso IsNot Nothing Then
						vProgreso.ActualizarProgreso(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.IncluyendoFicheroEnEDoc, System.IO.Path.GetFileName(pathFicheroBinario), Nothing, Nothing), vBufferEntrada.Length)
					End If

					If Not vCrypto.CanTransformMultipleBlocks Then
						vPosicionCripto = 0
						vBloqueEntrada = vCrypto.InputBlockSize

						' The last chunk is not encoded here. Its bytes are handled after the loop
						' so that the tail can go through TransformFinalBlock.
						If vUltimoBloque Then
							Exit Do
						End If

						Do While (vBufferEntrada.Length - vPosicionCripto) >= vBloqueEntrada
							' Each call advances one InputBlockSize of input and writes
							' OutputBlockSize bytes of Base64 text.
							vCrypto.TransformBlock(vBufferEntrada, vPosicionCripto, vBufferEntrada.Length - vPosicionCripto, vBufferSalida, 0)
							vPosicionCripto += vCrypto.InputBlockSize
							_StreamSalida.Write(vBufferSalida, 0, vCrypto.OutputBlockSize)
						Loop
					End If

				Loop

				'Ultimo bloque leido
				Do While (vBufferEntrada.Length - vPosicionCripto) > vBloqueEntrada
					vCrypto.TransformBlock(vBufferEntrada, vPosicionCripto, vBufferEntrada.Length - vPosicionCripto, vBufferSalida, 0)
					vPosicionCripto += vCrypto.InputBlockSize
					_StreamSalida.Write(vBufferSalida, 0, vCrypto.OutputBlockSize)
				Loop

				' The loop above uses a strict ">", so 1 to InputBlockSize bytes are left for the
				' final block, which adds any padding. For a 10-byte last chunk, blocks start at
				' 0, 3 and 6; the final block takes 1 byte, giving 16 characters in all. An empty
				' file yields no output.
				vBufferSalida = vCrypto.TransformFinalBlock(vBufferEntrada, vPosicionCripto, vBufferEntrada.Length - vPosicionCripto)
				_StreamSalida.Write(vBufferSalida, 0, vBufferSalida.Length)

			End Using

			EscribeFichero = True
		Catch vExcepcion As Exception
			Throw vExcepcion
		Finally
			' A transform that cannot be reused is cleared, whether the method succeeded or threw.
			If Not vCrypto.CanReuseTransform Then
				vCrypto.Clear()
			End If
		End Try

	End Function

	Public Sub EscribeFinNodo(ByVal NombreNodo As String)
		EscribeTexto("</" & NombreNodo & ">")
	End Sub

	Public Sub EscribeInicioNodo(ByVal NombreNodo As String, Optional ByVal CerrarNombreNodo As Boolean = False)
		Dim inicio As String = "<" & NombreNodo
		If CerrarNombreNodo Then inicio &= ">"
		EscribeTexto(inicio)
	End Sub

	''' <summary>
	''' Escaping is off by default, so ValorNodo is written as given unless the flag is set.
	''' </summary>
	Public Sub EscribeNodo(ByVal NombreNodo As String, ByVal ValorNodo As String, Optional ByVal SustituirCaracteresEspeciales As Boolean = False)
		EscribeInicioNodo(NombreNodo, True)
		If SustituirCaracteresEspeciales Then
			ValorNodo = SustituirCaracteres(ValorNodo)
		End If
		EscribeTexto(ValorNodo)
		EscribeFinNodo(NombreNodo)
	End Sub

	Public Sub EscribeAtributo(ByVal NombreAtributo As String, ByVal ValorAtributo As String, ByVal CerrarNombreNodo As Boolean)
		' Name and value are trimmed, and the value is escaped.
		Dim inicio As String = " " & NombreAtributo.Trim & "=""" & SustituirCaracteres(ValorAtributo.Trim) & """"
		If CerrarNombreNodo Then inicio &= ">"
		EscribeTexto(inicio)
	End Sub

	Public Sub EscribeFinNombreNodo()
		EscribeTexto(">")
	End Sub

	''' <summary>
	''' Removes control characters first and then escapes. Null or whitespace-only text is returned
	''' unchanged.
	''' </summary>
	Private Function SustituirCaracteres(ByVal Texto As String) As String

		Dim pos As Integer
		Dim Car As String
		Dim CadAux As String
		Dim bOK As Boolean

		SustituirCaracteres = Texto

		If Not Formato.ValorNulo(Texto) AndAlso
			 Len(Trim$(Texto)) <> 0 Then

			'En primer lugar quitamos los caracteres no imprimimibles:
			CadAux = String.Empty
			For pos = 0 To Texto.Length - 1
				'Obtenemos el caracter
				Car = Texto.Substring(pos, 1)
				bOK = True
				Select Case Asc(Car)
					' Codes 0 to 31 include tab, line feed and carriage return, so line breaks are
					' dropped from the value.
					Case Is <= 31
						bOK = False
					Case 127
						bOK = False
				End Select
				If bOK Then CadAux &= Car
			Next

			'Reemplazamos los caracteres especiales
			For pos = 0 To _arrayCaracteresSustituir.GetUpperBound(0)
				CadAux = CadAux.Replace(_arrayCaracteresSustituir(pos, 0), _arrayCaracteresSustituir(pos, 1))
			Next

			SustituirCaracteres = CadAux

		End If
	End Function

End Class
