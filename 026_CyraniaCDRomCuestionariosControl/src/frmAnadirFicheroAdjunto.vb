Imports System.IO
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Galvelor.GARRATRA.Controles

''' <summary>
''' Asks for the file to attach to the questionnaire and its category. It returns OK with RutaFichero
''' and CodCategoria set only when the file exists, has an accepted extension and keeps the
''' attachments within clsEnvio.MAX_TAM_ADJUNTOS_BYT; the caller adds it.
''' </summary>
Public Class frmAnadirFicheroAdjunto

    ''' <summary>
    ''' Set by InicializaAnadirAdjunto and read by Valida when computing the total size. That method
    ''' must therefore run before the user can accept.
    ''' </summary>
    Private _idCuest As IDInstCuest
    Private _documentos As clsDocumentosCuestionario
    ''' <summary>
    ''' Kept parallel to cbCategorias.Items, so a combo index maps to the same index here to get the
    ''' category code.
    ''' </summary>
    Private _categorias As New List(Of stCategoriaDocumentos)
    ''' <summary>
    ''' Both results stay empty unless the dialog closes through a valid accept.
    ''' </summary>
    Private _rutaFichero As String = String.Empty
    Private _codCategoria As String = String.Empty

    Public ReadOnly Property RutaFichero() As String
        Get
            Return _rutaFichero
        End Get
    End Property

    Public ReadOnly Property CodCategoria() As String
        Get
            Return _codCategoria
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        Inicializa()
    End Sub

    Private Sub Inicializa()
        Me.Text = My.Resources.Textos.frmAnadirFicheroAdjunto_Text
        Me.txtFicheroAdjunto.Titulo = My.Resources.Textos.frmAnadirFicheroAdjunto_txtFicheroAdjunto_Titulo
        Me.cbCategorias.Titulo = My.Resources.Textos.frmAnadirFicheroAdjunto_cbCategorias_Titulo
        Me.btnAceptar.Text = My.Resources.Textos.frmAnadirFicheroAdjunto_btnAceptar_Text
        Me.btnCancelar.Text = My.Resources.Textos.frmAnadirFicheroAdjunto_btnCancelar_Text
        Me.btnAceptar.ToolTipTexto = My.Resources.Ayudas.frmAnadirFicheroAdjunto_btnAceptar_Tooltip
        ' The icon follows the global questionnaire type, not the IDInstCuest passed later to
        ' InicializaAnadirAdjunto.
        If clsDatosGlobales.IdCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
            Me.Icon = My.Resources.CBA
        Else
            Me.Icon = My.Resources.CBT
        End If
    End Sub

    ''' <summary>
    ''' Lists the attachment categories; suggestions have their own screen and are left out.
    ''' </summary>
    Public Sub InicializaAnadirAdjunto(ByVal idCuest As IDInstCuest, ByVal documentos As clsDocumentosCuestionario)
        _idCuest = idCuest
        _documentos = documentos
        ' The quarter label is shown only for CBT questionnaires.
        Me.lblTrimestre.Visible = (idCuest.COD_TIPO_CUESTIONARIO = "CBT")
        Me.lblTrimestre.Text = String.Format(My.Resources.Textos.frmAnadirFicheroAdjunto_lblTrimestre_Text, idCuest.COD_TRIMESTRE)
        ' Both lists are cleared together so repeated calls keep indexes aligned. Only the
        ' suggestions category is skipped.
        _categorias.Clear()
        Me.cbCategorias.Items.Clear()
        For Each categoria As stCategoriaDocumentos In clsDatosGlobales.CategoriasDocumentosAdjuntos
            If categoria.codigo <> clsDatosGlobales.CategoriaSugerencias Then
                _categorias.Add(categoria)
                Me.cbCategorias.Items.Add(categoria.descripcion)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns an empty string when the file can be accepted, or else the first failing message.
    ''' The order is: path given, file exists, extension, category, own size, then the running
    ''' total.
    ''' </summary>
    Private Function Valida(ByVal ruta As String) As String
        If ruta = String.Empty Then Return My.Resources.Missatges.NombreFicheroNoEspecificado
        If Not File.Exists(ruta) Then Return String.Format(My.Resources.Missatges.FicheroEspecificadoNoExiste, ruta)
        ' The extension is lowercased with its dot, so "Informe.PDF" is looked up as ".pdf". Only
        ' entries stored in that form match.
        If Not clsDatosGlobales.ExtensionesDocumentosAdjuntos.Contains(Path.GetExtension(ruta).ToLower) Then
            Return String.Format(My.Resources.Missatges.ExtensionNoAcceptada, String.Join(", ", clsDatosGlobales.ExtensionesDocumentosAdjuntos.ToArray()))
        End If
        If Me.cbCategorias.SelectedIndex < 0 Then Return My.Resources.Missatges.DebeSeleccionarCategoria

        ' A single file over the limit is rejected before the existing documents are added up.
        Dim tamano As Long = New FileInfo(ruta).Length
        If tamano > clsEnvio.MAX_TAM_ADJUNTOS_BYT Then Return String.Format(My.Resources.Missatges.AdjuntoIndividualLimiteTam, clsEnvio.MAX_TAM_ADJUNTOS_MB)
        ' A file that replaces another of the same name does not count twice.
        For Each dr As Comunes.Datos.DataSets.GD.DSTDocumentos.CDROM_DOCUMENTOSRow In _documentos.DameDocumentos(_idCuest).CDROM_DOCUMENTOS
            ' Rows marked Deleted are skipped. For example, with a new 3 MB "a.pdf" and existing
            ' "A.PDF" (4 MB) and "b.pdf" (2 MB), the total is 3 + 2 = 5 MB.
            If dr.RowState <> DataRowState.Deleted AndAlso Not String.Equals(dr.NOMBRE_EXTERNO, Path.GetFileName(ruta), StringComparison.OrdinalIgnoreCase) Then
                tamano += dr.TAMANO_DOC
            End If
        Next
        If tamano > clsEnvio.MAX_TAM_ADJUNTOS_BYT Then
            ' The message wording depends on the questionnaire type of the IDInstCuest passed in,
            ' CBA or CBT.
            If _idCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
                Return String.Format(My.Resources.Missatges.AdjuntoLimiteTamCBA, clsEnvio.MAX_TAM_ADJUNTOS_MB)
            End If
            Return String.Format(My.Resources.Missatges.AdjuntoLimiteTamCBT, clsEnvio.MAX_TAM_ADJUNTOS_MB)
        End If
        Return String.Empty
    End Function

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Try
            ' The path is trimmed before validation, and the trimmed value is what RutaFichero
            ' returns.
            Dim ruta As String = Me.txtFicheroAdjunto.Text.Trim
            Dim mensaje As String = Valida(ruta)
            If mensaje <> String.Empty Then
                GestorMensajes.Mensaje.MostrarExclamacion(mensaje, Me)
                ' On a validation failure the dialog stays open so the user can correct the path
                ' or category.
                Exit Sub
            End If
            _rutaFichero = ruta
            ' Valida has already ensured SelectedIndex is not negative, so this index is within
            ' _categorias.
            _codCategoria = _categorias(Me.cbCategorias.SelectedIndex).codigo
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)
        End Try
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnExaminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExaminar.Click
        Using dlg As New OpenFileDialog
            ' The picker only allows existing files, but a typed path is still checked by Valida.
            dlg.CheckFileExists = True
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Me.txtFicheroAdjunto.Text = dlg.FileName
            End If
        End Using
    End Sub

End Class
