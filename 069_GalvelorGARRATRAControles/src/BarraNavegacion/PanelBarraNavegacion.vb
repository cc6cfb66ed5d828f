' Panel that serves as the main and secondary area of each navigation bar item, designed by
' PanelBarraNavegacionDesigner. It repaints its whole client area after every resize. It shadows
' Visible, Dock and Name so they are hidden from the property grid and from designer
' serialization, while reads and writes still go to the base Panel.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports System.Drawing.Design

Namespace BarraNavegacion
    <Designer(GetType(PanelBarraNavegacionDesigner)), DesignTimeVisible(True), ToolboxItem(False)> _
    Public Class PanelBarraNavegacion
        Inherits Panel

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            ' Invalidating the whole client rectangle after base layout makes the next paint
            ' redraw everything at the new size.
            Me.Invalidate(Me.ClientRectangle)
        End Sub

#Region "OverLoads Overrides"

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Overloads Property Visible() As Boolean
            Get
                Return MyBase.Visible
            End Get
            Set(ByVal Value As Boolean)
                MyBase.Visible = Value
            End Set
        End Property
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Overloads Overrides Property Dock() As DockStyle
            Get
                Return MyBase.Dock
            End Get
            Set(ByVal Value As DockStyle)
                MyBase.Dock = Value
            End Set
        End Property

        ''' <summary>
        ''' Name is kept out of designer serialization; item code assigns it directly.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Overloads Property Name() As String
            Get
                Return MyBase.Name
            End Get
            Set(ByVal Value As String)
                MyBase.Name = Value
            End Set
        End Property

#End Region

    End Class
End Namespace
