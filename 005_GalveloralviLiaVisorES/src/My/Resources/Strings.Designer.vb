Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  Clase de recurso fuertemente tipado, para buscar cadenas traducidas, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Friend Class Strings

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Galvelor.alviLia.Visor.ES.Strings", GetType(Strings).Assembly)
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
        '''  Busca una cadena traducida similar a Página {0}.
        '''</summary>
        Friend Shared ReadOnly Property Pagina() As String
            Get
                Return ResourceManager.GetString("Pagina", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a Páginas a imprimir.
        '''</summary>
        Friend Shared ReadOnly Property frmSeleccioIntervalsImpressio_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccioIntervalsImpressio_Text", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a Marque las páginas a imprimir o escriba los intervalos separados por comas (por ejemplo 1-3,5)..
        '''</summary>
        Friend Shared ReadOnly Property frmSeleccioIntervalsImpressio_lblExplicacio_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccioIntervalsImpressio_lblExplicacio_Text", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a Intervalos:.
        '''</summary>
        Friend Shared ReadOnly Property frmSeleccioIntervalsImpressio_lblIntervals_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccioIntervalsImpressio_lblIntervals_Text", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a Aceptar.
        '''</summary>
        Friend Shared ReadOnly Property frmSeleccioIntervalsImpressio_btnAcceptar_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccioIntervalsImpressio_btnAcceptar_Text", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Busca una cadena traducida similar a Cancelar.
        '''</summary>
        Friend Shared ReadOnly Property frmSeleccioIntervalsImpressio_btnCancelar_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccioIntervalsImpressio_btnCancelar_Text", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
