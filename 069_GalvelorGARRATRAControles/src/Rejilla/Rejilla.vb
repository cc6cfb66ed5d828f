Imports System.ComponentModel

Namespace Rejilla
    Partial Public Class Rejilla
        Inherits UserControl
        Implements Persistencia.IPersistente, IDatosTabla, IControlDatosHijo

#Region "Private Fields"

#Region "Components"
#End Region
#End Region

#Region "Events"

#End Region

    End Class
End Namespace
