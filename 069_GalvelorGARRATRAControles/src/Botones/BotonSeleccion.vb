' Toggle-style button built on Boton, whose Seleccionado flag selects one of two colour schemes.
' The setter turns three stored colours into the six inherited background properties (normal,
' hover and pressed gradients) plus the text colour. The three colour properties are therefore
' inputs that take effect only when Seleccionado is assigned.
Namespace Botones
    <System.ComponentModel.ToolboxItem(True)> _
    Public NotInheritable Class BotonSeleccion
        Inherits Boton
        ' Variables miembro
        Private cColorDeseleccionado As Color
        Private cColorSeleccionado As Color
        Private cColorOverSeleccionado As Color
        ''' <summary>
        ''' Only written by the Seleccionado setter, which recomputes the colours at the same time.
        ''' </summary>
        Private bSeleccionado As Boolean

        ' Constructor
        Public Sub New()
            ' These colours must be set before Seleccionado below, because its setter reads them
            ' to fill the inherited colour properties.
            cColorSeleccionado = Util.ColorAzul
            cColorDeseleccionado = Util.ColorGrisClaro
            cColorOverSeleccionado = Util.ColorAzulOscuro

            Me.Seleccionado = False
            Me.ColorBorde = Color.FromKnownColor(KnownColor.ControlText)
        End Sub

        ' Propiedades
        <System.ComponentModel.DefaultValue(False)> _
        Public Property Seleccionado() As Boolean
            Get
                Return bSeleccionado
            End Get
            Set(ByVal value As Boolean)
                ' Every assignment recomputes the colours, even when the value is unchanged.
                ' Reassigning the same value is therefore what applies later colour changes.
                bSeleccionado = value
                If value Then
                    Me.ColorFondo = Me.ColorSeleccionado
                    ' Selected: the normal and hover gradients run from the base colour to
                    ' Util.Oscurecer of it with 30. The pressed gradient runs the other way, from
                    ' the darkened colour to ColorOverSeleccionado.
                    Me.ColorFondoFin = Util.Oscurecer(Me.ColorSeleccionado, 30)
                    Me.ColorFondoOver = Me.ColorOverSeleccionado
                    Me.ColorFondoOverFin = Util.Oscurecer(Me.ColorOverSeleccionado, 30)
                    Me.ColorFondoPressed = Util.Oscurecer(Me.ColorOverSeleccionado, 30)
                    Me.ColorFondoPressedFin = Me.ColorOverSeleccionado

                    Me.ForeColor = Color.White
                Else
                    Me.ColorFondo = Me.ColorDeseleccionado
                    Me.ColorFondoFin = Util.Oscurecer(Me.ColorDeseleccionado, 30)
                    ' Unselected: only the normal gradient uses ColorDeseleccionado. Hover and
                    ' pressed reuse ColorOverSeleccionado, with both gradients running opposite to
                    ' the selected state.
                    Me.ColorFondoOver = Util.Oscurecer(Me.ColorOverSeleccionado, 30)
                    Me.ColorFondoOverFin = Me.ColorOverSeleccionado
                    Me.ColorFondoPressed = Me.ColorOverSeleccionado
                    Me.ColorFondoPressedFin = Util.Oscurecer(Me.ColorOverSeleccionado, 30)

                    Me.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
                End If
            End Set
        End Property

        <System.ComponentModel.DefaultValue(GetType(Color), "121,165,187")> _
        Public Property ColorSeleccionado() As Color
            Get
                Return cColorSeleccionado
            End Get
            Set(ByVal value As Color)
                ' Setting a colour neither repaints nor updates the inherited colours. It takes
                ' effect at the next assignment of Seleccionado.
                cColorSeleccionado = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(GetType(Color), "25,102,187")> _
        Public Property ColorOverSeleccionado() As Color
            Get
                Return cColorOverSeleccionado
            End Get
            Set(ByVal value As Color)
                cColorOverSeleccionado = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(GetType(Color), "Control")> _
        Public Property ColorDeseleccionado() As Color
            Get
                Return cColorDeseleccionado
            End Get
            Set(ByVal value As Color)
                cColorDeseleccionado = value
            End Set
        End Property
    End Class
End Namespace
