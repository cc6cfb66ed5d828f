Namespace RejillaDetalle
<System.ComponentModel.Designer(GetType(FilaGrupoDesigner))> _
<System.ComponentModel.DesignTimeVisible(True)> _
<System.ComponentModel.ToolboxItem(True)> _
Partial Class FilaGrupo
    Inherits System.Windows.Forms.Panel

End Class
End Namespace
