Imports System.Windows.Forms
Imports System.Drawing

Namespace Global.Galvelor.Viewer.IInterfaces

    ''' <summary>
    ''' Lo que el visor ofrece a los plug-ins (lo implementa Galvelor.Viewer.IHost.Host).
    ''' </summary>
    Public Interface IHost
        Sub AddMenu(ByVal MenuItems() As ToolStripMenuItem, ByVal Install As Boolean)
        Sub AddBTN(ByVal BtnItems() As ToolStripItem, ByVal Install As Boolean)
        Function GetImage() As Image
        Sub SetImage(ByVal img As Image)
        Sub SetMenuPlugIns(ByRef MenuItem As ToolStripMenuItem)
        Sub SetBtnPlugIns(ByRef BtnTool As ToolStrip)
        Event PropagarTratamiento()
        Sub PropagarTratamientoPlugin()
    End Interface

    ''' <summary>
    ''' Un plug-in del visor: recibe el Host, instala sus menús y botones en Initialize, toma la
    ''' imagen con Host.GetImage y, al acabar, deja la nueva con Host.SetImage y lanza TrabajoCompletado.
    ''' </summary>
    Public Interface IPlugin
        Property Host() As IHost
        ReadOnly Property Name() As String
        Sub Initialize()
        Event TrabajoCompletado(ByVal imagenModificada As Boolean)
    End Interface

End Namespace
