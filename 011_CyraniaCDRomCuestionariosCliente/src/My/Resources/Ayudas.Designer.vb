Option Strict On
Option Explicit On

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
        End Sub
        
        '''<summary>
        '''  Devuelve la instancia de ResourceManager almacenada en caché utilizada por esta clase.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Cyrania.CDRom.Cuestionarios.ClienteCBA.Ayudas", GetType(Ayudas).Assembly)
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
        
        Friend Shared ReadOnly Property frmPrincipal_btnAyuda_Tooltip() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_btnAyuda_Tooltip", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmPrincipal_btnCuestionario_Tooltip() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_btnCuestionario_Tooltip", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmPrincipal_btnEnvioBE_Tooltip() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_btnEnvioBE_Tooltip", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmPrincipal_btnImportar_Tooltip() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_btnImportar_Tooltip", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmPrincipal_btnImprimir_Tooltip() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_btnImprimir_Tooltip", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmPrincipal_btnNuevaEmpresa_Tooltip() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_btnNuevaEmpresa_Tooltip", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmPrincipal_btnSalir_Tooltip() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_btnSalir_Tooltip", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmPrincipal_btnSugerencias_Tooltip() As String
            Get
                Return ResourceManager.GetString("frmPrincipal_btnSugerencias_Tooltip", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmTamano_btnAceptar_Tooltip() As String
            Get
                Return ResourceManager.GetString("frmTamano_btnAceptar_Tooltip", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
