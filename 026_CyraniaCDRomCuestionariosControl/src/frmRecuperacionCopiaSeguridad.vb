' Restores a questionnaire backup through a dialog where the user picks a backup file and
' confirms. Accepting checks the file with clsCopiaSeguridadWebRecupera, asks whether existing
' company data may be replaced, then restores it. It reports any other companies found in the
' backup and closes with OK. Every step uses the instance identifier stored in _idCuest by the
' constructor, and each button handler shows any exception as an error message.
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports Cyrania.CDRom.Cuestionarios.Controles.My.Resources
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Depuracion.Interfaz

Public Class frmRecuperacionCopiaSeguridad

    #Region "Constructor"
    Public Sub New(ByVal idCuest As IDInstCuest)
        MyBase.New()
        InitializeComponent()
        ' Inicializar runs before _idCuest is assigned, so it must use its parameter and not the
        ' field.
        Inicializar(idCuest)
        _idCuest = idCuest
    End Sub
    #End Region

    #Region "Métodos Aceptar/Cancelar"
    Private Sub Aceptar()
        Dim titulo As String = MsgBox_Caption_RestauracionCopiaSeguridad
        Dim ficheroOrigen As String = txtFicheroOrigen.Text

        If String.IsNullOrEmpty(ficheroOrigen) Then
            Mensaje.MostrarExclamacion(FicheroCopiaNoEspecificado, titulo, Me)
            txtFicheroOrigen.Focus()
        Else
            Dim copiaWeb As New clsCopiaSeguridadWebRecupera
            Dim errorComp As String = ""
            ' The backup is checked before any replacement question is asked, and the text left in
            ' errorComp is appended to the failure message.
            If Not copiaWeb.InicializarComprobarCopiaSeguridad(_idCuest, ficheroOrigen, errorComp) Then
                Mensaje.MostrarExclamacion(ErrorRecuperarCopiaSeguridad & vbNewLine & errorComp, titulo, Me)
            Else
                ' If the user declines replacement, nothing is restored and the dialog stays open
                ' without any further message.
                If ValidaReemplazoDatos(copiaWeb) Then
                    If Not copiaWeb.RecuperaCopiaSeguridad(_idCuest, errorComp) Then
                        Mensaje.MostrarExclamacion(ErrorRecuperarCopiaSeguridad & vbNewLine & errorComp, titulo, Me)
                    Else
                        Dim empresasExtra As String = ""

                        ' A non-empty list adds a blank line and a comma-separated list of company
                        ' names to the success message.
                        Dim listaEmpresas As List(Of String) = copiaWeb.ObtenerOtrasEmpresasCopia(_idCuest)
                        If listaEmpresas.Count > 0 Then
                            empresasExtra = vbNewLine + vbNewLine + String.Format(CopiaContieneOtrasEmpresas, String.Join(", ", listaEmpresas.ToArray()))
                        End If

                        Mensaje.MostrarInformacion(String.Format(CopiaDeSeguridadRestauradaConExito, _idCuest.COD_ID_EMPRESA) & empresasExtra, titulo, Me)
                        ' OK is set only after a successful restore; every failure path leaves the
                        ' dialog open for another attempt.
                        Me.DialogResult = DialogResult.OK
                        Me.Close()
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub Cancelar()
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    #End Region

    #Region "Métodos Propios"
    ''' <summary>
    ''' Inicializa los datos de la pantalla
    ''' </summary>
    Private Sub Inicializar(ByVal idCuest As IDInstCuest)
        Me.Text = frmRecuperacionCopiaSeguridad_Text
        Etiqueta1.Text = frmRecuperacionCopiaSeguridad_Etiqueta1_Text
        lblInfo.Text = String.Format(frmRecuperacionCopiaSeguridad_lblInfo_Text, idCuest.COD_ID_EMPRESA)
        btnAceptar.Text = frmRecuperacionCopiaSeguridad_btnAceptar_Text
        btnCancelar.Text = frmRecuperacionCopiaSeguridad_btnCancelar_Text
    End Sub

    Private Sub BuscarFichero()
        openFile.Filter = frmRecuperacionCopiaSeguridad_Ficheros
        Dim resultado As DialogResult = openFile.ShowDialog(Me)
        If resultado = System.Windows.Forms.DialogResult.OK Then
            txtFicheroOrigen.Text = openFile.FileName
        Else
            ' Cancelling the file picker clears any earlier path, so a later Accept shows the
            ' missing-file warning.
            txtFicheroOrigen.Text = ""
        End If
    End Sub

    Private Function ValidaReemplazoDatos(copiaWeb As clsCopiaSeguridadWebRecupera) As Boolean
        Dim resp As Boolean
        Dim titulo As String = MsgBox_Caption_RestauracionCopiaSeguridad
        ' Quarterly questionnaires compare the last quarter that has data with the last quarter of
        ' the sample period before deciding which question to ask.
        If clsCopiaSeguridadWebApi.EsTrimestral(_idCuest) Then
            Dim trimestreMaxDatos As Integer
            Dim trimestreMaxMuestra As Integer
            copiaWeb.ObtenerTrimestresMaximosDatos(_idCuest, trimestreMaxDatos, trimestreMaxMuestra)

            ' For example, a data maximum of 4 against a sample maximum of 4 asks only if company
            ' data files exist. A data maximum of 2 against 4 falls to the else branch and always
            ' asks, quoting quarter 2.
            If trimestreMaxDatos >= trimestreMaxMuestra Then  ' existen datos de todos los trimestres que tiene el periodo de muestra
                If Not copiaWeb.ExisteFicherosDatosEmpresa(_idCuest) OrElse Mensaje.MostrarPregunta(String.Format(ExistenDatosEmpresa, _idCuest.COD_ID_EMPRESA), titulo, Me) = Mensaje.Respuesta.Si Then
                    resp = True
                Else
                    resp = False
                End If
            Else
                If Mensaje.MostrarPregunta(String.Format(ExistenDatosEmpresaHastaTrimestre, trimestreMaxDatos, _idCuest.COD_ID_EMPRESA), titulo, Me) = Mensaje.Respuesta.Si Then
                    resp = True
                Else
                    resp = False
                End If
            End If
        Else
            ' For non-quarterly questionnaires, the user is asked only when company data files
            ' already exist, and restoring goes ahead unless the answer is something other than
            ' Si.
            If copiaWeb.ExisteFicherosDatosEmpresa(_idCuest) AndAlso Mensaje.MostrarPregunta(String.Format(ExistenDatosEmpresa, _idCuest.COD_ID_EMPRESA), titulo, Me) <> Mensaje.Respuesta.Si Then
                resp = False
            Else
                resp = True
            End If
        End If
        Return resp
    End Function
    #End Region

    #Region "EventosBotonesFormulario"
    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' Exceptions are caught here and shown with their full ToString text, and the form stays
        ' open.
        Try
            Aceptar()
        Catch ex As Exception
            Mensaje.MostrarError(ex.ToString(), Me)
        End Try
    End Sub
    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Try
            Cancelar()
        Catch ex As Exception
            Mensaje.MostrarError(ex.ToString(), Me)
        End Try
    End Sub
    Private Sub txtFicheroOrigen_BotonClick(sender As Object, e As EventArgs) Handles txtFicheroOrigen.BotonClick
        Try
            BuscarFichero()
        Catch ex As Exception
            Mensaje.MostrarError(ex.ToString(), Me)
        End Try
    End Sub
    #End Region

    #Region "Atributos"
    ''' <summary>
    ''' Set once in the constructor and read by Aceptar and ValidaReemplazoDatos.
    ''' </summary>
    Private _idCuest As IDInstCuest
    #End Region

End Class
