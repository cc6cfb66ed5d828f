Namespace Bd
Partial Public Class DSTClaveValor

End Class
End Namespace
