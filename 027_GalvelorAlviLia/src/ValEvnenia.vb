''' <summary>
''' This is a value type, copied on every assignment and return. A default ValEvnenia differs from one
''' after Init: tip is e_VC_STRING, because that member is 0, and valstr is Nothing instead of
''' empty.
''' </summary>
Public Structure ValEvnenia
    Public valstr As String
    Public val As Decimal
    Public tip As eVCTipus
    Public modificat As Boolean
    ''' <summary>
    ''' Resets the structure to numeric zero, unmodified.
    ''' </summary>
    Public Sub Init()
        tip = eVCTipus.e_VC_DOUBLE
        val = 0
        valstr = String.Empty
        modificat = False
    End Sub
End Structure

Public Enum EVCTipus
    e_VC_STRING
    e_VC_DATETIME
    e_VC_TIMESPAN
    e_VC_DOUBLE
End Enum

''' <summary>
''' Numbering is implicit up to e_VT_HORA = 11. It then jumps, so 12, 13 and 15 are unused:
''' e_VT_INCDAT = 14, e_VT_BOTO = 16, then 17, 18, 19, 20 and 21 through e_VT_DNI.
''' </summary>
Public Enum EVisuTipus
    e_VT_TEXTE
    e_VT_NUM
    e_VT_DECIMAL
    e_VT_NIF
    e_VT_CREU
    e_VT_DATA
    e_VT_PTES
    e_VT_PROV
    e_VT_POBL
    e_VT_SIGNA
    e_VT_SEGELL
    e_VT_HORA
    e_VT_INCDAT = 14
    e_VT_BOTO = 16
    e_VT_BOTOSO
    e_VT_REAL
    e_VT_HIPERV
    e_VT_HIPERD
    e_VT_DNI
End Enum
