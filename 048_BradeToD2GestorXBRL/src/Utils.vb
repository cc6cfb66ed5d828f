' Reports whether a key-value dictionary holds any numeric key that falls in the 90000–99999,
' 900000–999999 or 9000000–9999999 ranges and is not one of the excluded codes. TieneMemoria feeds
' each numeric key to EsClaveMemoria, which checks the ranges and then asks
' EsPaginaIdentificativa2 whether to exclude the code.
Imports System.Collections.Generic

Imports BradeTo.D2.Comunes.DataSets


Public Class Utils
	Public Shared Function TieneMemoria(ByVal claveValor As Dictionary(Of String, String), ByVal ejercicio As Integer, ByVal subtipo As SubtipoCuest.Subtipos) As Boolean
		For Each k As String In claveValor.Keys
			' A non-numeric key is skipped, so key order does not matter.
			If Not IsNumeric(k) Then
				Continue For
			End If
			' Returns on the first match, so any remaining keys are not examined.
			If EsClaveMemoria(CInt(k), ejercicio, subtipo) = True Then
				Return True
			End If
		Next

		Return False
	End Function

	Public Shared Function EsClaveMemoria(ByVal codClave As Integer, ByVal ejercicio As Integer, ByVal subtipo As SubtipoCuest.Subtipos) As Boolean
		' For example, 910009 passes the second range but may be excluded below, while 89999 fails
		' every range and returns False.
		If (codClave >= 90000 AndAlso codClave < 100000) OrElse _
			 (codClave >= 900000 AndAlso codClave < 1000000) OrElse _
		(codClave >= 9000000 AndAlso codClave < 10000000) Then
			If EsPaginaIdentificativa2(codClave, ejercicio, subtipo) = False Then
				Return True
			End If
		End If
		Return False
	End Function

	Public Shared Function EsPaginaIdentificativa2(ByVal codigo As Integer, ByVal ejercicio As Integer, ByVal subtipo As SubtipoCuest.Subtipos) As Boolean
		' Codes are excluded only for the SinModelo, Segmentado and F7 subtypes from ejercicio
		' 2016 onward. Otherwise nothing is excluded.
		If subtipo <> SubtipoCuest.Subtipos.SinModelo AndAlso subtipo <> SubtipoCuest.Subtipos.Segmentado AndAlso subtipo <> SubtipoCuest.Subtipos.F7 Then
			Return False
		End If

		If ejercicio < 2016 Then
			Return False
		End If

		Select Case codigo
			Case 91000, 91001, 91002, 91003, 91004, 91005, 91006, 91007, 91008, 91009, 91010, 91011, 91012, 94705, 910009, 910019, 910029, 910039, 910049, 910059, 910069, 910079, 910089, _
				 910099, 910109, 910119, 910129, 947059
				Return True
		End Select
		Return False
	End Function
End Class
