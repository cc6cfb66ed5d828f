Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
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
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BradeTo.D2.Cliente.Missatges", GetType(Missatges).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property AjudaCamp_ErrorLongitudNoValida() As String
            Get
                Return ResourceManager.GetString("AjudaCamp_ErrorLongitudNoValida", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AjudaCamp_ErrorRangoNoValido() As String
            Get
                Return ResourceManager.GetString("AjudaCamp_ErrorRangoNoValido", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CNAE09NoRelacion05() As String
            Get
                Return ResourceManager.GetString("CNAE09NoRelacion05", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CNAE25Varios() As String
            Get
                Return ResourceManager.GetString("CNAE25Varios", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CNAE25VariosBatch() As String
            Get
                Return ResourceManager.GetString("CNAE25VariosBatch", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CNAEInexistente() As String
            Get
                Return ResourceManager.GetString("CNAEInexistente", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EditClave_ValorNumericoNoValido() As String
            Get
                Return ResourceManager.GetString("EditClave_ValorNumericoNoValido", resourceCulture)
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

        Friend Shared ReadOnly Property MsgBox_Caption_CnaeInexistente() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption_CnaeInexistente", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
