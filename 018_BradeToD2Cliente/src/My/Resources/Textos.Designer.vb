Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class Textos
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BradeTo.D2.Cliente.Textos", GetType(Textos).Assembly)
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
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property frmAjudaCamp_btnAcceptar_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_btnAcceptar_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmAjudaCamp_btnModificar_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_btnModificar_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmAjudaCamp_btnSortir_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_btnSortir_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmAjudaCamp_GroupBox1_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_GroupBox1_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmAjudaCamp_GroupBox2_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_GroupBox2_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmAjudaCamp_Label1_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_Label1_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmAjudaCamp_Label2_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_Label2_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmAjudaCamp_Label3_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_Label3_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmAjudaCamp_Label4_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_Label4_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmAjudaCamp_Label5_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_Label5_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmAjudaCamp_lblLongitudNoValida_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_lblLongitudNoValida_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmAjudaCamp_lblRangNoValid_Text() As String
            Get
                Return ResourceManager.GetString("frmAjudaCamp_lblRangNoValid_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmConversionCnae09a25_lblInfo_Text() As String
            Get
                Return ResourceManager.GetString("frmConversionCnae09a25_lblInfo_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmConversionCNAE09a25_Text() As String
            Get
                Return ResourceManager.GetString("frmConversionCNAE09a25_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmSeleccionCnae25_lblInfo_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionCnae25_lblInfo_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmSeleccionCnae25_lblUrl_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionCnae25_lblUrl_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property frmSeleccionCnae25_Text() As String
            Get
                Return ResourceManager.GetString("frmSeleccionCnae25_Text", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
