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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Cyrania.CDRom.Comunes.Productos.Missatges", GetType(Missatges).Assembly)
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
        '''  Busca una cadena traducida similar a No se encuentra el fichero {0}.
        '''</summary>
        Friend Shared ReadOnly Property FicheroNoEncontrado() As String
            Get
                Return ResourceManager.GetString("FicheroNoEncontrado", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a El producto especificado en el fichero no coincide con el esperado..
        '''</summary>
        Friend Shared ReadOnly Property ProductoNoEsperado() As String
            Get
                Return ResourceManager.GetString("ProductoNoEsperado", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a El tipo de producto {0} no se puede tratar..
        '''</summary>
        Friend Shared ReadOnly Property TipoDeProductoNoTratable() As String
            Get
                Return ResourceManager.GetString("TipoDeProductoNoTratable", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
