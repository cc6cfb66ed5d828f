Option Strict On
Option Explicit On


Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class Textos
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Cyrania.CDRom.Cuestionarios.ClienteCBT.Textos", GetType(Textos).Assembly)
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
        
        Friend Shared ReadOnly Property frmFechaCierre_lblDescripcion_Text() As String
            Get
                Return ResourceManager.GetString("frmFechaCierre_lblDescripcion_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmFechaCierre_lblFechaCierre_Text() As String
            Get
                Return ResourceManager.GetString("frmFechaCierre_lblFechaCierre_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmFechaCierre_lblFechaCierre2_Text() As String
            Get
                Return ResourceManager.GetString("frmFechaCierre_lblFechaCierre2_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmFechaCierre_Text() As String
            Get
                Return ResourceManager.GetString("frmFechaCierre_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmFechasTrimestre_btnAceptar_Text() As String
            Get
                Return ResourceManager.GetString("frmFechasTrimestre_btnAceptar_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmFechasTrimestre_btnActualizar_Text() As String
            Get
                Return ResourceManager.GetString("frmFechasTrimestre_btnActualizar_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmFechasTrimestre_btnCancelar_Text() As String
            Get
                Return ResourceManager.GetString("frmFechasTrimestre_btnCancelar_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmHojaCalculo_btnAceptar_Text() As String
            Get
                Return ResourceManager.GetString("frmHojaCalculo_btnAceptar_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmHojaCalculo_btnCancelar_Text() As String
            Get
                Return ResourceManager.GetString("frmHojaCalculo_btnCancelar_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmHojaCalculo_dlgFichero_Filter() As String
            Get
                Return ResourceManager.GetString("frmHojaCalculo_dlgFichero_Filter", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmHojaCalculo_dlgFichero_Title() As String
            Get
                Return ResourceManager.GetString("frmHojaCalculo_dlgFichero_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmHojaCalculo_Etiqueta1_Text() As String
            Get
                Return ResourceManager.GetString("frmHojaCalculo_Etiqueta1_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmHojaCalculo_lblInfo_Text() As String
            Get
                Return ResourceManager.GetString("frmHojaCalculo_lblInfo_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmHojaCalculo_Text() As String
            Get
                Return ResourceManager.GetString("frmHojaCalculo_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionDisquete_btnAceptar_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionDisquete_btnAceptar_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionDisquete_btnCancelar_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionDisquete_btnCancelar_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionDisquete_dlgFichero_Filter() As String
            Get
                Return ResourceManager.GetString("frmImportacionDisquete_dlgFichero_Filter", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionDisquete_dlgFichero_Title() As String
            Get
                Return ResourceManager.GetString("frmImportacionDisquete_dlgFichero_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionDisquete_Etiqueta1_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionDisquete_Etiqueta1_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionDisquete_lblInfo1_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionDisquete_lblInfo1_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionDisquete_lblInfo2_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionDisquete_lblInfo2_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionDisquete_lblInformacion_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionDisquete_lblInformacion_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionDisquete_rbActual_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionDisquete_rbActual_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionDisquete_rbnterior_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionDisquete_rbnterior_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionDisquete_rbTodo_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionDisquete_rbTodo_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionDisquete_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionDisquete_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmInicial_Text() As String
            Get
                Return ResourceManager.GetString("frmInicial_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmPrincipal_btnAyuda_Text() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_btnAyuda_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmPrincipal_btnCuestionario_Text() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_btnCuestionario_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmPrincipal_btnEnvioBE_Text() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_btnEnvioBE_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmPrincipal_btnFechas_Text() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_btnFechas_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmPrincipal_btnImportar_Text() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_btnImportar_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmPrincipal_btnImprimir_Text() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_btnImprimir_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmPrincipal_btnNuevaEmpresa_Text() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_btnNuevaEmpresa_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmPrincipal_btnSalir_Text() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_btnSalir_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmPrincipal_btnSugerencias_Text() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_btnSugerencias_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmPrincipal_Text() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmPrinicpal_btnHojaCalculo_Text() As String
            Get
                Return ResourceManager.GetString("frmPrinicpal_btnHojaCalculo_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacionTrim_btnAceptar_Text() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacionTrim_btnAceptar_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacionTrim_btnCancelar_Text() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacionTrim_btnCancelar_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacionTrim_chkCuarto_Text() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacionTrim_chkCuarto_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacionTrim_chkPrimero_Text() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacionTrim_chkPrimero_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacionTrim_chkSegundo_Text() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacionTrim_chkSegundo_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacionTrim_chkTercero_Text() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacionTrim_chkTercero_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacionTrim_lblInformacion_Text() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacionTrim_lblInformacion_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacionTrim_Text() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacionTrim_Text", resourceCulture)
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
        
        Friend Shared ReadOnly Property yaObtenido() As String
            Get
                Return ResourceManager.GetString("yaObtenido", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
