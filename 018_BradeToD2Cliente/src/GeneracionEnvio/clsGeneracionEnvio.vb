Imports System.Collections
Imports System.IO
Imports System.Xml
Imports BradeTo.D2.Utiles
Imports BradeTo.D2.Comunes.DataSets
Imports Galvelor.AlviLia.NetTramitPrint
Imports Galvelor.alviLia.Visor.Negocio

Namespace GeneracionEnvio
''' <summary>
''' Comprobaciones previas al envío, generación del paquete del depósito (ZIP con DEPOSITO.XML, DEPOSITO.XBRL y los
''' documentos, huella SHA-256 y PDF de instancia y huella) y presentación telemática a través de
''' 070 (RalvaRia), como el de IURE (010) sobre el depósito actual (Globales.DepositoActual).
''' </summary>
Public Class clsGeneracionEnvio

    Public Enum ECorreoElectronico
        Correcto = 0
        NO_Rellenado = 1
        Incorrecto = 2
    End Enum

    Public Class clsWarning
        Public Codigo As Integer
        Public Descripcion As String
        Public Sub New(ByVal cod As Integer, ByVal desc As String)
            Codigo = cod
            Descripcion = desc
        End Sub
    End Class

    Public CodError As Integer = 0
    Public MsgError As String = ""
    Public ListaWarnings As New List(Of clsWarning)

    Private Const NombreHuella As String = "Huella.txt"

#Region "Nombres de fichero"

    ''' <summary>
    ''' Referencia del envío (registro, CIF, ejercicio, consolidado) con extensión .zip.
    ''' </summary>
    Public Shared Function ObtenerNombreZIP() As String
        Return BradeTo.D2.Utiles.PresentacionTelematica.ObtenerReferencia(DepositoActual.Clave("C8081001"), DepositoActual.EsConsolidado,
                                                        DepositoActual.CIF, DepositoActual.EjercicioDeposito) & ".zip"
    End Function

    ''' <summary>
    ''' El ZIP generado en la carpeta Presentacion del depósito; "" si no existe.
    ''' </summary>
    Public Shared Function ObtenerFicheroZIP_Presentacion() As String
        Dim fichero As String = Path.Combine(DepositoActual.PathPresentacion(), ObtenerNombreZIP())
        If File.Exists(fichero) Then Return fichero
        Return ""
    End Function

#End Region

#Region "Comprobaciones"

    Public Function ValidarEnvio() As Boolean
        If Not DepositoActual.CumpleObligatorias() Then
            CodError = 206
            MsgError = "El depósito incumple " & DepositoActual.ObligatoriasIncumplidas.Count & " validaciones obligatorias. Debe corregirlas antes de generar el envío."
            Return False
        End If
        If DepositoActual.ObtenerTamañoTotal_TMP() > TamañoDocumento.TAMAÑO_DOCS * 1024L * 1024L Then
            CodError = 207
            MsgError = "El tamaño total de los documentos adjuntos supera el máximo permitido."
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Con la memoria normalizada, las claves de texto libre de sus páginas (las del formulario que
    ''' empiezan por C9 y son de texto) deben tener valor; con rellenar se les pone NO HAY ANOTACIONES.
    ''' </summary>
    Public Function MemoriaTextoLibreLlena(ByVal rellenar As Boolean) As Boolean
        If Not DepositoActual.MemoriaNormalizada Then Return True
        Dim llena As Boolean = True
        Dim fv As Galvelor.AlviLia.FormulValor = DepositoActual.DameFormulValor()
        Dim camps As IDictionaryEnumerator = fv.GetEnumerator()
        While camps.MoveNext()
            Dim campo As Galvelor.AlviLia.IValorCampExpr = CType(camps.Value, Galvelor.AlviLia.IValorCampExpr)
            If campo.Nom.StartsWith("C9") AndAlso campo.VCTipus = Galvelor.AlviLia.EVCTipus.VCT_CADENA AndAlso campo.ValStr = "" Then
                llena = False
                If rellenar Then campo.ValStr = "NO HAY ANOTACIONES"
            End If
        End While
        Return llena
    End Function

    Public Function CorreoElectronicoLlenoYValido(ByVal correo As String) As Integer
        If String.IsNullOrEmpty(correo) Then Return ECorreoElectronico.NO_Rellenado
        If Not System.Text.RegularExpressions.Regex.IsMatch(correo, "^[\w\.\-+]+@[\w\-]+(\.[\w\-]+)+$") Then Return ECorreoElectronico.Incorrecto
        Return ECorreoElectronico.Correcto
    End Function

    ''' <summary>
    ''' La provincia del código postal (C1025, dos primeras cifras) y la del registro (C8081001,
    ''' dos primeras cifras del código de cinco) son la misma. Sin uno de los dos no se compara.
    ''' </summary>
    Public Function CodigoPostal_y_CodigoRegistro_Iguales() As Boolean
        Dim cp As String = DepositoActual.Clave("C1025")
        Dim registro As String = DepositoActual.Clave("C8081001")
        If Len(cp) < 2 OrElse registro = "" Then Return True
        Return cp.PadLeft(5, "0"c).Substring(0, 2) = registro.PadLeft(5, "0"c).Substring(0, 2)
    End Function

    Public Function FechaCambioDatosTRSuperiorActual() As Boolean
        Dim fecha As Date
        Return Date.TryParse(DepositoActual.Clave("C8234002"), fecha) AndAlso fecha.Date > Date.Today
    End Function

    ''' <summary>
    ''' La fecha del cambio de datos TR es anterior al cierre del ejercicio (C11011/12/13).
    ''' </summary>
    Public Function FechaCambioDatosTRInferiorFechaCierre() As Boolean
        Dim fecha As Date
        If Not Date.TryParse(DepositoActual.Clave("C8234002"), fecha) Then Return False
        Dim anyo, mes, dia As Integer
        If Not (Integer.TryParse(DepositoActual.Clave("C11011"), anyo) AndAlso Integer.TryParse(DepositoActual.Clave("C11012"), mes) AndAlso
                Integer.TryParse(DepositoActual.Clave("C11013"), dia)) Then Return False
        Return fecha.Date < New Date(anyo, mes, dia)
    End Function

    ''' <summary>
    ''' Alguna sociedad de la tabla III de la cadena de control (C8210020 a C8210059) tiene el CIF de
    ''' la sociedad que deposita; clave devuelve la primera.
    ''' </summary>
    Public Function SociedadDepositaIntervinienteSiMisma(ByRef clave As String) As Boolean
        For i As Integer = 20 To 59
            Dim codigo As String = "C82100" & i.ToString
            If DepositoActual.Clave(codigo) <> "" AndAlso DepositoActual.Clave(codigo).ToUpper = DepositoActual.CIF.ToUpper Then
                clave = codigo
                Return True
            End If
        Next
        Return False
    End Function

#End Region

#Region "Generación"

    ''' <summary>
    ''' Genera en carpetaDestino el ZIP del depósito y calcula su huella (SHA-256 en Base64), que
    ''' devuelve. Con generaPDF escribe también el PDF de instancia y huella (o el certificado con la
    ''' huella) y, si no es un envío en un paso, Huella.txt.
    ''' </summary>
    Public Function GenerarEnvio(ByVal carpetaDestino As String, ByVal imprimirHuella As Boolean, ByVal formEnvio As FrmGeneracionEnvio,
                                 ByVal generaPDF As Boolean, ByVal ficheroPDF_Certificado As String,
                                 ByVal EsEnvioUnPaso As Boolean, ByVal incluirHuellaEnCAF As Boolean) As String
        DepositoActual.Guardar()

        Dim listaFilesAdjuntos As New Dictionary(Of String, Stream)
        For Each f As String In Directory.GetFiles(DepositoActual.PathDocumentos())
            If f.ToUpper.EndsWith("THUMBS.DB") Then Continue For
            listaFilesAdjuntos.Add(Path.GetFileName(f), New MemoryStream(File.ReadAllBytes(f)))
        Next
        Dim j As Integer = 1
        For Each f As String In Directory.GetFiles(DepositoActual.PathOtrosDocumentos())
            If f.ToUpper.EndsWith("THUMBS.DB") Then Continue For
            listaFilesAdjuntos.Add("OTROS" & j.ToString.PadLeft(2, "0"c) & Path.GetExtension(f), New MemoryStream(File.ReadAllBytes(f)))
            j += 1
        Next
        listaFilesAdjuntos.Add(PathTrabajo.DepositoXML, New MemoryStream(File.ReadAllBytes(DepositoActual.PathClaves())))
        ' Los tipos con XBRL llevan también la instancia XBRL de sus claves, que leen las importaciones.
        If SubtipoCuest.TieneXBRL(DepositoActual.SubTipo) Then
            Dim xmlD2 As New XmlDocument
            xmlD2.Load(DepositoActual.PathClaves())
            Dim ejer As Integer = DepositoActual.EjercicioDeposito
            Dim instancia As XmlDocument = New GestorXBRL.Traductor().GuardarXBRL(xmlD2, 2007, "CBB", DepositoActual.EjercicioMetadatos, New Date(ejer - 1, 1, 1),
                                                                                 New Date(ejer - 1, 12, 31), New Date(ejer, 1, 1), New Date(ejer, 12, 31))
            Dim xbrl As New MemoryStream
            instancia.Save(xbrl)
            listaFilesAdjuntos.Add("DEPOSITO.XBRL", New MemoryStream(xbrl.ToArray()))
        End If

        If Not Directory.Exists(carpetaDestino) Then Directory.CreateDirectory(carpetaDestino)
        Dim zipDestino As String = Path.Combine(carpetaDestino, ObtenerNombreZIP())
        Using zipstream As Stream = New FileStream(zipDestino, FileMode.Create, FileAccess.Write)
            Galvelor.GARRATRA.Zip.MemoryZip.Comprime(listaFilesAdjuntos, 9, zipstream)
        End Using
        Dim huella As String = CalculoSHA256.ObtnerSHA256Base64(zipDestino)

        If generaPDF Then
            Try
                If EsEnvioUnPaso AndAlso Not String.IsNullOrEmpty(ficheroPDF_Certificado) Then
                    Dim pdfHuella As String = zipDestino.Replace(".zip", If(incluirHuellaEnCAF, ".HuellaCertificado.pdf", ".CAF.pdf"))
                    If incluirHuellaEnCAF Then
                        File.WriteAllBytes(pdfHuella, Galvelor.SytaRio.Utiles.Concatenar(PDFInstanciaHuella(huella), File.ReadAllBytes(ficheroPDF_Certificado), False, False))
                    Else
                        File.Copy(ficheroPDF_Certificado, pdfHuella, True)
                    End If
                Else
                    File.WriteAllBytes(zipDestino.Replace(".zip", ".InstanciaHuella.pdf"), PDFInstanciaHuella(huella))
                End If
            Catch ex As Exception
                ListaWarnings.Add(New clsWarning(106, "No se ha podido generar el PDF con la huella digital: " & ex.Message))
            End Try
        End If
        If Not EsEnvioUnPaso Then
            File.WriteAllText(Path.Combine(carpetaDestino, NombreHuella), huella)
        End If
        If imprimirHuella Then
            DepositoActual.Imprimir(BradeTo.D2.Depuracion.Controles.usrDepuracion.TipoDeImpresion.Cuestionario, False)
        End If
        Return huella
    End Function

    ''' <summary>
    ''' Termina un envío pregenerado: copia a carpetaDestino el ZIP de la carpeta Presentacion y el
    ''' PDF (el certificado, con la hoja de huella delante si adjuntarHuella). 0 correcto, 1 no hay
    ''' ficheros de pregeneración, 2 no se puede escribir en el destino.
    ''' </summary>
    Public Function GenerarEnvio(ByVal carpetaDestino As String, ByVal ficheroPDF_Certificado As String, ByVal adjuntarHuella As Boolean,
                                 ByVal EsBatch As Boolean, ByRef ficheroPDFEnvio As String) As Integer
        Dim zipPresentacion As String = ObtenerFicheroZIP_Presentacion()
        Dim ficheroHuella As String = Path.Combine(DepositoActual.PathPresentacion(), NombreHuella)
        If zipPresentacion = "" OrElse Not File.Exists(ficheroHuella) Then Return 1
        Try
            If Not Directory.Exists(carpetaDestino) Then Directory.CreateDirectory(carpetaDestino)
            Dim zipDestino As String = Path.Combine(carpetaDestino, ObtenerNombreZIP())
            File.Copy(zipPresentacion, zipDestino, True)
            Dim huella As String = File.ReadAllLines(ficheroHuella)(0)
            If String.IsNullOrEmpty(ficheroPDF_Certificado) Then
                ficheroPDFEnvio = zipDestino.Replace(".zip", ".InstanciaHuella.pdf")
                File.WriteAllBytes(ficheroPDFEnvio, PDFInstanciaHuella(huella))
            ElseIf adjuntarHuella Then
                ficheroPDFEnvio = zipDestino.Replace(".zip", ".HuellaCertificado.pdf")
                File.WriteAllBytes(ficheroPDFEnvio, Galvelor.SytaRio.Utiles.Concatenar(PDFInstanciaHuella(huella), File.ReadAllBytes(ficheroPDF_Certificado), False, False))
            Else
                ficheroPDFEnvio = zipDestino.Replace(".zip", ".CAF.pdf")
                File.Copy(ficheroPDF_Certificado, ficheroPDFEnvio, True)
            End If
            Return 0
        Catch ex As Exception
            If Not EsBatch Then Throw
            Return 2
        End Try
    End Function

    ''' <summary>
    ''' Páginas del cuestionario a 300 ppp en un PDF; la huella se escribe al pie de la primera.
    ''' </summary>
    Private Shared Function PDFInstanciaHuella(ByVal huella As String) As Byte()
        Dim print As New NetTramitPrint
        print.Open(DepositoActual.GestorVisualizacion.DameFormul(DepositoActual.IdInstCuest, False))
        Dim imagenes As List(Of stImagenMemoria) = print.ExportarCuestionarioMemTiffAmpliado(False, 300)
        print.Close()

        Dim pdf As New Galvelor.SytaRio.SytaRioCrea
        pdf.InicialitzarPDF(Galvelor.SytaRio.SytaRioCrea.eTipoPDF.PDF, "", "Huella digital", "", "", "D2", Nothing)
        Dim primera As Boolean = True
        For Each img As stImagenMemoria In imagenes
            Dim ms As New MemoryStream(img.contenido)
            If primera Then
                Dim txt As New Galvelor.SytaRio.Estructuras.TextoPosicion
                txt.FuenteTamano = 8
                txt.FuenteTipo = Galvelor.SytaRio.Estructuras.TipoFuente.eTipofuente.Courier
                txt.Rect = New System.Drawing.Rectangle(100, 60, 2000, 40)
                txt.Text = "Huella digital: " & huella
                txt.textEscribir = True
                txt.TextVisible = True
                ' InsertarImatgeIText escribe el texto antes que la imagen, que lo tapa: la huella se escribe
                ' después de la imagen, encima de ella
                pdf.InsertarImatge(ms)
                pdf.InsertarText(New MemoryStream(img.contenido), New List(Of Galvelor.SytaRio.Estructuras.TextoPosicion) From {txt},
                                 Galvelor.SytaRio.Estructuras.TipoTamanoPagina.eTamanoPagina.TamanoImg, "", "")
                primera = False
            Else
                pdf.InsertarImatge(ms)
            End If
        Next
        pdf.FinalitzarPDF()
        Return pdf.PdfOnMemory.ToArray
    End Function

#End Region

#Region "Presentación telemática"

    ''' <summary>
    ''' Firma y presenta el ZIP (y el PDF) en el registro: escribe en pathSalida el CORPME-eDoc de
    ''' entrada y la respuesta del servicio, y deja en pathPDFAcuse el acuse recibido.
    ''' </summary>
    Public Function PresentacionTelematica(ByVal rutaZIP As String, ByVal pathSalida As String, ByVal pathPDF As String,
                                           ByVal esSubsanacion As Boolean, ByVal referencia As String, ByVal numEntrada As String,
                                           ByVal ejerEntrada As Integer, ByVal esBatch As Boolean, ByRef mensaje As String,
                                           ByRef pathPDFAcuse As String, ByVal numSubsanacion As String, ByVal codPostal As Integer,
                                           ByVal registro As String, ByVal CIF As String, ByVal ejercicio As Integer,
                                           ByVal razonSocial As String, ByVal claveLetras As String, ByVal municipio As String,
                                           ByVal direccion As String, ByVal correo As String, ByVal esConsolidado As Boolean) As Boolean
        If Not Directory.Exists(pathSalida) Then Directory.CreateDirectory(pathSalida)
        Dim xmlEntrada As String = Path.Combine(pathSalida, BradeTo.D2.Utiles.PresentacionTelematica.ObtenerNombreXMLEnvio(registro, esConsolidado, CIF, ejercicio))
        Dim xmlSalida As String = Path.Combine(pathSalida, BradeTo.D2.Utiles.PresentacionTelematica.ObtenerNombreXMLRetorno(registro, esConsolidado, CIF, ejercicio))
        clsXmlCORPMEeDoc.CrearXMLCuentas(xmlEntrada, registro, CIF, razonSocial, ejercicio, claveLetras, Date.Today.ToString("dd/MM/yyyy"),
                                         referencia, rutaZIP, pathPDF, municipio, direccion, codPostal.ToString, CInt(Val(registro.PadLeft(5, "0"c).Substring(0, 2))),
                                         esSubsanacion, ejerEntrada, numEntrada)
        Dim nombreZipRetorno As String = ""
        Return clsXmlCORPMEeDoc.FirmarEnviarDeposito(xmlEntrada, xmlSalida, mensaje, pathPDFAcuse, nombreZipRetorno)
    End Function

    ''' <summary>
    ''' Reenvía un trámite cuya respuesta anterior era reintentable, con los datos del presentante de
    ''' esa respuesta.
    ''' </summary>
    Public Function PresentacionTelematicaReenvio(ByVal pathSalida As String, ByVal infoRespuesta As InfoRespuesta, ByVal esBatch As Boolean,
                                                  ByRef mensaje As String, ByRef pathPDFAcuse As String, ByVal registro As String,
                                                  ByVal CIF As String, ByVal ejercicio As Integer, ByVal esConsolidado As Boolean) As Boolean
        Dim xmlSalida As String = Path.Combine(pathSalida, BradeTo.D2.Utiles.PresentacionTelematica.ObtenerNombreXMLRetorno(registro, esConsolidado, CIF, ejercicio))
        Dim nombreZipRetorno As String = ""
        Return clsXmlCORPMEeDoc.FirmarReEnviarFormulario(xmlSalida, Path.Combine(pathSalida, infoRespuesta.NombreFicheroDPRZIP), mensaje, pathPDFAcuse, nombreZipRetorno,
                                                         infoRespuesta.CodAccesoNif, infoRespuesta.PresentanteNombreConfirmado, infoRespuesta.PresentanteApellidosConfirmados, infoRespuesta.PresentanteCorreoElectronicoConfirmado)
    End Function

#End Region

End Class
End Namespace
