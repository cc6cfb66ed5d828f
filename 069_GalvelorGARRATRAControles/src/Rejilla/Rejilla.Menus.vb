' Builds and handles the grid control's menus. Fixed configuration and search items get click
' handlers, and factory functions assemble fresh context menus for the column list, a single
' column, groupings and the main area, with every item gated by a flag in Propiedades.Permisos.
' Generated items store their target IColumna in Tag, and the shared click handlers read it back
' to change visibility, grouping level, freezing or sort order, then refresh through
' ActualizaAgrupaciones or AplicarOrden. The search handlers keep check marks mutually exclusive,
' and a change in the control's visibility applies row selections that were stored earlier. Most
' handlers send exceptions to GestorMensajes.Mensaje.MostrarError instead of letting them leave
' the event.
Imports System.Data.Common
Imports System.Data.SqlTypes
Imports System.Drawing.Printing
Imports System.Resources


Namespace Rejilla
Partial Public Class Rejilla
    Inherits UserControl

#Region " Declaraciones de Menús "
#Region " Comandos Asociados "
#Region " Comandos de Configuración "
    ''' <summary>
    ''' Forwards to FuncGuardarConfFichero. Any exception is shown to the user with this control as
    ''' owner, so a failed save does not escape the menu event.
    ''' </summary>
    Private Sub MnGuardarConfFichero_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MnGuardarConfFichero.Click
        Try
            FuncGuardarConfFichero()
        Catch ex As Exception
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as the save handler: the load runs inside the handler, and failures are
    ''' reported rather than thrown.
    ''' </summary>
    Private Sub MnCargarConfFichero_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MnCargarConfFichero.Click
        Try
            FuncCargarConfFichero()
        Catch ex As Exception
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Runs when any of the five configuration items changes visibility, but both results come from
    ''' the permission flags, not from the items' own Visible values. The separator appears only
    ''' when at least one load or restore permission and at least one save permission are granted,
    ''' so it always sits between two non-empty groups. For example, if only
    ''' GuardarConfiguracionAFichero is granted, the separator is hidden and the button is still
    ''' shown.
    ''' </summary>
    Private Sub MenusConfiguracion_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) _
            Handles MnCargarConfFichero.VisibleChanged, MnRestablecerConf.VisibleChanged, _
            MnGuardarConfPorDefecto.VisibleChanged, MnGuardarConfFichero.VisibleChanged, _
            MnCargarConfPorDefecto.VisibleChanged

        MnSeparadorConf.Visible = _
               (Propiedades.Permisos(Permisos.EnumPermisos.CargarConfiguracionPorDefecto) OrElse _
                Propiedades.Permisos(Permisos.EnumPermisos.CargarConfiguracionDesdeFichero) OrElse _
                Propiedades.Permisos(Permisos.EnumPermisos.RestablecerConfiguracion)) _
                    AndAlso _
               (Propiedades.Permisos(Permisos.EnumPermisos.GuardarConfiguracionPorDefecto) OrElse _
                Propiedades.Permisos(Permisos.EnumPermisos.GuardarConfiguracionAFichero))
        ' The dropdown button appears if any one of the five configuration permissions is granted,
        ' so it is hidden only when every entry in it would be unavailable.
        btnConfiguracion.Visible = _
            Propiedades.Permisos(Permisos.EnumPermisos.CargarConfiguracionPorDefecto) OrElse _
            Propiedades.Permisos(Permisos.EnumPermisos.CargarConfiguracionDesdeFichero) OrElse _
            Propiedades.Permisos(Permisos.EnumPermisos.RestablecerConfiguracion) OrElse _
            Propiedades.Permisos(Permisos.EnumPermisos.GuardarConfiguracionPorDefecto) OrElse _
            Propiedades.Permisos(Permisos.EnumPermisos.GuardarConfiguracionAFichero)
    End Sub
#End Region
#Region " Comandos de Búsqueda "
    ''' <summary>
    ''' Together with the next handler, this treats the two search-scope items as a radio pair. The
    ''' handler sets the clicked item checked and clears the other one, and it leaves an already
    ''' checked item as it is.
    ''' </summary>
    Private Sub BuscarEnLaColumnaActivaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnBuscarEnLaColumnaActiva.Click
        If Not MnBuscarEnLaColumnaActiva.Checked Then
            MnBuscarEnLaColumnaActiva.Checked = True
            MnBuscarEnTodaLaRejilla.Checked = False
        End If
    End Sub
    Private Sub BuscarEnTodaLaRejillaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnBuscarEnTodaLaRejilla.Click
        If Not MnBuscarEnTodaLaRejilla.Checked Then
            MnBuscarEnTodaLaRejilla.Checked = True
            MnBuscarEnLaColumnaActiva.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' The two search-direction items follow the same radio-pair rule: clicking one checks it and
    ''' clears the opposite direction.
    ''' </summary>
    Private Sub DeAbajoAArribaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnDeAbajoAArriba.Click
        If Not MnDeAbajoAArriba.Checked Then
            MnDeArribaAAbajo.Checked = False
            MnDeAbajoAArriba.Checked = True
        End If
    End Sub
    Private Sub DeArribaAAbajoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnDeArribaAAbajo.Click
        If Not MnDeArribaAAbajo.Checked Then
            MnDeArribaAAbajo.Checked = True
            MnDeAbajoAArriba.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' The four match-mode items form one exclusive group. Each of the four handlers checks its own
    ''' item and clears the other three, so after any click exactly one mode is marked.
    ''' </summary>
    Private Sub SeaExactamenteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnSeaExactamente.Click
        If Not MnSeaExactamente.Checked Then
            MnSeaExactamente.Checked = True
            MnContenga.Checked = False
            MnEmpieceCon.Checked = False
            MnAcabeCon.Checked = False
        End If
    End Sub
    Private Sub ContengaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnContenga.Click
        If Not MnContenga.Checked Then
            MnSeaExactamente.Checked = False
            MnContenga.Checked = True
            MnEmpieceCon.Checked = False
            MnAcabeCon.Checked = False
        End If
    End Sub
    Private Sub EmpieceConToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnEmpieceCon.Click
        If Not MnEmpieceCon.Checked Then
            MnSeaExactamente.Checked = False
            MnContenga.Checked = False
            MnEmpieceCon.Checked = True
            MnAcabeCon.Checked = False
        End If
    End Sub
    Private Sub AcabeConToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnAcabeCon.Click
        If Not MnAcabeCon.Checked Then
            MnSeaExactamente.Checked = False
            MnContenga.Checked = False
            MnEmpieceCon.Checked = False
            MnAcabeCon.Checked = True
        End If
    End Sub
#End Region
#End Region
#Region " Eventos "
    ''' <summary>
    ''' Re-raises FilaPadreAsignada with this control as sender, whatever object raised the original
    ''' notification, so subscribers always receive the Rejilla.
    ''' </summary>
    Private Sub Rejilla_FilaPadreAsignada(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent FilaPadreAsignada(Me, e)
    End Sub

    ''' <summary>
    ''' Applies a selection that was requested earlier and stored for later. A single index of zero
    ''' or more takes precedence over the array, and -1 or Nothing means nothing is pending. Each
    ''' value is cleared after use so it is not applied again. If both are set, only the single
    ''' index is applied now, and the array stays pending for the next visibility change: with index
    ''' 5 and rows {1,2}, the first change selects row 5 and a later change selects rows 1 and 2.
    ''' </summary>
    Private Sub Rejilla_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If iIndicePendienteASeleccionar >= 0 Then
            SeleccionarFila(iIndicePendienteASeleccionar, bDeseleccionarElResto)
            iIndicePendienteASeleccionar = -1
        ElseIf iFilasPendientesASeleccionar IsNot Nothing AndAlso iFilasPendientesASeleccionar.Length > 0 Then
            SeleccionarFilas(iFilasPendientesASeleccionar, bDeseleccionarElResto)
            iFilasPendientesASeleccionar = Nothing
        End If
    End Sub

#Region " Barra de estado "
    ''' <summary>
    ''' Gives the first panel all the width the other parts leave free, minus a 3-pixel margin. For
    ''' example, a 500-pixel bar with a visible 100-pixel progress bar and two 80-pixel panels gives
    ''' 500-100-80-80-3 = 237; with the progress bar hidden it gives 337.
    ''' </summary>
    Private Sub stBar_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles stBarraEstado.Layout
        If stBarraProgreso.Visible Then
            statusPanel1.Width = stBarraEstado.Width - stBarraProgreso.Width - statusPanel2.Width - statusPanel3.Width - 3
        Else
            statusPanel1.Width = stBarraEstado.Width - statusPanel2.Width - statusPanel3.Width - 3
        End If
    End Sub

    ''' <summary>
    ''' A right-click on any of the three status panels builds a new main context menu. The mouse
    ''' coordinates are relative to the label, so the label's Bounds offset is added to place the
    ''' menu at the click point within the status bar.
    ''' </summary>
    Private Sub statusPanel_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles statusPanel1.MouseDown, statusPanel3.MouseDown, statusPanel2.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Dim mnMenu As ContextMenuStrip = ObtenerMenuContextualPrincipal()
                ' Each right-click creates a new menu instance, so the Closed handler is attached
                ' before showing it. That handler is what disposes the menu once it is dismissed.
                AddHandler mnMenu.Closed, AddressOf MenuContextualTemporal_Closed
                Dim panel As ToolStripStatusLabel = CType(sender, ToolStripStatusLabel)
                mnMenu.Show(stBarraEstado, New Point(panel.Bounds.Left + e.X, panel.Bounds.Top + e.Y))
            End If
        Catch ex As Exception
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Releases a menu built for a single display once it closes. The release is deferred so
    ''' the clicked item's handler runs first.
    ''' </summary>
    Private Sub MenuContextualTemporal_Closed(ByVal sender As Object, ByVal e As ToolStripDropDownClosedEventArgs)
        Dim mnMenu As ContextMenuStrip = CType(sender, ContextMenuStrip)
        ' The handler is detached first so the menu no longer holds a delegate back to this
        ' control when it is disposed.
        RemoveHandler mnMenu.Closed, AddressOf MenuContextualTemporal_Closed
        Me.BeginInvoke(New MethodInvoker(AddressOf mnMenu.Dispose))
    End Sub
#End Region
#Region " Menu Columnas "
    ''' <summary>
    ''' Shows every column except those marked Prohibida or with HabilitarVisibilidad off. This is
    ''' the same filter the column-list menu uses to decide which columns it lists.
    ''' </summary>
    Private Sub VerTodasColumnas(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            For Each columna As IColumna In DameColumnas()
                If (Not columna.Prohibida) AndAlso (columna.HabilitarVisibilidad) Then
                    columna.Visible = True
                End If
            Next
        Catch ex As Exception
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike showing all columns, this applies no filter: every column returned by DameColumnas is
    ''' set invisible, including prohibited ones and those whose visibility toggle is disabled.
    ''' </summary>
    Private Sub EsconderTodasColumnas(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            For Each columna As IColumna In DameColumnas()
                columna.Visible = False
            Next
        Catch ex As Exception
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(ex, Me)
        End Try
    End Sub

    Private Sub MenuColClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim menuElem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            ' The column is found from the item's header text, not from Tag. This works because
            ' the column-list menu keeps only the first column for any header text, so each text
            ' maps to a single item.
            DameColumnaPorCabecera(menuElem.Text).Visible = Not DameColumnaPorCabecera(menuElem.Text).Visible
        Catch ex As Exception
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(ex, Me)
        End Try
    End Sub
#End Region
#Region " Menú Agrupaciones "
    Private Sub MenuVerArbolClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The grouping display mode is stored first, so the refresh that follows lays out the
            ' grouping as a tree.
            mTipoAgrupacion = TipoAgrupacion.PorArbol
            ActualizaAgrupaciones(False)
        Catch ex As Exception
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(ex, Me)
        End Try
    End Sub
    Private Sub MenuVerHorizontalClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Same as the tree option, but the mode is set to selectors before refreshing.
            mTipoAgrupacion = TipoAgrupacion.PorSelectores
            ActualizaAgrupaciones(False)
        Catch ex As Exception
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles grouping for the column in Tag while keeping grouping levels contiguous from 1 to n.
    ''' A new grouping goes at level n+1, using the length of DameAgrupaciones as n. Removing a
    ''' grouping moves every higher level down by one and resets the column to 0. For example, with
    ''' A=1, B=2 and C=3, removing B leaves C=2; adding D then gives D=3.
    ''' </summary>
    Private Sub MenuAgruparPorClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim columna As IColumna = CType(CType(sender, ToolStripMenuItem).Tag, IColumna)
            If columna.NivelAgrupacion = 0 Then
                columna.NivelAgrupacion = DameAgrupaciones.Length + 1
            Else
                'Reajusto todos los niveles de las que son mayores
                For Each colAux As IColumna In DameAgrupaciones()
                    If colAux.NivelAgrupacion > columna.NivelAgrupacion Then
                        colAux.NivelAgrupacion = (colAux.NivelAgrupacion - 1)
                    End If
                Next
                columna.NivelAgrupacion = 0
            End If

            ActualizaAgrupaciones(False)
        Catch ex As Exception
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(ex, Me)
        End Try
    End Sub
#End Region
#Region " Menú Personalizar Columnas "
    ''' <summary>
    ''' Opens the column customisation dialog modally on the current columns and permissions.
    ''' Grouping is rebuilt only when the dialog returns OK, but the grid is repainted either way.
    ''' The Finally block disposes the form even if loading or showing it throws.
    ''' </summary>
    Private Sub MenuPersonalizarColumnasClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frm As frmPersonalizarColumnas = Nothing
        Try
            frm = New frmPersonalizarColumnas()
            frm.CargarDatos(DameColumnas(), Propiedades.Permisos)
            If (frm.ShowDialog = DialogResult.OK) Then
                ActualizaAgrupaciones(False)
            End If
            dtGrid.Refresh()
        Catch ex As Exception
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(ex, Me)
        Finally
            If frm IsNot Nothing Then frm.Dispose()
            frm = Nothing
        End Try
    End Sub
#End Region
#Region " Menú Congelar Descongelar "
    ''' <summary>
    ''' Flips the frozen state of the column stored in Tag. The item's label was chosen from that
    ''' same state when the menu was built.
    ''' </summary>
    Private Sub CongelarDescongelarClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim menuElem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        CType(menuElem.Tag, IColumna).Congelada = Not CType(menuElem.Tag, IColumna).Congelada
    End Sub
#End Region
#Region " Menú Esconder Columna "
    ''' <summary>
    ''' Hides only the column stored in Tag. Other columns and the permission checks made at
    ''' menu-building time are not revisited here.
    ''' </summary>
    Private Sub MenuEsconderColumnaClick(ByVal sender As Object, ByVal e As System.EventArgs)
        CType(CType(sender, ToolStripMenuItem).Tag, IColumna).Visible = False
    End Sub
#End Region
#Region " Menú Ordenación "
    Private Sub MenuOrdenacionSecundariaClick(ByVal sender As Object, ByVal e As System.EventArgs)
        'metemos una nueva ordenación secundaria:
        'Primero cogemos la nueva columna
        Dim columna As IColumna = CType(CType(sender, ToolStripMenuItem).Tag, IColumna)
        'Y comprobamos si hay vista de orden:
        If VistaOrden = "" Then
            ' When there is no current sort expression, the clicked column becomes the only sort
            ' key. The name is wrapped in brackets so names with spaces are accepted.
            AplicarOrden("[" & columna.Nombre & "]")
        Else
            ' Otherwise the column is appended as the next key. For example, a current order of
            ' "[Fecha] DESC" plus column Importe becomes "[Fecha] DESC, [Importe]".
            AplicarOrden(VistaOrden & ", " & "[" & columna.Nombre & "]")
        End If
    End Sub
#End Region
#Region " Menú Principal "
    ''' <summary>
    ''' The item is identified by comparing its text with the configured menu captions. Checked
    ''' reflects the state when the menu was built, so negating it toggles the setting. If both
    ''' captions are equal, only the first case runs.
    ''' </summary>
    Private Sub MenuPrincipalClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim mnMenu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            Select Case mnMenu.Text
                Case Propiedades.MenuVerBarraEstado
                    Propiedades.VisibleBarraEstado = Not mnMenu.Checked
                Case Propiedades.MenuVerTituloRejilla
                    Propiedades.TituloVisible = Not mnMenu.Checked
            End Select
        Catch ex As Exception
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(ex, Me)
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' The filter items act as a single choice that can also be cleared. Clicking the checked item
    ''' unchecks it and applies an empty filter; clicking any other item checks it and applies a
    ''' filter named by its text. Afterwards every other entry in the filter dropdown is unchecked,
    ''' so at most one stays marked.
    ''' </summary>
    Private Sub FiltroItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim mnMenu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            'Desmarco todos los demás y marco la seleccionado:
            If mnMenu.Checked Then
                mnMenu.Checked = False
                AplicarFiltroUsuario("")
            Else
                mnMenu.Checked = True
                AplicarFiltroUsuario(mnMenu.Text)
            End If
            For Each mnuItem As ToolStripMenuItem In btnFiltro.DropDownItems
                If mnuItem IsNot mnMenu Then
                    mnuItem.Checked = False
                End If
            Next
        Catch ex As Exception
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(ex, Me)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Returns Nothing when the grid has no data source, so callers must check for that before
    ''' showing the menu. Otherwise it builds up to three sections in order: show or hide all,
    ''' customise columns, and one toggle per eligible column. Each section depends on the
    ''' permissions and the Menu*Visible properties.
    ''' </summary>
    Private Function ObtenerMenuContextualColumnas() As ContextMenuStrip
        If dtGrid.DataSource Is Nothing Then Return Nothing

        'Devuelvo el menú contextual de las columnas
        Dim mnGenerado As New ContextMenuStrip()
        'Ordeno alfabéticamente las columnas y realizo los menús para realizar proceso de ocultar/visualizar
        Dim solMenus As New SortedList(), auxMenu As ToolStripMenuItem, auxSeparator As ToolStripSeparator
        If Propiedades.Permisos(Permisos.EnumPermisos.VisibilidadColumnas) Then
            If Propiedades.MenuVerTodasVisible Then
                auxMenu = New ToolStripMenuItem(My.Resources.InfoRejillaVerTodas, My.Resources.FuncVerColumnas.ToBitmap, AddressOf VerTodasColumnas)
                mnGenerado.Items.Add(auxMenu)
            End If
            If Propiedades.MenuEsconderTodasVisible Then
                auxMenu = New ToolStripMenuItem(My.Resources.InfoRejillaOcultarTodas, My.Resources.FuncEsconderColumnas.ToBitmap, AddressOf EsconderTodasColumnas)
                mnGenerado.Items.Add(auxMenu)
            End If
            If Propiedades.MenuVerTodasVisible OrElse Propiedades.MenuEsconderTodasVisible Then
                auxSeparator = New ToolStripSeparator()
                mnGenerado.Items.Add(auxSeparator)
            End If
        End If

        If Propiedades.Permisos(Permisos.EnumPermisos.ModificarNombreColumnas) OrElse _
                       Propiedades.Permisos(Permisos.EnumPermisos.OrdenacionColumna) OrElse _
                       Propiedades.Permisos(Permisos.EnumPermisos.VisibilidadColumnas) Then
            If Propiedades.MenuModificarNombreColumnasVisible Then
                auxMenu = New ToolStripMenuItem(My.Resources.InfoRejillaPersonalizarColumnas, My.Resources.FuncColumnas.ToBitmap, AddressOf MenuPersonalizarColumnasClick)
                mnGenerado.Items.Add(auxMenu)
                auxSeparator = New ToolStripSeparator()
                mnGenerado.Items.Add(auxSeparator)
            End If
        End If

        If Propiedades.Permisos(Permisos.EnumPermisos.VisibilidadColumnas) Then
            For Each c As IColumna In DameColumnas()
                If (Not c.Prohibida) AndAlso (c.HabilitarVisibilidad) Then
                    auxMenu = New ToolStripMenuItem(c.Cabecera, Nothing, AddressOf MenuColClick)
                    auxMenu.Checked = c.Visible
                    ' Keying the SortedList by header text orders the column toggles
                    ' alphabetically and drops repeated headers, so the first column with a given
                    ' text wins.
                    If Not solMenus.ContainsKey(auxMenu.Text) Then solMenus.Add(auxMenu.Text, auxMenu)
                End If
            Next
            For Each auxMenu In solMenus.Values()
                mnGenerado.Items.Add(auxMenu)
            Next

            solMenus = Nothing
        End If

        ' The last separator added can end up with nothing after it. For example, if only
        ' ModificarNombreColumnas is granted, the menu would be the customise item followed by a
        ' separator, so a trailing separator is removed. Only the single final item is checked.
        If mnGenerado.Items.Count > 0 AndAlso TypeOf mnGenerado.Items(mnGenerado.Items.Count - 1) Is ToolStripSeparator Then
            mnGenerado.Items.RemoveAt(mnGenerado.Items.Count - 1)
        End If
        Return mnGenerado
    End Function


    ''' <summary>
    ''' Builds the menu for the clicked column header. Every actionable item carries the column in
    ''' Tag, so the shared handlers know which column to act on. No data-source check is made here,
    ''' unlike the column-list and grouping menus.
    ''' </summary>
    Private Overloads Function ObtenerMenuContextualColumna(ByVal columna As IColumna) As ContextMenuStrip
        'Devuelvo el menú contextual de la columna indicada 
        Dim mnGenerado As New ContextMenuStrip()
        Dim auxMenu As ToolStripMenuItem
        If Propiedades.Permisos(Permisos.EnumPermisos.VisibilidadColumnas) Then
            auxMenu = New ToolStripMenuItem(My.Resources.InfoRejillaOcultarColumna & " '" & columna.Cabecera & "'", _
                        My.Resources.FuncEsconderColumnas.ToBitmap, AddressOf MenuEsconderColumnaClick)
            auxMenu.Tag = columna
            mnGenerado.Items.Add(auxMenu)
        End If

        If Propiedades.Permisos(Permisos.EnumPermisos.Agrupaciones) Then
            ' Both labels lead to the same handler, which toggles grouping based on the column's
            ' current level. The text only shows which way the toggle will go.
            If columna.NivelAgrupacion = 0 Then
                auxMenu = New ToolStripMenuItem(My.Resources.InfoRejillaAgruparPor & " '" & columna.Cabecera & "'", _
                             My.Resources.FuncAgrupacion.ToBitmap, AddressOf MenuAgruparPorClick)
                auxMenu.Tag = columna
                mnGenerado.Items.Add(auxMenu)
            Else
                auxMenu = New ToolStripMenuItem(My.Resources.InfoRejillaDesagrupar & " '" & columna.Cabecera & "'", _
                             My.Resources.FuncDesagrupar.ToBitmap, AddressOf MenuAgruparPorClick)
                auxMenu.Tag = columna
                mnGenerado.Items.Add(auxMenu)

            End If
        End If

        If Propiedades.Permisos(Permisos.EnumPermisos.OrdenacionColumna) Then
            auxMenu = New ToolStripMenuItem(My.Resources.InfoRejillaOrdenacionSecundaria & " '" & columna.Cabecera & "'", _
                                        My.Resources.OrdenAsc.ToBitmap, AddressOf MenuOrdenacionSecundariaClick)
            auxMenu.Tag = columna
            ' The tooltip shows the current sort expression that the column will be appended to if
            ' the item is chosen.
            auxMenu.ToolTipText = VistaOrden
            mnGenerado.Items.Add(auxMenu)
        End If

        If Propiedades.Permisos(Permisos.EnumPermisos.CongelarColumnas) Then
            ' The label is chosen from the column's current frozen state; the shared handler
            ' simply flips that state.
            If columna.Congelada Then
                auxMenu = New ToolStripMenuItem("Descongelar columna '" & columna.Cabecera & "'", My.Resources.Descongelar.ToBitmap, _
                                    AddressOf CongelarDescongelarClick)
            Else
                auxMenu = New ToolStripMenuItem("Congelar columna '" & columna.Cabecera & "'", My.Resources.Congelar.ToBitmap, _
                                   AddressOf CongelarDescongelarClick)
            End If
            auxMenu.Tag = columna
            mnGenerado.Items.Add(auxMenu)
        End If

        If Propiedades.Permisos(Permisos.EnumPermisos.ModificarNombreColumnas) OrElse _
                        Propiedades.Permisos(Permisos.EnumPermisos.OrdenacionColumna) OrElse _
                        Propiedades.Permisos(Permisos.EnumPermisos.VisibilidadColumnas) Then
            If Propiedades.MenuModificarNombreColumnasVisible Then
                ' A separator is always placed before the customise item, to set it apart from any
                ' column actions added above it.
                mnGenerado.Items.Add(New ToolStripSeparator)
                auxMenu = New ToolStripMenuItem(My.Resources.InfoRejillaPersonalizarColumnas, My.Resources.FuncColumnas.ToBitmap, AddressOf MenuPersonalizarColumnasClick)
                mnGenerado.Items.Add(auxMenu)
            End If
        End If

        Return mnGenerado
    End Function

    ''' <summary>
    ''' Returns Nothing when there is no data source. The two display-mode items are checked from
    ''' the actual visibility of the tree and the selector bar, not from the stored mode. A
    ''' separator always follows them, even when the grouping permission adds no column items after
    ''' it.
    ''' </summary>
    Private Overloads Function ObtenerMenuContextualAgrupaciones() As ContextMenuStrip
        If dtGrid.DataSource Is Nothing Then Return Nothing
        Dim mnGenerado As New ContextMenuStrip()
        Dim auxMenu As ToolStripMenuItem
        auxMenu = New ToolStripMenuItem(My.Resources.InfoRejillaVerArbol, Nothing, AddressOf MenuVerArbolClick)
        auxMenu.Checked = ArbolAgr.Visible
        mnGenerado.Items.Add(auxMenu)
        auxMenu = New ToolStripMenuItem(My.Resources.InfoRejillaVerSelectores, Nothing, AddressOf MenuVerHorizontalClick)
        auxMenu.Checked = BarraAgrupaciones.Visible
        mnGenerado.Items.Add(auxMenu)
        mnGenerado.Items.Add(New ToolStripSeparator())

        If Propiedades.Permisos(Permisos.EnumPermisos.Agrupaciones) Then
            'Ordeno alfabéticamente las columnas 
            Dim solMenus As New SortedList()
            'y realizo los menús para realizar proceso de ocultar/visualizar
            For Each c As IColumna In DameColumnas()
                If (Not c.Prohibida) AndAlso (c.HabilitarVisibilidad) Then
                    auxMenu = New ToolStripMenuItem(c.Cabecera, Nothing, AddressOf MenuAgruparPorClick)
                    auxMenu.Tag = c
                    ' A checked item means the column is grouped at any level. Clicking it runs
                    ' the same toggle as the single-column menu, which removes the grouping and
                    ' renumbers the levels.
                    If c.NivelAgrupacion > 0 Then auxMenu.Checked = True
                    If Not solMenus.ContainsKey(auxMenu.Text) Then solMenus.Add(auxMenu.Text, auxMenu)
                End If
            Next

            'lo pongo en el menu
            For Each auxMenu In solMenus.Values()
                mnGenerado.Items.Add(auxMenu)
            Next
            solMenus = Nothing
        End If

        'y devuelvo el menú contextual de las columnas
        Return mnGenerado
    End Function

    ''' <summary>
    ''' Builds the main menu in three groups: view toggles for the status bar and title, then load
    ''' and restore, then save. The configuration items copy the text, image and click handler of
    ''' the fixed menu items, so they behave exactly like the configuration button's entries.
    ''' </summary>
    Private Function ObtenerMenuContextualPrincipal() As ContextMenuStrip
        'Devuelvo el menú contextual principal de la rejilla
        Dim mnGenerado As New ContextMenuStrip()
        Dim auxMenu As ToolStripMenuItem
        If Propiedades.Permisos(Permisos.EnumPermisos.VisibilidadComponentesExtraRejilla) Then
            auxMenu = New ToolStripMenuItem(Propiedades.MenuVerBarraEstado, Nothing, AddressOf MenuPrincipalClick)
            auxMenu.Checked = Propiedades.VisibleBarraEstado
            mnGenerado.Items.Add(auxMenu)

            auxMenu = New ToolStripMenuItem(Propiedades.MenuVerTituloRejilla, Nothing, AddressOf MenuPrincipalClick)
            auxMenu.Checked = Propiedades.TituloVisible
            mnGenerado.Items.Add(auxMenu)
        End If
        'Añado una partición para añadir las opciones de configuración
        If Propiedades.Permisos(Permisos.EnumPermisos.CargarConfiguracionPorDefecto) OrElse _
           Propiedades.Permisos(Permisos.EnumPermisos.CargarConfiguracionDesdeFichero) OrElse _
           Propiedades.Permisos(Permisos.EnumPermisos.RestablecerConfiguracion) OrElse _
           Propiedades.Permisos(Permisos.EnumPermisos.GuardarConfiguracionPorDefecto) OrElse _
           Propiedades.Permisos(Permisos.EnumPermisos.GuardarConfiguracionAFichero) Then
            ' This separator is added only when view toggles are already in the menu, so it never
            ' opens the menu.
            If (mnGenerado.Items.Count > 0) Then _
               mnGenerado.Items.Add(New System.Windows.Forms.ToolStripSeparator)
        End If
        If Propiedades.Permisos(Permisos.EnumPermisos.CargarConfiguracionPorDefecto) Then
            auxMenu = New ToolStripMenuItem(MnCargarConfPorDefecto.Text, MnCargarConfPorDefecto.Image, _
                AddressOf MnCargarConfPorDefecto_Click)
            mnGenerado.Items.Add(auxMenu)
        End If
        If Propiedades.Permisos(Permisos.EnumPermisos.CargarConfiguracionDesdeFichero) Then
            auxMenu = New ToolStripMenuItem(MnCargarConfFichero.Text, MnCargarConfFichero.Image, _
                AddressOf MnCargarConfFichero_Click)
            mnGenerado.Items.Add(auxMenu)
        End If
        If Propiedades.Permisos(Permisos.EnumPermisos.RestablecerConfiguracion) Then
            auxMenu = New ToolStripMenuItem(MnRestablecerConf.Text, MnRestablecerConf.Image, _
               AddressOf MnRestablecerConf_Click)
            mnGenerado.Items.Add(auxMenu)
        End If
        ' The middle separator appears only when both the load/restore group and the save group
        ' have items. This is the same condition used for the configuration button's separator.
        If (Propiedades.Permisos(Permisos.EnumPermisos.CargarConfiguracionPorDefecto) OrElse _
            Propiedades.Permisos(Permisos.EnumPermisos.CargarConfiguracionDesdeFichero) OrElse _
            Propiedades.Permisos(Permisos.EnumPermisos.RestablecerConfiguracion)) Then
            If (Propiedades.Permisos(Permisos.EnumPermisos.GuardarConfiguracionPorDefecto) OrElse _
                Propiedades.Permisos(Permisos.EnumPermisos.GuardarConfiguracionAFichero)) Then
                Dim Separador As New System.Windows.Forms.ToolStripSeparator
                mnGenerado.Items.Add(Separador)
            End If
        End If

        If Propiedades.Permisos(Permisos.EnumPermisos.GuardarConfiguracionPorDefecto) Then
            auxMenu = New ToolStripMenuItem(MnGuardarConfPorDefecto.Text, MnGuardarConfPorDefecto.Image, AddressOf MnGuardarConfPorDefecto_Click)
            mnGenerado.Items.Add(auxMenu)
        End If
        If Propiedades.Permisos(Permisos.EnumPermisos.GuardarConfiguracionAFichero) Then
            auxMenu = New ToolStripMenuItem(MnGuardarConfFichero.Text, MnGuardarConfFichero.Image, AddressOf MnGuardarConfFichero_Click)
            mnGenerado.Items.Add(auxMenu)
        End If
        Return mnGenerado
    End Function
#End Region
End Class

End Namespace
