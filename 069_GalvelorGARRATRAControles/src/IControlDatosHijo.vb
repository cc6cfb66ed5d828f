''' <summary>
''' Contract for a child data control, giving its management mode, its clsGestionTabla and a
''' FilaPadreAsignada event.
''' </summary>
Public Interface IControlDatosHijo
    Enum EnumTipoGestion
        SoloConsulta
        Modificacion
        ModificacionOptimizada
        Consulta = SoloConsulta
    End Enum
    Property TipoGestion() As EnumTipoGestion
    Event FilaPadreAsignada As EventHandler
    ReadOnly Property GestionTabla() As clsGestionTabla
End Interface
