' Builds and runs the attachment window for the current deposit, working against the shared
' Globales.DepositoActual. The constructor calls InicializarControles, which adds one usrDocumento
' control per typed document allowed for the deposit's subtype and exercise year. It links each
' control to any file already sitting in the temporary typed-documents folder, and adds one
' control per file found in the "other documents" temporary folder. AdjuntandoFicheroTipado runs
' before a typed attachment and can cancel it or update deposit flags. The size and ESEF labels
' are refreshed from the deposit's temporary folders, and btnCerrar only closes the window while
' those sizes are within their limits.
Namespace Documentos
Public Class frmGestionDocumentos


#Region "Constructor"

    Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Me.Icon = My.Resources.Adjuntar
        
        ' Runs after InitializeComponent because it fills tab pages and labels that the designer
        ' creates.
        Me.InicializarControles()
    End Sub

#End Region

#Region "Implementación"

    ''' <summary>
    ''' Which typed documents appear depends only on the deposit subtype, MemoriaNormalizada,
    ''' TieneISPXP and EjercicioAplicacion. For example, a Consolidado deposit in 2017 or later gets
    ''' Informe de Gestión, Informe de Auditoría, Estado sobre información no financiera, Anuncios
    ''' de Convocatoria and Documento ESEF, plus ISPXP when flagged.
    ''' </summary>
    Private Sub InicializarControles()
        'Insertamos los distintos DocumentosTipados.
        If Not Globales.DepositoActual.MemoriaNormalizada AndAlso Globales.DepositoActual.SubTipo <> Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado AndAlso Globales.DepositoActual.SubTipo <> Comunes.DataSets.SubtipoCuest.Subtipos.ConsolidadoPequeña Then
            ' Memoria is left out when the memoria is normalised or the subtype is either
            ' consolidated variant.
            AgregarDocumentoTipado("Memoria", "MEMORIA", "TXT;JPG;JPEG;TIF;TIFF;PDF", "")
        End If

        If Globales.DepositoActual.SubTipo <> Comunes.DataSets.SubtipoCuest.Subtipos.CuentasIndividuales AndAlso Globales.DepositoActual.SubTipo <> Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado AndAlso Globales.DepositoActual.SubTipo <> Comunes.DataSets.SubtipoCuest.Subtipos.ConsolidadoPequeña Then
            AgregarDocumentoTipado("Modelo de Autocartera", "ACCIONES", "JPG;JPEG;TIF;TIFF;PDF", "")
        End If
        If Globales.DepositoActual.SubTipo <> Comunes.DataSets.SubtipoCuest.Subtipos.ConsolidadoPequeña Then
            AgregarDocumentoTipado("Informe de Gestión", "GESTION", "TXT;JPG;JPEG;TIF;TIFF;PDF", "")
        End If
        ' Informe de Auditoría is added unconditionally, whatever the subtype or year.
        AgregarDocumentoTipado("Informe de Auditoría", "AUDITORIA", "JPG;JPEG;TIF;TIFF;PDF", "")
        ' The year tests split the documents: NOFINANCIERA appears from 2017 onward, while
        ' TITULARREAL appears only up to 2016, so the two never show together.
        If Utiles.Constantes.EjercicioAplicacion >= 2017 Then
            If Globales.DepositoActual.SubTipo <> Comunes.DataSets.SubtipoCuest.Subtipos.ConsolidadoPequeña Then
                AgregarDocumentoTipado("Estado sobre información no financiera", "NOFINANCIERA", "JPG;JPEG;TIF;TIFF;PDF", "")
            End If
        End If
        If Utiles.Constantes.EjercicioAplicacion <= 2016 AndAlso _
            Globales.DepositoActual.SubTipo <> Comunes.DataSets.SubtipoCuest.Subtipos.CuentasIndividuales AndAlso _
            Globales.DepositoActual.SubTipo <> Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado AndAlso _
            Globales.DepositoActual.SubTipo <> Comunes.DataSets.SubtipoCuest.Subtipos.ConsolidadoPequeña Then
            AgregarDocumentoTipado("Informe de Titular Real", "TITULARREAL", "JPG;JPEG;TIF;TIFF;PDF", "")
        End If
        If Globales.DepositoActual.SubTipo <> Comunes.DataSets.SubtipoCuest.Subtipos.ConsolidadoPequeña Then
            AgregarDocumentoTipado("Anuncios de Convocatoria", "CONVOCATORIA", "JPG;JPEG;TIF;TIFF;PDF", "")
        End If

        If Globales.DepositoActual.SubTipo <> Comunes.DataSets.SubtipoCuest.Subtipos.CuentasIndividuales AndAlso _
        Globales.DepositoActual.SubTipo <> Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado AndAlso Globales.DepositoActual.SubTipo <> Comunes.DataSets.SubtipoCuest.Subtipos.ConsolidadoPequeña Then
            AgregarDocumentoTipado("Certificación SICAV", "SICAV", "JPG;JPEG;TIF;TIFF;PDF", "")
        End If

        ' Documento ESEF
        If Globales.DepositoActual.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado Then
            ' ESEF is the only typed document restricted to ZIP, with ZIP also as its default
            ' extension.
            AgregarDocumentoTipado("Documento ESEF", "ESEF", "ZIP", "ZIP")
        End If

        If Globales.DepositoActual.TieneISPXP Then
            AgregarDocumentoTipado("Documento ISPXP", "ISPXP", "XHTML;PDF", "")
        End If

        'Y ahora los ficheros no tipados que ya existen y los no hay adjunto
        Dim ficheros As String() = System.IO.Directory.GetFiles(Globales.DepositoActual.PathOtrosDocumentosTMP())
        For Each fichero As String In ficheros
            AgregarDocumentoNoTipado(fichero)
        Next

        'Por último actualizamos el tamaño ocupado
        ActualizarTamañoTotal()

        ' The ESEF panel and its size and fingerprint are shown only for Consolidado, matching the
        ' only case where the ESEF control is created.
        If Globales.DepositoActual.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado Then
            pnlDocESEF.Visible = True
            ActualizarTamañoESEF()
            ActualizarHuellaESEF()
        Else
            pnlDocESEF.Visible = False
        End If

        If tabPageDocumentosTipados.Controls.Count = 0 Then
            TabControl1.TabPages.Remove(tabPageDocumentosTipados)
        End If
    End Sub

    ''' <summary>
    ''' Creates a typed control, places it in the typed tab and links it to an existing temporary
    ''' file if one matches. It then subscribes to the control's attach button so the business
    ''' checks can veto the attachment.
    ''' </summary>
    Private Sub AgregarDocumentoTipado(ByVal tituloDoc As String, ByVal nombreDoc As String, ByVal extensiones As String, ByVal extensionDefecto As String)
        Dim documento As New usrDocumento
        documento.Dock = DockStyle.Top
        documento.DocumentoTipado = True
        documento.TituloDocumento = tituloDoc
        documento.NombreDocumento = nombreDoc
        documento.ExtensionesPermitidas = extensiones
        documento.ExtensionDefecto = extensionDefecto
        ' Typed documents live in PathDocumentosTMP, separate from the untyped ones in
        ' PathOtrosDocumentosTMP.
        documento.DirectorioDocumento = Globales.DepositoActual.PathDocumentosTMP()

        tabPageDocumentosTipados.Controls.Add(documento)
        ' BringToFront moves the new control to the front of the z-order. Top-docked siblings are
        ' laid out from the back, so controls appear top to bottom in the order they are added.
        documento.BringToFront()
        ' Cleared first so that the control shows no file when the search below finds none.
        documento.FicheroAsociado = ""

        If nombreDoc = "ESEF" Then
            ' Ponemos como máximo 100MB.
            documento.TamañoMaximoDocumento = 100
        Else
            ' Ponemos como máximo el valor por defecto, que se obtendrá del fichero config.
            documento.TamañoMaximoDocumento = 0
        End If

        'Comprobamos si ya existe
        For Each ext As String In extensiones.Split(";")
            ' The attachment wizard keeps the extension of the source file ("AUDITORIA.pdf"), so the
            ' name is matched ignoring case. The path is built by plain concatenation, so
            ' DirectorioDocumento must already end with a path separator.
            Dim existente As String = System.IO.Directory.GetFiles(documento.DirectorioDocumento).FirstOrDefault(Function(f) System.IO.Path.GetFileName(f).ToUpper = documento.NombreDocumento & "." & ext)
            ' Extensions are tried in list order and the first hit wins. If both MEMORIA.TXT and
            ' MEMORIA.PDF exist, TXT is linked because it comes first in "TXT;JPG;...".
            If existente IsNot Nothing Then
                documento.FicheroAsociado = documento.DirectorioDocumento & System.IO.Path.GetFileName(existente)
                Exit For
            End If
        Next

        ' Subscribed only after the existing-file lookup, so the handler runs only when the user
        ' presses the attach button.
        AddHandler documento.BotonAdjuntarClic, AddressOf Me.AdjuntandoFicheroTipado
    End Sub
    

    ''' <summary>
    ''' Sets e.Cancel to block the attachment. For any document other than ACCIONES, GESTION and
    ''' NOFINANCIERA, e.Cancel is left as it arrives.
    ''' </summary>
    Private Sub AdjuntandoFicheroTipado(ByVal sender As usrDocumento, ByVal e As usrDocumento.EventBotonAdjuntarClic)
        'En el caso del documento de Acciones
        If sender.NombreDocumento = "ACCIONES" Then
            ' When the deposit value under key C8009050 is "1", the autocartera document is
            ' refused outright with no question asked. Otherwise the user must confirm with Yes.
            If Globales.DepositoActual("C8009050") = "1" Then
                MsgBox("No puede añadir un documento de autocartera si en la página A1 del depósito ha indicado que no ha realizado operaciones sobre acciones/participaciones propias.", MsgBoxStyle.Information, "Autocartera")
                e.Cancel = True
            ElseIf MsgBox("La información de autocartera debe cumplimentarse totalmente normalizada o en un documento adjunto. Si ha rellenado información de acciones/participaciones propias en el depósito, esta se eliminará al añadir el documento. ¿Desea continuar?", MsgBoxStyle.YesNo, "Autocartera") = MsgBoxResult.Yes Then
                e.Cancel = False
            Else
                e.Cancel = True
            End If
        End If

        ' En 2020 acaba el D5 nada más empezar y el D4 dura hasta el 30 de noviembre.
        ' Por tanto, desactivamos la gestión del documento (no financiera en el dcom4 (de forma redundante al documento tipado y quitamos el estado del dcom4).
        If Utiles.Constantes.EjercicioAplicacion < 2020 Then
            'En el caso del de gestión-financiera
            If sender.NombreDocumento = "GESTION" Then
                ' Before 2020, GESTION and NOFINANCIERA are kept mutually exclusive through two
                ' deposit values. C8080825 = "1" blocks declaring the non-financial statement
                ' inside the management report. C8080826 records that declaration and in turn
                ' blocks the separate NOFINANCIERA attachment.
                If MsgBox("El informe de gestión que adjunta, ¿contiene el estado sobre información no financiera?", MsgBoxStyle.YesNo, "Gestión") = MsgBoxResult.Yes Then
                    If Globales.DepositoActual("C8080825") = "1" Then
                        MsgBox("Ya existe un documento adjunto para el estado sobre información no financiera." & vbCrLf & _
                            "Para incluir el estado sobre información no financiera en el informe de gestión debe quitar primero el documento que ha adjuntado.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Gestión - Información no financiera")
                        e.Cancel = True
                    Else
                        ' Set as soon as the user answers Yes and no separate NOFINANCIERA
                        ' document is flagged.
                        Globales.DepositoActual("C8080826") = "1"
                    End If
                Else
                    ' Answering No resets the flag to "0", which releases the NOFINANCIERA
                    ' attachment again.
                    Globales.DepositoActual("C8080826") = "0"
                End If
            End If
            'En el caso de no-financiera-gestión
            If sender.NombreDocumento = "NOFINANCIERA" Then
                If Globales.DepositoActual("C8080826") = "1" Then
                    MsgBox("Ya está incluido el estado sobre información no financiera en el informe de gestión." & vbCrLf & _
                        "Para incluir un documento adjunto de estado sobre información no financiera debe quitar primero el estado sobre información no financiera incluido en el informe de gestión.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Información no financiera - Gestión")
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Title and name are both the file name without its extension, so "acta.pdf" is shown as
    ''' "acta".
    ''' </summary>
    Private Sub AgregarDocumentoNoTipado(ByVal fichero As String)
        Dim documento As New usrDocumento
        documento.Dock = DockStyle.Top
        documento.DocumentoTipado = False
        documento.TituloDocumento = System.IO.Path.GetFileNameWithoutExtension(fichero)
        documento.FicheroAsociado = fichero
        documento.NombreDocumento = System.IO.Path.GetFileNameWithoutExtension(fichero)
        documento.DirectorioDocumento = Globales.DepositoActual.PathOtrosDocumentosTMP
        tabPageOtrosDocumentos.Controls.Add(documento)
        documento.BringToFront()
        ' The same path is assigned again once the control is on the tab page.
        documento.FicheroAsociado = fichero
        ' Keeps the add link at the back of the z-order, behind the document controls that are
        ' added and brought to the front.
        lnkLbAgregarDocumento.SendToBack()
    End Sub

    ''' <summary>
    ''' The wizard targets the other-documents folder with no fixed destination name. The file it
    ''' reports is added only if no existing untyped control already holds exactly that path string.
    ''' </summary>
    Private Sub lnkLbAgregarDocumento_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLbAgregarDocumento.LinkClicked
        Using formWizard As New WizardDocumento.frmWizardDocumento
        formWizard.DocumentoTipado = False
        formWizard.NombreDestino = ""
        formWizard.DirectorioDestino = Globales.DepositoActual.PathOtrosDocumentosTMP
        formWizard.ExtensionesPermitidas = "TXT;JPG;JPEG;TIF;TIFF;PDF"
        If formWizard.ShowDialog = Windows.Forms.DialogResult.OK Then
            'Se comprueba que no exista el fichero añadido
            For Each objC As Control In tabPageOtrosDocumentos.Controls
                ' The comparison is an ordinary string equality, so the same file reached through
                ' a path written differently is not treated as a repeat.
                If TypeOf objC Is usrDocumento AndAlso CType(objC, usrDocumento).FicheroAsociado = formWizard.FicheroAsociado Then
                    'Esta repetido salimos
                    Exit Sub
                End If
            Next

            'Se añade el fichero
            AgregarDocumentoNoTipado(formWizard.FicheroAsociado)

        End If
        End Using
    End Sub

    ''' <summary>
    ''' The total comes from the deposit's temporary folders, and the limit shown is 50 MB. For
    ''' example, 1536 bytes gives 1536/1024 = 1.5, which CInt rounds to 2, so the label shows "2
    ''' Kb". Sizes of 1048576 bytes or more are shown in Mb the same way.
    ''' </summary>
    Public Sub ActualizarTamañoTotal()
        lbTamaño.Text = "El tamaño del conjunto de ficheros no debe superar los " & 50 & " Megabytes. Tamaño usado: XX."
        Dim tamTotal As Long = Globales.DepositoActual.ObtenerTamañoTotal_TMP
        If tamTotal < 1024 Then
            lbTamaño.Text = lbTamaño.Text.Replace("XX", tamTotal.ToString & " bytes")
        ElseIf tamTotal < 1024 * 1024 Then
            lbTamaño.Text = lbTamaño.Text.Replace("XX", CInt(tamTotal / 1024).ToString & " Kb")
        Else
            lbTamaño.Text = lbTamaño.Text.Replace("XX", CInt(tamTotal / (1024 * 1024)).ToString & " Mb")
        End If

        ' The limit is strict: exactly 52428800 bytes stays black, and one byte more turns the
        ' label red. btnCerrar_Click applies the same test.
        If tamTotal > 50 * 1024 * 1024 Then
            lbTamaño.ForeColor = Color.Red
        Else
            lbTamaño.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Uses the same byte, Kb and Mb formatting as ActualizarTamañoTotal, but with the ESEF-only
    ''' size and a 100 MB limit that matches the control's TamañoMaximoDocumento of 100.
    ''' </summary>
    Public Sub ActualizarTamañoESEF()
        Dim textoTam As String = "El tamaño del documento ESEF no debe superar los 100 MB. Tamaño usado: XX."
        Dim tamTotal As Long = Globales.DepositoActual.ObtenerTamañoESEF_TMP
        If tamTotal < 1024 Then
            textoTam = textoTam.Replace("XX", tamTotal.ToString & " bytes")
        ElseIf tamTotal < 1024 * 1024 Then
            textoTam = textoTam.Replace("XX", CInt(tamTotal / 1024).ToString & " Kb")
        Else
            textoTam = textoTam.Replace("XX", CInt(tamTotal / (1024 * 1024)).ToString & " Mb")
        End If

        lblTamañoESEF.Text = textoTam

        If tamTotal > 100 * 1024 * 1024 Then
            lblTamañoESEF.ForeColor = Color.Red
        Else
            lblTamañoESEF.ForeColor = Color.Black
        End If
    End Sub

    ' Calculamos la huella digital del documento ESEF cada vez que completamos una operación sobre dicho documento.
    Public Sub ActualizarHuellaESEF()
        ' Cleared before the new value is fetched, so if ObtenerHuellaESEF_TMP throws, the box is
        ' left empty rather than showing a stale fingerprint.
        txtHuellaESEF.Text = ""
        txtHuellaESEF.Text = Globales.DepositoActual.ObtenerHuellaESEF_TMP()
    End Sub

    ''' <summary>
    ''' The total size is checked first, so an oversized total is reported even when ESEF is also
    ''' too large. The ESEF limit only applies to Consolidado deposits. The window stays open until
    ''' both checks pass.
    ''' </summary>
    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        'comprobamos el tamaño total del contenido del directorio tmp del formulario
        If Globales.DepositoActual.ObtenerTamañoTotal_TMP() > 50 * 1024 * 1024 Then
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarExclamacion("El tamaño conjunto de los ficheros adjuntos supera los " & 50 & " Megabytes.", "Atención", Me)
        Else
            If Globales.DepositoActual.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado AndAlso Globales.DepositoActual.ObtenerTamañoESEF_TMP() > 100 * 1024 * 1024 Then
                Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarExclamacion("El tamaño del documento ESEF supera los " & 100 & " Megabytes.", "Atención", Me)
            Else
                Me.Close()
            End If
        End If
    End Sub
#End Region

End Class
End Namespace
