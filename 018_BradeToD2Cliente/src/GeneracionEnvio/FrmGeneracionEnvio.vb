Imports System.IO
Imports BradeTo.D2.Utiles
Imports Galvelor.GARRATRA.Controles.GestorMensajes

Namespace GeneracionEnvio
''' <summary>
''' Asistente de generación de la huella digital (Generar) y de presentación del depósito (Enviar),
''' como el de IURE (010): en Generar escribe el paquete y la huella en la carpeta Presentacion; en
''' Enviar copia el paquete pregenerado a la carpeta de destino y lo presenta telemáticamente.
''' </summary>
Public Class FrmGeneracionEnvio

    ''' <summary>
    ''' Indica el tipo de envío: sólo generación o generación y envío
    ''' </summary>
    Public Enum enumTipoEnvio
        Generar
        Enviar
    End Enum

    ''' <summary>
    ''' Chosen once in the constructor; every button handler branches on it, and in Generar mode
    ''' btnSiguiente_Click returns before reaching the Enviar steps.
    ''' </summary>
    Private TipoEnvio As enumTipoEnvio
    Private TieneCAC As Boolean
    ''' <summary>
    ''' Comes from the caller. In Generar mode it is replaced by the fingerprint that GenerarEnvio
    ''' returns. In Enviar mode it is only passed on to the screens, because the copy overload reads
    ''' the fingerprint from Huella.txt.
    ''' </summary>
    Private HuellaGenerada As String
    ''' <summary>
    ''' Set through the ByRef argument of the copy overload of GenerarEnvio. It stays empty until
    ''' Generar succeeds in Enviar mode, so PresentarAhora and AbrirPDF depend on Generar having run
    ''' first.
    ''' </summary>
    Private ficheroPDFEnvio As String = String.Empty
    ''' <summary>
    ''' Filled by EsReintentable from the previous response file and read again by PresentarAhora
    ''' when resending, so a resend relies on that earlier call in the same form instance.
    ''' </summary>
    Private infRespuesta As New InfoRespuesta

    Public Sub New(ByVal tipo As enumTipoEnvio, ByVal tieneCAC As Boolean, ByVal huella As String)
        InitializeComponent()
        btnAyuda.Visible = False
        TipoEnvio = tipo
        Me.TieneCAC = tieneCAC
        HuellaGenerada = huella
        ' PantallaInicial reads TipoEnvio, so it must run after the fields are assigned.
        PantallaInicial()
    End Sub

    Private Sub PantallaInicial()
        If TipoEnvio = enumTipoEnvio.Generar Then
            Me.Text = "Generación huella digital"
            lblTitulo.Text = "Generación huella digital"
            ' Generar mode skips every choice screen and opens directly on the confirmation step.
            UsrInfoFinal1.Mostrar(True, True)
        Else
            Me.Text = "Presentación del depósito digital"
            lblTitulo.Text = "Presentación del depósito digital"
            UsrInfoInicial1.Mostrar()
        End If
    End Sub

    ''' <summary>
    ''' The current step is identified by which user control sits first in pnlPantallas. Each branch
    ''' checks it and calls Mostrar on the next screen, or stays put when Generar or Validar fails.
    ''' </summary>
    Private Sub btnSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSiguiente.Click
        If TipoEnvio = enumTipoEnvio.Generar Then
            If pnlPantallas.Controls(0) Is UsrInfoFinal1 Then
                If Generar() Then
                    UsrInfoFinalizado1.Mostrar(True, True, True, HuellaGenerada, "", TieneCAC)
                End If
            ElseIf pnlPantallas.Controls(0) Is UsrInfoFinalizado1 Then
                ' The PDF name comes from the ZIP name by replacing ".zip", so REF.zip becomes
                ' REF.InstanciaHuella.pdf in the Presentacion folder, where Generar wrote it.
                AbrirPDF(Path.Combine(DepositoActual.PathPresentacion(), clsGeneracionEnvio.ObtenerNombreZIP().Replace(".zip", ".InstanciaHuella.pdf")))
            End If
            ' Without this Return, Generar mode would fall into the Enviar chain, which also
            ' handles UsrInfoFinal1 and UsrInfoFinalizado1.
            Return
        End If

        If pnlPantallas.Controls(0) Is UsrInfoInicial1 Then
            If UsrInfoInicial1.Telematica Then
                ' Una respuesta anterior reintentable lleva directamente al reenvío.
                If EsReintentable() Then
                    UsrInfoFinalizado1.MostrarReenvio()
                Else
                    UsrInfoInicialBis1.Mostrar()
                End If
            Else
                UsrCarpetaDestino1.Mostrar()
            End If
        ElseIf pnlPantallas.Controls(0) Is UsrInfoInicialBis1 Then
            ' The PDF-selection step appears only for full telematic presentation with CAC; every
            ' other combination goes straight to the destination folder.
            If UsrInfoInicialBis1.TelematicaCompleta AndAlso TieneCAC Then
                UsrFicheroPDF1.Mostrar(HuellaGenerada)
            Else
                UsrCarpetaDestino1.Mostrar()
            End If
        ElseIf pnlPantallas.Controls(0) Is UsrFicheroPDF1 Then
            ' A failed Validar keeps the user on the same screen.
            If Not UsrFicheroPDF1.Validar Then Exit Sub
            UsrCarpetaDestino1.Mostrar()
        ElseIf pnlPantallas.Controls(0) Is UsrCarpetaDestino1 Then
            If Not UsrCarpetaDestino1.Validar Then Exit Sub
            UsrInfoFinal1.Mostrar(UsrInfoInicial1.Telematica And UsrInfoInicialBis1.TelematicaCompleta, False)
        ElseIf pnlPantallas.Controls(0) Is UsrInfoFinal1 Then
            ' Clears any PDF chosen earlier when presentation is not fully telematic. With an
            ' empty Fichero, Generar passes no certificate, and the copy overload writes the plain
            ' instance-and-fingerprint PDF.
            If Not (UsrInfoInicial1.Telematica And UsrInfoInicialBis1.TelematicaCompleta) Then UsrFicheroPDF1.Fichero = ""
            If Generar() Then
                UsrInfoFinalizado1.Mostrar(UsrInfoInicial1.Telematica, UsrInfoInicialBis1.TelematicaCompleta, False, HuellaGenerada, ficheroPDFEnvio, TieneCAC)
            End If
        ElseIf pnlPantallas.Controls(0) Is UsrInfoFinalizado1 Then
            ' Opens the PDF that Generar produced in the destination folder.
            AbrirPDF(ficheroPDFEnvio)
        End If
    End Sub

    Private Sub btnAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnterior.Click
        If pnlPantallas.Controls(0) Is UsrInfoInicialBis1 Then
            UsrInfoInicial1.Mostrar()
        ElseIf pnlPantallas.Controls(0) Is UsrFicheroPDF1 Then
            UsrInfoInicialBis1.Mostrar()
        ElseIf pnlPantallas.Controls(0) Is UsrCarpetaDestino1 Then
            ' Mirrors the forward path: the non-telematic route reached the destination folder
            ' directly from the first screen.
            If Not UsrInfoInicial1.Telematica Then
                UsrInfoInicial1.Mostrar()
            Else
                UsrInfoInicialBis1.Mostrar()
            End If
        ElseIf pnlPantallas.Controls(0) Is UsrInfoFinal1 Then
            ' Going back from the confirmation step always lands on the destination-folder screen.
            UsrCarpetaDestino1.Mostrar()
        ElseIf pnlPantallas.Controls(0) Is UsrInfoFinalizado1 Then
            ' En la pantalla final, Anterior es "Presentación Telemática".
            If PresentarAhora() Then UsrInfoFinalizado1.DesabilitarAnterior()
        End If
    End Sub

    Private Sub btnFinalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinalizar.Click
        If pnlPantallas.Controls(0) Is UsrInfoFinalizado1 Then
            ' Cancel is returned only when an Enviar run ends with the deposit marked as sent; OK
            ' is returned in every other case, including all Generar runs.
            Me.DialogResult = If(TipoEnvio = enumTipoEnvio.Enviar AndAlso DepositoActual.InfoEnvio IsNot Nothing AndAlso DepositoActual.InfoEnvio.Enviado,
                                 System.Windows.Forms.DialogResult.Cancel, System.Windows.Forms.DialogResult.OK)
            Me.Close()
        End If
    End Sub

    Private Function Generar() As Boolean
        ' The previous cursor is restored in Finally, so it returns after success, after the early
        ' Return False and after an exception.
        Dim cursorAnterior As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim generacion As New clsGeneracionEnvio
            If TipoEnvio = enumTipoEnvio.Generar Then
                ' The arguments mean no printing, generate the PDF, no certificate and not
                ' one-step. Because it is not one-step, Huella.txt is also written, and the Enviar
                ' overload returns 1 without that file.
                HuellaGenerada = generacion.GenerarEnvio(DepositoActual.PathPresentacion(), False, Me, True, "", False, False)
            Else
                Dim conPDF As Boolean = Not String.IsNullOrEmpty(UsrFicheroPDF1.Fichero)
                ' The fingerprint sheet is prepended only when a PDF was chosen that neither
                ' already contains the fingerprint nor is signed. A signed certificate therefore
                ' gives adjuntarHuella False and is copied unchanged as .CAF.pdf.
                Dim adjuntarHuella As Boolean = conPDF AndAlso Not PDFCodigoBarras.HuellaEnPDF(UsrFicheroPDF1.Fichero) AndAlso Not PDFCodigoBarras.PdfFirmado(UsrFicheroPDF1.Fichero)
                ' Result 1 means the pregenerated ZIP or Huella.txt is missing. With EsBatch
                ' False, write failures are rethrown and land in the Catch below, not returned as
                ' 2.
                If generacion.GenerarEnvio(UsrCarpetaDestino1.txtFicheroDestino.Text, UsrFicheroPDF1.Fichero, adjuntarHuella, False, ficheroPDFEnvio) = 1 Then
                    Mensaje.MostrarExclamacion("No existen los ficheros de la huella digital. Genere la huella antes de presentar el depósito.", "Atención", Me)
                    Return False
                End If
            End If
            ' Warnings are shown one by one but do not stop the step; Generar still returns True.
            For Each aviso As clsGeneracionEnvio.clsWarning In generacion.ListaWarnings
                Mensaje.MostrarExclamacion(aviso.Descripcion, "Atención", Me)
            Next
            Return True
        Catch ex As Exception
            ' Returning False keeps the wizard on the current screen.
            Mensaje.MostrarError(ex, Me)
            Return False
        Finally
            Me.Cursor = cursorAnterior
        End Try
    End Function

    ''' <summary>
    ''' Presenta (o reenvía) el paquete en el registro y guarda el resultado en ENVIO.XML.
    ''' </summary>
    Private Function PresentarAhora() As Boolean
        Dim generacion As New clsGeneracionEnvio
        Dim mensajeRetorno As String = ""
        Dim pathAcuse As String = ""
        ' The registry code is left-padded to five digits, for example "801" becomes "00801".
        ' EsReintentable pads the same way, so the reference and the response file name match.
        Dim registro As String = DepositoActual("C8081001").PadLeft(5, "0"c)
        Dim carpeta As String = UsrCarpetaDestino1.txtFicheroDestino.Text
        Dim referencia As String = PresentacionTelematica.ObtenerReferencia(registro, DepositoActual.EsConsolidado, DepositoActual.CIF, DepositoActual.EjercicioDeposito)
        Dim correcto As Boolean
        Me.Cursor = Cursors.WaitCursor
        Try
            If UsrInfoFinalizado1.EsReenvio Then
                ' A resend works in the Presentacion folder, the same place where EsReintentable
                ' found the response file.
                carpeta = DepositoActual.PathPresentacion()
                correcto = generacion.PresentacionTelematicaReenvio(carpeta, infRespuesta, False, mensajeRetorno, pathAcuse, registro,
                                                                    DepositoActual.CIF, DepositoActual.EjercicioDeposito, DepositoActual.EsConsolidado)
            Else
                Dim codPostal As Integer
                ' When C1025 is empty or not numeric, TryParse leaves codPostal at 0.
                Integer.TryParse(DepositoActual("C1025"), codPostal)
                ' The ZIP path is rebuilt from the destination folder that Generar copied the
                ' package into.
                correcto = generacion.PresentacionTelematica(Path.Combine(carpeta, clsGeneracionEnvio.ObtenerNombreZIP()), carpeta, ficheroPDFEnvio,
                                                             False, referencia, "0", 0, False, mensajeRetorno, pathAcuse, "", codPostal, registro,
                                                             DepositoActual.CIF, DepositoActual.EjercicioDeposito, DepositoActual("C1020"), DepositoActual("C8081010"),
                                                             DepositoActual("C1023"), DepositoActual("C1022"), DepositoActual("C1024"), DepositoActual.EsConsolidado)
            End If
        Catch ex As Exception
            ' The cursor is reset before the error box is shown, because this path returns early.
            Me.Cursor = Cursors.Default
            Mensaje.MostrarError(ex, Me)
            Return False
        End Try
        Me.Cursor = Cursors.Default

        If correcto Then
            Dim info As New Deposito.InfEnvio
            info.Enviado = True
            info.FechaEnvio = Date.Now
            info.MensajeAPIRenterix = mensajeRetorno
            info.Referencia = referencia
            ' Path.Combine returns pathAcuse unchanged when it is already rooted; otherwise it is
            ' taken as relative to carpeta.
            info.PathPdfAcuse = Path.Combine(carpeta, pathAcuse)
            info.PathPdfHuella = ficheroPDFEnvio
            info.PathZip = Path.Combine(carpeta, clsGeneracionEnvio.ObtenerNombreZIP())
            info.Telematicacompleta = UsrInfoInicialBis1.TelematicaCompleta
            ' ENVIO.XML is written before InfoEnvio is set, so btnFinalizar_Click only sees
            ' Enviado after the file exists.
            info.Serializar(DepositoActual.PathInfoEnvio())
            DepositoActual.InfoEnvio = info
            Mensaje.MostrarInformacion(mensajeRetorno, "Presentación telemática", Me)
        Else
            Mensaje.MostrarExclamacion(mensajeRetorno, "Presentación telemática", Me)
        End If
        ' True lets the caller disable the presentation button on the final screen.
        Return correcto
    End Function

    Private Function EsReintentable() As Boolean
        Dim registro As String = DepositoActual("C8081001").PadLeft(5, "0"c)
        Dim ficheroRetorno As String = Path.Combine(DepositoActual.PathPresentacion(),
            PresentacionTelematica.ObtenerNombreXMLRetorno(registro, DepositoActual.EsConsolidado, DepositoActual.CIF, DepositoActual.EjercicioDeposito))
        ' Besides the result, this call fills infRespuesta from the response XML named after the
        ' padded registry, CIF, year and consolidated flag.
        Return PresentacionTelematica.EsReintentable(ficheroRetorno, infRespuesta)
    End Function

    Private Sub AbrirPDF(ByVal ruta As String)
        Try
            ' Open failures are shown in a message box and not rethrown, so the wizard stays open.
            clsAbrirDocumento.Abrir(ruta)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ERROR al abrir el PDF")
        End Try
    End Sub

End Class
End Namespace
