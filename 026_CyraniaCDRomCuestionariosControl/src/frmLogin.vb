' A login dialog asks for a company CIF, checks it against the questionnaire configuration for the
' current questionnaire type, and closes with OK once a company code is known. On Load it fills
' the combo box with the CIFs in the configuration and may show the data-protection clauses.
' Accepting validates the CIF through clsLogin. A known CIF that has a code closes the dialog at
' once. A known CIF without a code, or a new CIF, opens frmCodigo to get a code, which is then
' saved or used to create the company. Callers read CIF, CodigoEmpresa and EsEmpresaNueva after an
' OK result.
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Cyrania.CDRom.Comunes.Utils

Public Class frmLogin

#Region " Variables "

    Private _CIF As String = String.Empty
    Private _codigoEmpresa As String = String.Empty
    ''' <summary>
    ''' Loaded in Inicializa and passed as-is to ValidarCIF; stays Nothing if the configurator
    ''' returns nothing, and then the combo box stays empty.
    ''' </summary>
    Private _dsConfiguracionActual As DSTConfigCuestionarios = Nothing
    Private _tipoCuestionario As Enumeraciones.enumTipoCuestionario
    Private _tituloVentana As String
    ''' <summary>
    ''' Reset to False at the start of each Aceptar and set True only in the new-CIF branch.
    ''' </summary>
    Private _esEmpresaNueva As Boolean

    Private _imagenFondoLogin As Image = Nothing
    Private _imagenFondoCodigo As Image = Nothing


#End Region

#Region " Propiedades "

    Public ReadOnly Property CIF() As String
        Get
            Return _CIF
        End Get
    End Property

    Public ReadOnly Property CodigoEmpresa() As String
        Get
            Return _codigoEmpresa
        End Get
    End Property


    Public ReadOnly Property EsEmpresaNueva() As Boolean
        Get
            Return _esEmpresaNueva
        End Get
    End Property
#End Region
    ''' <summary>
    ''' Only stores the inputs; the questionnaire type is read from clsDatosGlobales here, and the
    ''' form is filled later, on Load.
    ''' </summary>
    Public Sub New(ByVal titulo As String, ByVal imagenLogin As Image, ByVal imagenCodigo As Image)

        Me.InitializeComponent()
        _tipoCuestionario = Negocio.clsDatosGlobales.TipoCuestionario
        _tituloVentana = titulo
        _esEmpresaNueva = False
        _imagenFondoLogin = imagenLogin
        _imagenFondoCodigo = imagenCodigo
    End Sub

#Region " Métodos auxiliares "

    Private Sub Inicializa()

        Me.Text = _tituloVentana
        Me.BackgroundImage = _imagenFondoLogin

        ' Only CBA and CBT set an icon and tooltip; any other type keeps the designer defaults.
        Select Case Negocio.clsDatosGlobales.TipoCuestionario
            Case Enumeraciones.enumTipoCuestionario.CBA
                Me.Icon = My.Resources.CBA
                Me.btnAceptar.ToolTipTexto = My.Resources.Ayudas.frmLogin_btnAceptar_CBA_Tooltip
            Case Enumeraciones.enumTipoCuestionario.CBT
                Me.Icon = My.Resources.CBT
                Me.btnAceptar.ToolTipTexto = My.Resources.Ayudas.frmLogin_btnAceptar_CBT_Tooltip
        End Select

        ' Clearing first means the list holds only the CIFs loaded below.
        Me.cmbCIF.Items.Clear()
        ' DropDown style lets the user type a CIF that is not in the list, which is how a new
        ' company is entered.
        Me.cmbCIF.DropDownStyle = ComboBoxStyle.DropDown
        Me.cmbCIF.ColorFondoControlActivo = Color.White

        _dsConfiguracionActual = Negocio.clsConfigurador.DameConfiguracion(_tipoCuestionario)

        If _dsConfiguracionActual IsNot Nothing Then
            ' Sorting the default view, not the table, makes the loop add CIFs in ascending order
            ' of their stored value; rows "B2" and "A1" are listed as "A1", "B2".
            _dsConfiguracionActual.DATOS_EMPRESA.DefaultView.Sort = _dsConfiguracionActual.DATOS_EMPRESA.CIFColumn.ColumnName & " ASC"

            Dim drCIF As DSTConfigCuestionarios.DATOS_EMPRESARow
            For i As Integer = 0 To _dsConfiguracionActual.DATOS_EMPRESA.DefaultView.Count - 1
                drCIF = CType(_dsConfiguracionActual.DATOS_EMPRESA.DefaultView.Item(i).Row, DSTConfigCuestionarios.DATOS_EMPRESARow)
                Me.cmbCIF.Items.Add(drCIF.CIF.ToUpper)
            Next
        End If

        Me.cmbCIF.Select()

    End Sub

    Private Sub Aceptar()

        '// Validamos CIF
        _CIF = Me.cmbCIF.Text.ToUpper
        _esEmpresaNueva = False

        Dim estadoValidacionCIF As clsLogin.enumValidacionCIF
        Dim mensajeValidacionCIF As String = String.Empty
        ' Starts as OK so any path that never opens frmCodigo ends in the OK branch at the end.
        Dim dlgResult As DialogResult = System.Windows.Forms.DialogResult.OK

        estadoValidacionCIF = clsLogin.ValidarCIF(_CIF, _dsConfiguracionActual, mensajeValidacionCIF)

        Select Case estadoValidacionCIF
            Case clsLogin.enumValidacionCIF.CIFIncorrecto
                Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarInformacion(My.Resources.Missatges.CifIncorrecto, My.Resources.Missatges.MsgBox_Caption_ValidacionCIF, Me)
                ' Leaves the dialog open so the user can correct the CIF.
                Exit Sub
            Case clsLogin.enumValidacionCIF.CIFConocidoConCodigo
                ' For a known CIF with a code, the validation message out parameter carries the
                ' company code.
                _codigoEmpresa = mensajeValidacionCIF
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Case Else

                If estadoValidacionCIF = clsLogin.enumValidacionCIF.CIFConocidoSinCodigo Then

                    ' The login form is shown again at the end if the code dialog is not accepted.
                    Me.Hide()

                    Dim frmCod As New frmCodigo(_CIF, _tituloVentana, _imagenFondoCodigo)
                    dlgResult = frmCod.ShowDialog(Me)

                    If dlgResult = System.Windows.Forms.DialogResult.OK Then

                        _codigoEmpresa = frmCod.CodigoEmpresa

                        ' Saves the newly entered code against the existing CIF in the
                        ' configuration.
                        Negocio.clsConfigurador.ActualizaCodigo(_tipoCuestionario, _CIF, _codigoEmpresa)

                    End If
                    frmCod.Dispose()

                ElseIf estadoValidacionCIF = clsLogin.enumValidacionCIF.CIFNuevo Then

                    '// Creamos la empresa dentro del ConfigCuestionarios existente                        
                    _esEmpresaNueva = True

                    Dim frmCod As New frmCodigo(_CIF, _tituloVentana, _imagenFondoCodigo)
                    dlgResult = frmCod.ShowDialog(Me)

                    If dlgResult = System.Windows.Forms.DialogResult.OK Then

                        _codigoEmpresa = frmCod.CodigoEmpresa

                        ' Adds the company with its code to the existing configuration.
                        Negocio.clsConfigurador.CreaEmpresa(_tipoCuestionario, _CIF, _codigoEmpresa)

                    End If
                    frmCod.Dispose()

                End If

        End Select

        ' Any result other than OK from frmCodigo keeps the login open for another attempt.
        If dlgResult = System.Windows.Forms.DialogResult.OK Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            Me.Visible = True
        End If


    End Sub

    Private Sub Cancelar()


        Dim msgPregunta As String = My.Resources.Missatges.PreguntaSalir
        Dim captionPregunta As String = My.Resources.Missatges.MsgBox_Caption_Salir

        ' The default answer is No; only an explicit Si closes the dialog with Cancel.
        Dim respuesta As Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta = Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarPregunta(msgPregunta, _
                                                                                                                       captionPregunta, _
                                                                                                                       Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta.No, _
                                                                                                                       False, _
                                                                                                                       Me)

        If respuesta = Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta.Si Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If


    End Sub

#End Region

#Region " Eventos "

    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Shows a wait cursor while the configuration is loaded and the list is filled.
        Me.Cursor = Cursors.WaitCursor
        Inicializa()
        Me.Cursor = Cursors.Default

        If Negocio.clsDatosGlobales.MostrarClausulasRGPD Then
            ' The global flag is cleared before the clauses are shown, so later loads skip them
            ' until something sets it again.
            Negocio.clsDatosGlobales.MostrarClausulasRGPD = False

            Dim form As New frmClausulasRGPG(_tituloVentana)
            form.ShowDialog(Me)
            form.Dispose()
        End If

    End Sub

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAceptar.Click

        ' Errors from validation or configuration updates are shown to the user and the dialog
        ' stays open.
        Try
            Aceptar()
        Catch ex As Exception
            Cyrania.CDRom.Comunes.Controles.clsMensajes.MostrarMensajeError(ex, Me)
        End Try

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelar.Click

        Try
            Cancelar()
        Catch ex As Exception
            Cyrania.CDRom.Comunes.Controles.clsMensajes.MostrarMensajeError(ex, Me)
        End Try

    End Sub

    Private Sub cmbCIF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbCIF.KeyPress

        ' Typed lowercase letters become uppercase so the text matches the uppercased CIF list.
        If Char.IsLower(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If

    End Sub

    Private Sub lblProteccionDatos_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblProteccionDatos.LinkClicked

        ' The link shows the clauses on demand, whatever the global flag holds.
        Dim form As New frmClausulasRGPG(_tituloVentana)
        form.ShowDialog(Me)
        form.Dispose()

    End Sub

#End Region


End Class
