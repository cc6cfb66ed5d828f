Namespace Agregados
Partial Public Class DSTConceptosOptimo
End Class
End Namespace
