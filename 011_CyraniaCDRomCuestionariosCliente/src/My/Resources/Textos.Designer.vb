Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  Clase de recurso fuertemente tipado, para buscar cadenas traducidas, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class Textos
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Cyrania.CDRom.Cuestionarios.ClienteCBA.Textos", GetType(Textos).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Invalida la propiedad CurrentUICulture del subproceso actual para todas las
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
        
        Friend Shared ReadOnly Property frmDestinoFicherosEnvio_Text() As String
            Get
                Return ResourceManager.GetString("frmDestinoFicherosEnvio_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmExportacionXBRL_dlgFichero_Filter() As String
            Get
                Return ResourceManager.GetString("frmExportacionXBRL_dlgFichero_Filter", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmExportacionXBRL_dlgFichero_Title() As String
            Get
                Return ResourceManager.GetString("frmExportacionXBRL_dlgFichero_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmExportacionXBRL_Etiqueta1_Text() As String
            Get
                Return ResourceManager.GetString("frmExportacionXBRL_Etiqueta1_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmExportacionXBRL_lblInfo1_Text() As String
            Get
                Return ResourceManager.GetString("frmExportacionXBRL_lblInfo1_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmExportacionXBRL_Text() As String
            Get
                Return ResourceManager.GetString("frmExportacionXBRL_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionAnterior_dlgFichero_Filter() As String
            Get
                Return ResourceManager.GetString("frmImportacionAnterior_dlgFichero_Filter", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionAnterior_dlgFichero_Title() As String
            Get
                Return ResourceManager.GetString("frmImportacionAnterior_dlgFichero_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionAnterior_Etiqueta1_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionAnterior_Etiqueta1_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionAnterior_lblInfo1_ExisteDatos_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionAnterior_lblInfo1_ExisteDatos_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionAnterior_lblInfo1_NoExisteDatos_Text1() As String
            Get
                Return ResourceManager.GetString("frmImportacionAnterior_lblInfo1_NoExisteDatos_Text1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionAnterior_lblInfo2_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionAnterior_lblInfo2_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionAnterior_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionAnterior_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionD2_dlgFichero_Filter() As String
            Get
                Return ResourceManager.GetString("frmImportacionD2_dlgFichero_Filter", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionD2_dlgFichero_Title() As String
            Get
                Return ResourceManager.GetString("frmImportacionD2_dlgFichero_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionD2_Etiqueta1_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionD2_Etiqueta1_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionD2_lblInfo1_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionD2_lblInfo1_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionD2_lblInfo2_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionD2_lblInfo2_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionD2_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionD2_Text", resourceCulture)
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
        
        Friend Shared ReadOnly Property frmImportacionInicial_lblInformacion_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionInicial_lblInformacion_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionInicial_rbImportarD2_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionInicial_rbImportarD2_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionXBRL_dlgFichero_Filter() As String
            Get
                Return ResourceManager.GetString("frmImportacionXBRL_dlgFichero_Filter", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionXBRL_dlgFichero_Title() As String
            Get
                Return ResourceManager.GetString("frmImportacionXBRL_dlgFichero_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionXBRL_Etiqueta1_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionXBRL_Etiqueta1_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionXBRL_lblInfo1_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionXBRL_lblInfo1_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionXBRL_lblInfo2_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionXBRL_lblInfo2_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmImportacionXBRL_Text() As String
            Get
                Return ResourceManager.GetString("frmImportacionXBRL_Text", resourceCulture)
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
        
        Friend Shared ReadOnly Property frmTamano_btnConfirmar_Text() As String
            Get
                Return ResourceManager.GetString("frmTamano_btnConfirmar_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTamano_btnNoConfirmar_Text() As String
            Get
                Return ResourceManager.GetString("frmTamano_btnNoConfirmar_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacion_lblInformacion_Text() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacion_lblInformacion_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacion_rbActual_Text() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacion_rbActual_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacion_rbAnterior_Text() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacion_rbAnterior_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacion_rbTodo_Text() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacion_rbTodo_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacion_Text() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacion_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacionD2_lblInformacion_Text() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacionD2_lblInformacion_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacionD2_rbActual_Text() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacionD2_rbActual_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacionD2_rbTodo_Text() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacionD2_rbTodo_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacionD2_Text() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacionD2_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacionPregrabado_lblInformacion_Text() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacionPregrabado_lblInformacion_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacionPregrabado_rbCargar_Text() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacionPregrabado_rbCargar_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacionPregrabado_rbCargarSobreescribiendo_Text() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacionPregrabado_rbCargarSobreescribiendo_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTipoImportacionPregrabado_Text() As String
            Get
                Return ResourceManager.GetString("frmTipoImportacionPregrabado_Text", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
