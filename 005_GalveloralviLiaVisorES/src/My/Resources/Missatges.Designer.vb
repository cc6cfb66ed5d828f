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

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Galvelor.alviLia.Visor.ES.Missatges", GetType(Missatges).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a No ha especificado ninguna página a imprimir..
        '''</summary>
        Friend Shared ReadOnly Property NoHaEspecificatPaginesImprimir() As String
            Get
                Return ResourceManager.GetString("NoHaEspecificatPaginesImprimir", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a Los intervalos de páginas a imprimir no son válidos..
        '''</summary>
        Friend Shared ReadOnly Property IntervalsImprimirNoValids() As String
            Get
                Return ResourceManager.GetString("IntervalsImprimirNoValids", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a No hay ninguna página a imprimir..
        '''</summary>
        Friend Shared ReadOnly Property NoHiHaPaginesImprimir() As String
            Get
                Return ResourceManager.GetString("NoHiHaPaginesImprimir", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a Error al imprimir el cuestionario: {0}.
        '''</summary>
        Friend Shared ReadOnly Property ErrorImpressio() As String
            Get
                Return ResourceManager.GetString("ErrorImpressio", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
