Namespace Agregados
Partial Class DSTFiltroCubo
    Partial Class FILTRO_SECTORESDataTable

    End Class

    Partial Class FILTRO_CUBO_GLOBALDataTable

    End Class

    Partial Class FILTRO_TAMANOSDataTable

    End Class

    Partial Class FILTRO_NATURALEZASDataTable

    End Class

    Partial Class FILTRO_EJERCICIOSDataTable

    End Class

    Partial Class FILTRO_CONCEPTOSDataTable

    End Class
End Class
End Namespace
