Option Explicit On
Option Strict On
Option Infer Off

Namespace Agregados
Partial Class DSTListados
End Class
End Namespace
