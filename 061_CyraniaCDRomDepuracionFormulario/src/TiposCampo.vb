Imports Galvelor.AlviLia

''' <summary>
''' Tipo de visualización del campo de cada tipo de clave (COD_TIPO_CLAVE) del cuestionario.
''' </summary>
Public Module TiposCampo
    Public Const TIPO_BOOLEAN As EVisuTipus = EVisuTipus.e_VT_CREU
    Public Const TIPO_NUMERICO As EVisuTipus = EVisuTipus.e_VT_DECIMAL
    Public Const TIPO_ENTERO As EVisuTipus = EVisuTipus.e_VT_NUM
    Public Const TIPO_NUMERICO2 As EVisuTipus = EVisuTipus.e_VT_NUM
    Public Const TIPO_PERCENTIL As EVisuTipus = EVisuTipus.e_VT_DECIMAL
End Module
