Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Class Missatges

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Sub New()
            MyBase.New()
        End Sub

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Cyrania.CDRom.Cuestionarios.ClienteCBA.Missatges", GetType(Missatges).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property AplicacionEnEjecucion() As String
            Get
                Return ResourceManager.GetString("AplicacionEnEjecucion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CIFSinTipoCuestionario() As String
            Get
                Return ResourceManager.GetString("CIFSinTipoCuestionario", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property D2ErrorImportacion() As String
            Get
                Return ResourceManager.GetString("D2ErrorImportacion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DirectorioNoEspecificado() As String
            Get
                Return ResourceManager.GetString("DirectorioNoEspecificado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorNoControlado() As String
            Get
                Return ResourceManager.GetString("ErrorNoControlado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorRecuperandoFicheroAnterior() As String
            Get
                Return ResourceManager.GetString("ErrorRecuperandoFicheroAnterior", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorRecuperandoFicheroIntercambio() As String
            Get
                Return ResourceManager.GetString("ErrorRecuperandoFicheroIntercambio", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FicheroNoEncontrado() As String
            Get
                Return ResourceManager.GetString("FicheroNoEncontrado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmCambios_CIFCambiadoCorrectamente() As String
            Get
                Return ResourceManager.GetString("frmCambios_CIFCambiadoCorrectamente", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmCambios_CIFEmpresaEs() As String
            Get
                Return ResourceManager.GetString("frmCambios_CIFEmpresaEs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmCambios_CifsIguales() As String
            Get
                Return ResourceManager.GetString("frmCambios_CifsIguales", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmCambios_CodigoCambiadoCorrectamente() As String
            Get
                Return ResourceManager.GetString("frmCambios_CodigoCambiadoCorrectamente", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmCambios_DirectorioTrabajoCambiadoCorrectamente() As String
            Get
                Return ResourceManager.GetString("frmCambios_DirectorioTrabajoCambiadoCorrectamente", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmCambios_ImportesCambiadosCorrectamente() As String
            Get
                Return ResourceManager.GetString("frmCambios_ImportesCambiadosCorrectamente", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmCambios_SeguroQuererCambiarCIF() As String
            Get
                Return ResourceManager.GetString("frmCambios_SeguroQuererCambiarCIF", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmCambios_SeguroQuererCambiarCodigo() As String
            Get
                Return ResourceManager.GetString("frmCambios_SeguroQuererCambiarCodigo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmCambios_SeguroQuererCambiarImportes() As String
            Get
                Return ResourceManager.GetString("frmCambios_SeguroQuererCambiarImportes", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmCambios_SeguroQuererCambiarSubtipoCuestionario() As String
            Get
                Return ResourceManager.GetString("frmCambios_SeguroQuererCambiarSubtipoCuestionario", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmCambios_TipoCuestionarioCambiadoCorrectamente() As String
            Get
                Return ResourceManager.GetString("frmCambios_TipoCuestionarioCambiadoCorrectamente", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmCambiosPlanContablePregrabado_SeguroSeguir() As String
            Get
                Return ResourceManager.GetString("frmCambiosPlanContablePregrabado_SeguroSeguir", resourceCulture)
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

        Friend Shared ReadOnly Property frmExportacionXBRL_DebeEspecificarFichero() As String
            Get
                Return ResourceManager.GetString("frmExportacionXBRL_DebeEspecificarFichero", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmExportacionXBRL_ExportacionCorrecta() As String
            Get
                Return ResourceManager.GetString("frmExportacionXBRL_ExportacionCorrecta", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImportacionAnterior_CifNoCoincide() As String
            Get
                Return ResourceManager.GetString("frmImportacionAnterior_CifNoCoincide", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImportacionAnterior_DebeEspecificarFichero() As String
            Get
                Return ResourceManager.GetString("frmImportacionAnterior_DebeEspecificarFichero", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImportacionAnterior_FormatoFicheroNoValido() As String
            Get
                Return ResourceManager.GetString("frmImportacionAnterior_FormatoFicheroNoValido", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImportacionAnterior_ImportacionCorrecta() As String
            Get
                Return ResourceManager.GetString("frmImportacionAnterior_ImportacionCorrecta", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImportacionD2_DebeEspecificarFichero() As String
            Get
                Return ResourceManager.GetString("frmImportacionD2_DebeEspecificarFichero", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImportacionD2_FicheroZipNoCorrecto() As String
            Get
                Return ResourceManager.GetString("frmImportacionD2_FicheroZipNoCorrecto", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImportacionD2_ImportacionCorrecta() As String
            Get
                Return ResourceManager.GetString("frmImportacionD2_ImportacionCorrecta", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImportacionD2_ImportacionCorrectaYaDatos() As String
            Get
                Return ResourceManager.GetString("frmImportacionD2_ImportacionCorrectaYaDatos", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImportacionD2_TaxonomiaNoAdmitida() As String
            Get
                Return ResourceManager.GetString("frmImportacionD2_TaxonomiaNoAdmitida", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImportacionDisquete_DebeEspecificarFichero() As String
            Get
                Return ResourceManager.GetString("frmImportacionDisquete_DebeEspecificarFichero", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImportacionDisquete_FicheroCaracteresNoUtilizacion() As String
            Get
                Return ResourceManager.GetString("frmImportacionDisquete_FicheroCaracteresNoUtilizacion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImportacionDisquete_FicheroErroresNoUtilizacion() As String
            Get
                Return ResourceManager.GetString("frmImportacionDisquete_FicheroErroresNoUtilizacion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImportacionDisquete_ImportacionCorrecta() As String
            Get
                Return ResourceManager.GetString("frmImportacionDisquete_ImportacionCorrecta", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImportacionDisquete_NoEsPregrabado() As String
            Get
                Return ResourceManager.GetString("frmImportacionDisquete_NoEsPregrabado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImportacionXBRL_DebeEspecificarFichero() As String
            Get
                Return ResourceManager.GetString("frmImportacionXBRL_DebeEspecificarFichero", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImportacionXBRL_ImportacionCorrectaCONTAEP() As String
            Get
                Return ResourceManager.GetString("frmImportacionXBRL_ImportacionCorrectaCONTAEP", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImportacionXBRL_ImportacionCorrectaESBE() As String
            Get
                Return ResourceManager.GetString("frmImportacionXBRL_ImportacionCorrectaESBE", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImportacionXBRL_ImportacionCorrectaPGC() As String
            Get
                Return ResourceManager.GetString("frmImportacionXBRL_ImportacionCorrectaPGC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImportacionXBRL_ImportacionCorrectaYaDatosPGC() As String
            Get
                Return ResourceManager.GetString("frmImportacionXBRL_ImportacionCorrectaYaDatosPGC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmImportacionXBRL_ImportarPGC2007desdeD2() As String
            Get
                Return ResourceManager.GetString("frmImportacionXBRL_ImportarPGC2007desdeD2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInicial_ContactarCB_Mensaje3() As String
            Get
                Return ResourceManager.GetString("frmInicial_ContactarCB_Mensaje3", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInicial_EmpresaCyraniaRecibido_Mensaje1() As String
            Get
                Return ResourceManager.GetString("frmInicial_EmpresaCyraniaRecibido_Mensaje1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInicial_EmpresaColaboro_Mensaje2() As String
            Get
                Return ResourceManager.GetString("frmInicial_EmpresaColaboro_Mensaje2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInicial_FacilidadesCumplimentacion_Mensaje4() As String
            Get
                Return ResourceManager.GetString("frmInicial_FacilidadesCumplimentacion_Mensaje4", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInicial_FacilidadesCumplimentacion_Mensaje5() As String
            Get
                Return ResourceManager.GetString("frmInicial_FacilidadesCumplimentacion_Mensaje5", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInicial_ImportacionAnterior_Fin() As String
            Get
                Return ResourceManager.GetString("frmInicial_ImportacionAnterior_Fin", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInicial_ImportacionAnterior_Inicio() As String
            Get
                Return ResourceManager.GetString("frmInicial_ImportacionAnterior_Inicio", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInicial_RecuerdeMilesEuros() As String
            Get
                Return ResourceManager.GetString("frmInicial_RecuerdeMilesEuros", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmInicial_SeSolicitaCNAE25() As String
            Get
                Return ResourceManager.GetString("frmInicial_SeSolicitaCNAE25", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmPrincipal_DeseaCambiosTutelados() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_DeseaCambiosTutelados", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmPrincipal_DeseaGenerarFicheroEnvio() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_DeseaGenerarFicheroEnvio", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmPrincipal_NoDatosGuardados() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_NoDatosGuardados", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmTamano_ConfirmacionDatosCorrectos() As String
            Get
                Return ResourceManager.GetString("frmTamano_ConfirmacionDatosCorrectos", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmTamano_InfoCifraNegocios() As String
            Get
                Return ResourceManager.GetString("frmTamano_InfoCifraNegocios", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmTamano_InfoEmpleados() As String
            Get
                Return ResourceManager.GetString("frmTamano_InfoEmpleados", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmTamano_InfoTotalActivo() As String
            Get
                Return ResourceManager.GetString("frmTamano_InfoTotalActivo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ImportacionCanceladaUsuario() As String
            Get
                Return ResourceManager.GetString("ImportacionCanceladaUsuario", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_Aviso() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_Aviso", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_CambioCIF() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_CambioCIF", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_CambioCodigo() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_CambioCodigo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_CambioDirectorioTrabajo() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_CambioDirectorioTrabajo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_CambioTipoCuestionario() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_CambioTipoCuestionario", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_CambioUnidades() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_CambioUnidades", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_CopiaSeguridad() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_CopiaSeguridad", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_DocumentoCNAE() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_DocumentoCNAE", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_ExportacionXBRL() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_ExportacionXBRL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_FacilidadesCumplimentacion_Mensaje4() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_FacilidadesCumplimentacion_Mensaje4", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_FacilidadesCumplimentacion_Mensaje5() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_FacilidadesCumplimentacion_Mensaje5", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_GeneracionFicherosEnvio() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_GeneracionFicherosEnvio", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_ImportacionAnterior() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_ImportacionAnterior", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_ImportacionD2() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_ImportacionD2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_ImportacionDisquete() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_ImportacionDisquete", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_ImportacionXBRL() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_ImportacionXBRL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_NombreAplicacion() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_NombreAplicacion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_NormasCumplimentacion() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_NormasCumplimentacion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_Salir() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_Salir", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_UnidadCuenta() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_UnidadCuenta", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MsgBox_Caption_Validaciones() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_Validaciones", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoEsPosibleUnidadC() As String
            Get
                Return ResourceManager.GetString("NoEsPosibleUnidadC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PreguntaSalir() As String
            Get
                Return ResourceManager.GetString("PreguntaSalir", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnidadDirectorioNoExiste() As String
            Get
                Return ResourceManager.GetString("UnidadDirectorioNoExiste", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VisorPDFInexistente() As String
            Get
                Return ResourceManager.GetString("VisorPDFInexistente", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XBRLCIFDiferenteAlCuestionario() As String
            Get
                Return ResourceManager.GetString("XBRLCIFDiferenteAlCuestionario", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XBRLCIFIndeterminadoDeseaContinuar() As String
            Get
                Return ResourceManager.GetString("XBRLCIFIndeterminadoDeseaContinuar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XBRLConfirmarImportaAnterior() As String
            Get
                Return ResourceManager.GetString("XBRLConfirmarImportaAnterior", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XBRLContieneNumComas() As String
            Get
                Return ResourceManager.GetString("XBRLContieneNumComas", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XBRLContieneNumComasD2() As String
            Get
                Return ResourceManager.GetString("XBRLContieneNumComasD2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XBRLEjerciciosNoValidos() As String
            Get
                Return ResourceManager.GetString("XBRLEjerciciosNoValidos", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XBRLEjerciciosPGC2007NoValidos() As String
            Get
                Return ResourceManager.GetString("XBRLEjerciciosPGC2007NoValidos", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XBRLErrorImportacion() As String
            Get
                Return ResourceManager.GetString("XBRLErrorImportacion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XBRLImportacionCuestionarioDiferente() As String
            Get
                Return ResourceManager.GetString("XBRLImportacionCuestionarioDiferente", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XBRLImportacionOtraTaxonomiaDesdeD2() As String
            Get
                Return ResourceManager.GetString("XBRLImportacionOtraTaxonomiaDesdeD2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XBRLMonedaNoEuro() As String
            Get
                Return ResourceManager.GetString("XBRLMonedaNoEuro", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XBRLTaxonomiaNoAdmitida() As String
            Get
                Return ResourceManager.GetString("XBRLTaxonomiaNoAdmitida", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XBRLTaxonomiaNoAdmitidaPGC2007() As String
            Get
                Return ResourceManager.GetString("XBRLTaxonomiaNoAdmitidaPGC2007", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
