Namespace Agregados
Partial Class DSTJerarquiaListados
End Class

Namespace DSTJerarquiaListadosTableAdapters
End Namespace
End Namespace
