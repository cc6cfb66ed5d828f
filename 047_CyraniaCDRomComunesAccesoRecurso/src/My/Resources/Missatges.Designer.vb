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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Cyrania.CDRom.Comunes.AccesoRecursos.Missatges", GetType(Missatges).Assembly)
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
        '''  Busca una cadena traducida similar a No existe el fichero {0}.
        '''</summary>
        Friend Shared ReadOnly Property FicheroNoExiste() As String
            Get
                Return ResourceManager.GetString("FicheroNoExiste", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a El fichero {0} no tiene un formato correcto.
        '''</summary>
        Friend Shared ReadOnly Property FicheroIncorrecto() As String
            Get
                Return ResourceManager.GetString("FicheroIncorrecto", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a No existe el nodo {0} en el fichero {1}.
        '''</summary>
        Friend Shared ReadOnly Property NodoNoExiste() As String
            Get
                Return ResourceManager.GetString("NodoNoExiste", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a No existe el fichero de configuración del cuestionario
        '''</summary>
        Friend Shared ReadOnly Property FicheroIniNoExiste() As String
            Get
                Return ResourceManager.GetString("FicheroIniNoExiste", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a El nodo {0} del fichero {1} está vacío.
        '''</summary>
        Friend Shared ReadOnly Property NodoVacio() As String
            Get
                Return ResourceManager.GetString("NodoVacio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a No se ha indicado el directorio de trabajo en el fichero de configuración {0}.
        '''</summary>
        Friend Shared ReadOnly Property DirectorioTrabajoNoIndicado() As String
            Get
                Return ResourceManager.GetString("DirectorioTrabajoNoIndicado", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
