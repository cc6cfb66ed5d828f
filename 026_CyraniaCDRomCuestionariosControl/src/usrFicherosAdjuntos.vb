' The control lists a questionnaire's attached documents in a grid and lets the user open, add,
' overwrite or delete them through the documents business object it is given. InicializaAdjuntos
' must be called before the add, delete or refresh paths are used, because it stores the
' questionnaire identifier and documents object those paths rely on and binds the grid. Additions
' and deletions set dirty flags, while refreshing and HayFicherosAdjuntosModificados ask the
' documents object whether opened files have changed, so the host can tell whether anything was
' altered.
Imports Galvelor.GARRATRA.Controles
Imports System.IO

Public Class usrFicherosAdjuntos
    ''' <summary>
    ''' Raised only by the exit button; the control does not close itself, so the host must handle
    ''' this event.
    ''' </summary>
    Public Event SalirClick()

#Region "Atributos"
    Dim _idCuest As Depuracion.Interfaz.IDInstCuest
    Dim _documentos As Negocio.clsDocumentosCuestionario
    ''' <summary>
    ''' Dirty flags are set after a successful addition, a confirmed deletion or a detected
    ''' modification, and are only reset in the constructor, so once True they stay True for the
    ''' life of the control.
    ''' </summary>
    Dim _inserciones As Boolean
    Dim _borrados As Boolean
    Dim _modificaciones As Boolean


#End Region

    Public Sub New()
        InitializeComponent()
        Inicializa()
        _inserciones = False
        _borrados = False
        _modificaciones = False
    End Sub

    Public Sub InicializaAdjuntos(ByVal idCuest As Depuracion.Interfaz.IDInstCuest, ByVal documentos As Negocio.clsDocumentosCuestionario)
        _idCuest = idCuest
        _documentos = documentos
        Dim ds As Comunes.Datos.DataSets.GD.DSTDocumentos
        ds = _documentos.DameDocumentos(_idCuest)
        ' The grid shows the dataset returned for this questionnaire, so rows added or removed
        ' through the documents object appear only as far as that object changes this same
        ' dataset.
        rejillaFicheros.DataSource = ds
        ' Binding to the CDROM_DOCUMENTOS table makes the selected grid row a CDROM_DOCUMENTOSRow,
        ' which the delete and open paths read.
        rejillaFicheros.DataMember = ds.CDROM_DOCUMENTOS.TableName
        rejillaFicheros.Persistencia.AgentePersistencia = Comunes.Controles.singletonPersistencia.Instancia
        rejillaFicheros.Persistencia.CargarConfigDefecto()
        rejillaFicheros.Propiedades.Permisos.Permiso(Rejilla.Permisos.EnumPermisos.OcultarColumnas) = True
    End Sub

    Public Function HayFicherosAdjuntosModificados() As Boolean
        ' The check runs first so that changes to opened files since the last refresh are counted
        ' before the three flags are combined.
        ActualizaModificaciones()
        Return _inserciones Or _borrados Or _modificaciones
    End Function

    Private Sub rejillaFicheros_DoubleClick(ByVal sender As Object, ByVal e As Rejilla.Rejilla.DobleClickEventArgs) Handles rejillaFicheros.DoubleClick
        AbrirDocumento(False)
    End Sub

#Region "Botones"



    Private Sub btnVerFichero_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerFichero.Click
        AbrirDocumento(False)
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        RaiseEvent SalirClick()
    End Sub

    Private Sub btnEliminarFichero_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminarFichero.Click
        Dim drFichero As Comunes.Datos.DataSets.GD.DSTDocumentos.CDROM_DOCUMENTOSRow
        ' FilaSeleccionada is Nothing when no row is selected, which is reported and stops the
        ' deletion.
        drFichero = rejillaFicheros.FilaSeleccionada
        If drFichero Is Nothing Then
            GestorMensajes.Mensaje.MostrarExclamacion(My.Resources.Missatges.DebeSeleccionarFilaRejilla, Me)
            Exit Sub
        End If
        Try
            If GestorMensajes.Mensaje.MostrarPregunta(String.Format(My.Resources.Missatges.PreguntaEliminarFicheroAdjunto, drFichero.NOMBRE_EXTERNO), Me) = GestorMensajes.Mensaje.Respuesta.Si Then
                _documentos.EliminarFicheroAdjunto(_idCuest, drFichero.NOMBRE_EXTERNO)
                ' Set only after a confirmed deletion returns without throwing.
                _borrados = True
            End If
        Catch ax As ApplicationException
            GestorMensajes.Mensaje.MostrarExclamacion(ax.ToString, Me)
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)
        End Try
    End Sub

    Private Sub btnAnadirFichero_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnadirFichero.Click
        Dim frm As New frmAnadirFicheroAdjunto
        frm.InicializaAnadirAdjunto(_idCuest, _documentos)
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                Dim pathLocal As String
                Dim codCategoria As String
                Dim nombreFichero As String

                pathLocal = frm.RutaFichero
                codCategoria = frm.CodCategoria
                nombreFichero = Path.GetFileName(pathLocal)
                ' The duplicate check uses the file name only, so choosing C:\b\informe.pdf when
                ' informe.pdf is already attached from C:\a still asks to overwrite.
                If _documentos.ExisteDocumentoAdjunto(_idCuest, nombreFichero) Then
                    If GestorMensajes.Mensaje.MostrarPregunta(String.Format(My.Resources.Missatges.PreguntaSobreescribirFicheroAdjunto, nombreFichero), Me) = GestorMensajes.Mensaje.Respuesta.Si Then
                        ' Overwriting is a delete followed by an add; answering no leaves the
                        ' existing attachment untouched and sets no flag.
                        _documentos.EliminarFicheroAdjunto(_idCuest, nombreFichero)
                    Else
                        Exit Sub
                    End If
                End If
                _documentos.AnadirFicheroAdjunto(_idCuest, pathLocal, codCategoria)
                ' An overwrite sets only this flag, not _borrados.
                _inserciones = True
            Catch ax As ApplicationException
                GestorMensajes.Mensaje.MostrarExclamacion(ax.ToString, Me)
            Catch ex As Exception
                GestorMensajes.Mensaje.MostrarError(ex, Me)
            End Try

        End If
    End Sub

#End Region


    Private Sub btnActualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnActualizar.Click
        'refresca los ficheros adjuntos
        ActualizaModificaciones()
    End Sub

#Region "Métodos Privados"

    Private Sub Inicializa()


        btnActualizar.Text = My.Resources.Textos.usrFicherosAdjuntos_btnActualizar_Text
        btnAnadirFichero.Text = My.Resources.Textos.usrFicherosAdjuntos_btnAnadirFichero_Text
        btnEliminarFichero.Text = My.Resources.Textos.usrFicherosAdjuntos_btnEliminarFichero_Text
        btnVerFichero.Text = My.Resources.Textos.usrFicherosAdjuntos_btnVerFichero_Text
        btnSalir.Text = My.Resources.Textos.usrFicherosAdjuntos_btnSalir_Text

        'Actualizar la etiqueta de TRIMESTRE del cuestionario
        Select Case Negocio.clsDatosGlobales.TipoCuestionario
            ' The quarter label is shown only for quarterly questionnaires, with the quarter
            ' number formatted into the resource text; it is read once at construction.
            Case Comunes.Utils.Enumeraciones.enumTipoCuestionario.Trimestral
                lblTrimestre.Visible = True
                lblTrimestre.Text = String.Format(My.Resources.Textos.usrFicherosAdjuntos_lblTrimestre_Text, Negocio.clsDatosGlobales.Trimestre)
            Case Else
                lblTrimestre.Visible = False
        End Select

        btnActualizar.ToolTipTexto = My.Resources.Ayudas.usrFicherosAdjuntos_btnActualizar_Tooltip
        btnAnadirFichero.ToolTipTexto = My.Resources.Ayudas.usrFicherosAdjuntos_btnAnadirFichero_Tooltip
        btnEliminarFichero.ToolTipTexto = My.Resources.Ayudas.usrFicherosAdjuntos_btnEliminarFichero_Tooltip
        btnVerFichero.ToolTipTexto = My.Resources.Ayudas.usrFicherosAdjuntos_btnVerFichero_Tooltip
        btnSalir.ToolTipTexto = My.Resources.Ayudas.usrFicherosAdjuntos_btnSalir_Tooltip
    End Sub


    Private Sub ActualizaModificaciones()
        ' A False result leaves the flag unchanged, so a single detected modification keeps it
        ' True.
        If _documentos.ActualizarDsDocumentosModificados(_idCuest) Then
            _modificaciones = True
        End If
    End Sub

    Private Sub AbrirDocumento(ByVal bReadOnly As Boolean)


        Dim pathLocal As String = String.Empty
        Dim nombreFichero As String = String.Empty

        Dim drFichero As Comunes.Datos.DataSets.GD.DSTDocumentos.CDROM_DOCUMENTOSRow
        drFichero = rejillaFicheros.FilaSeleccionada
        If drFichero Is Nothing Then
            GestorMensajes.Mensaje.MostrarExclamacion(My.Resources.Missatges.DebeSeleccionarFilaRejilla, Me)
            Exit Sub
        End If

        Dim estado As DataRowState = drFichero.RowState

        Dim InfoFichero As New ProcessStartInfo
        Try
            InfoFichero.FileName = drFichero.PATH_LOCAL
            clsAbrirDocumento.Abrir(InfoFichero.FileName)
            ' The row is marked "M" only if opening did not throw.
            drFichero.ESTADO = "M"

        Catch ex As Exception
            ' Every failure, whatever its cause, is reported with this fixed message rather than
            ' the exception text.
            GestorMensajes.Mensaje.MostrarExclamacion("No existe un visor asociado al fichero seleccionado o se ha producido un error en el visor", Me)
            Me.Cursor = Cursors.Default
        Finally

            ' Runs on success and failure alike, so the grid repaints any change to ESTADO and the
            ' cursor is restored.
            Me.rejillaFicheros.Invalidate()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region

End Class
