Imports System.IO
Imports Microsoft.Reporting.WinForms
Imports System.Windows.Forms

Class ReportePreviewService

    ''' <summary>
    ''' #C5112F parses to RGB 197, 17, 47.
    ''' </summary>
    Public Function DameColorCorporativo() As System.Drawing.Color
        Dim colorHexadecimal As System.Drawing.Color
        colorHexadecimal = System.Drawing.ColorTranslator.FromHtml("#C5112F")
        Return colorHexadecimal
    End Function


    ''' <summary>
    ''' Dado el Certificado firmado nos genera el Pdf y nos lo guardar en el fichero que debe de estar preparado para el envio
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GenerarReporteAcuseEntrada(ByRef caderror As String) As Boolean

        GenerarReporteAcuseEntrada = False

        Dim FicheroAcuseEntrada As String = String.Empty

        Dim ObjXml As New Util.XmlTexto()

        Try

            FicheroAcuseEntrada = MGeneral.Tramite.PathFicheroAcuseEntrada
            ' Any earlier receipt is removed first. If that fails, the method returns False and
            ' leaves caderror unchanged.
            If Util.Ficheros.FicheroBorra(FicheroAcuseEntrada) = False Then
                Exit Function
            End If

            ' The viewer is never shown. It only renders the report to PDF bytes.
            Using ReportView As New ReportViewer()

                'Empezamos asignando las propiedades generales
                ReportView.Reset()
                ' The .rdlc is an embedded resource named with the assembly name plus
                ' rptAcuseEntrada.rdlc.
                ReportView.LocalReport.ReportEmbeddedResource = System.Reflection.Assembly.GetExecutingAssembly.GetName().Name & "." & Reportes.rptAcuseEntrada & ".rdlc"
                ReportView.LocalReport.Refresh()
                ReportView.Refresh()
                ReportView.Visible = False

                'Establecemos los parámetros
                Dim ListaParametros As New List(Of Microsoft.Reporting.WinForms.ReportParameter)()

                'Titulo Primera linea
                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("partxtTitulo", Idioma.ObtenerValor("Reportes", Reportes.rptAcuseEntrada, "TextControles", "txtTitulo", "")))

                'Identificador de la instancia 
                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("parlblIdentificador", Idioma.ObtenerValor("Reportes", Reportes.rptAcuseEntrada, "TextControles", "lblIdentificador", "")))
                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("partxtIdentificador", Tramite.Id_Tramite))

                'Referencia Documento presentado es el numero de Documento
                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("parlblReferenciaDocumento", Idioma.ObtenerValor("Reportes", Reportes.rptAcuseEntrada, "TextControles", "lblReferenciaDocumento", "")))
                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("partxtReferenciaDocumento", Tramite.eDocEntrada.Numero_Documento))

                'Enviado por: Nombre y apellidos del cliente que ha hecho el registro
                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("parlblEnviadoPor", Idioma.ObtenerValor("Reportes", Reportes.rptAcuseEntrada, "TextControles", "lblEnviadoPor", "")))
                ' An index outside the presenter list throws here and ends up as caderror.
                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("partxtEnviadoPor", Tramite.Lista_Identificacion_Presentante(Tramite.IndiceListaIdentificacion_Presentante_Seleccionado).NombreYApellidos))
                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("parlblEnviadoPorNif", Idioma.ObtenerValor("Reportes", Reportes.rptAcuseEntrada, "TextControles", "lblEnviadoPorNif", "")))
                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("partxtEnviadoPorNif", Tramite.Lista_Identificacion_Presentante(Tramite.IndiceListaIdentificacion_Presentante_Seleccionado).Nif))

                'Recibido en el registro
                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("parlblRecibidoEn", Idioma.ObtenerValor("Reportes", Reportes.rptAcuseEntrada, "TextControles", "lblRecibidoEn", "")))

                Dim TextoRecibidoEn As String = ""
                ' Tipo_Registro 1, 2 and 3 add the Mercantil, Propiedad and Bienes Muebles
                ' literals. Any other value leaves only the TipoRegistro literal before the code.
                TextoRecibidoEn = TextoRecibidoEn & Idioma.ObtenerLiteral(RalvaRia.cIdioma.enumLiterales.TipoRegistro)
                Select Case Tramite.eDocEntrada.Tipo_Registro
                    Case "1"
                        TextoRecibidoEn = TextoRecibidoEn & Idioma.ObtenerLiteral(RalvaRia.cIdioma.enumLiterales.TipoRegistroMercantil)
                    Case "2"
                        TextoRecibidoEn = TextoRecibidoEn & Idioma.ObtenerLiteral(RalvaRia.cIdioma.enumLiterales.TipoRegistroPropiedad)
                    Case "3"
                        TextoRecibidoEn = TextoRecibidoEn & Idioma.ObtenerLiteral(RalvaRia.cIdioma.enumLiterales.TipoRegistroBienesMuebles)
                End Select
                TextoRecibidoEn = TextoRecibidoEn & ", " & Idioma.ObtenerLiteral(RalvaRia.cIdioma.enumLiterales.CodigoRegistro)
                TextoRecibidoEn = TextoRecibidoEn & Tramite.eDocEntrada.Codigo_Registro

                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("partxtRecibidoEn", TextoRecibidoEn))

                'Numero de Entrada
                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("parlblNumeroEntrada", Idioma.ObtenerValor("Reportes", Reportes.rptAcuseEntrada, "TextControles", "lblNumeroEntrada", "")))

                Dim FechaEntrada As String = String.Empty
                Dim Entrada As String = String.Empty
                Dim CodigoBarras As String = String.Empty
                ' This must run before the entry number, date and barcode parameters below, which
                ' it fills from Tramite.strXmlAcuseEntrada.
                Call ObtenerDatosAcuseEntrada(FechaEntrada, Entrada, CodigoBarras)

                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("partxtNumeroEntrada", Entrada))
                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("parlblFechaEntrada", Idioma.ObtenerValor("Reportes", Reportes.rptAcuseEntrada, "TextControles", "lblFechaEntrada", "")))
                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("partxtFechaEntrada", FechaEntrada))

                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("parlblDichoDocumento", Idioma.ObtenerValor("Reportes", Reportes.rptAcuseEntrada, "TextControles", "lblDichoDocumento", "")))
                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("parlblDon", Idioma.ObtenerValor("Reportes", Reportes.rptAcuseEntrada, "TextControles", "lblDon", "")))
                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("partxtDon", Tramite.CertificadoMensaje.Nombre))

                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("parlblFechaFirma", Idioma.ObtenerValor("Reportes", Reportes.rptAcuseEntrada, "TextControles", "lblFechaFirma", "")))
                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("partxtFechaFirma", Tramite.TimeStampFirmaMensaje))

                '---Codigo de Barras -----------
                Dim CodigoBarras1 As New RalvaRia.cBarCode
                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("partxtCodigoBarrasDescripcion", CodigoBarras))
                ' The barcode image and its caption come from the same string, so the printed text
                ' matches the bars.
                ListaParametros.Add(New Microsoft.Reporting.WinForms.ReportParameter("parBarcodeBinaryContent", CodigoBarras1.DameImagenCode128(CodigoBarras)))

                ' Every parameter name must match one declared in the .rdlc.
                ReportView.LocalReport.SetParameters(ListaParametros)

                Dim warnings() As Microsoft.Reporting.WinForms.Warning = Nothing
                Dim streamIds() As String = Nothing
                Dim mimeType As String = String.Empty
                Dim encoding As String = String.Empty
                Dim extension As String = String.Empty

                ' The culture is saved before Render and restored after it, keeping whatever
                ' culture the thread had. Both cultures get the saved CurrentCulture, which
                ' matches UICulture once EstablecerCultura has run.
                Dim CulturaThreadAnterior As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture

                Dim bytes As Byte() = ReportView.LocalReport.Render("PDF", Nothing, mimeType, encoding, extension, streamIds, warnings)

                'Despues de generar el array de bytes, restauramos la cultura
                System.Threading.Thread.CurrentThread.CurrentCulture = CulturaThreadAnterior
                System.Threading.Thread.CurrentThread.CurrentUICulture = CulturaThreadAnterior


                ' Create overwrites. The old file was already deleted above.
                Using fs As New System.IO.FileStream(FicheroAcuseEntrada, System.IO.FileMode.Create)
                    fs.Write(bytes, 0, bytes.Length)
                    fs.Close()
                End Using


            End Using

            ' The file is marked read-only only after the PDF is fully written.
            Util.Ficheros.FicheroSoloLectura(FicheroAcuseEntrada, True)

            GenerarReporteAcuseEntrada = True

        Catch ex As Exception
            'Los posibles errores son muchos y varios, al final el mensaje que nos veremos usando de forma general
            'es: No se ha podido enviar  en archivo PDF al servidor
            If ex.InnerException IsNot Nothing Then
                caderror = ex.InnerException.Message
            Else
                caderror = ex.Message
            End If
            Try
                ' A failed run leaves no partial receipt behind. Cleanup errors are ignored so
                ' caderror keeps the first error.
                Util.Ficheros.FicheroBorra(FicheroAcuseEntrada)
            Catch exbo As Exception

            End Try
        End Try




    End Function

    ''' <summary>
    ''' Fills the date, entry number and barcode text from Tramite.strXmlAcuseEntrada. Entrada and
    ''' CodigoBarras stay empty when no NumEntrada node exists. If several exist, the last one
    ''' checked wins: Bienes Muebles over Propiedad over Mercantil.
    ''' </summary>
    Private Sub ObtenerDatosAcuseEntrada(ByRef FechaEntrada As String, ByRef Entrada As String, ByRef CodigoBarras As String)

        Dim ObjXml As New Util.XmlTexto()

        Entrada = String.Empty
        CodigoBarras = String.Empty

        Dim XmlBody As String = MGeneral.Tramite.strXmlAcuseEntrada
        Dim Fragmentxml As String = String.Empty
        Dim FragmentConsolidado As String = String.Empty
        Dim FechaEntradaContenido As String = String.Empty
        Dim FechaEntradaHora As String = String.Empty
        Dim NumeroEntradaFragment As String = String.Empty
        Dim NumeroEntradaContenido As String = String.Empty
        Dim Libro As String = String.Empty
        Dim Anio As String = String.Empty
        Dim Numero As String = String.Empty

        '//RENTERIX-Acuse-Entrada/Datos_Entrada_Registro/Fecha. Fecha de entrada.
        '//RENTERIX-Acuse-Entrada/Datos_Entrada_Registro/NumEntradaMercantil --> Nº de Entrada de los registros Mercantiles.
        '//RENTERIX-Acuse-Entrada/Datos_Entrada_Registro/NumEntradaPropiedad --> Nº de Entrada de los registros de Propiedad.
        '//RENTERIX-Acuse-Entrada/Datos_Entrada_Registro/NumEntradaBienesMuebles --> Nº de Entrada de los registros de Bienes Muebles.


        ObjXml.LeeNodo(XmlBody, "RENTERIX-Acuse-Entrada", Fragmentxml, False, FragmentConsolidado)
        ObjXml.LeeAtributo(FragmentConsolidado, "Fecha", FechaEntradaContenido)
        ObjXml.LeeAtributo(FragmentConsolidado, "Hora", FechaEntradaHora)

        ' Date and time are joined by a space. When Hora comes back empty, a trailing space
        ' remains.
        FechaEntradaContenido = String.Format("{0} {1}", FechaEntradaContenido, FechaEntradaHora)
        FechaEntrada = FechaEntradaContenido

        If ObjXml.LeeNodo(XmlBody, "NumEntradaMercantil", NumeroEntradaFragment, False, "") Then

            'Mercantil

            '<Libro>AV</Libro>
            '<Anyo>2016</Anyo>
            '<Numero>0000018</Numero>
            '</NumEntradaMercantil>
            '//RENTERIX-Acuse-Entrada/Datos_Entrada_Registro/NumEntradaMercantil/Libro --> Libro de entrada del Registro Mercantil.
            '//RENTERIX-Acuse-Entrada/Datos_Entrada_Registro/NumEntradaMercantil/Anyo --> Año de Entrada del Registro Mercantil.
            '//RENTERIX-Acuse-Entrada/Datos_Entrada_Registro/NumEntradaMercantil/Numero --> Número de entrada del Registro Mercantil.
            ' Nº de entrada
            ObjXml.LeeNodo(NumeroEntradaFragment, "Libro", Libro, False, "")
            ObjXml.LeeNodo(NumeroEntradaFragment, "Anyo", Anio, False, "")
            ObjXml.LeeNodo(NumeroEntradaFragment, "Numero", Numero, False, "")
            ' Shown as Año / Libro / Numero, in that order.
            NumeroEntradaContenido = String.Format("{0} / {1} / {2}", Anio, Libro, Numero)
            Entrada = NumeroEntradaContenido

            ' 2 dígitos del código de registro + 2 dígitos del Libro + 4 dígitos del Año (0000-9999) + 7 dígitos del Numero (0000000-9999999).
            NumeroEntradaContenido = MGeneral.Tramite.Id_Tramite & Libro.PadLeft(2, "0") & Anio.PadLeft(4, "0") & Numero.PadLeft(7, "0")
            CodigoBarras = NumeroEntradaContenido

        End If


        If ObjXml.LeeNodo(XmlBody, "NumEntradaPropiedad", NumeroEntradaFragment, False, "") Then

            'Propiedad

            '<Anyo>2016</Anyo>
            '<Numero>0000001</Numero>
            '</NumEntradaPropiedad>
            '//RENTERIX-Acuse-Entrada/Datos_Entrada_Registro/NumEntradaPropiedad --> Nº de Entrada en el Registro de Propiedad.
            '//RENTERIX-Acuse-Entrada/Datos_Entrada_Registro/NumEntradaPropiedad/Anyo --> Año de Entrada en el Registro de Propiedad.
            '//RENTERIX-Acuse-Entrada/Datos_Entrada_Registro/NumEntradaPropiedad/Numero --> Número de entrada en el Registro de Propiedad.

            ObjXml.LeeNodo(NumeroEntradaFragment, "Anyo", Anio, False, "")
            ObjXml.LeeNodo(NumeroEntradaFragment, "Numero", Numero, False, "")
            NumeroEntradaContenido = String.Format("{0} / {1}", Anio, Numero)
            Entrada = NumeroEntradaContenido

            ' 2 dígitos del código de registro + 4 dígitos del Año (0000-9999) + 7 dígitos del Numero (0000000-9999999).
            NumeroEntradaContenido = MGeneral.Tramite.Id_Tramite & Anio.PadLeft(4, "0") & Numero.PadLeft(7, "0")
            CodigoBarras = NumeroEntradaContenido

        End If


        If ObjXml.LeeNodo(XmlBody, "NumEntradaBienesMuebles", NumeroEntradaFragment, False, "") Then

            'Bienes Muebles

            '<Numero>0000001</Numero>
            '</NumEntradaBienesMuebles>
            '//RENTERIX-Acuse-Entrada/Datos_Entrada_Registro/NumEntradaBienesMuebles --> Nº de Entrada en el Registro de Bienes Muebles.
            '//RENTERIX-Acuse-Entrada/Datos_Entrada_Registro/NumEntradaBienesMuebles/Numero --> Número de entrada en el Registro de Bienes Muebles.

            ObjXml.LeeNodo(NumeroEntradaFragment, "Numero", Numero, False, "")
            NumeroEntradaContenido = String.Format("{0}", Numero)
            Entrada = NumeroEntradaContenido

            ' CodigoBarras de ejemplo: 20 0000001
            ' 2 dígitos del código de registro + 7 dígitos del Numero (0000000-9999999).
            NumeroEntradaContenido = MGeneral.Tramite.Id_Tramite & Numero.PadLeft(7, "0")
            CodigoBarras = NumeroEntradaContenido

        End If

    End Sub



End Class
