Imports Galvelor.GARRATRA.Zip
Imports BradeTo.D2.Comunes.DataSets
Public Class UtilesLectura
    ''' <summary>
    ''' Saca la información del depósito zip
    ''' </summary>
    ''' <param name="RutaDepositoZip">Fichero zip depósito</param>
    ''' <returns>Clase con la información de claves del depósito</returns>
    Public Shared Function DameInfoClaves(RutaDepositoZip As String,conClaves as boolean) As ClavesD2Persistencia.InfoClavesD2
        ' The inner exception is thrown inside this Try, so every failure reaches the caller as
        ' "Error accediendo al fichero". When the zip was opened, its InnerException is the "Error
        ' tratando el fichero" wrapper around the real cause.
        Try
            Using fichero As New IO.FileStream(RutaDepositoZip, IO.FileMode.Open, IO.FileAccess.Read)
                Try
                    ' Only the DEPOSITO.XML entry is extracted from the zip. A Nothing result
                    ' means that entry is absent and is reported as a structure error.
                    Dim ContenidoZip = MemoryZip.DesComprimeFichero("DEPOSITO.XML", fichero)
                    If ContenidoZip Is Nothing Then
                        Throw New Exception("Estructura del depósito incorrecta")
                    End If
                    'Retorna
                    Return ClavesD2Persistencia.ConsultarXML(LeeDepositoXML(ContenidoZip),conClaves,False,False,False,False,False)
                Catch ex As Exception
                    Throw New Exception("Error tratando el fichero " & RutaDepositoZip, ex)
                End Try
            End Using
        Catch ex As Exception
            Throw New Exception("Error accediendo al fichero " & RutaDepositoZip, ex)
        End Try
    End Function

    Private Shared Function LeeDepositoXML(FicheroXML() As Byte) As Xml.XmlDocument
        Dim documento As New Xml.XmlDocument
        Dim ms As New System.IO.MemoryStream(FicheroXML)
        ' The document is fully parsed here, so closing the stream afterwards does not affect the
        ' returned document.
        documento.Load(ms)
        ms.Close()
        Return documento
    End Function
End Class
