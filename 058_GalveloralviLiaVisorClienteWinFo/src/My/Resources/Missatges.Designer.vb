Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  Clase de recurso fuertemente tipado, para buscar cadenas traducidas, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Friend Class Missatges

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Devuelve la instancia de ResourceManager almacenada en caché utilizada por esta clase.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Galvelor.alviLia.Visor.ClienteWinForms.Missatges", GetType(Missatges).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Reemplaza la propiedad CurrentUICulture del subproceso actual para todas las
        '''  búsquedas de recursos mediante esta clase de recurso fuertemente tipado.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property AjudaCamp_ErrorRangNoValid() As String
            Get
                Return ResourceManager.GetString("AjudaCamp_ErrorRangNoValid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Calculadora_ErrorCompilant() As String
            Get
                Return ResourceManager.GetString("Calculadora_ErrorCompilant", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Calculadora_ErrorEvaluant() As String
            Get
                Return ResourceManager.GetString("Calculadora_ErrorEvaluant", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Calculadora_EsborrarFila() As String
            Get
                Return ResourceManager.GetString("Calculadora_EsborrarFila", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Calculadora_EsborrarTotesFiles() As String
            Get
                Return ResourceManager.GetString("Calculadora_EsborrarTotesFiles", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Calculadora_Excepcio() As String
            Get
                Return ResourceManager.GetString("Calculadora_Excepcio", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Calculadora_NoPossibleRecalcul() As String
            Get
                Return ResourceManager.GetString("Calculadora_NoPossibleRecalcul", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Calculadora_SeleccionarCodiCopiar() As String
            Get
                Return ResourceManager.GetString("Calculadora_SeleccionarCodiCopiar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Calculadora_SortirEdicioComentari() As String
            Get
                Return ResourceManager.GetString("Calculadora_SortirEdicioComentari", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Calculadora_SortirPerdentCanvis() As String
            Get
                Return ResourceManager.GetString("Calculadora_SortirPerdentCanvis", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Calculadora_Titol() As String
            Get
                Return ResourceManager.GetString("Calculadora_Titol", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlBase_Alerta() As String
            Get
                Return ResourceManager.GetString("ControlBase_Alerta", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlBase_ErrorCampInexistent() As String
            Get
                Return ResourceManager.GetString("ControlBase_ErrorCampInexistent", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlBase_ErrorCreu() As String
            Get
                Return ResourceManager.GetString("ControlBase_ErrorCreu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlBase_ErrorData() As String
            Get
                Return ResourceManager.GetString("ControlBase_ErrorData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlBase_ErrorDecimal() As String
            Get
                Return ResourceManager.GetString("ControlBase_ErrorDecimal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlBase_ErrorDiccionari() As String
            Get
                Return ResourceManager.GetString("ControlBase_ErrorDiccionari", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlBase_ErrorDNI() As String
            Get
                Return ResourceManager.GetString("ControlBase_ErrorDNI", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlBase_ErrorEnter() As String
            Get
                Return ResourceManager.GetString("ControlBase_ErrorEnter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlBase_ErrorIncrementTemps() As String
            Get
                Return ResourceManager.GetString("ControlBase_ErrorIncrementTemps", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlBase_ErrorLongitud() As String
            Get
                Return ResourceManager.GetString("ControlBase_ErrorLongitud", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlBase_ErrorLongitudExactaCaracters() As String
            Get
                Return ResourceManager.GetString("ControlBase_ErrorLongitudExactaCaracters", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlBase_ErrorLongitudExactaDigits() As String
            Get
                Return ResourceManager.GetString("ControlBase_ErrorLongitudExactaDigits", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlBase_ErrorNif() As String
            Get
                Return ResourceManager.GetString("ControlBase_ErrorNif", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlBase_ErrorNoModificable() As String
            Get
                Return ResourceManager.GetString("ControlBase_ErrorNoModificable", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlBase_Informacio() As String
            Get
                Return ResourceManager.GetString("ControlBase_Informacio", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlBase_PaginaAnterior() As String
            Get
                Return ResourceManager.GetString("ControlBase_PaginaAnterior", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlBase_PaginaSeguent() As String
            Get
                Return ResourceManager.GetString("ControlBase_PaginaSeguent", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlBase_PrimerCampFormulari() As String
            Get
                Return ResourceManager.GetString("ControlBase_PrimerCampFormulari", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlBase_PrimerCampFulla() As String
            Get
                Return ResourceManager.GetString("ControlBase_PrimerCampFulla", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlBase_UltimCampFormulari() As String
            Get
                Return ResourceManager.GetString("ControlBase_UltimCampFormulari", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlBase_UltimCampFulla() As String
            Get
                Return ResourceManager.GetString("ControlBase_UltimCampFulla", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Visor_ErrorTipusBotoToolbar() As String
            Get
                Return ResourceManager.GetString("Visor_ErrorTipusBotoToolbar", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
