' Talks to the remote service in four ways: a plain GET to test reachability, a certificate picker
' over the current user's personal store, a GET that presents the chosen client certificate, and
' an upload permission check and upload through the FileTransferV1 web service proxy. Each network
' method uses the 15-second timeout and turns any exception into a False result instead of
' throwing. The process name sent to the service comes from procPersonaJuridica or
' procPersonaFisica. These are shared fields the caller must fill before TienePermisoUpload or
' SubirFichero are used.
Imports Cyrania.CDRom.Cuestionarios.Negocio.srvFileTransfer
Imports System.Net
Imports System.IO

Public Class clsEnvioITW
	Private Structure ParamsCheckUpload
		Public process As String
		Public locale As String
	End Structure
	''' <summary>
	''' Milliseconds, so 15 seconds, for both HttpWebRequest and the web service proxy.
	''' </summary>
	Private Const cTimeout As Integer = 15000
	Public Shared procPersonaJuridica As String
	Public Shared procPersonaFisica As String

	Public Shared Function CompruebaAccesoCyrania(urlAcceso As String) As Boolean
		Dim rs As String
		Try
			' SecurityProtocol is process-wide, so this setting also applies to every later
			' connection made by the application.
			ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls13 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls
			Dim Request As HttpWebRequest = CType(WebRequest.Create(urlAcceso), HttpWebRequest)
			Request.Method = "GET"
			Request.Timeout = cTimeout
			' GetResponse throws on error statuses and timeouts, which the Catch maps to False;
			' the body is read, but only success decides the result.
			Dim Response As HttpWebResponse = CType(Request.GetResponse(), HttpWebResponse)
			Dim s As StreamReader = New StreamReader(Response.GetResponseStream(), System.Text.Encoding.UTF8)
			rs = s.ReadToEnd()
			s.Close()
			Response.Close()
			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' Filters by issuer substring: "CN=" or "O=" plus the given text, compared in upper case, so
	''' "XYZ" also matches an issuer "CN=XYZ SUB". An empty filter matches everything.
	''' ConClavePrivada keeps only certificates with a private key, and NoCaducado drops those past
	''' NotAfter. The result is Nothing when the user picks none.
	''' </summary>
	Public Shared Function SeleccionarCertificado(CNIssuer As String, OIssuer As String, tittle As String, msg As String, Optional ConClavePrivada As Boolean = True, Optional NoCaducado As Boolean = True) As System.Security.Cryptography.X509Certificates.X509Certificate2
		Dim store As New System.Security.Cryptography.X509Certificates.X509Store(System.Security.Cryptography.X509Certificates.StoreName.My, System.Security.Cryptography.X509Certificates.StoreLocation.CurrentUser)
		store.Open(System.Security.Cryptography.X509Certificates.OpenFlags.ReadOnly)
		Dim unique As New System.Security.Cryptography.X509Certificates.X509Certificate2Collection
		For Each cert In store.Certificates
			Dim coincideCNIssuer As Boolean = False
			Dim coincideOIssuer As Boolean = False
			If Not String.IsNullOrEmpty(CNIssuer) Then
				coincideCNIssuer = cert.Issuer.ToUpper.Contains("CN=" & CNIssuer.ToUpper)
			Else
				coincideCNIssuer = True
			End If
			If Not String.IsNullOrEmpty(OIssuer) Then
				coincideOIssuer = cert.Issuer.ToUpper.Contains("O=" & OIssuer.ToUpper)
			Else
				coincideOIssuer = True
			End If
			If coincideCNIssuer Then
				If coincideOIssuer Then
					If Not ConClavePrivada OrElse cert.HasPrivateKey Then
						If Not NoCaducado OrElse (Now <= cert.NotAfter) Then
							unique.Add(cert)
						End If
					End If
				End If
			End If
		Next
		Dim results As System.Security.Cryptography.X509Certificates.X509Certificate2Collection
		Try
			' Shows the Windows dialog limited to one selection; where that dialog is not
			' implemented, the application's own form is shown with the same list.
			results = System.Security.Cryptography.X509Certificates.X509Certificate2UI.SelectFromCollection(unique, tittle, msg, System.Security.Cryptography.X509Certificates.X509SelectionFlag.SingleSelection)
		Catch ex As NotImplementedException
			' Mono no tiene el selector de Windows.
			results = frmSeleccionCertificado.SelectFromCollection(unique, tittle, msg)
		End Try
		If results.Count > 0 Then
			Return results.Item(0)
		Else
			Return Nothing
		End If
	End Function
	''' <summary>
	''' Same request as CompruebaAccesoCyrania, but it presents the client certificate, so True
	''' means the request made with that certificate got a successful response.
	''' </summary>
	Public Shared Function ConectarITWCyrania(urlConectar As String, cert As System.Security.Cryptography.X509Certificates.X509Certificate2) As Boolean
		Dim rs As String
		Try
			ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls13 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls
			Dim Request As HttpWebRequest = CType(WebRequest.Create(urlConectar), HttpWebRequest)
			Request.Method = "GET"
			Request.Timeout = cTimeout
			Request.ClientCertificates.Add(cert)
			Dim Response As HttpWebResponse = CType(Request.GetResponse(), HttpWebResponse)
			Dim s As StreamReader = New StreamReader(Response.GetResponseStream(), System.Text.Encoding.UTF8)
			rs = s.ReadToEnd()
			s.Close()
			Response.Close()
			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' The return value only says whether the call completed. The service's answer arrives in
	''' tienePermiso, which is left unchanged when the call fails.
	''' </summary>
	Public Shared Function TienePermisoUpload(urlWS As String, cert As System.Security.Cryptography.X509Certificates.X509Certificate2, esPersonaJuridica As Boolean, ByRef tienePermiso As Boolean) As Boolean
		Dim wsFileTransfer As New srvFileTransfer.FileTransferV1
		'Establecemos parametros de check
		Dim process As String = DameProceso(esPersonaJuridica)
		Dim locale As String = ""
		Dim outErrText As String = ""
		Try
			wsFileTransfer.UseDefaultCredentials = True
			wsFileTransfer.Url = urlWS
			wsFileTransfer.Timeout = cTimeout
			wsFileTransfer.ClientCertificates.Add(cert)
			tienePermiso = wsFileTransfer.checkUpload(process, "es", locale, outErrText)
			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' True means upload returned without throwing; the language argument is fixed to "es", as in
	''' the permission check.
	''' </summary>
	Public Shared Function SubirFichero(urlWS As String, cert As System.Security.Cryptography.X509Certificates.X509Certificate2, nombreFichero As String, contenido() As Byte, esPersonaJuridica As Boolean) As Boolean
		Dim wsFileTransfer As New srvFileTransfer.FileTransferV1
		'Establecemos parametros de check
		Dim process As String = DameProceso(esPersonaJuridica)
		Dim locale As String = ""
		Dim outErrText As String = ""
		Dim hash As String = ""
		Try
			wsFileTransfer.UseDefaultCredentials = True
			wsFileTransfer.Url = urlWS
			wsFileTransfer.Timeout = cTimeout
			wsFileTransfer.ClientCertificates.Add(cert)
			wsFileTransfer.upload(nombreFichero, process, contenido, "es", hash, outErrText)
			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' Returns Nothing if the matching shared field has not been assigned.
	''' </summary>
	Private Shared Function DameProceso(esPersonaJuridica As Boolean) As String
		If esPersonaJuridica Then
			Return procPersonaJuridica
		Else
			Return procPersonaFisica
		End If
	End Function

End Class
