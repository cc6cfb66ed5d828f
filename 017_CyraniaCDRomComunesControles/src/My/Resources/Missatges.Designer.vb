Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  Clase de recurso fuertemente tipado, para buscar cadenas traducidas, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class Missatges

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New
        End Sub

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Cyrania.CDRom.Comunes.Controles.Missatges", GetType(Missatges).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a Se ha producido un error.
        '''</summary>
        Friend Shared ReadOnly Property MensajeError() As String
            Get
                Return ResourceManager.GetString("MensajeError", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a Error
        '''</summary>
        Friend Shared ReadOnly Property TituloError() As String
            Get
                Return ResourceManager.GetString("TituloError", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a Aceptar
        '''</summary>
        Friend Shared ReadOnly Property frmMensajeCyrania_btnAceptar() As String
            Get
                Return ResourceManager.GetString("frmMensajeCyrania_btnAceptar", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a Sí
        '''</summary>
        Friend Shared ReadOnly Property frmMensajeCYRANIA_btnSi() As String
            Get
                Return ResourceManager.GetString("frmMensajeCYRANIA_btnSi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a No
        '''</summary>
        Friend Shared ReadOnly Property frmMensajeCYRANIA_btnNo() As String
            Get
                Return ResourceManager.GetString("frmMensajeCYRANIA_btnNo", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
