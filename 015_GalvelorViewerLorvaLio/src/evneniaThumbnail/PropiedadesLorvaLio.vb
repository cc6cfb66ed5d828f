' Groups LorvaLio colour settings into one expandable entry in a designer property grid, captioned
' by ToString. Both colours start at SystemColors.Control, which matches the DefaultValue of
' "Control" on ColorIsSelected, so the designer treats that value as unchanged and does not write
' it out.
Namespace evneniaThumbnail
<System.ComponentModel.TypeConverterAttribute(GetType(System.ComponentModel.ExpandableObjectConverter))> Public Class PropiedadesLorvaLio
    Private _colorIsSelected As Color
    Private _colorIsFocused As Color

    Public Overrides Function ToString() As String
        Return ("LorvaLio - Parámetros ")
    End Function

    Public Sub New(ByVal _EvneniaThVisor As LorvaLio)
        MyBase.New()
        _colorIsSelected = SystemColors.Control
        _colorIsFocused = SystemColors.Control
    End Sub

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible), _
    System.ComponentModel.DefaultValue(GetType(Color), "Control")> Public Property ColorIsSelected() As Color
        Get
            Return _colorIsSelected
        End Get
        Set(ByVal Value As Color)
            _colorIsSelected = Value
        End Set
    End Property


End Class
End Namespace
