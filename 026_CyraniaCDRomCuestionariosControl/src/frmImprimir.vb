' Print-options dialog for one questionnaire instance. Four radio buttons choose between printing
' the filled form, printing it blank, producing the failed-rules verification report as a PDF, or
' opening a bundled PDF help file. The constructor stores the instance id that every action uses.
' Aceptar runs the checked option and then closes the form whatever the outcome, while Cancelar
' just closes it.
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Depuracion.Formularios
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Galvelor.GARRATRA.Controles
Imports Galvelor.AlviLia.MiroRen

Public Class frmImprimir
    Inherits Formulario.Formulario

    Private _idCuest As IDInstCuest

    Public Sub New(ByVal idCuest As IDInstCuest)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _idCuest = idCuest

        Inicializa()

        ' For CBA instances the fourth option is hidden, so only rb1 to rb3 can be chosen.
        If _idCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
            Me.rb4.Visible = False
        End If

    End Sub

    Private Sub Inicializa()
        Me.Text = My.Resources.Textos.frmImprimir_Text
        Me.btnAceptar.Text = My.Resources.Textos.frmImprimir_btnAceptar_Text
        Me.btnCancelar.Text = My.Resources.Textos.frmImprimir_btnCancelar_Text
        Me.rb1.Text = My.Resources.Textos.frmImprimir_rb1_Text
        Me.rb2.Text = My.Resources.Textos.frmImprimir_rb2_Text
        Me.rb3.Text = My.Resources.Textos.frmImprimir_rb3_Text
        Me.rb4.Text = My.Resources.Textos.frmImprimir_rb4_Text
    End Sub

    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' Only the first checked button runs; if none is checked, nothing is printed and the form
        ' still closes.
        If Me.rb1.Checked = True Then
            ' Both print options fetch this instance's form through the visualisation manager and
            ' load it into a new printer object before printing.
            Dim funcionesTramit As New Galvelor.alviLia.NetTramitPrint.NetTramitPrint
            Dim formul As Galvelor.alviLia.MiroRen.Formul
            formul = GestorVisualizacion.singletonGestorVisualizacion.Instancia.DameFormul(_idCuest, True)

            funcionesTramit.mensajesActivos = True
            funcionesTramit.Open(formul)
            funcionesTramit.Imprimir()
        ElseIf Me.rb2.Checked = True Then
            Dim funcionesTramit As New Galvelor.alviLia.NetTramitPrint.NetTramitPrint
            Dim formul As Galvelor.alviLia.MiroRen.Formul
            formul = GestorVisualizacion.singletonGestorVisualizacion.Instancia.DameFormul(_idCuest, True)

            funcionesTramit.mensajesActivos = True
            funcionesTramit.Open(formul)
            funcionesTramit.ImprimirCuestionarioEnBlanco()

        ElseIf Me.rb3.Checked = True Then
            ImprimirRelacionesIncumplidas()
        ElseIf Me.rb4.Checked = True Then
            ' The help PDF is looked up by a fixed name in the help directory. A missing file
            ' gives a warning, while a failure to open it is reported as a missing PDF viewer.
            Dim strFicheroPDF As String = System.IO.Path.Combine(Comunes.AccesoRecursos.DirectoriosCuestionarios.Ayuda, "CBTPGC2008.pdf")

            'Comprueba que existe. Si existe lo muestra
            If System.IO.File.Exists(strFicheroPDF) Then
                Try
                    clsAbrirDocumento.Abrir(strFicheroPDF)
                Catch ex As Exception
                    Dim strMensaje As String
                    Dim strTitulo As String

                    strMensaje = My.Resources.Missatges.VisorPDFInexistente
                    strTitulo = My.Resources.Missatges.MsgBox_Caption_Aviso

                    GestorMensajes.Mensaje.MostrarError(strMensaje, ex, strTitulo, Me)
                End Try
            Else
                Dim strMensaje As String
                Dim strTitulo As String

                strMensaje = String.Format(My.Resources.Missatges.FicheroNoEncontrado, strFicheroPDF)
                strTitulo = My.Resources.Missatges.MsgBox_Caption_Aviso

                GestorMensajes.Mensaje.MostrarExclamacion(strMensaje, strTitulo, Me)
            End If


        End If

        Me.Close()
    End Sub

    Private Sub ImprimirRelacionesIncumplidas()
        Dim strInforme As String

        Try
            Cursor = Cursors.WaitCursor

            ' Values are loaded and the questionnaire rules are run before the report is built, so
            ' the verification report reflects the current data.
            GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(_idCuest, True)
            GestorDepuracion.singletonGestorDepuracion.Instancia.PasarReglasCuestionario(_idCuest, True, Nothing, False, True)

            Dim rutaDatos As String = clsComunesAlviLia.ObtenerRutaDatos(_idCuest)

            ' If the existing PDF report file is locked, the user is told and nothing is
            ' generated; the Finally block still runs.
            If clsInformes.FicheroInformeBloqueado(Negocio.clsInformes.eTipoInforme.verificacion, Negocio.clsInformes.eFormatoInforme.PDF, rutaDatos) Then
                GestorMensajes.Mensaje.MostrarInformacion(My.Resources.Missatges.VisorPDFInformeBloqueado, My.Resources.Missatges.MsgBox_Caption_ImprimirInforme, Me)
                Exit Sub
            End If

            'Generamos la ventana del informe que corresponde pasándole el idCuestionario y la ruta donde se guarda el informe generado
            strInforme = clsInformes.GeneraInforme(clsInformes.eTipoInforme.verificacion, clsInformes.eFormatoInforme.PDF, _idCuest, rutaDatos, Nothing)

            Cursor = Cursors.Default

            'Mostramos el contenido del informe generado
            If strInforme <> String.Empty Then
                Try
                    clsAbrirDocumento.Abrir(strInforme.ToString)
                Catch ex As Exception
                    GestorMensajes.Mensaje.MostrarError(My.Resources.Missatges.VisorPDFInexistente, ex, My.Resources.Missatges.MsgBox_Caption_ImprimirInforme, Me)
                End Try
            End If

        Catch exApp As ApplicationException
            GestorMensajes.Mensaje.MostrarExclamacion(exApp.ToString, Me)
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)
        Finally
            ' The Finally block unloads the company's questionnaires and restores the cursor on
            ' every path, including the early exit for a locked report.
            clsCuestionario.DescargaCuestionariosEmpresa(_idCuest.COD_ID_EMPRESA)
            Cursor = Cursors.Default
        End Try

    End Sub

End Class
