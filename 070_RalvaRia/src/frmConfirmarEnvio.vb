Imports RalvaRia.Util

Friend Class frmConfirmarEnvio

    ''' <summary>
    ''' One ToolTip serves every control. Its AutoPopDelay of 30000 ms keeps long certificate and
    ''' billing descriptions on screen for 30 seconds.
    ''' </summary>
    Dim _TT As New ToolTip
    Dim _estacargandocbopresentante As Boolean
    Dim _codigopostalcambiado As Boolean = False

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _TT.AutoPopDelay = kMilisegundosDuracionToolTip
    End Sub

    Private Sub frmConfirmarEnvio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Inicializamos valores de retorno
        RetornoFormulario.Retorno = False
        ' Load resets these values so a form closed without accepting leaves no index selected and
        ' no retention choice.
        Tramite.IndiceListaIdentificacion_Presentante_Seleccionado = -1
        Tramite.IndiceDatos_Facturacion_Seleccionado = -1
        Tramite.SolicitaRetencion = String.Empty

        'Cargamos el idioma
        Idioma.CargarIdiomaControles(Me)

        'Cargamos los datos
        CargaDatos()

        'Cargamos el combo del presentante
        CargaComboPresentante()

        'Cargamos el combo de solicita retención
        CargaComboSolicitaRetencion()

        'Preparamos datos de facturación manual
        ConfigurarDatosFacturacion()

        ' With a single certificate, the message-certificate row is hidden. The group and the
        ' label then take their captions from two hidden labels that exist only to carry
        ' translated text loaded by CargarIdiomaControles.
        If Not Tramite.ParametrosEntrada.DobleCertificado Then
            lblFirmaMensaje.Visible = False
            txtFirmaMensaje.Visible = False
            grpFirma.Text = lblgrpFimaSoloUnCertificado.Text
            lblFirmaFicheros.Text = lblSoloUnCertificado.Text
        End If

        'Ajustamos el tamaño del formulario
        AjustaTamanioFormulario()

    End Sub

    ''' <summary>
    ''' Carga los datos del formulario
    ''' </summary>
    Private Sub CargaDatos()
        'Tramite
        txtTipoSolicitud.Text = Tramite.ParametrosEntrada.TipoSolicitud
        Utilidades.AjustaTamanioTextBox(txtTipoSolicitud)

        txtCodigoRegistro.Text = Tramite.eDocEntrada.Codigo_Registro
        Utilidades.AjustaTamanioTextBox(txtCodigoRegistro)
        _TT.SetToolTip(txtCodigoRegistro, Idioma.MaestroObtenerDescripcion("Registros", txtCodigoRegistro.Text))

        txtIdTramite.Text = Tramite.Id_Tramite
        _TT.SetToolTip(txtIdTramite, txtIdTramite.Text)

        txtObjeto.Text = Tramite.eDocEntrada.Objeto

        txtFirmaFicheros.Text = Tramite.CertificadoFicheros.Nombre
        _TT.SetToolTip(txtFirmaFicheros, Tramite.CertificadoFicheros.DescripcionDetallada)

        txtFirmaMensaje.Text = Tramite.CertificadoMensaje.Nombre
        _TT.SetToolTip(txtFirmaMensaje, Tramite.CertificadoMensaje.DescripcionDetallada)
    End Sub

    ''' <summary>
    ''' Carga la lista de presentantes en el combo de presentante
    ''' </summary>
    ''' <remarks>Se deja seleccionado el valor más coherente</remarks>
    Private Sub CargaComboPresentante()

        Dim PresentanteIndice As Integer
        Dim FacturacionIndice As Integer
        Dim indice As Integer

        ' Binding a DataSource raises SelectedIndexChanged. The flag makes the handler ignore
        ' those events, and the refresh runs once, explicitly, after the intended selection is
        ' set.
        _estacargandocbopresentante = True

        cboPresentante.DataSource = Tramite.Lista_Identificacion_Presentante
        cboPresentante.DisplayMember = "Descripcion"
        cboPresentante.ValueMember = "COD_ACCESONIF"
        ' This replaces the designer's DropDownList so the user can type with suggestions. Typed
        ' text can therefore match no item, which is why every reader of this combo also checks
        ' TextoComboEnLaLista.
        cboPresentante.DropDownStyle = ComboBoxStyle.DropDown
        cboPresentante.AutoCompleteSource = AutoCompleteSource.ListItems
        cboPresentante.AutoCompleteMode = AutoCompleteMode.Suggest

        'intentaremos seleccionar el presentante
        'Si es el único de la lista lo seleccionamos, si hay varios,
        'los mismos datos de facturación nos indicarán a que presentante seleccionar

        indice = -1

        ' A single presenter is selected outright. Otherwise, the billing entry whose CIF matches
        ' the document's billing CIF points to the presenter with the same COD_ACCESONIF. With no
        ' match, the combo stays blank.
        If Tramite.Lista_Identificacion_Presentante.Count = 1 Then
            indice = 0
        Else
            'buscamos un datos de facturación con el cif de la sociedad
            FacturacionIndice = Tramite.DameIndiceDatosFacturacionPorCIFSociedad(Tramite.eDocEntrada.Datos_Facturacion.CIFSociedad)
            If FacturacionIndice > -1 Then
                'Buscamos en el indice de presentantes un código de acceso coincidente con el que tiene el dato de facturación
                PresentanteIndice =
                    Tramite.DameIndiceIdentificacionPresentantePorCodAccesoNif(Tramite.Lista_Datos_Facturacion(
                        FacturacionIndice).COD_ACCESONIF)
                If PresentanteIndice > -1 Then
                    'Tenemos un indice del presentante que se debe seleccionar
                    indice = PresentanteIndice

                End If
            End If
        End If

        If indice > -1 Then
            cboPresentante.SelectedIndex = indice
        Else
            cboPresentante.SelectedItem = Nothing
        End If
        ' This is called explicitly because the flag above suppresses the handler during loading.
        ActualizaDatosPresentanteSeleccionado()


        _estacargandocbopresentante = False
    End Sub

    ''' <summary>
    ''' Carga los valores en el combo de solicita retencion
    ''' </summary>
    ''' <remarks>Se deja en blanco, hay que obligar a que se seleccione</remarks>
    Private Sub CargaComboSolicitaRetencion()
        ' This runs after CargaComboPresentante. The retention value from the input document
        ' therefore replaces any "S"/"N" that ProponerDatosFacturacionManual set while the
        ' presenter combo was loading.
        cboSolicitaRetencion.DataSource = Idioma.ObtenerListaMaestro("SolicitaRetencion")
        cboSolicitaRetencion.DisplayMember = "Descripcion"
        cboSolicitaRetencion.ValueMember = "Codigo"

        'Dejamos en blanco el valor seleccionado        
        cboSolicitaRetencion.SelectedItem = Nothing

        ' Only "S" or "N", in either case, are preselected. Any other value leaves the combo
        ' blank, and Comprueba then makes the user choose.
        If Tramite.eDocEntrada.Datos_Facturacion.AplicarIRPF.ToUpper = "S" Then
            cboSolicitaRetencion.SelectedValue = "S"
        End If

        If Tramite.eDocEntrada.Datos_Facturacion.AplicarIRPF.ToUpper = "N" Then
            cboSolicitaRetencion.SelectedValue = "N"
        End If
    End Sub

    ''' <summary>
    ''' Se procede a delver: 
    ''' -El indice del presentante
    ''' -El indice de los datos de facturación
    ''' -Los datos de retención
    ''' -Si se ha completado los datos del presentante se actualizan
    ''' -Si se ha completado el teléfono y/o correo electrónico del presentante se actualiza
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        Try

            'Comprobar
            If Not Comprueba() Then
                Exit Sub
            End If

            'Indice del presentante seleccionado
            Tramite.IndiceListaIdentificacion_Presentante_Seleccionado = cboPresentante.SelectedIndex

            'Actualizamos los datos identificados (si se completaron) 
            Dim Hoja As New ceDocIdentificacionPresentante

            ' SelectedIndex is used on Lista_Identificacion_Presentante because that list is the
            ' combo's DataSource, so positions in the combo and in the list match. Comprueba has
            ' already confirmed the typed text matches an item.
            Hoja = Tramite.Lista_Identificacion_Presentante(Tramite.IndiceListaIdentificacion_Presentante_Seleccionado)

            If Hoja.PendienteCompletarNombre Then
                'Si se permite almacenar se actualiza esto

                If Hoja.Tipo_Personalidad = "1" Then
                    ' Personality "1" confirms name and surnames. Every other type confirms only
                    ' the denomination, stored as the name.
                    Tramite.PresentanteNombreConfirmado = txtPresentanteFisicaNombre.Text
                    Tramite.PresentanteApellidosConfirmados = txtPresentanteFisicaApellidos.Text
                Else
                    Tramite.PresentanteNombreConfirmado = txtPresentanteJuridicaDenominacion.Text
                End If
            End If

            If (Hoja.PendienteCompletarCorreoElectronico) Then
                Tramite.PresentanteCorreoElectronicoConfirmado = txtPresentanteCorreoElectronico.Text
            End If

            ' Confirmed values are pushed into the sheet only when something was pending.
            ' Otherwise the sheet is left unchanged.
            If Hoja.PendienteCompletarNombre Or Hoja.PendienteCompletarCorreoElectronico Then
                Hoja.AplicarIdentificacionPresentanteConfirmada()
            End If

            'indice de datos de facturación
            SeleccionaDatosFacturacion(Tramite.IndiceDatos_Facturacion_Seleccionado)

            'Solicita retención 
            Tramite.SolicitaRetencion = CType(cboSolicitaRetencion.SelectedItem, MaestroCodigoDescripcion).Codigo

            'Datos de facturación
            If Not Tramite.ParametrosEntrada.PermitirDatosFacturacionManual Then
                'No hay posibilidad de añadir datos de facturación
                'Hay que componerlo con los datos del presentante
                Tramite.Lista_Datos_Facturacion(
                    Tramite.IndiceDatos_Facturacion_Seleccionado).ComponerFinal()
            Else
                ' IndiceDatos_Facturacion_Seleccionado was filled by the
                ' SeleccionaDatosFacturacion call above. That call passes the property ByRef, and
                ' Visual Basic writes the result back to the property when the call returns. Every
                ' branch below relies on that index. Comprueba has already shown it is not -1.
                If chkUsarOtrosDatosFacturacion.Checked Then
                    'Se ha optado por otros datos de facturación
                    AsignarDatosFacturacionManual(Tramite.IndiceDatos_Facturacion_Seleccionado)
                    'Hay que componerlo con los datos del presentante
                    Tramite.Lista_Datos_Facturacion(
                        Tramite.IndiceDatos_Facturacion_Seleccionado).ComponerFinalFacturacionManualModificada()
                Else
                    'Se han optado por los datos de facturación originales
                    'Hay que componerlo con los datos del presentante
                    Tramite.Lista_Datos_Facturacion(
                        Tramite.IndiceDatos_Facturacion_Seleccionado).ComponerFinalFacturacionManualNoModificada()
                End If
            End If

            ' Retorno becomes True only here. Load reset it to False, so Cancel or closing the
            ' window reports no confirmation.
            RetornoFormulario.Retorno = True
            Me.Close()

        Catch ex As Exception
            ' Any exception is shown and the form stays open with Retorno False. Changes already
            ' made to Tramite before the failure are kept.
            Idioma.MostrarMensaje(cIdioma.enumMensajes.Excepcion, MessageBoxIcon.Error, MessageBoxButtons.OK, ex.Message, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order: presenter, billing data for that presenter, pending
    ''' presenter data, retention, and manual billing. The first failure shows its message, focuses
    ''' the field and returns False.
    ''' </summary>
    Private Function Comprueba() As Boolean
        'Tenemos que comprobar que el combo de presentantes tiene un valor.
        'y presentante válido
        Dim Hoja As ceDocIdentificacionPresentante
        Dim IndiceTmp As Integer
        If Formato.ValorNulo(cboPresentante.Text) Then
            Idioma.MostrarMensaje(cIdioma.enumMensajes.CampoObligatorio, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, lblPresentante.Text, Nothing, Nothing)
            cboPresentante.Focus()
            Return False
        End If
        'Debe de ser un elemento del combo
        If Not TextoComboEnLaLista(cboPresentante) Then
            ' Typed text that matches no item is rejected here, before any cast of SelectedItem.
            Idioma.MostrarMensaje(cIdioma.enumMensajes.VerificarElementoLista, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, Nothing, Nothing, Nothing)
            cboPresentante.Focus()
            Return False
        End If

        'Debe encontrar datos de facturación que debemos usar
        IndiceTmp = 0
        ' The index is only probed here and then discarded. btnAceptar_Click repeats the lookup.
        ' As a side effect, this call also rewrites txtDatosFacturacion.Text.
        If Not SeleccionaDatosFacturacion(IndiceTmp) Then
            Idioma.MostrarMensaje(cIdioma.enumMensajes.PresentanteSinDatosFacturacion, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, Nothing, Nothing, Nothing)
            cboPresentante.Focus()
            Return False
        End If

        'Obtenemos los datos del presentante seleccionado
        Hoja = New ceDocIdentificacionPresentante
        Hoja = CType(cboPresentante.SelectedItem, ceDocIdentificacionPresentante)

        'Datos del presentante que están pendientes de identificar
        If Hoja.PendienteCompletarNombre() Then

            If Hoja.Tipo_Personalidad = "1" Then
                If Formato.ValorNulo(txtPresentanteFisicaNombre.Text) Then
                    ' The message names the field as the group caption, a hyphen, then the field
                    ' label.
                    Idioma.MostrarMensaje(cIdioma.enumMensajes.CampoObligatorio, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, grpPresentantePendiente.Text & "-" & lblPresentanteFisicaNombre.Text, Nothing, Nothing)
                    txtPresentanteFisicaNombre.Focus()
                    Return False
                End If
                If Formato.ValorNulo(txtPresentanteFisicaApellidos.Text) Then
                    Idioma.MostrarMensaje(cIdioma.enumMensajes.CampoObligatorio, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, grpPresentantePendiente.Text & "-" & lblPresentanteFisicaApellidos.Text, Nothing, Nothing)
                    txtPresentanteFisicaApellidos.Focus()
                    Return False
                End If
            Else
                If Formato.ValorNulo(txtPresentanteJuridicaDenominacion.Text) Then
                    Idioma.MostrarMensaje(cIdioma.enumMensajes.CampoObligatorio, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, grpPresentantePendiente.Text & "-" & lblPresentanteJuridicaDenominacion.Text, Nothing, Nothing)
                    txtPresentanteJuridicaDenominacion.Focus()
                    Return False
                End If
            End If
        End If

        If Hoja.PendienteCompletarCorreoElectronico Then
            If Formato.ValorNulo(txtPresentanteCorreoElectronico.Text) Then
                Idioma.MostrarMensaje(cIdioma.enumMensajes.CampoObligatorio, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, grpPresentantePendiente.Text & "-" & lblPresentanteCorreoElectronico.Text, Nothing, Nothing)
                txtPresentanteCorreoElectronico.Focus()
                Return False
            End If

            ' A pending email must be both non-empty and pass ValidaEmail.
            If Not Formato.ValidaEmail(txtPresentanteCorreoElectronico.Text) Then
                Idioma.MostrarMensaje(cIdioma.enumMensajes.EmailNoValido, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, Nothing, Nothing, Nothing)
                txtPresentanteCorreoElectronico.Focus()
                Return False
            End If
        End If

        'Solicita Retención
        If Formato.ValorNulo(cboSolicitaRetencion.Text) Then
            ' Empty text here means nothing is selected in the DropDownList. Passing this check is
            ' what lets btnAceptar_Click cast SelectedItem to MaestroCodigoDescripcion.
            Idioma.MostrarMensaje(cIdioma.enumMensajes.CampoObligatorio, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, lblSolicitaRetencion.Text, Nothing, Nothing)
            cboSolicitaRetencion.Focus()
            Return False
        End If

        If Not CompruebaDatosFacturacionManual() Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Verifica que los datos nuevos de facturación sean válidos
    ''' </summary>
    ''' <returns>Verdadero si son válidos los datos, o si no es preciso verificarlos porque no se usan o no se han completado</returns>
    Private Function CompruebaDatosFacturacionManual() As Boolean
        Dim tipopersonalidad As String
        Dim tipodocumento As String


        'Tienen validez si:
        '-No se han de chequear (porque no se permite los datos de facturación manual)
        '-No se usan los datos de facturación manual
        '-Están correctos
        If Not Tramite.ParametrosEntrada.PermitirDatosFacturacionManual Then
            ' When manual billing is not allowed, or the box is unchecked, the manual fields are
            ' neither checked nor used.
            Return True
        End If

        If Not chkUsarOtrosDatosFacturacion.Checked Then
            Return True
        End If

        'A partir de aquí tenemos que chequear lo que logramos leer

        'Chequeo Tipo de Persona
        If Formato.ValorNulo(cboFacTipoPersona.Text) Then
            Idioma.MostrarMensaje(cIdioma.enumMensajes.CampoObligatorio, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, lblFacTipoPersona.Text, Nothing, Nothing)
            cboFacTipoPersona.Focus()
            Return False
        End If

        'Chequeo del tipo de documento
        If Formato.ValorNulo(cboFacTipoDocumento.Text) Then
            Idioma.MostrarMensaje(cIdioma.enumMensajes.CampoObligatorio, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, lblFacTipoDocumento.Text, Nothing, Nothing)
            cboFacTipoDocumento.Focus()
            Return False
        End If

        'Chequeo del número de documento
        If Formato.ValorNulo(txtFacNumeroDocumento.Text) Then
            Idioma.MostrarMensaje(cIdioma.enumMensajes.CampoObligatorio, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, lblFacNumeroDocumento.Text, Nothing, Nothing)
            txtFacNumeroDocumento.Focus()
            Return False
        End If

        'Chequeos específicos de personas físicas o jurídicas
        tipopersonalidad = Formato.ConvStr(cboFacTipoPersona.SelectedValue, "", "dd/MM/yyyy")

        ' "F" and "J" get document and name checks. Any other value skips those checks, but
        ' address, postal code, province and municipality are still required.
        Select Case tipopersonalidad
            Case "F"
                'Persona Física

                tipodocumento = Formato.ConvStr(cboFacTipoDocumento.SelectedValue, "", "dd/MM/yyyy")

                Select Case tipodocumento
                    Case "3"
                        If Not Formato.ValidaNIFFisicas(txtFacNumeroDocumento.Text) Then
                            Idioma.MostrarMensaje(cIdioma.enumMensajes.NIFPersonaFisicaNoValido, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, Nothing, Nothing, Nothing)
                            txtFacNumeroDocumento.Focus()
                            Return False
                        End If
                    Case "5"
                        If Not Formato.ValidaNIE(txtFacNumeroDocumento.Text) Then
                            Idioma.MostrarMensaje(cIdioma.enumMensajes.NIEPersonaFisicaNoValido, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, Nothing, Nothing, Nothing)
                            txtFacNumeroDocumento.Focus()
                            Return False
                        End If
                    Case Else
                        'No se chequea
                End Select

                'Tiene que tener un nombre
                If Formato.ValorNulo(txtFacNombre.Text) Then
                    Idioma.MostrarMensaje(cIdioma.enumMensajes.CampoObligatorio, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, lblFacNombre.Text, Nothing, Nothing)
                    txtFacNombre.Focus()
                    Return False
                End If

            Case "J"
                'Persona Jurídica

                tipodocumento = Formato.ConvStr(cboFacTipoDocumento.SelectedValue, "", "dd/MM/yyyy")

                Select Case tipodocumento
                    Case "3"
                        If Not Formato.ValidaNIFJuridicas(txtFacNumeroDocumento.Text) Then
                            Idioma.MostrarMensaje(cIdioma.enumMensajes.NIFPersonaJuridicaNoValido, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, Nothing, Nothing, Nothing)
                            txtFacNumeroDocumento.Focus()
                            Return False
                        End If
                    ' NIE is rejected for legal persons whatever number was typed, and focus goes
                    ' to the document type rather than the number.
                    Case "5"
                        'Las Nie no tienen validez para las personas jurídicas
                        Idioma.MostrarMensaje(cIdioma.enumMensajes.TipoDocumentoNIENoValidoParaPersonaJuridica, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, Nothing, Nothing, Nothing)
                        cboFacTipoDocumento.Focus()
                        Return False
                    Case Else
                        'No se chequea
                End Select

                'Tiene que tener un nombre
                If Formato.ValorNulo(txtFacNombre.Text) Then
                    Idioma.MostrarMensaje(cIdioma.enumMensajes.CampoObligatorio, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, lblFacNombre.Text, Nothing, Nothing)
                    txtFacNombre.Focus()
                    Return False
                End If

            Case Else
                'Si se ha rellenado no lo sabemos interpretar, así que lo damos por bueno
        End Select

        'Tiene que tener una dirección
        If Formato.ValorNulo(txtFacDireccion.Text) Then
            Idioma.MostrarMensaje(cIdioma.enumMensajes.CampoObligatorio, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, lblFacDireccion.Text, Nothing, Nothing)
            txtFacDireccion.Focus()
            Return False
        End If

        'Tiene que tener un código postal
        If Formato.ValorNulo(txtFacCodigoPostal.Text) Then
            Idioma.MostrarMensaje(cIdioma.enumMensajes.CampoObligatorio, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, lblFacCodigoPostal.Text, Nothing, Nothing)
            txtFacCodigoPostal.Focus()
            Return False
        End If

        ' MaxLength is also 5, so this catches shorter entries. Separator characters typed into
        ' the box count toward the length.
        If txtFacCodigoPostal.Text.Length <> 5 Then
            Idioma.MostrarMensaje(cIdioma.enumMensajes.CodigoPostalNoValido, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, lblFacCodigoPostal.Text, Nothing, Nothing)
            txtFacCodigoPostal.Focus()
            Return False
        End If

        'Tiene que tener provincia
        If Formato.ValorNulo(cboFacProvincia.Text) Then
            Idioma.MostrarMensaje(cIdioma.enumMensajes.CampoObligatorio, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, lblFacProvincia.Text, Nothing, Nothing)
            ' Focus goes to the postal code because the province combo is disabled and is derived
            ' only from the postal code.
            txtFacCodigoPostal.Focus()
            Return False
        End If

        'Tiene que tener población        
        If Formato.ValorNulo(cboFacMunicipio.Text) Then
            Idioma.MostrarMensaje(cIdioma.enumMensajes.CampoObligatorio, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, lblFacMunicipio.Text, Nothing, Nothing)
            cboFacMunicipio.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub cboPresentante_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPresentante.SelectedIndexChanged
        If _estacargandocbopresentante Then
            Exit Sub
        End If
        ActualizaDatosPresentanteSeleccionado()
    End Sub

    ''' <summary>
    ''' Actualiza los datos pendientes de completar por el presentante, datos de facturación y datos de facturación manual
    ''' </summary>
    Private Sub ActualizaDatosPresentanteSeleccionado()

        'ToolTip del combo
        SetToolTipcboPresentante()

        'Datos pendientes del presentante
        DatosPresentantePendiente()

        ' The value is overwritten by the ByRef call. It is -1 whenever the call returns False.
        Dim indice As Integer
        If SeleccionaDatosFacturacion(indice) Then
            ProponerDatosFacturacionManual(indice)
        Else
            LimpiarDatosFacturacionManual()
        End If
        SetToolTiptxtDatosFacturacion()

    End Sub

    Private Sub SetToolTipcboPresentante()
        ' Errors raised while the combo is still being bound are ignored, and the tooltip is left
        ' as it was.
        Try  'Provocaba errores en momentos en los que esta carga en progreso
            Dim ToolTipTXT As String = String.Empty

            If Not (cboPresentante.SelectedItem Is Nothing) Then
                If TextoComboEnLaLista(cboPresentante) Then
                    Dim Hoja As New ceDocIdentificacionPresentante
                    Hoja = CType(cboPresentante.SelectedItem, ceDocIdentificacionPresentante)
                    ToolTipTXT = Hoja.DescripcionDetallada
                End If
            End If
            _TT.SetToolTip(cboPresentante, ToolTipTXT)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtFirmaMensaje_MouseHover(sender As Object, e As EventArgs) Handles txtFirmaMensaje.MouseHover
        _TT.SetToolTip(txtFirmaMensaje, Tramite.CertificadoMensaje.DescripcionDetallada)
    End Sub

    Private Sub txtFirmaFicheros_MouseHover(sender As Object, e As EventArgs) Handles txtFirmaFicheros.MouseHover
        _TT.SetToolTip(txtFirmaFicheros, Tramite.CertificadoFicheros.DescripcionDetallada)
    End Sub

    Private Sub txtCodigoRegistro_MouseHover(sender As Object, e As EventArgs) Handles txtCodigoRegistro.MouseHover
        _TT.SetToolTip(txtCodigoRegistro, Idioma.MaestroObtenerDescripcion("Registros", txtCodigoRegistro.Text))
    End Sub

    Private Sub txtIdTramite_MouseHover(sender As Object, e As EventArgs) Handles txtIdTramite.MouseHover
        _TT.SetToolTip(txtIdTramite, txtIdTramite.Text)
    End Sub

    Private Function TextoComboEnLaLista(combo As ComboBox) As Boolean
        If Formato.ValorNulo(combo.Text) Then
            Return False
        End If

        ' FindStringExact ignores case. Text that differs from an item only in case passes, so
        ' callers also test SelectedItem before casting it.
        If combo.FindStringExact(combo.Text) < 0 Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Opcionalmente permite actualizar los datos de presentante,
    ''' y de la solicitud
    ''' </summary>
    Private Sub DatosPresentantePendiente()

        Dim HojaPresentante As New ceDocIdentificacionPresentante
        Dim HayPendientes As Boolean

        'Limpiamos datos
        txtPresentanteFisicaNombre.Text = ""
        txtPresentanteFisicaApellidos.Text = ""
        txtPresentanteJuridicaDenominacion.Text = ""
        txtPresentanteCorreoElectronico.Text = ""

        HayPendientes = False

        If Not (cboPresentante.SelectedItem Is Nothing) Then
            If TextoComboEnLaLista(cboPresentante) Then
                HojaPresentante = CType(cboPresentante.SelectedItem, ceDocIdentificacionPresentante)
                If HojaPresentante.PendienteCompletarNombre _
                    Or HojaPresentante.PendienteCompletarCorreoElectronico Then
                    HayPendientes = True
                End If
            End If
        End If


        'No hay datos personales pendientes
        If Not HayPendientes Then
            ' The group is disabled, not hidden, so AjustaTamanioFormulario still reserves its
            ' space.
            grpPresentantePendiente.Enabled = False
            Exit Sub
        End If
        'Hay datos pendientes (nombre o apellidos)

        'Ocultamos los controles de nombre
        PonVisibilidad(lblPresentanteFisicaNombre, False)
        ' The name, surnames and denomination controls share the same positions. All are hidden
        ' first, and only the set for the pending data is shown again.
        PonVisibilidad(txtPresentanteFisicaNombre, False)
        PonVisibilidad(lblPresentanteFisicaApellidos, False)
        PonVisibilidad(txtPresentanteFisicaApellidos, False)

        PonVisibilidad(lblPresentanteJuridicaDenominacion, False)
        PonVisibilidad(txtPresentanteJuridicaDenominacion, False)

        PonVisibilidad(lblPresentanteCorreoElectronico, False)
        PonVisibilidad(txtPresentanteCorreoElectronico, False)


        'Si hay que completar el presentante
        If HojaPresentante.PendienteCompletarNombre Then

            'Es persona Física
            Select Case HojaPresentante.Tipo_Personalidad

                ' Personality "1" shows name and surnames; "2" and "3" show a single denomination.
                ' Each value comes from the presenter sheet, or from the input document when the
                ' sheet's value is empty.
                Case "1"
                    If Formato.ValorNulo(txtPresentanteFisicaNombre.Text) Then
                        If Not Formato.ValorNulo(HojaPresentante.Nombre) Then
                            txtPresentanteFisicaNombre.Text = HojaPresentante.Nombre
                        Else
                            txtPresentanteFisicaNombre.Text = Tramite.eDocEntrada.Identificacion_PresentanteNombre
                        End If
                    End If

                    If Formato.ValorNulo(txtPresentanteFisicaApellidos.Text) Then
                        If Not Formato.ValorNulo(HojaPresentante.Apellidos) Then
                            txtPresentanteFisicaApellidos.Text = HojaPresentante.Apellidos
                        Else
                            txtPresentanteFisicaApellidos.Text = Tramite.eDocEntrada.Identificacion_PresentanteApellidos
                        End If
                    End If
                    'Mostramos los controles
                    PonVisibilidad(lblPresentanteFisicaNombre, True)
                    PonVisibilidad(txtPresentanteFisicaNombre, True)
                    PonVisibilidad(lblPresentanteFisicaApellidos, True)
                    PonVisibilidad(txtPresentanteFisicaApellidos, True)

                Case "2", "3"
                    If Formato.ValorNulo(txtPresentanteJuridicaDenominacion.Text) Then
                        If Not Formato.ValorNulo(HojaPresentante.Nombre) Then
                            txtPresentanteJuridicaDenominacion.Text = HojaPresentante.Nombre
                        Else
                            txtPresentanteJuridicaDenominacion.Text = Tramite.eDocEntrada.Identificacion_PresentanteNombre
                        End If
                    End If
                    'Mostramos los controles
                    PonVisibilidad(lblPresentanteJuridicaDenominacion, True)
                    PonVisibilidad(txtPresentanteJuridicaDenominacion, True)


            End Select
        End If

        If HojaPresentante.PendienteCompletarCorreoElectronico Then
            If Not Formato.ValorNulo(HojaPresentante.Correo_Electronico) Then
                txtPresentanteCorreoElectronico.Text = HojaPresentante.Correo_Electronico
            Else
                txtPresentanteCorreoElectronico.Text = Tramite.eDocEntrada.Identificacion_PresentanteCorreo_Electronico
            End If
            'Mostramos los controles
            PonVisibilidad(lblPresentanteCorreoElectronico, True)
            PonVisibilidad(txtPresentanteCorreoElectronico, True)
        End If


        grpPresentantePendiente.Enabled = True

    End Sub

    Private Sub cboPresentante_MouseHover(sender As Object, e As EventArgs) Handles cboPresentante.MouseHover
        SetToolTipcboPresentante()
    End Sub

    ''' <summary>
    ''' Selecciona el campo de facturación de la lista de datos.
    ''' deja su índice, y su descripción automáticamente en el campo de la ventana
    ''' </summary>
    ''' <param name="indice">Donde coloca la funcion el índice del elemento</param>
    ''' <returns>Verdadero si y solo si ha encontrado datos de facturación</returns>
    Private Function SeleccionaDatosFacturacion(ByRef indice As Integer) As Boolean
        Dim resultado As String

        ' On every failure path the billing text is empty and the index is -1.
        txtDatosFacturacion.Text = String.Empty
        indice = -1

        'Comprobamos si esta el código de acceso en la lista de datos de facturación
        If cboPresentante.SelectedItem Is Nothing Then
            Return False
        End If

        If Not TextoComboEnLaLista(cboPresentante) Then
            Return False
        End If


        Dim Hoja As New ceDocIdentificacionPresentante

        Dim LocIndice As Integer

        Hoja = CType(cboPresentante.SelectedItem, ceDocIdentificacionPresentante)
        LocIndice = Tramite.DameIndiceDatosFacturacionPorCodAccesoNif(Hoja.COD_ACCESONIF)

        If LocIndice > -1 Then
            'Encontramos un elemento (que se uso en la extracción del presentante
            resultado = Tramite.eDocEntrada.Datos_Facturacion.Descripcion

            resultado &= " " & Idioma.ObtenerMensaje(cIdioma.enumMensajes.Destinatario, Nothing, Nothing, Nothing)
            resultado &= ": " & Tramite.Lista_Datos_Facturacion(LocIndice).Descripcion


            txtDatosFacturacion.Text = resultado
            indice = LocIndice
            Return True
        End If

        'No encontramos en la lista de datos de facturación
        Return False

    End Function

    Private Sub SetToolTiptxtDatosFacturacion()

        _TT.SetToolTip(txtDatosFacturacion, String.Empty)

        If Not (cboPresentante.SelectedItem Is Nothing) Then

            If TextoComboEnLaLista(cboPresentante) Then
                Dim Hoja As New ceDocIdentificacionPresentante
                Dim Resultado As String
                Hoja = CType(cboPresentante.SelectedItem, ceDocIdentificacionPresentante)
                Resultado = Tramite.eDocEntrada.Datos_Facturacion.DescripcionDetallada

                'Buscamos en la lista de datos de facturación
                Dim indice As Integer = Tramite.DameIndiceDatosFacturacionPorCodAccesoNif(Hoja.COD_ACCESONIF)

                If indice > -1 Then
                    Resultado = Resultado & Idioma.ObtenerMensaje(cIdioma.enumMensajes.Destinatario, Nothing, Nothing, Nothing) & ": " & _
                                Tramite.Lista_Datos_Facturacion(indice).Descripcion
                End If
                _TT.SetToolTip(txtDatosFacturacion, Resultado)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Typing can leave text that matches an item without a selection-change event. Leaving the
    ''' combo recomputes the pending presenter data and the billing data.
    ''' </summary>
    Private Sub cboPresentante_Leave(sender As Object, e As EventArgs) Handles cboPresentante.Leave
        ActualizaDatosPresentanteSeleccionado()
    End Sub

    Private Sub PonVisibilidad(Control As Control, visible As Boolean)
        Control.Visible = visible
    End Sub

    Private Sub txtDatosFacturacion_MouseHover(sender As Object, e As EventArgs) Handles txtDatosFacturacion.MouseHover
        SetToolTiptxtDatosFacturacion()
    End Sub

    ''' <summary>
    ''' Prepara el formulario para permitir, introducir o no datos de facturación manual
    ''' </summary>
    Private Sub ConfigurarDatosFacturacion()
        'Configuramos los datos de facturación manual

        'Los controles nos aparecen en un principio, y los iremos haciendo visibles
        chkUsarOtrosDatosFacturacion.Visible = False
        lblUsarOtrosDatosFacturacion.Visible = False
        grpFacturacion.Visible = False

        'Comprobamos que hay que mostrar el grupo de facturación
        'Que está condicionado a si:
        '1-Tenemos permitido modificar los datos de facturación. 
        '2-Leemos de la lista de datos de facturación. Hay que obtenerlos del servicio de Idiomas
        '3-Permitimos usar otros datos diferentes
        If Tramite.ParametrosEntrada.PermitirDatosFacturacionManual Then

            grpFacturacion.Visible = True
            chkUsarOtrosDatosFacturacion.Visible = True
            lblUsarOtrosDatosFacturacion.Visible = True

            CargaComboFacTipoPersona()
            CargaComboFacTipoDocumento()
            CargaComboFacProvincia()

            txtFacCodigoPostal.MaxLength = 5
            ' The province is never chosen directly; FacCodigoPostalCambiado sets it from the
            ' postal code.
            cboFacProvincia.Enabled = False
            cboFacMunicipio.AutoCompleteMode = AutoCompleteMode.Append
            cboFacMunicipio.AutoCompleteSource = AutoCompleteSource.ListItems

            ' This handler is attached only once, because ConfigurarDatosFacturacion is called
            ' only from Load.
            AddHandler cboFacMunicipio.Leave, AddressOf Utilidades.evVerificarContenidoCombo

            'ponemos en blanco el contenido de los datos        
            LimpiarDatosFacturacionManual()
        End If
    End Sub

    Private Sub CargaComboFacTipoPersona()
        cboFacTipoPersona.DataSource = Idioma.ObtenerListaMaestro("TipoPersona")
        cboFacTipoPersona.DisplayMember = "Descripcion"
        cboFacTipoPersona.ValueMember = "Codigo"

        'Dejamos en blanco el valor seleccionado
        cboFacTipoPersona.SelectedItem = Nothing
    End Sub

    Private Sub CargaComboFacTipoDocumento()
        cboFacTipoDocumento.DataSource = Idioma.ObtenerListaMaestro("TipoDocumento")
        cboFacTipoDocumento.DisplayMember = "Descripcion"
        cboFacTipoDocumento.ValueMember = "Codigo"

        'Dejamos en blanco el valor seleccionado
        cboFacTipoDocumento.SelectedItem = Nothing
    End Sub

    Private Sub CargaComboFacProvincia()
        cboFacProvincia.DataSource = Idioma.ObtenerListaMaestro("Provincias")
        cboFacProvincia.DisplayMember = "Descripcion"
        cboFacProvincia.ValueMember = "Codigo"

        'Dejamos en blanco el valor seleccionado
        cboFacProvincia.SelectedItem = Nothing
    End Sub

    Private Sub CargaComboFacMunicipio()
        Dim texto As String = cboFacMunicipio.Text

        ' With no province, the municipality list is emptied and the text cleared, so no stale
        ' municipality from another province remains.
        If cboFacProvincia.Text = "" Then
            'Dejamos en blanco la lista
            cboFacMunicipio.DataSource = Idioma.ObtenerMunicipiosDeProvincia("")
            'ponemos en blanco el valor
            cboFacMunicipio.ResetText()
            Exit Sub
        End If
        'Cargamos la lista de municipios
        cboFacMunicipio.DataSource = Idioma.ObtenerMunicipiosDeProvincia(cboFacProvincia.SelectedValue.ToString)

        'Intentamos recuperar el valor anterior
        Dim result As Integer = cboFacMunicipio.FindStringExact(texto)

        ' Typed municipality text is kept only if it still exists in the reloaded list for the
        ' current province.
        If result >= 0 Then
            cboFacMunicipio.SelectedIndex = result
            Exit Sub
        End If

        'Dejamos en blanco el valor seleccionado
        cboFacMunicipio.ResetText()
    End Sub

    ''' <summary>
    ''' The list is rebuilt each time the box is entered, so it always follows the province
    ''' currently chosen.
    ''' </summary>
    Private Sub cboFacMunicipio_Enter(sender As Object, e As EventArgs) Handles cboFacMunicipio.Enter
        CargaComboFacMunicipio()
    End Sub

    ''' <summary>
    ''' Actualiza las visibilidades relacionadas con el cambio de tipo de persona
    ''' </summary>
    Private Sub FacTipoPersonaCambiado()
        Dim vTramite As Boolean

        'Si no ha seleccionado, por defecto el tipo de visibilidad que se muestra es para las personas físicas
        vTramite = True
        ' With no person type selected, the physical-person layout is shown.
        If Not Formato.ValorNulo(cboFacTipoPersona.SelectedValue) Then
            If Formato.ConvStr(cboFacTipoPersona.SelectedValue.ToString, "", "dd/MM/yyyy") = "J" Then
                vTramite = False
            End If
        End If

        If vTramite Then
            ' At design sizes: 617 - 346 - 10 = 261 pixels, leaving room for the surnames box.
            txtFacNombre.Width = txtFacApellidos.Left - txtFacNombre.Left - 10
            txtFacApellidos.Visible = True
            lblFacNombre.Visible = True
            lblFacDenominacionSocial.Visible = False
        Else
            ' At design sizes: 617 + 237 - 346 = 508 pixels, so the name box also covers the
            ' hidden surnames column.
            txtFacNombre.Width = txtFacApellidos.Left + txtFacApellidos.Width - txtFacNombre.Left
            txtFacApellidos.Visible = False
            lblFacNombre.Visible = False
            lblFacDenominacionSocial.Visible = True
            lblFacDenominacionSocial.Left = lblFacNombre.Left
        End If

        'Sólo permitimos documentos tipo NIF
        cboFacTipoDocumento.SelectedValue = "3"

        lblFacApellidos.Visible = txtFacApellidos.Visible

    End Sub

    ''' <summary>
    ''' Cambiamos el código postal, producirá ajustar la provincia y la población
    ''' </summary>
    Private Sub FacCodigoPostalCambiado()
        Dim CodPro As String

        ' Province and municipality are cleared first, so a rejected or empty postal code leaves
        ' both blank.
        cboFacProvincia.SelectedItem = Nothing
        cboFacMunicipio.ResetText()

        'Vamos a intentar ver si hay correspondencia
        If Not Formato.ValorNulo(txtFacCodigoPostal.Text) Then
            If txtFacCodigoPostal.Text.Length <> 5 Then
                Idioma.MostrarMensaje(cIdioma.enumMensajes.CodigoPostalNoValido, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, Nothing, Nothing, Nothing)
                txtFacCodigoPostal.Text = ""
                txtFacCodigoPostal.Focus()
                Exit Sub
            End If
            'Vamos a obtener el código de provincia
            CodPro = txtFacCodigoPostal.Text.Substring(0, 2)
            ' The first two characters of the postal code select the province by its code. For
            ' example, "08012" looks up "08".
            cboFacProvincia.SelectedValue = CodPro
            'Debe de estar seleccionado.
            If Formato.ValorNulo(cboFacProvincia.SelectedValue) Then
                Idioma.MostrarMensaje(cIdioma.enumMensajes.CodigoPostalNoValido, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, Nothing, Nothing, Nothing)
                txtFacCodigoPostal.Text = ""
                txtFacCodigoPostal.Focus()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' This handler runs on every value change, including programmatic ones, and each run sets the
    ''' document type back to "3". ProponerDatosFacturacionManual therefore sets the document type
    ''' only after the person type.
    ''' </summary>
    Private Sub cboFacTipoPersona_Leave(sender As Object, e As EventArgs) Handles cboFacTipoPersona.SelectedValueChanged
        FacTipoPersonaCambiado()
    End Sub

    Private Sub txtFacCodigoPostal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFacCodigoPostal.KeyPress
        ' The flag is set on any key, even a rejected one. Postal codes assigned in code never set
        ' it, so ProponerDatosFacturacionManual calls FacCodigoPostalCambiado itself.
        _codigopostalcambiado = True

        ' Digits, control keys such as backspace, and separators are let through. Everything else
        ' is dropped.
        If Char.IsDigit(e.KeyChar) Then
            e.Handled = False
        ElseIf Char.IsControl(e.KeyChar) Then
            e.Handled = False
        ElseIf Char.IsSeparator(e.KeyChar) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtFacCodigoPostal_Leave(sender As Object, e As EventArgs) Handles txtFacCodigoPostal.Leave
        If _codigopostalcambiado Then
            _codigopostalcambiado = False
            FacCodigoPostalCambiado()
        End If
    End Sub

    Private Sub AjustaTamanioFormulario()
        Dim valor As Integer
        valor = grpSeleccionarDatos.Top + grpSeleccionarDatos.Height + 5
        ' Groups are stacked with 5-pixel gaps. At design sizes: 167 + 106 + 5 = 278 for billing,
        ' 278 + 121 + 5 = 404 for pending data, and 404 + 74 + 5 = 483 for the buttons. The form
        ' height is then 483 + 41 + 5 + 40 = 569.
        If Tramite.ParametrosEntrada.PermitirDatosFacturacionManual Then
            grpFacturacion.Top = valor
            valor = grpFacturacion.Top + grpFacturacion.Height + 5
        End If
        If grpPresentantePendiente.Visible Then
            grpPresentantePendiente.Top = valor
            valor = grpPresentantePendiente.Top + grpPresentantePendiente.Height + 5
        End If
        pnlBotones.Top = valor
        Me.Height = pnlBotones.Top + pnlBotones.Height + 5 + 40
    End Sub

    ''' <summary>
    ''' Limpia los datos de facturación manual
    ''' </summary>
    Private Sub LimpiarDatosFacturacionManual()
        If Not Tramite.ParametrosEntrada.PermitirDatosFacturacionManual Then
            Exit Sub
        End If

        ' Clearing also unchecks the box and disables the group, so manual data must be re-enabled
        ' after each presenter change.
        chkUsarOtrosDatosFacturacion.Checked = False
        grpFacturacion.Enabled = False


        'Forzamos un cambio así que lo dejamos en el estado de inicio
        cboFacTipoPersona.SelectedValue = "F"
        ' This is called explicitly because setting "F" when "F" is already selected raises no
        ' SelectedValueChanged. Without it, the layout and document type would not be reset.
        FacTipoPersonaCambiado()

        txtFacNumeroDocumento.Text = ""
        txtFacNombre.Text = ""
        txtFacApellidos.Text = ""
        txtFacDireccion.Text = ""
        txtFacCodigoPostal.Text = ""

        cboFacProvincia.ResetText()
        cboFacMunicipio.ResetText()
    End Sub

    ''' <summary>
    ''' Intenta colocar los datos de facturación manual en el formulario
    ''' </summary>
    ''' <param name="Indice">Indice del elemento en la lista de datos de facturación que se debe usar</param>
    Private Sub ProponerDatosFacturacionManual(Indice As Integer)
        'Primero los limpiamos todos
        If Not Tramite.ParametrosEntrada.PermitirDatosFacturacionManual Then
            Exit Sub
        End If

        LimpiarDatosFacturacionManual()

        'Solo lo rellenamos si hay un indice correcto
        If Indice >= 0 Then
            Dim PersonalidadDestino As String
            Dim TipoDocumento As String

            PersonalidadDestino = Tramite.Lista_Datos_Facturacion(Indice).DestinatarioTipoPersonalidad

            ' Destination personality "2" and "3" are shown as "J" and propose retention "S";
            ' everything else becomes "F" with "N". AsignarDatosFacturacionManual writes "J" back
            ' as "3", so a stored "2" is saved as "3".
            Select Case PersonalidadDestino
                Case "2", "3"
                    cboFacTipoPersona.SelectedValue = "J"
                    cboSolicitaRetencion.SelectedValue = "S"
                Case Else
                    cboFacTipoPersona.SelectedValue = "F"
                    cboSolicitaRetencion.SelectedValue = "N"
            End Select

            FacTipoPersonaCambiado()

            ' This must come after FacTipoPersonaCambiado, which forces "3". Only a stored "5"
            ' (NIE) survives; any other value, or none, becomes "3".
            TipoDocumento = Tramite.Lista_Datos_Facturacion(Indice).DestinatarioTipoDocumento
            If TipoDocumento = "5" Then
                'Tipo NIE
                cboFacTipoDocumento.SelectedValue = "5"
            Else
                'En cualquier otro caso o bien es de tipo NIF o bien no hay dato, y dejaremos el defecto
                cboFacTipoDocumento.SelectedValue = "3"
            End If

            txtFacNumeroDocumento.Text = Tramite.Lista_Datos_Facturacion(Indice).CIFSociedad
            txtFacNombre.Text = Tramite.Lista_Datos_Facturacion(Indice).DestinatarioNombre
            txtFacApellidos.Text = Tramite.Lista_Datos_Facturacion(Indice).DestinatarioApellidos

            txtFacDireccion.Text = Tramite.Lista_Datos_Facturacion(Indice).DomicilioDireccion
            txtFacCodigoPostal.Text = Tramite.Lista_Datos_Facturacion(Indice).DomicilioCodigoPostal
            'Con esto ya vienen arrastrados los datos de provincia y municipio
            FacCodigoPostalCambiado()

            ' FacCodigoPostalCambiado has just chosen the province. The municipality list is
            ' reloaded for that province before the stored municipality is searched.
            CargaComboFacMunicipio()      'Leemos cuál es la provincia que corresponde al código postal

            If Not Formato.ValorNulo(Tramite.Lista_Datos_Facturacion(Indice).DomicilioMunicipio) Then
                'Hay código de municipio
                Dim result As Integer
                ' FindStringExact compares against the displayed text. A match happens only when
                ' DomicilioMunicipio holds that text. Otherwise the municipality stays blank.
                result = cboFacMunicipio.FindStringExact(Tramite.Lista_Datos_Facturacion(Indice).DomicilioMunicipio)
                If result >= 0 Then
                    cboFacMunicipio.SelectedIndex = result
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Asigna los datos nuevos en la lista de datos de facturación, en el Indice
    ''' </summary>
    ''' <param name="Indice">Indice del datos de facturación que hay que asignar</param>
    Private Sub AsignarDatosFacturacionManual(Indice As Integer)
        If Not Tramite.ParametrosEntrada.PermitirDatosFacturacionManual Then
            Exit Sub
        End If

        If Indice < 0 Then
            Exit Sub
        End If

        Select Case Formato.ConvStr(cboFacTipoPersona.SelectedValue, "", "dd/MM/yyyy")
            Case "F"
                Tramite.Lista_Datos_Facturacion(Indice).DestinatarioTipoPersonalidad = "1"
            Case "J"
                Tramite.Lista_Datos_Facturacion(Indice).DestinatarioTipoPersonalidad = "3"
        End Select

        Select Case Formato.ConvStr(cboFacTipoDocumento.SelectedValue, "", "dd/MM/yyyy")
            Case "3"
                Tramite.Lista_Datos_Facturacion(Indice).DestinatarioTipoDocumento = "3"
            Case "5"
                Tramite.Lista_Datos_Facturacion(Indice).DestinatarioTipoDocumento = "5"
        End Select

        Tramite.Lista_Datos_Facturacion(Indice).CIFSociedad = txtFacNumeroDocumento.Text
        Tramite.Lista_Datos_Facturacion(Indice).DestinatarioNombre = txtFacNombre.Text
        ' Surnames are kept only for personality "1". A legal person is saved with empty surnames
        ' even if the hidden box still holds text.
        If Tramite.Lista_Datos_Facturacion(Indice).DestinatarioTipoPersonalidad = "1" Then
            'Si es persona física añadimos el apellido
            Tramite.Lista_Datos_Facturacion(Indice).DestinatarioApellidos = txtFacApellidos.Text
        Else
            'Si no dejamos en blanco el apellido
            Tramite.Lista_Datos_Facturacion(Indice).DestinatarioApellidos = ""
        End If

        Tramite.Lista_Datos_Facturacion(Indice).DomicilioDireccion = txtFacDireccion.Text
        Tramite.Lista_Datos_Facturacion(Indice).DomicilioCodigoPostal = txtFacCodigoPostal.Text
        ' The province code is the first two characters of the postal code. Comprueba has already
        ' required exactly 5 characters, so Substring(0, 2) cannot fail here.
        Tramite.Lista_Datos_Facturacion(Indice).DomicilioCodigoProvincia = Tramite.Lista_Datos_Facturacion(
                Indice).DomicilioCodigoPostal.Substring(0, 2)
        ' The municipality is stored as the selected item's value, not as the typed text.
        Tramite.Lista_Datos_Facturacion(Indice).DomicilioMunicipio =
            Formato.ConvStr(cboFacMunicipio.SelectedValue, "", "dd/MM/yyyy")
    End Sub

    Private Sub chkUsarOtrosDatosFacturacion_CheckedChanged(sender As Object, e As EventArgs) _
        Handles chkUsarOtrosDatosFacturacion.CheckedChanged
        grpFacturacion.Enabled = chkUsarOtrosDatosFacturacion.Checked
    End Sub
End Class
