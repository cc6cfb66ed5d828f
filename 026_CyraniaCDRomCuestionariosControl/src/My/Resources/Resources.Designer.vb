Namespace My.Resources

    '''<summary>
    '''  Clase de recurso fuertemente tipado, para buscar cadenas traducidas, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class Ayudas

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Devuelve la instancia de ResourceManager almacenada en caché utilizada por esta clase.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Cyrania.CDRom.Cuestionarios.Controles.Ayudas", GetType(Ayudas).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Reemplaza la propiedad CurrentUICulture del subproceso actual para todas las
        '''  búsquedas de recursos mediante esta clase de recurso fuertemente tipado.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property frmAnadirFicheroAdjunto_btnAceptar_Tooltip() As String
            Get
                Return ResourceManager.GetString("frmAnadirFicheroAdjunto_btnAceptar_Tooltip", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmCodigo_btnAceptar_Tooltip() As String
            Get
                Return ResourceManager.GetString("frmCodigo_btnAceptar_Tooltip", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuDepuracion_Tooltip() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuDepuracion_Tooltip", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuFicherosAdjuntos_Tooltip() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuFicherosAdjuntos_Tooltip", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuGuardar_Tooltip() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuGuardar_Tooltip", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuGuardarEnviar_Tooltip() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuGuardarEnviar_Tooltip", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDestinoFicherosEnvio_btnAceptar_Tooltip() As String
            Get
                Return ResourceManager.GetString("frmDestinoFicherosEnvio_btnAceptar_Tooltip", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInformacionFicherosEnvio_btnAceptar_Tooltip() As String
            Get
                Return ResourceManager.GetString("frmInformacionFicherosEnvio_btnAceptar_Tooltip", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmLogin_btnAceptar_CBA_Tooltip() As String
            Get
                Return ResourceManager.GetString("frmLogin_btnAceptar_CBA_Tooltip", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmLogin_btnAceptar_CBT_Tooltip() As String
            Get
                Return ResourceManager.GetString("frmLogin_btnAceptar_CBT_Tooltip", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property usrFicherosAdjuntos_btnActualizar_Tooltip() As String
            Get
                Return ResourceManager.GetString("usrFicherosAdjuntos_btnActualizar_Tooltip", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property usrFicherosAdjuntos_btnAnadirFichero_Tooltip() As String
            Get
                Return ResourceManager.GetString("usrFicherosAdjuntos_btnAnadirFichero_Tooltip", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property usrFicherosAdjuntos_btnEliminarFichero_Tooltip() As String
            Get
                Return ResourceManager.GetString("usrFicherosAdjuntos_btnEliminarFichero_Tooltip", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property usrFicherosAdjuntos_btnSalir_Tooltip() As String
            Get
                Return ResourceManager.GetString("usrFicherosAdjuntos_btnSalir_Tooltip", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property usrFicherosAdjuntos_btnVerFichero_Tooltip() As String
            Get
                Return ResourceManager.GetString("usrFicherosAdjuntos_btnVerFichero_Tooltip", resourceCulture)
            End Get
        End Property
    End Class

    '''<summary>
    '''  Clase de recurso fuertemente tipado, para buscar cadenas traducidas, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class Missatges

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Devuelve la instancia de ResourceManager almacenada en caché utilizada por esta clase.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Cyrania.CDRom.Cuestionarios.Controles.Missatges", GetType(Missatges).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Reemplaza la propiedad CurrentUICulture del subproceso actual para todas las
        '''  búsquedas de recursos mediante esta clase de recurso fuertemente tipado.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property AdjuntoIndividualLimiteTam() As String
            Get
                Return ResourceManager.GetString("AdjuntoIndividualLimiteTam", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AdjuntoLimiteTamCBA() As String
            Get
                Return ResourceManager.GetString("AdjuntoLimiteTamCBA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AdjuntoLimiteTamCBT() As String
            Get
                Return ResourceManager.GetString("AdjuntoLimiteTamCBT", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AjudaCamp_ErrorRangoNoValido() As String
            Get
                Return ResourceManager.GetString("AjudaCamp_ErrorRangoNoValido", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CambiosPendientesAntesRealizarCopia() As String
            Get
                Return ResourceManager.GetString("CambiosPendientesAntesRealizarCopia", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CifAnteriorOtroCodigo() As String
            Get
                Return ResourceManager.GetString("CifAnteriorOtroCodigo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CifIncorrecto() As String
            Get
                Return ResourceManager.GetString("CifIncorrecto", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CIFNuevoCoincideAntiguo() As String
            Get
                Return ResourceManager.GetString("CIFNuevoCoincideAntiguo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CIfYaUsado() As String
            Get
                Return ResourceManager.GetString("CIfYaUsado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CNAE09NoRelacion05() As String
            Get
                Return ResourceManager.GetString("CNAE09NoRelacion05", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CNAE09Relacion1a1Con05() As String
            Get
                Return ResourceManager.GetString("CNAE09Relacion1a1Con05", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CNAE25NoAsignadoAntesGuardar() As String
            Get
                Return ResourceManager.GetString("CNAE25NoAsignadoAntesGuardar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CNAE25Varios() As String
            Get
                Return ResourceManager.GetString("CNAE25Varios", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CNAEInexistente() As String
            Get
                Return ResourceManager.GetString("CNAEInexistente", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CNAEInexistenteImportacion() As String
            Get
                Return ResourceManager.GetString("CNAEInexistenteImportacion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CodigoNoValido() As String
            Get
                Return ResourceManager.GetString("CodigoNoValido", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CodigosDiferentes() As String
            Get
                Return ResourceManager.GetString("CodigosDiferentes", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CodigoUsadoMismoCif() As String
            Get
                Return ResourceManager.GetString("CodigoUsadoMismoCif", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CodigoUsadoOtroCif() As String
            Get
                Return ResourceManager.GetString("CodigoUsadoOtroCif", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CodigoUsadoOtroCifAnterior() As String
            Get
                Return ResourceManager.GetString("CodigoUsadoOtroCifAnterior", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CodigoUsadoOtroCifAnteriorDeseaReasignar() As String
            Get
                Return ResourceManager.GetString("CodigoUsadoOtroCifAnteriorDeseaReasignar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CodigoUsadoOtroCifDeseaReasignar() As String
            Get
                Return ResourceManager.GetString("CodigoUsadoOtroCifDeseaReasignar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConfirmacionDepurarCuestionario() As String
            Get
                Return ResourceManager.GetString("ConfirmacionDepurarCuestionario", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ContrasenaIncorrecta() As String
            Get
                Return ResourceManager.GetString("ContrasenaIncorrecta", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CopiaContieneOtrasEmpresas() As String
            Get
                Return ResourceManager.GetString("CopiaContieneOtrasEmpresas", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CopiaDeSeguridadGeneradaConExito() As String
            Get
                Return ResourceManager.GetString("CopiaDeSeguridadGeneradaConExito", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CopiaDeSeguridadRestauradaConExito() As String
            Get
                Return ResourceManager.GetString("CopiaDeSeguridadRestauradaConExito", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DatosSoporteTecnico() As String
            Get
                Return ResourceManager.GetString("DatosSoporteTecnico", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DebeSeleccionarCategoria() As String
            Get
                Return ResourceManager.GetString("DebeSeleccionarCategoria", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DebeSeleccionarFilaRejilla() As String
            Get
                Return ResourceManager.GetString("DebeSeleccionarFilaRejilla", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DebeSeleccionarUnidadFisicaOMapeada() As String
            Get
                Return ResourceManager.GetString("DebeSeleccionarUnidadFisicaOMapeada", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DirectorioNoEspecificado() As String
            Get
                Return ResourceManager.GetString("DirectorioNoEspecificado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DirectorioTrabajoContieneConfiguracion() As String
            Get
                Return ResourceManager.GetString("DirectorioTrabajoContieneConfiguracion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EditClave_ValorNumericoNoValido() As String
            Get
                Return ResourceManager.GetString("EditClave_ValorNumericoNoValido", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EmpresaNoTieneDatosGuardados() As String
            Get
                Return ResourceManager.GetString("EmpresaNoTieneDatosGuardados", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorConfigurandoDirTrabajo() As String
            Get
                Return ResourceManager.GetString("ErrorConfigurandoDirTrabajo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorConfigurandoDirTrabajoTitulo() As String
            Get
                Return ResourceManager.GetString("ErrorConfigurandoDirTrabajoTitulo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorGenerarCopiaSeguridad() As String
            Get
                Return ResourceManager.GetString("ErrorGenerarCopiaSeguridad", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorGuardandoConfiguracionApp() As String
            Get
                Return ResourceManager.GetString("ErrorGuardandoConfiguracionApp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorGuardandoConfiguracionAppTitulo() As String
            Get
                Return ResourceManager.GetString("ErrorGuardandoConfiguracionAppTitulo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorRecuperarCopiaSeguridad() As String
            Get
                Return ResourceManager.GetString("ErrorRecuperarCopiaSeguridad", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExcedidoNumeroIntentos() As String
            Get
                Return ResourceManager.GetString("ExcedidoNumeroIntentos", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExistenDatosEmpresa() As String
            Get
                Return ResourceManager.GetString("ExistenDatosEmpresa", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExistenDatosEmpresaHastaTrimestre() As String
            Get
                Return ResourceManager.GetString("ExistenDatosEmpresaHastaTrimestre", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExtensionNoAcceptada() As String
            Get
                Return ResourceManager.GetString("ExtensionNoAcceptada", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FicheroCopiaNoEspecificado() As String
            Get
                Return ResourceManager.GetString("FicheroCopiaNoEspecificado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FicheroEspecificadoNoExiste() As String
            Get
                Return ResourceManager.GetString("FicheroEspecificadoNoExiste", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FicheroNoEncontrado() As String
            Get
                Return ResourceManager.GetString("FicheroNoEncontrado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FicherosAdjuntosModificadosSalvar() As String
            Get
                Return ResourceManager.GetString("FicherosAdjuntosModificadosSalvar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDestinoFicherosEnvio_CancelarProcesoEnvio() As String
            Get
                Return ResourceManager.GetString("frmDestinoFicherosEnvio_CancelarProcesoEnvio", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDestinoFicherosEnvio_DeseaHacerCopiaSeguridad() As String
            Get
                Return ResourceManager.GetString("frmDestinoFicherosEnvio_DeseaHacerCopiaSeguridad", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDestinoFicherosEnvio_DeseaReintentar() As String
            Get
                Return ResourceManager.GetString("frmDestinoFicherosEnvio_DeseaReintentar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDestinoFicherosEnvio_ErrorCopiarFicheroAdjuntos() As String
            Get
                Return ResourceManager.GetString("frmDestinoFicherosEnvio_ErrorCopiarFicheroAdjuntos", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDestinoFicherosEnvio_ErrorCopiarFicheroDatos() As String
            Get
                Return ResourceManager.GetString("frmDestinoFicherosEnvio_ErrorCopiarFicheroDatos", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDestinoFicherosEnvio_VerifiqueDisquetProtegido() As String
            Get
                Return ResourceManager.GetString("frmDestinoFicherosEnvio_VerifiqueDisquetProtegido", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioCorreoElectronico_CancelarProcesoEnvio() As String
            Get
                Return ResourceManager.GetString("frmEnvioCorreoElectronico_CancelarProcesoEnvio", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioCorreoElectronico_FicherosEnviadosCyrania() As String
            Get
                Return ResourceManager.GetString("frmEnvioCorreoElectronico_FicherosEnviadosCyrania", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioCorreoElectronico_Mailto_Asunto() As String
            Get
                Return ResourceManager.GetString("frmEnvioCorreoElectronico_Mailto_Asunto", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioCorreoElectronico_Mailto_Body() As String
            Get
                Return ResourceManager.GetString("frmEnvioCorreoElectronico_Mailto_Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioWeb_CancelarProcesoEnvio() As String
            Get
                Return ResourceManager.GetString("frmEnvioWeb_CancelarProcesoEnvio", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioWeb_DeseaEnviarMail() As String
            Get
                Return ResourceManager.GetString("frmEnvioWeb_DeseaEnviarMail", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioWeb_FicherosEnviadosCyrania() As String
            Get
                Return ResourceManager.GetString("frmEnvioWeb_FicherosEnviadosCyrania", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioWebSelCertificado_AvisoComunicaciones() As String
            Get
                Return ResourceManager.GetString("frmEnvioWebSelCertificado_AvisoComunicaciones", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioWebSelCertificado_AvisoConexion() As String
            Get
                Return ResourceManager.GetString("frmEnvioWebSelCertificado_AvisoConexion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioWebSelCertificado_AvisoPermisos() As String
            Get
                Return ResourceManager.GetString("frmEnvioWebSelCertificado_AvisoPermisos", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioWebSelCertificado_ErrorFicheroDatos() As String
            Get
                Return ResourceManager.GetString("frmEnvioWebSelCertificado_ErrorFicheroDatos", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioWebSelCertificado_NoHaSeleccionadoCert() As String
            Get
                Return ResourceManager.GetString("frmEnvioWebSelCertificado_NoHaSeleccionadoCert", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioWebSelCertificado_SeleccioneCertificado() As String
            Get
                Return ResourceManager.GetString("frmEnvioWebSelCertificado_SeleccioneCertificado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionDirectorioTrabajo_Excepcion() As String
            Get
                Return ResourceManager.GetString("frmSeleccionDirectorioTrabajo_Excepcion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionDirectorioTrabajo_Modificacion() As String
            Get
                Return ResourceManager.GetString("frmSeleccionDirectorioTrabajo_Modificacion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionDirectorioTrabajo_Salir() As String
            Get
                Return ResourceManager.GetString("frmSeleccionDirectorioTrabajo_Salir", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionTipoEnvio_CancelarProcesoEnvio() As String
            Get
                Return ResourceManager.GetString("frmSeleccionTipoEnvio_CancelarProcesoEnvio", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IncumplimientoRelacionesBasicasExportarXBRL() As String
            Get
                Return ResourceManager.GetString("IncumplimientoRelacionesBasicasExportarXBRL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LEIFormatoIncorrecto() As String
            Get
                Return ResourceManager.GetString("LEIFormatoIncorrecto", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MailFormatoIncorrecto() As String
            Get
                Return ResourceManager.GetString("MailFormatoIncorrecto", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ModificacionesEnCuestionarioPasoReglasEnvio() As String
            Get
                Return ResourceManager.GetString("ModificacionesEnCuestionarioPasoReglasEnvio", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ModificacionesEnCuestionarioPasoReglasSalir() As String
            Get
                Return ResourceManager.GetString("ModificacionesEnCuestionarioPasoReglasSalir", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_AsociacionCnae09conCnae25() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_AsociacionCnae09conCnae25", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_Atencion() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_Atencion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_Aviso() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_Aviso", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_CambioTrimestre() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_CambioTrimestre", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_CnaeInexistente() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_CnaeInexistente", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_ContrasenaIncorrecta() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_ContrasenaIncorrecta", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_CopiaSeguridad() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_CopiaSeguridad", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_DestinoAdjuntos() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_DestinoAdjuntos", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_DestinoCopiaSeguridad() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_DestinoCopiaSeguridad", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_DestinoDirectorioTrabajo() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_DestinoDirectorioTrabajo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_ExportacionXBRL() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_ExportacionXBRL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_GeneracionCopiaSeguridad() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_GeneracionCopiaSeguridad", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_GeneracionFicherosEnvio() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_GeneracionFicherosEnvio", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_ImprimirInforme() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_ImprimirInforme", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_LEIFormatoIncorrecto() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_LEIFormatoIncorrecto", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_MailFormatoIncorrecto() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_MailFormatoIncorrecto", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_OrigenCopiaSeguridad() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_OrigenCopiaSeguridad", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_RestauracionCopiaSeguridad() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_RestauracionCopiaSeguridad", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_Salir() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_Salir", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_SalirDepuracion() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_SalirDepuracion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_Sugerencias() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_Sugerencias", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_ValidacionCIF() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_ValidacionCIF", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_ValidacionCodigo() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_ValidacionCodigo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_VerificarCamposPrimeraPagina() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_VerificarCamposPrimeraPagina", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NecesarioGuardarCuestionarioAntesExportarXBRL() As String
            Get
                Return ResourceManager.GetString("NecesarioGuardarCuestionarioAntesExportarXBRL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoEsPosibleUnidadC() As String
            Get
                Return ResourceManager.GetString("NoEsPosibleUnidadC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NombreFicheroNoEspecificado() As String
            Get
                Return ResourceManager.GetString("NombreFicheroNoEspecificado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PreguntaActivarRecalculoAutomaticoPartidas() As String
            Get
                Return ResourceManager.GetString("PreguntaActivarRecalculoAutomaticoPartidas", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PreguntaCambioTrimestre() As String
            Get
                Return ResourceManager.GetString("PreguntaCambioTrimestre", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PreguntaEliminarFicheroAdjunto() As String
            Get
                Return ResourceManager.GetString("PreguntaEliminarFicheroAdjunto", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PreguntaGrabarCambiosCuestionario() As String
            Get
                Return ResourceManager.GetString("PreguntaGrabarCambiosCuestionario", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PreguntaGrabarCambiosCuestionarioAntesCopiaSeguridad() As String
            Get
                Return ResourceManager.GetString("PreguntaGrabarCambiosCuestionarioAntesCopiaSeguridad", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PreguntaSalir() As String
            Get
                Return ResourceManager.GetString("PreguntaSalir", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PreguntaSobreescribirFicheroAdjunto() As String
            Get
                Return ResourceManager.GetString("PreguntaSobreescribirFicheroAdjunto", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TextoSugerenciasModificado() As String
            Get
                Return ResourceManager.GetString("TextoSugerenciasModificado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnidadDirectorioNoExiste() As String
            Get
                Return ResourceManager.GetString("UnidadDirectorioNoExiste", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VerificarCamposPrimeraPagina() As String
            Get
                Return ResourceManager.GetString("VerificarCamposPrimeraPagina", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VisorPDFInexistente() As String
            Get
                Return ResourceManager.GetString("VisorPDFInexistente", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VisorPDFInformeBloqueado() As String
            Get
                Return ResourceManager.GetString("VisorPDFInformeBloqueado", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
