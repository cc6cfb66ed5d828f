Namespace Global.Cyrania.CDRom.Comunes.Utils.Enumeraciones

    ''' <summary>
    ''' Tipo de cuestionario: anual (CBA) o trimestral (CBT). Los demás nombres son las grafías
    ''' con que lo llaman los clientes y valen lo mismo.
    ''' </summary>
    Public Enum enumTipoCuestionario
        CBA = 0
        CBT = 1
        Anual = CBA
        eAnual = CBA
        CuestBasica = CBA
        eComercioBasico = CBA
        Credito = CBA
        en = CBA
        Trimestral = CBT
        CuestNoTrabajo = CBT
        eComercioBasicoTrimestral = CBT
        Adefas = CBT
        CBI = CBT
        Cuestionario = CBT
    End Enum

    ''' <summary>
    ''' Subtipo del cuestionario, guardado como "N", "R" o "T" (véase Constantes.SubtipoEnum2String).
    ''' </summary>
    Public Enum enumSubTipoCuestionario
        Normal = 0
        Reducido = 1
        Transportistas = 2
        CBA_Normal = Normal
        eNormal = Normal
        Grande = Normal
        Resumido = Reducido
        CBA_Reducido = Reducido
        eReducido = Reducido
        Mediana = Reducido
        CBT = Transportistas
        Ninguno = Transportistas
        NoProcede = Transportistas
    End Enum

End Namespace
