' Toggle button built on Boton: every Click flips Checked, and Checked swaps the background and
' text colours between a checked pair and an unchecked pair captured when the control is created.
Imports System.ComponentModel

Namespace Botones

    <ToolboxItem(True), DefaultEvent("Click")> Public Class BotonCheck
        Inherits Boton

        Private _isChecked As Boolean
        Private cColorTextoChecked As Color
        Private cColorFondoChecked As Color
        Private cColorFondoSinChecked As Color
        Private cColorTextoSinChecked As Color

        Public Sub New()
            MyBase.New()
            cColorFondoChecked = Color.FromKnownColor(KnownColor.Control)
            cColorTextoChecked = Color.FromKnownColor(KnownColor.ControlText)
            ' Unchecked colours are copied from the base defaults at construction, and later
            ' direct changes to ColorFondo or ForeColor are overwritten on the next toggle. With
            ' the defaults, both states use the Control background.
            cColorFondoSinChecked = ColorFondo
            cColorTextoSinChecked = ForeColor
            Checked = False
        End Sub

        <DefaultValue(False)> _
        Public Property Checked() As Boolean
            Get
                Return _isChecked
            End Get
            Set(ByVal value As Boolean)
                ' Colours are set through ColorFondo and ForeColor, so the background change shows
                ' on the next paint.
                _isChecked = value
                If value Then
                    ColorFondo = cColorFondoChecked
                    ForeColor = cColorTextoChecked
                Else
                    ColorFondo = cColorFondoSinChecked
                    ForeColor = cColorTextoSinChecked
                End If
            End Set
        End Property

        <DefaultValue(GetType(Color), "Control")> _
        Public Property ColorFondoChecked() As Color
            Get
                Return cColorFondoChecked
            End Get
            Set(ByVal value As Color)
                ' Takes effect only the next time Checked is set.
                cColorFondoChecked = value
            End Set
        End Property

        <DefaultValue(GetType(Color), "ControlText")> _
        Public Property ColorTextoChecked() As Color
            Get
                Return cColorTextoChecked
            End Get
            Set(ByVal value As Color)
                cColorTextoChecked = value
            End Set
        End Property

        Private Sub BotonCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
            ' Runs on the Click raised by the base HacerClick, so PerformClick toggles the state
            ' too.
            Checked = Not Checked
        End Sub

    End Class
End Namespace
