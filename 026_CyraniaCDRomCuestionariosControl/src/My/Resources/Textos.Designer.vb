Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class Textos

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Cyrania.CDRom.Cuestionarios.Controles.Textos", GetType(Textos).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property btnAceptar_Text() As String
            Get
                Return ResourceManager.GetString("btnAceptar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property btnAnterior_Text() As String
            Get
                Return ResourceManager.GetString("btnAnterior_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property btnCancelar_Text() As String
            Get
                Return ResourceManager.GetString("btnCancelar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property btnFinalizar_Text() As String
            Get
                Return ResourceManager.GetString("btnFinalizar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property btnSiguiente_Text() As String
            Get
                Return ResourceManager.GetString("btnSiguiente_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAcercaDe_Etiqueta1_Text() As String
            Get
                Return ResourceManager.GetString("frmAcercaDe_Etiqueta1_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAcercaDe_Text_Anual() As String
            Get
                Return ResourceManager.GetString("frmAcercaDe_Text_Anual", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAcercaDe_Text_Trimestral() As String
            Get
                Return ResourceManager.GetString("frmAcercaDe_Text_Trimestral", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAcuseRecibo_lblEnvioTerminado_Text() As String
            Get
                Return ResourceManager.GetString("frmAcuseRecibo_lblEnvioTerminado_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAcuseRecibo_linkDescargarAcuse_Text() As String
            Get
                Return ResourceManager.GetString("frmAcuseRecibo_linkDescargarAcuse_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAcuseRecibo_Text() As String
            Get
                Return ResourceManager.GetString("frmAcuseRecibo_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAjudaCamp_btnAcceptar_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_btnAcceptar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAjudaCamp_btnModificar_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_btnModificar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAjudaCamp_btnSortir_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_btnSortir_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAjudaCamp_GroupBox1_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_GroupBox1_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAjudaCamp_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_Label1_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAjudaCamp_Label2_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_Label2_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAjudaCamp_Label3_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_Label3_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAjudaCamp_Label4_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_Label4_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAjudaCamp_Label5_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_Label5_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAjudaCamp_lblRangNoValid() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_lblRangNoValid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAjudaCamp_lblRangNoValid_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_lblRangNoValid_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAnadirFicheroAdjunto_btnAceptar_Text() As String
            Get
                Return ResourceManager.GetString("frmAnadirFicheroAdjunto_btnAceptar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAnadirFicheroAdjunto_btnCancelar_Text() As String
            Get
                Return ResourceManager.GetString("frmAnadirFicheroAdjunto_btnCancelar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAnadirFicheroAdjunto_cbCategorias_Titulo() As String
            Get
                Return ResourceManager.GetString("frmAnadirFicheroAdjunto_cbCategorias_Titulo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAnadirFicheroAdjunto_lblTrimestre_Text() As String
            Get
                Return ResourceManager.GetString("frmAnadirFicheroAdjunto_lblTrimestre_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAnadirFicheroAdjunto_Text() As String
            Get
                Return ResourceManager.GetString("frmAnadirFicheroAdjunto_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAnadirFicheroAdjunto_txtFicheroAdjunto_Titulo() As String
            Get
                Return ResourceManager.GetString("frmAnadirFicheroAdjunto_txtFicheroAdjunto_Titulo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAyudaDepuracion_btnAceptar_Text() As String
            Get
                Return ResourceManager.GetString("frmAyudaDepuracion_btnAceptar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAyudaDepuracion_btnImprimir_Text() As String
            Get
                Return ResourceManager.GetString("frmAyudaDepuracion_btnImprimir_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAyudaDepuracion_Etiqueta1_Text() As String
            Get
                Return ResourceManager.GetString("frmAyudaDepuracion_Etiqueta1_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAyudaDepuracion_Text() As String
            Get
                Return ResourceManager.GetString("frmAyudaDepuracion_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAyudaDepuracion_txtAyudaDepuracion_Cba_Text() As String
            Get
                Return ResourceManager.GetString("frmAyudaDepuracion_txtAyudaDepuracion_Cba_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmAyudaDepuracion_txtAyudaDepuracion_Cbt_Text() As String
            Get
                Return ResourceManager.GetString("frmAyudaDepuracion_txtAyudaDepuracion_Cbt_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmCambioCIF_Caption() As String
            Get
                Return ResourceManager.GetString("frmCambioCIF_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmCambioCIF_lblIntroduzca_Text() As String
            Get
                Return ResourceManager.GetString("frmCambioCIF_lblIntroduzca_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmCambioCodigo_Caption() As String
            Get
                Return ResourceManager.GetString("frmCambioCodigo_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmCambioCodigo_lblIntroduzca_Text() As String
            Get
                Return ResourceManager.GetString("frmCambioCodigo_lblIntroduzca_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmContactoCB_Etiqueta1_Text() As String
            Get
                Return ResourceManager.GetString("frmContactoCB_Etiqueta1_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmContactoCB_EtiquetaCumplimentacion_Text() As String
            Get
                Return ResourceManager.GetString("frmContactoCB_EtiquetaCumplimentacion_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmContactoCB_EtiquetaCumplimentacionDescripcion_Text_Anual() As String
            Get
                Return ResourceManager.GetString("frmContactoCB_EtiquetaCumplimentacionDescripcion_Text_Anual", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmContactoCB_EtiquetaCumplimentacionDescripcion_Text_Trimestral() As String
            Get
                Return ResourceManager.GetString("frmContactoCB_EtiquetaCumplimentacionDescripcion_Text_Trimestral", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmContactoCB_EtiquetaOtrasInformaciones_Text() As String
            Get
                Return ResourceManager.GetString("frmContactoCB_EtiquetaOtrasInformaciones_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmContactoCB_EtiquetaOtrasInformacionesDescripcion_Text() As String
            Get
                Return ResourceManager.GetString("frmContactoCB_EtiquetaOtrasInformacionesDescripcion_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmContactoCB_EtiquetaProblemas_Text() As String
            Get
                Return ResourceManager.GetString("frmContactoCB_EtiquetaProblemas_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmContactoCB_EtiquetaProblemasDescripcion_Text() As String
            Get
                Return ResourceManager.GetString("frmContactoCB_EtiquetaProblemasDescripcion_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_confirmacionDepurarCuestionario_Titulo() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_confirmacionDepurarCuestionario_Titulo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuAcercaDe() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuAcercaDe", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuCalculoAutomaticoPartidas_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuCalculoAutomaticoPartidas_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuCalculoPartidas_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuCalculoPartidas_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuCNAEManuales_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuCNAEManuales_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuConsultasIncidencias() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuConsultasIncidencias", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuCopiasSeguridad_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuCopiasSeguridad_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuCopiasSeguridadGenerar_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuCopiasSeguridadGenerar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuCopiasSeguridadRecuperar_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuCopiasSeguridadRecuperar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuCuartoTrimestre_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuCuartoTrimestre_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuCumplimentacion2007() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuCumplimentacion2007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuDatosTrimestrales_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuDatosTrimestrales_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuDepuracion_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuDepuracion_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuExportarXBRL_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuExportarXBRL_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuFAQs() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuFAQs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuFicherosAdjuntos_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuFicherosAdjuntos_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuGuardar_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuGuardar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuGuardarAutomatico_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuGuardarAutomatico_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuGuardarEnviar_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuGuardarEnviar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuImportarD2_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuImportarD2_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuImportarDisquete_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuImportarDisquete_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuImportarXBRL_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuImportarXBRL_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuImprimirCorrespondenciaPGC_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuImprimirCorrespondenciaPGC_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuImprimirRelacionesIncumplidas_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuImprimirRelacionesIncumplidas_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuIndiceAyuda() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuIndiceAyuda", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuNormasCumplimentacion() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuNormasCumplimentacion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuNotasExplicativasCNAE09_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuNotasExplicativasCNAE09_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuNotasExplicativasCNAE25_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuNotasExplicativasCNAE25_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuPrimerTrimestre_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuPrimerTrimestre_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuRecepcionFicherosCifrados_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuRecepcionFicherosCifrados_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuSalir_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuSalir_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuSegundoTrimestre_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuSegundoTrimestre_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuTablaConversionCNAE_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuTablaConversionCNAE_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuTercerTrimestre_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuTercerTrimestre_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuVerDirectorioTrabajo_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuVerDirectorioTrabajo_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDepuracion_menuXBRL_Text() As String
            Get
                Return ResourceManager.GetString("frmDepuracion_menuXBRL_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDestinoAdjuntos_dlgFolder_Description() As String
            Get
                Return ResourceManager.GetString("frmDestinoAdjuntos_dlgFolder_Description", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDestinoAdjuntos_lblInfo_Text() As String
            Get
                Return ResourceManager.GetString("frmDestinoAdjuntos_lblInfo_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDestinoFicherosEnvio_dlgFolder_Description() As String
            Get
                Return ResourceManager.GetString("frmDestinoFicherosEnvio_dlgFolder_Description", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDestinoFicherosEnvio_lblDirectorioDestino_Text() As String
            Get
                Return ResourceManager.GetString("frmDestinoFicherosEnvio_lblDirectorioDestino_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDestinoFicherosEnvio_lblSeleccioneTrimestre_Text() As String
            Get
                Return ResourceManager.GetString("frmDestinoFicherosEnvio_lblSeleccioneTrimestre_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDestinoFicherosEnvio_rb1_Text() As String
            Get
                Return ResourceManager.GetString("frmDestinoFicherosEnvio_rb1_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDestinoFicherosEnvio_rb2_Text() As String
            Get
                Return ResourceManager.GetString("frmDestinoFicherosEnvio_rb2_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDestinoFicherosEnvio_rb3_Text() As String
            Get
                Return ResourceManager.GetString("frmDestinoFicherosEnvio_rb3_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDestinoFicherosEnvio_rb4_Text() As String
            Get
                Return ResourceManager.GetString("frmDestinoFicherosEnvio_rb4_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDestinoFicherosEnvio_Text() As String
            Get
                Return ResourceManager.GetString("frmDestinoFicherosEnvio_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmDestionAdjuntos_Text() As String
            Get
                Return ResourceManager.GetString("frmDestionAdjuntos_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioCorreoElectronico_btnAbrirExplorador_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioCorreoElectronico_btnAbrirExplorador_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioCorreoElectronico_btnConstruirCorreo_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioCorreoElectronico_btnConstruirCorreo_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioCorreoElectronico_btnCorreoSeguro_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioCorreoElectronico_btnCorreoSeguro_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioCorreoElectronico_lblAbrirExplorador_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioCorreoElectronico_lblAbrirExplorador_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioCorreoElectronico_lblConstruirCorreo_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioCorreoElectronico_lblConstruirCorreo_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioCorreoElectronico_lblCorreo1_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioCorreoElectronico_lblCorreo1_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioCorreoElectronico_lblCorreo2_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioCorreoElectronico_lblCorreo2_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioCorreoElectronico_lblCorreo3_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioCorreoElectronico_lblCorreo3_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioCorreoElectronico_lblDescripcionTipoEnvio_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioCorreoElectronico_lblDescripcionTipoEnvio_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioCorreoElectronico_lblTamanoFicherosGenerados_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioCorreoElectronico_lblTamanoFicherosGenerados_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioCorreoElectronico_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioCorreoElectronico_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioCorreoElectronico_webCorreoSeguro_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioCorreoElectronico_webCorreoSeguro_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioWeb_btnAbrirWeb_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioWeb_btnAbrirWeb_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioWeb_lblConsultaManualITW_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioWeb_lblConsultaManualITW_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioWeb_lblDescripcionTipoEnvio_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioWeb_lblDescripcionTipoEnvio_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioWeb_linkConsultaManualITW_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioWeb_linkConsultaManualITW_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioWeb_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioWeb_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioWebSelCertificado_lblConsultaCerts_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioWebSelCertificado_lblConsultaCerts_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioWebSelCertificado_lblDescripcionTipoCertificado_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioWebSelCertificado_lblDescripcionTipoCertificado_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioWebSelCertificado_lblFalloComunicaciones() As String
            Get
                Return ResourceManager.GetString("frmEnvioWebSelCertificado_lblFalloComunicaciones", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioWebSelCertificado_linkConsultaCerts_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioWebSelCertificado_linkConsultaCerts_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioWebSelCertificado_rbCertificadoPersonaFisica_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioWebSelCertificado_rbCertificadoPersonaFisica_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioWebSelCertificado_rbCertificadoPersonaJurifica_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioWebSelCertificado_rbCertificadoPersonaJurifica_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEnvioWebSelCertificado_Text() As String
            Get
                Return ResourceManager.GetString("frmEnvioWebSelCertificado_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmErrores_lblConsultas_Text() As String
            Get
                Return ResourceManager.GetString("frmErrores_lblConsultas_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmErrores_lblCumplimentacion_Text() As String
            Get
                Return ResourceManager.GetString("frmErrores_lblCumplimentacion_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmerrores_lblError_Text() As String
            Get
                Return ResourceManager.GetString("frmerrores_lblError_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmErrores_lblInformacion() As String
            Get
                Return ResourceManager.GetString("frmErrores_lblInformacion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmErrores_lblInformacion2() As String
            Get
                Return ResourceManager.GetString("frmErrores_lblInformacion2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEsperarITWServicio_lblEsperar_Text() As String
            Get
                Return ResourceManager.GetString("frmEsperarITWServicio_lblEsperar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmEsperarITWServicio_Text() As String
            Get
                Return ResourceManager.GetString("frmEsperarITWServicio_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmFAQs_Etiqueta1_Text() As String
            Get
                Return ResourceManager.GetString("frmFAQs_Etiqueta1_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmFicherosAdjuntos_Caption() As String
            Get
                Return ResourceManager.GetString("frmFicherosAdjuntos_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmGeneracionCopiaSeguridad_btnAceptar_Text() As String
            Get
                Return ResourceManager.GetString("frmGeneracionCopiaSeguridad_btnAceptar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmGeneracionCopiaSeguridad_btnCancelar_Text() As String
            Get
                Return ResourceManager.GetString("frmGeneracionCopiaSeguridad_btnCancelar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmGeneracionCopiaSeguridad_dlgFolder_Description() As String
            Get
                Return ResourceManager.GetString("frmGeneracionCopiaSeguridad_dlgFolder_Description", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmGeneracionCopiaSeguridad_Etiqueta1_Text() As String
            Get
                Return ResourceManager.GetString("frmGeneracionCopiaSeguridad_Etiqueta1_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmGeneracionCopiaSeguridad_Ficheros() As String
            Get
                Return ResourceManager.GetString("frmGeneracionCopiaSeguridad_Ficheros", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmGeneracionCopiaSeguridad_lblInfo_Anual_Text() As String
            Get
                Return ResourceManager.GetString("frmGeneracionCopiaSeguridad_lblInfo_Anual_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmGeneracionCopiaSeguridad_lblInfo_Trimestral_Text() As String
            Get
                Return ResourceManager.GetString("frmGeneracionCopiaSeguridad_lblInfo_Trimestral_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmGeneracionCopiaSeguridad_Text() As String
            Get
                Return ResourceManager.GetString("frmGeneracionCopiaSeguridad_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImprimir_btnAceptar_Text() As String
            Get
                Return ResourceManager.GetString("frmImprimir_btnAceptar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImprimir_btnCancelar_Text() As String
            Get
                Return ResourceManager.GetString("frmImprimir_btnCancelar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImprimir_rb1_Text() As String
            Get
                Return ResourceManager.GetString("frmImprimir_rb1_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImprimir_rb2_Text() As String
            Get
                Return ResourceManager.GetString("frmImprimir_rb2_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImprimir_rb3_Text() As String
            Get
                Return ResourceManager.GetString("frmImprimir_rb3_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImprimir_rb4_Text() As String
            Get
                Return ResourceManager.GetString("frmImprimir_rb4_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImprimir_Text() As String
            Get
                Return ResourceManager.GetString("frmImprimir_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInformacionFicherosEnvio_grbCorreo_Text() As String
            Get
                Return ResourceManager.GetString("frmInformacionFicherosEnvio_grbCorreo_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInformacionFicherosEnvio_grbSoporteFisico_Text() As String
            Get
                Return ResourceManager.GetString("frmInformacionFicherosEnvio_grbSoporteFisico_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInformacionFicherosEnvio_lblCopiarFicherosDisquet_Text() As String
            Get
                Return ResourceManager.GetString("frmInformacionFicherosEnvio_lblCopiarFicherosDisquet_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInformacionFicherosEnvio_lblCorreo1_Text() As String
            Get
                Return ResourceManager.GetString("frmInformacionFicherosEnvio_lblCorreo1_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInformacionFicherosEnvio_lblCorreo2_Text() As String
            Get
                Return ResourceManager.GetString("frmInformacionFicherosEnvio_lblCorreo2_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInformacionFicherosEnvio_lblCorreo3_Text() As String
            Get
                Return ResourceManager.GetString("frmInformacionFicherosEnvio_lblCorreo3_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInformacionFicherosEnvio_lblDisquet_Text() As String
            Get
                Return ResourceManager.GetString("frmInformacionFicherosEnvio_lblDisquet_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInformacionFicherosEnvio_lblDisquet2_Text_Anual() As String
            Get
                Return ResourceManager.GetString("frmInformacionFicherosEnvio_lblDisquet2_Text_Anual", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInformacionFicherosEnvio_lblDisquet2_Text_Trimestral() As String
            Get
                Return ResourceManager.GetString("frmInformacionFicherosEnvio_lblDisquet2_Text_Trimestral", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInformacionFicherosEnvio_lblExplicacion_Text_Anual() As String
            Get
                Return ResourceManager.GetString("frmInformacionFicherosEnvio_lblExplicacion_Text_Anual", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInformacionFicherosEnvio_lblExplicacion_Text_Trimestral() As String
            Get
                Return ResourceManager.GetString("frmInformacionFicherosEnvio_lblExplicacion_Text_Trimestral", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInformacionFicherosEnvio_lblFciherosAdjuntos1_Text() As String
            Get
                Return ResourceManager.GetString("frmInformacionFicherosEnvio_lblFciherosAdjuntos1_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInformacionFicherosEnvio_lblFciherosAdjuntos2_Text() As String
            Get
                Return ResourceManager.GetString("frmInformacionFicherosEnvio_lblFciherosAdjuntos2_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInformacionFicherosEnvio_lblFciherosAdjuntos3_Text() As String
            Get
                Return ResourceManager.GetString("frmInformacionFicherosEnvio_lblFciherosAdjuntos3_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInformacionFicherosEnvio_lblFciherosAdjuntos4_Text() As String
            Get
                Return ResourceManager.GetString("frmInformacionFicherosEnvio_lblFciherosAdjuntos4_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInformacionFicherosEnvio_Text() As String
            Get
                Return ResourceManager.GetString("frmInformacionFicherosEnvio_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInformes_ReglasIncumplidas_Caption() As String
            Get
                Return ResourceManager.GetString("frmInformes_ReglasIncumplidas_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmRecuperacionCopiaSeguridad_btnAceptar_Text() As String
            Get
                Return ResourceManager.GetString("frmRecuperacionCopiaSeguridad_btnAceptar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmRecuperacionCopiaSeguridad_btnCancelar_Text() As String
            Get
                Return ResourceManager.GetString("frmRecuperacionCopiaSeguridad_btnCancelar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmRecuperacionCopiaSeguridad_Etiqueta1_Text() As String
            Get
                Return ResourceManager.GetString("frmRecuperacionCopiaSeguridad_Etiqueta1_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmRecuperacionCopiaSeguridad_Ficheros() As String
            Get
                Return ResourceManager.GetString("frmRecuperacionCopiaSeguridad_Ficheros", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmRecuperacionCopiaSeguridad_lblInfo_Text() As String
            Get
                Return ResourceManager.GetString("frmRecuperacionCopiaSeguridad_lblInfo_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmRecuperacionCopiaSeguridad_Text() As String
            Get
                Return ResourceManager.GetString("frmRecuperacionCopiaSeguridad_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionCnae_btnAceptar_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionCnae_btnAceptar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionCnae_btnCancelar_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionCnae_btnCancelar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionCnae_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionCnae_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionCnae_tpActividadesExcluidas_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionCnae_tpActividadesExcluidas_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionCnae_tpActividadesTratadas_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionCnae_tpActividadesTratadas_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionCnae_txtActividadesExcluidas_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionCnae_txtActividadesExcluidas_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionCnae_txtActividadesExcluidas2025_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionCnae_txtActividadesExcluidas2025_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionCnae_txtActividadesExcluidasOld_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionCnae_txtActividadesExcluidasOld_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionCnae25_lblInfo_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionCnae25_lblInfo_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionCnae25_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionCnae25_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionDirectorioTrabajo_Anual_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionDirectorioTrabajo_Anual_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionDirectorioTrabajo_btnAceptar_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionDirectorioTrabajo_btnAceptar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionDirectorioTrabajo_btnCancelar_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionDirectorioTrabajo_btnCancelar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionDirectorioTrabajo_dlgFolder_Description() As String
            Get
                Return ResourceManager.GetString("frmSeleccionDirectorioTrabajo_dlgFolder_Description", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionDirectorioTrabajo_Etiqueta1_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionDirectorioTrabajo_Etiqueta1_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionDirectorioTrabajo_lblInfo_Caso1_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionDirectorioTrabajo_lblInfo_Caso1_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionDirectorioTrabajo_lblInfo_Caso2_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionDirectorioTrabajo_lblInfo_Caso2_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionDirectorioTrabajo_lblInfo_Caso3_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionDirectorioTrabajo_lblInfo_Caso3_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionDirectorioTrabajo_lblInfo_Caso4_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionDirectorioTrabajo_lblInfo_Caso4_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionDirectorioTrabajo_Trimestral_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionDirectorioTrabajo_Trimestral_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionDirectorioTrabajo_txtDirectorioBaseTrabajo_Caso1_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionDirectorioTrabajo_txtDirectorioBaseTrabajo_Caso1_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionDirectorioTrabajo_txtDirectorioBaseTrabajo_Caso2_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionDirectorioTrabajo_txtDirectorioBaseTrabajo_Caso2_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionDirectorioTrabajo_txtDirectorioBaseTrabajo_Caso3_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionDirectorioTrabajo_txtDirectorioBaseTrabajo_Caso3_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionDirectorioTrabajo_txtDirectorioBaseTrabajo_Caso4_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionDirectorioTrabajo_txtDirectorioBaseTrabajo_Caso4_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionTipoEnvio_lblDescripcionTipoEnvio_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionTipoEnvio_lblDescripcionTipoEnvio_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionTipoEnvio_lblTamanoFicheroZIP_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionTipoEnvio_lblTamanoFicheroZIP_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionTipoEnvio_lblTipoEnvio_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionTipoEnvio_lblTipoEnvio_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionTipoEnvio_rbCanalWeb_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionTipoEnvio_rbCanalWeb_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionTipoEnvio_rbCorreoElectronico_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionTipoEnvio_rbCorreoElectronico_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSeleccionTipoEnvio_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionTipoEnvio_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSugerencias_btnAceptar_Text() As String
            Get
                Return ResourceManager.GetString("frmSugerencias_btnAceptar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSugerencias_btnCancelar_Text() As String
            Get
                Return ResourceManager.GetString("frmSugerencias_btnCancelar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSugerencias_btnImprimir_Text() As String
            Get
                Return ResourceManager.GetString("frmSugerencias_btnImprimir_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSugerencias_Etiqueta1_Text() As String
            Get
                Return ResourceManager.GetString("frmSugerencias_Etiqueta1_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSugerencias_lblInfo_Text() As String
            Get
                Return ResourceManager.GetString("frmSugerencias_lblInfo_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmSugerencias_Text() As String
            Get
                Return ResourceManager.GetString("frmSugerencias_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmTrimestreSinDatos_btnAceptar_Text() As String
            Get
                Return ResourceManager.GetString("frmTrimestreSinDatos_btnAceptar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmTrimestreSinDatos_lblGenerar_Text() As String
            Get
                Return ResourceManager.GetString("frmTrimestreSinDatos_lblGenerar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmTrimestreSinDatos_lblIntencion_Text() As String
            Get
                Return ResourceManager.GetString("frmTrimestreSinDatos_lblIntencion_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmTrimestreSinDatos_Text() As String
            Get
                Return ResourceManager.GetString("frmTrimestreSinDatos_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property usrFicherosAdjuntos_btnActualizar_Text() As String
            Get
                Return ResourceManager.GetString("usrFicherosAdjuntos_btnActualizar_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property usrFicherosAdjuntos_btnAnadirFichero_Text() As String
            Get
                Return ResourceManager.GetString("usrFicherosAdjuntos_btnAnadirFichero_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property usrFicherosAdjuntos_btnEliminarFichero_Text() As String
            Get
                Return ResourceManager.GetString("usrFicherosAdjuntos_btnEliminarFichero_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property usrFicherosAdjuntos_btnSalir_Text() As String
            Get
                Return ResourceManager.GetString("usrFicherosAdjuntos_btnSalir_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property usrFicherosAdjuntos_btnVerFichero_Text() As String
            Get
                Return ResourceManager.GetString("usrFicherosAdjuntos_btnVerFichero_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property usrFicherosAdjuntos_lblTrimestre_Text() As String
            Get
                Return ResourceManager.GetString("usrFicherosAdjuntos_lblTrimestre_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property usrResumenDepuracion_lblInformacion_Text_Anual() As String
            Get
                Return ResourceManager.GetString("usrResumenDepuracion_lblInformacion_Text_Anual", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property usrResumenDepuracion_lblInformacion_Text_Trimestral() As String
            Get
                Return ResourceManager.GetString("usrResumenDepuracion_lblInformacion_Text_Trimestral", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property usrResumenDepuracion_TextoNoDepurado() As String
            Get
                Return ResourceManager.GetString("usrResumenDepuracion_TextoNoDepurado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property usrResumenDepuracion_TextoTrimestre1() As String
            Get
                Return ResourceManager.GetString("usrResumenDepuracion_TextoTrimestre1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property usrResumenDepuracion_TextoTrimestre2() As String
            Get
                Return ResourceManager.GetString("usrResumenDepuracion_TextoTrimestre2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property usrResumenDepuracion_TextoTrimestre3() As String
            Get
                Return ResourceManager.GetString("usrResumenDepuracion_TextoTrimestre3", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property usrResumenDepuracion_TextoTrimestre4() As String
            Get
                Return ResourceManager.GetString("usrResumenDepuracion_TextoTrimestre4", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
