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
    ''' Init sets up the numeric form: tip e_VC_DOUBLE, a value of 0, empty text and not modified.
    ''' </summary>
    Public Sub Init()
        tip = eVCTipus.e_VC_DOUBLE
        val = 0
        valstr = String.Empty
        modificat = False
    End Sub
End Structure

''' <summary>
''' There are only four distinct values, 0 to 3, and every later name is an alias of one of them. So
''' a Select Case cannot list two aliases of one member as separate cases, and ToString on a value
''' may return any of its names.
''' </summary>
Public Enum EVCTipus
    e_VC_STRING
    e_VC_DATETIME
    e_VC_TIMESPAN
    e_VC_DOUBLE
    ' Otras grafías de los llamadores
    [String] = e_VC_STRING
    e_VCType_Txt = e_VC_STRING
    e_String = e_VC_STRING
    VCT_CADENA = e_VC_STRING
    Data = e_VC_DATETIME
    e_VCType_Data = e_VC_DATETIME
    e_Date = e_VC_DATETIME
    VCT_FECHA = e_VC_DATETIME
    Tiempo = e_VC_TIMESPAN
    e_VCType_IncTemps = e_VC_TIMESPAN
    e_Time = e_VC_TIMESPAN
    VCT_TEMPORAL = e_VC_TIMESPAN
    [Double] = e_VC_DOUBLE
    e_VCType_Number = e_VC_DOUBLE
    e_Decimal = e_VC_DOUBLE
    VCT_NUMERICO = e_VC_DOUBLE
    NUMERIC = e_VC_DOUBLE
    eNUMERIC = e_VC_DOUBLE
    Numero = e_VC_DOUBLE
    MFC_Double = e_VC_DOUBLE
    VCTdec = e_VC_DOUBLE
    ValorExterior = e_VC_DOUBLE
End Enum

''' <summary>
''' Values run from 0 to 11 (e_VT_HORA) and then jump: e_VT_INCDAT is 14, e_VT_BOTO is 16, and the
''' members after it count on, so e_VT_DNI is 21. The values 12, 13 and 15 have no name, and the
''' aliases add no new values.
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
    ' Otras grafías de los llamadores
    Cadena = e_VT_TEXTE
    Normal = e_VT_TEXTE
    Textual = e_VT_TEXTE
    Alfanumerico = e_VT_TEXTE
    Memo = e_VT_TEXTE
    Notas = e_VT_TEXTE
    ArrayTextual = e_VT_TEXTE
    eTextBox = e_VT_TEXTE
    eTextBoxBig = e_VT_TEXTE
    eTextBoxBig2 = e_VT_TEXTE
    eCombo = e_VT_TEXTE
    eCombo2 = e_VT_TEXTE
    Enter = e_VT_NUM
    e_Entero = e_VT_NUM
    Entero = e_VT_NUM
    Sencer = e_VT_NUM
    [Decimal] = e_VT_DECIMAL
    e_Decimal = e_VT_DECIMAL
    FORMAT_NUMERIC = e_VT_DECIMAL
    Numerico = e_VT_DECIMAL
    Importe = e_VT_DECIMAL
    Logic = e_VT_DECIMAL
    e_VType_Logic = e_VT_DECIMAL
    Data = e_VT_DATA
    Fecha = e_VT_DATA
    NumDies = e_VT_INCDAT
    e_VType_Datetime = e_VT_INCDAT
    Temporal = e_VT_INCDAT
    checkbox = e_VT_CREU
    Booleano = e_VT_CREU
    eRadioButtonBool = e_VT_CREU
    Dni = e_VT_DNI
End Enum
