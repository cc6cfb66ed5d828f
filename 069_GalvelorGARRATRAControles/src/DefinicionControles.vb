''' <summary>
''' Contract for a control bound to a DataSet table, with parent relation and filter strings.
''' </summary>
Public Interface IDatosTabla
       Property DataSource() As System.Data.DataSet
    Property DataMember() As String
    Property RelacionPadre() As String
    Property Filtro() As String
End Interface

Public Enum Estados
    Consulta
    Insercion
    Modificacion
    ModificacionMultiple
    Inicializado
    EDIT_BROWSER_TRANSITION
    ''' <summary>
    ''' LECTURA and Deshabilitado are aliases that equal Consulta, value 0.
    ''' </summary>
    LECTURA = Consulta
    Deshabilitado = Consulta
End Enum
