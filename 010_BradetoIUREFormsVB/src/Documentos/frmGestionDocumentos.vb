' Manages the files attached to a Formulario entity, held in two temporary folders. On
' construction, each file at the top level of the other-documents folder becomes an untyped
' usrDocumento control. New untyped files come in through a wizard dialog, and a path that is
' already listed is rejected. AgregarDocumentoTipado builds typed entries by looking for an
' existing file with one of the allowed extensions. The combined size of both folders is shown on
' a label and is checked again before the form may close, so the 10 MB limit is enforced there.
Imports Bradeto.IURE.Entidades

Namespace Documentos
Public Class frmGestionDocumentos
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario
    Private _formulario As Bradeto.IURE.Entidades.Formulario

    Sub New(ByVal f As Bradeto.IURE.Entidades.Formulario)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _formulario = f
        MyBase.CargarPersistencia(New Bradeto.IURE.AgentePersistenciaIURE.AgentePersistencia)
        InicializarControles()
    End Sub

    ' Inicializa los documentos no tipados de la carpeta de otros documentos temporal
    Private Sub InicializarControles()
        ' Otros documentos
        Dim ficheros_tmp As String() = System.IO.Directory.GetFiles(_formulario.RutaOtrosDocumentosTMP)
        ' GetFiles without a search option reads only the top level, so files in subfolders never
        ' get a control.
        For Each fich As String In ficheros_tmp
            AgregarDocumentoNoTipado(fich)
        Next

        ActualizarTamañoTotal()
    End Sub


    ' Inserta en la interfáz un usrDocumento con su correspondiente documento tipado ya subido
#Region "Documentos Clasificados"
    Private Sub AgregarDocumentoTipado(ByVal tituloDoc As String, ByVal nombreDoc As String, ByVal extensiones As String)
        Dim doc As New usrDocumento
        doc.Dock = DockStyle.Top
        doc.DocumentoTipado = True
        doc.TituloDocumento = tituloDoc
        doc.NombreDocumento = nombreDoc
        doc.ExtensionesPermitidas = extensiones
        doc.DirectorioDocumento = _formulario.RutaDocumentosTMP
        ' Si existe ya el fichero, se le indica al usrDocumento
        tabPageDocumentosTipados.Controls.Add(doc)
        doc.BringToFront()
        doc.FicheroAsociado = ""
        ' Extensions are tried in list order and the first existing file wins. For example, with
        ' "pdf;jpg" and both files present, the .pdf is linked. The path is plain concatenation,
        ' so RutaDocumentosTMP must end with a separator.
        For Each ext As String In extensiones.Split(";"c)
            Dim fichero_a_revisar As String = doc.DirectorioDocumento & doc.NombreDocumento & "." & ext
            If System.IO.File.Exists(fichero_a_revisar) Then
                doc.FicheroAsociado = fichero_a_revisar
                Exit For
            End If
        Next
        AddHandler doc.BotonAdjuntarClic, AddressOf AdjuntandoFicheroTipado


    End Sub

    Private Sub AdjuntandoFicheroTipado(ByVal sender As usrDocumento, _
                                         ByVal e As usrDocumento.EventBotonAdjuntarClic)

    End Sub
#End Region

#Region "Otros documentos"
    ' Inserta en la interfáz un usrDocumento con su correspondiente documento no tipado
    Private Sub AgregarDocumentoNoTipado(ByVal fichero As String)
        Dim doc As New usrDocumento
        doc.Dock = DockStyle.Top
        doc.DocumentoTipado = False
        doc.TituloDocumento = System.IO.Path.GetFileNameWithoutExtension(fichero)
        doc.FicheroAsociado = fichero
        doc.NombreDocumento = System.IO.Path.GetFileNameWithoutExtension(fichero)
        doc.DirectorioDocumento = _formulario.RutaOtrosDocumentosTMP
        tabPageOtrosDocumentos.Controls.Add(doc)
        doc.BringToFront()
        doc.FicheroAsociado = fichero
        lnkLbAgregarDocumento.SendToBack()
    End Sub


    ''' <summary>
    ''' The wizard is pointed at the other-documents folder with a fixed extension list. After OK,
    ''' the chosen path is compared with every existing control's file, and the method returns
    ''' without adding anything if one matches.
    ''' </summary>
    Private Sub lnkLbAgregarDocumento_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLbAgregarDocumento.LinkClicked
        Using frm As New Bradeto.IURE.FormsVB.Documentos.WizardDocumento.frmWizardDocumento
        frm.DocumentoTipado = False
        frm.NombreDestino = ""
        frm.DirectorioDestino = _formulario.RutaOtrosDocumentosTMP
        frm.ExtensionesPermitidas = "TXT;JPG;JPEG;TIF;TIFF;PDF"
        If frm.ShowDialog() = DialogResult.OK Then
            ' No admitimos duplicados ficheros
            For Each ctrl As Control In tabPageOtrosDocumentos.Controls
                If TypeOf ctrl Is Bradeto.IURE.FormsVB.Documentos.usrDocumento Then
                    Dim doc As usrDocumento = DirectCast(ctrl, usrDocumento)
                    If doc.FicheroAsociado = frm.FicheroAsociado Then
                        Exit Sub
                    End If
                End If
            Next
            AgregarDocumentoNoTipado(frm.FicheroAsociado)
        End If
        End Using


    End Sub
#End Region

    ''' <summary>
    ''' The label uses an XX placeholder that is replaced by the formatted size below.
    ''' </summary>
    Sub ActualizarTamañoTotal()
        'Mostrar a cuanto del máximo
        lbTamaño.Text = "El tamaño del conjunto de ficheros no debe superar los 10 Megabytes. Tamaño usado: XX."
        Dim tam As Long = ObtenerTamañoTotal_TMP(_formulario.RutaDocumentosTMP, _formulario.RutaOtrosDocumentosTMP)
        ' Formatear tamaño total usado según su magnitud
        If tam < 1024 Then
            lbTamaño.Text = lbTamaño.Text.Replace("XX", tam.ToString & " bytes")
        ElseIf tam < 1048576 Then
            lbTamaño.Text = lbTamaño.Text.Replace("XX", CInt(tam / 1024).ToString & " Kb")
        Else
            lbTamaño.Text = lbTamaño.Text.Replace("XX", CInt(tam / 1048576).ToString & " Mb")
        End If

        ' 10485760 is 10 × 1048576. Exactly 10 MB still counts as within the limit and shows in
        ' black.
        If tam > 10485760 Then
            lbTamaño.ForeColor = Color.Red
        Else
            lbTamaño.ForeColor = Color.Black
        End If
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click

        ' The size is recomputed from disk rather than read from the label, so files written since
        ' the last update are counted.
        Dim tam As Long = ObtenerTamañoTotal_TMP(_formulario.RutaDocumentosTMP, _formulario.RutaOtrosDocumentosTMP)

        If tam > 10485760 Then
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarExclamacion("El tamaño conjunto de los ficheros adjuntos supera los 10 Megabytes.", "Atención", Me)
        Else

            Me.Close()

        End If
    End Sub

    ''' <summary>
    ''' Sums the byte lengths of the files directly inside both folders. GetFiles throws if either
    ''' folder does not exist.
    ''' </summary>
    Function ObtenerTamañoTotal_TMP(ByVal RutaDocumentosTMP As String, ByVal RutaOtrosDocumentosTMP As String) As Long
        Dim tam As Long = 0
        ' Sólo los primeros niveles
        For Each fich As String In System.IO.Directory.GetFiles(RutaDocumentosTMP)
            Dim fi As New System.IO.FileInfo(fich)
            tam += fi.Length
        Next
        For Each fich As String In System.IO.Directory.GetFiles(RutaOtrosDocumentosTMP)
            Dim fi As New System.IO.FileInfo(fich)
            tam += fi.Length
        Next

        Return tam
    End Function
End Class
End Namespace
