Imports Galvelor.AlviLia

''' <summary>
''' Tipo de visualización del campo de cada tipo de clave (COD_TIPO_CLAVE) del cuestionario.
''' </summary>
Public Module TiposCampo
    ' Tipo 0: las claves de texto (denominación, CIF, CNAE, correo, LEI); las casillas son los tipos 2 y 3.
    Public Const TIPO_BOOLEAN As EVisuTipus = EVisuTipus.e_VT_TEXTE
    Public Const TIPO_NUMERICO As EVisuTipus = EVisuTipus.e_VT_DECIMAL
    Public Const TIPO_ENTERO As EVisuTipus = EVisuTipus.e_VT_NUM
    Public Const TIPO_NUMERICO2 As EVisuTipus = EVisuTipus.e_VT_NUM
    Public Const TIPO_PERCENTIL As EVisuTipus = EVisuTipus.e_VT_DECIMAL
End Module
