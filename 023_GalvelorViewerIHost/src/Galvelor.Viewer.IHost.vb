' Gives plugins one shared object through which they put menu items and toolbar buttons into the
' host's UI, exchange an image and signal the host. The host must first pass its menu and toolbar
' through SetMenuPlugIns and SetBtnPlugIns. Until then AddMenu and AddBTN do nothing. GetImage and
' SetImage read and replace one shared image reference.
Imports Galvelor.Viewer.IInterfaces
Imports System.Windows.Forms
Imports System.Drawing

Public Class Host
    Implements IInterfaces.IHost
    Private _imatge As System.Drawing.Image
    Public _menuPlugIn As ToolStripMenuItem
    Private _btnPlugin() As ToolStripItem
    Private _ToolBtn As ToolStrip
    ''' <summary>
    ''' Afegeix un menú
    ''' </summary>
    ''' <param name="MenuItems">Menú o submenú a afegir</param>
    ''' <param name="Install">Indicat si s'instal.la o es desinstal.la</param>
    Public Sub AddMenu(ByVal MenuItems() As System.Windows.Forms.ToolStripMenuItem, ByVal Install As Boolean) Implements IInterfaces.IHost.AddMenu
        ' A call made before SetMenuPlugIns has no menu to work on, so it is silently ignored.
        If Not _menuPlugIn Is Nothing Then
            If Install Then
                Me._menuPlugIn.DropDownItems.AddRange(MenuItems)
            Else
                ' Uninstalling removes each given item from the plugin menu one at a time.
                For Each menu As ToolStripMenuItem In MenuItems
                    Me._menuPlugIn.DropDownItems.Remove(menu)
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Afegeix botons a la barra d'eines
    ''' </summary>
    ''' <param name="BtnItems">Botons a afegir</param>
    ''' <param name="Install">Indicat si s'instal.la</param>
    Public Sub AddBTN(ByVal BtnItems() As ToolStripItem, ByVal Install As Boolean) Implements IInterfaces.IHost.AddBTN
        If Not _ToolBtn Is Nothing Then
            If Install Then
                ' Only the latest installed array is kept, so a second call replaces the
                ' reference. Install set to False does nothing here.
                Me._btnPlugin = BtnItems
                Me._ToolBtn.Items.AddRange(BtnItems)
            End If
        End If
    End Sub

    Public Function GetImage() As System.Drawing.Image Implements IInterfaces.IHost.GetImage
        Return _imatge
    End Function

    Public Sub SetImage(ByVal img As System.Drawing.Image) Implements IInterfaces.IHost.SetImage
        _imatge = img
    End Sub


    Public Sub SetMenuPlugIns(ByRef MenuItem As System.Windows.Forms.ToolStripMenuItem) Implements IInterfaces.IHost.SetMenuPlugIns
        _menuPlugIn = MenuItem
    End Sub

    Public Sub SetBtnPlugIns(ByRef BtnTool As System.Windows.Forms.ToolStrip) Implements IInterfaces.IHost.SetBtnPlugIns
        _ToolBtn = BtnTool
    End Sub

    Public Event PropagarTratamiento() Implements IInterfaces.IHost.PropagarTratamiento
    Public Sub PropagarTratamientoPlugin() Implements IInterfaces.IHost.PropagarTratamientoPlugin
        ' Plugins call this to raise the event, which carries no arguments, for its handlers.
        RaiseEvent PropagarTratamiento()
    End Sub
End Class
