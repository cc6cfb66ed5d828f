Imports System.ComponentModel

Namespace RejillaDetalle
''' <summary>
'''  Panel para los elementos de detalle de la rejilla.
''' </summary>
<Designer(GetType(PanelDetalleDesigner)), _
ToolboxItem(False), DesignTimeVisible(True)> _
Public Class PanelDetalle : Inherits Panel

#Region "Constructor"

    Public Sub New()
        MyBase.New()
        Me.Dock = DockStyle.Fill
        Me.Name = "pnDetalle"
        Me.TabIndex = 0
    End Sub

#End Region

#Region "#Refresca el panel completamente cuando este es más pequeño de lo estipulado"
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        Me.Invalidate(Me.ClientRectangle)
    End Sub
#End Region

#Region "Prevención a la asignación de propiedades"
    ''' <summary>
    ''' These members only forward to the base class. They are hidden from the property grid and
    ''' never serialized, so the designer cannot store values for them.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property Visible() As Boolean
        Get
            Return MyBase.Visible
        End Get
        Set(ByVal value As Boolean)
            MyBase.Visible = value
        End Set
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overrides Property Dock() As System.Windows.Forms.DockStyle
        Get
            Return MyBase.Dock
        End Get
        Set(ByVal value As System.Windows.Forms.DockStyle)
            MyBase.Dock = value
        End Set
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property Name() As String
        Get
            Return MyBase.Name
        End Get
        Set(ByVal value As String)
            MyBase.Name = value
        End Set
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property BorderStyle() As System.Windows.Forms.BorderStyle
        Get
            Return MyBase.BorderStyle
        End Get
        Set(ByVal value As System.Windows.Forms.BorderStyle)
            MyBase.BorderStyle = value
        End Set
    End Property
#End Region

#Region "Indica en qué estados se está"
    <Browsable(False)> _
    Public ReadOnly Property Estado() As Estados
        Get
            Return mEstado
        End Get
    End Property
    ''' <summary>
    ''' A new panel starts in Consulta until EstablecerEstado is called.
    ''' </summary>
    Private mEstado As Estados = Estados.Consulta
#End Region

#Region "Gestión de titulo formulario al mostrar muestra"
    Private mTituloDetalle As String = ""
    <DefaultValue("")> _
    Friend Property TituloDetalle() As String
        Get
            Return mTituloDetalle
        End Get
        Set(ByVal value As String)
            mTituloDetalle = value
        End Set
    End Property
#End Region

#Region "Métodos Friend"

    ''' <summary>
    ''' The state is stored before being passed down to the child controls.
    ''' </summary>
    Friend Sub EstablecerEstado(ByVal estado As Estados)
        mEstado = estado
        CambiarEstadoControl(estado, Me)
    End Sub

    Friend Function SeleccionarPrimerTab() As Boolean
        ' Only the first entry of Controls is checked; tab controls placed elsewhere are not
        ' reset.
        If Controls.Count > 0 AndAlso TypeOf Controls(0) Is TabControl Then
            CType(Controls(0), TabControl).SelectedIndex = 0
        End If
    End Function

    ''' <summary>
    ''' Focuses the first enabled, editable TextoBase in tab order, searching containers depth
    ''' first. Disabled controls, read-only text boxes and nested grids or panels are skipped.
    ''' Returns False when nothing can take the focus.
    ''' </summary>
    Friend Function SeleccionarPrimerControl(ByVal ctlContenedor As Control) As Boolean

        'La propiedad TabIndex solo está accesible dentro de un contenedor
        'por lo que habrá que ordenar los elementos dentro de cada contenedor
        'para otorgar el foco al primero
        Dim ls As New SortedList(Of String, Control)
        For Each ctl As Control In ctlContenedor.Controls
            If ctl.Enabled Then
                'Si es un control Textbox, no sea de sólo lectura
                If TypeOf ctl Is TextBoxes.TextoBase Then
                    If Not CType(ctl, TextBoxes.TextoBase).ReadOnly Then
                        Dim clave = DameTabIndex(ctl)
                        ' When two controls have the same tab key, the first one found in Controls
                        ' is kept.
                        If Not ls.ContainsKey(clave) Then
                            ls.Add(DameTabIndex(ctl), ctl)
                        End If
                    End If
                ElseIf Not TypeOf ctl Is RejillaGrupo AndAlso Not TypeOf ctl Is PanelDetalle AndAlso Not TypeOf ctl Is Rejilla.Rejilla Then
                    Dim clave = DameTabIndex(ctl)
                    If Not ls.ContainsKey(clave) Then
                        ls.Add(DameTabIndex(ctl), ctl)
                    End If
                End If
            End If
        Next

        If ls.Count = 0 Then
            Return False
        Else
            Using ListaOrdenada = ls.Values.GetEnumerator
                While ListaOrdenada.MoveNext
                    ' A control that is neither a TextoBase nor a container is passed over, so
                    ' only text boxes receive the focus.
                    If TypeOf ListaOrdenada.Current Is TextBoxes.TextoBase Then
                        With ListaOrdenada.Current
                            .Focus()
                            .Select()
                            'Cambiar el TEXT de un TextBox no cambia SelectionStart
                            If TypeOf ListaOrdenada.Current Is TextBoxes.TextoCadena Then
                                ' The caret is placed at the start of the text that was filled in.
                                CType(ListaOrdenada.Current, TextBoxes.TextoCadena).SelectionStart = 0
                            End If
                            Return True
                        End With
                        'Si algun control hijo devuelve que ha seleccionado su primer 
                        'hijo, se sale porque el trabajo ya está hecho
                    ElseIf ListaOrdenada.Current.Controls.Count > 0 AndAlso SeleccionarPrimerControl(ListaOrdenada.Current) Then
                        Return True
                    End If
                End While
            End Using
        End If

        Return False
    End Function

    ''' <summary>
    ''' Devuelve una cadena con los indices de tabulación, de toda la jerarquía de
    ''' padres, del control pasado (útil para ordenar la colección de controles del
    ''' panel de detalle).
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function DameTabIndex(ByVal ctl As Control) As String
        ' Two digits per level, outermost first. A control with TabIndex 3, in a parent with 1,
        ' inside a form with 0, gives "000103". Ordering by this string is right only while every
        ' TabIndex stays between 0 and 99, since "100" sorts before "20".
        If ctl Is Nothing Then
            Return ""
        Else
            Dim res As String = Format(ctl.TabIndex, "00")

            Dim p As Control = ctl.Parent
            While Not p Is Nothing
                res = Format(p.TabIndex, "00") & res
                p = p.Parent
            End While
            Return res
        End If
    End Function

    ''' <summary>
    ''' Each FilaGrupo binds its subtree to the table of its own DataMember. Nested RejillaGrupo
    ''' controls are left out.
    ''' </summary>
    Friend Sub EstablecePropiedadesSource(ByVal DataSource As DataSet, ByVal DataMember As String, ByVal contenedor As Control)
        For Each ctl As Control In contenedor.Controls
            If TypeOf ctl Is TextBoxes.TextoBase Then
                CType(ctl, TextBoxes.TextoBase).EstablecePropiedadesSource(DataSource.Tables(DataMember))
            ElseIf TypeOf ctl Is FilaGrupo Then
                Dim fi = CType(ctl, FilaGrupo)
                EstablecePropiedadesSource(DataSource, fi.DataMember, fi)
            ElseIf Not TypeOf ctl Is RejillaGrupo Then
                EstablecePropiedadesSource(DataSource, DataMember, ctl)
            End If
        Next
    End Sub

    Friend Sub ActivarTabPage(ByVal ctl As Control)
        'Al suceder un error, en el control con foco, buscar el TabPage que lo contenga
        'Activarlo, establecer el foco y seleccionar su contenido
        Dim ctlActivar As Control = ctl
        ' Every TabPage between the control and this panel is selected, so nested tab controls all
        ' show the page holding the control.
        While ctl IsNot Nothing AndAlso ctl IsNot Me
            If TypeOf ctl Is TabPage AndAlso TypeOf CType(ctl, TabPage).Parent Is TabControl Then
                Dim TPg = CType(ctl, TabPage)
                Dim TC = CType(TPg.Parent, TabControl)
                TC.SelectedTab = TPg
            End If
            ctl = ctl.Parent
        End While

        'Al estar en un tab control, hacer foco no se activa el tabPage correspondiente
        If ctlActivar IsNot Nothing Then
            ctlActivar.Focus()
            ctlActivar.Select()
        End If
    End Sub

#End Region
End Class
End Namespace
