' Three public string constants, usable as keys wherever these literal names are looked up.
#Region "Imports"


#End Region

Module ElementosIdiomaC

    Public Const TextControles As String = "TextControles"
    Public Const TextToolTips As String = "ToolTipControles"
    Public Const TextFormulario As String = "Text"

End Module
