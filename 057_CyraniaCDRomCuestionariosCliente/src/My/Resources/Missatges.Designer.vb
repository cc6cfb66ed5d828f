Option Strict On
Option Explicit On


Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class Missatges
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Devuelve la instancia de ResourceManager almacenada en caché utilizada por esta clase.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Cyrania.CDRom.Cuestionarios.ClienteCBT.Missatges", GetType(Missatges).Assembly)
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
        
        Friend Shared ReadOnly Property AplicacionEnEjecucion() As String
            Get
                Return ResourceManager.GetString("AplicacionEnEjecucion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DirectorioNoEspecificado() As String
            Get
                Return ResourceManager.GetString("DirectorioNoEspecificado", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ErrorAlGeneralHojaDatos() As String
            Get
                Return ResourceManager.GetString("ErrorAlGeneralHojaDatos", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ErrorNoControlado() As String
            Get
                Return ResourceManager.GetString("ErrorNoControlado", resourceCulture)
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
        
        Friend Shared ReadOnly Property FicheroNoEspecificado() As String
            Get
                Return ResourceManager.GetString("FicheroNoEspecificado", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmCambios_CIFCambiadoCorrectamente() As String
            Get
                Return ResourceManager.GetString("frmCambios_CIFCambiadoCorrectamente", resourceCulture)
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
        
        Friend Shared ReadOnly Property frmFechaCierre_FechaCierreComprendida() As String
            Get
                Return ResourceManager.GetString("frmFechaCierre_FechaCierreComprendida", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmFechaCierre_FechaCierreNoValida() As String
            Get
                Return ResourceManager.GetString("frmFechaCierre_FechaCierreNoValida", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmFechasTrimestre_FechaEjercicioSiguiente() As String
            Get
                Return ResourceManager.GetString("frmFechasTrimestre_FechaEjercicioSiguiente", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmFechasTrimestre_FechaFueraEjercicio() As String
            Get
                Return ResourceManager.GetString("frmFechasTrimestre_FechaFueraEjercicio", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmFechasTrimestre_RangoTrimestreNoValido() As String
            Get
                Return ResourceManager.GetString("frmFechasTrimestre_RangoTrimestreNoValido", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmFechasTrimestres_EjercicioEconomico() As String
            Get
                Return ResourceManager.GetString("frmFechasTrimestres_EjercicioEconomico", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmFechasTrimestres_FechaConsignadaDebeSerMayor() As String
            Get
                Return ResourceManager.GetString("frmFechasTrimestres_FechaConsignadaDebeSerMayor", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmFechasTrimestres_FechaConsignadaDebeSerMenor() As String
            Get
                Return ResourceManager.GetString("frmFechasTrimestres_FechaConsignadaDebeSerMenor", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmFechasTrimestresNumeroDiasTrimestreAnterior() As String
            Get
                Return ResourceManager.GetString("frmFechasTrimestresNumeroDiasTrimestreAnterior", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmFechasTrimestresNumeroDiasTrimestrePosterior() As String
            Get
                Return ResourceManager.GetString("frmFechasTrimestresNumeroDiasTrimestrePosterior", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmHojaDatos_DatosGeneradosCorrectamente() As String
            Get
                Return ResourceManager.GetString("frmHojaDatos_DatosGeneradosCorrectamente", resourceCulture)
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
        
        Friend Shared ReadOnly Property frmInicial_RecuerdeMilesEuros() As String
            Get
                Return ResourceManager.GetString("frmInicial_RecuerdeMilesEuros", resourceCulture)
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
        
        Friend Shared ReadOnly Property frmPrincipal_DeseaHojaDeCalculo() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_DeseaHojaDeCalculo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmPrincipal_NoDatosGuardados() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_NoDatosGuardados", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacionTrim_DebeSeleccionarTrimestre() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacionTrim_DebeSeleccionarTrimestre", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacionTrim_EstaSeguroImportarDatos() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacionTrim_EstaSeguroImportarDatos", resourceCulture)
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
        
        Friend Shared ReadOnly Property MsgBox_Caption_ComprobacionFechas() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_ComprobacionFechas", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MsgBox_Caption_CopiaSeguridad() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_CopiaSeguridad", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MsgBox_Caption_DestinoFicherosEnvio() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_DestinoFicherosEnvio", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MsgBox_Caption_HojaDeCalculo() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_HojaDeCalculo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MsgBox_Caption_ImportacionDisquete() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_ImportacionDisquete", resourceCulture)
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
        
        Friend Shared ReadOnly Property MsgBox_Caption_TipoImportacionTrim() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_TipoImportacionTrim", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MsgBox_Caption_UnidadCuenta() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_UnidadCuenta", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MsgBox_Caption_ValidacionFecha() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_ValidacionFecha", resourceCulture)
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
    End Class
End Namespace
