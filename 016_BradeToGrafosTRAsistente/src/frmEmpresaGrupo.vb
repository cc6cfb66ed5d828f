''' <summary>
''' Declares no members, so all its behavior comes from the inherited Formulario class.
''' </summary>
Friend Class frmEmpresaGrupo
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

End Class
