' A field built on TextoCadenaConBoton with a Buscar-type button. Its ReadOnly only shows or hides
' that button, and the constructor leaves the base text box read-only.
Namespace TextBoxes
Partial Public Class TextoFichero
    Inherits TextoCadenaConBoton

    Public Sub New()
        MyBase.New()
        Me.TipoBoton = Botones.Boton.TipologiaBoton.Buscar

        MyBase.ReadOnly = True
        Me.ReadOnly = False

    End Sub

    Private bReadonly As Boolean
    <System.ComponentModel.DefaultValue(False)> _
    Overrides Property [ReadOnly]() As Boolean
        Get
            Return bReadonly
        End Get
        Set(ByVal Value As Boolean)
            bReadonly = Value
            Me.btnMiniBoton.Visible = (Value = False)
        End Set
    End Property

End Class
End Namespace
