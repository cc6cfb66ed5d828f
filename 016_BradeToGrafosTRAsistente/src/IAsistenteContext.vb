Imports System.Drawing
Imports BradeTo.GrafosTR.Estructuras

''' <summary>
''' Contrato de los métodos y propiedades que el formulario principal
''' debe exponer para que los handlers puedan comunicarse con él.
''' </summary>
Public Interface IAsistenteContext
    ''' <summary>
    ''' Header back colour for the principal company's row and column.
    ''' </summary>
    ReadOnly Property ColorEmpresa As Color
    ReadOnly Property VotoDistinto As Boolean
    Function ParticipanteSeleccionado() As Sociedad
    ''' <summary>
    ''' Called after every accepted edit, before RefrescarErrores.
    ''' </summary>
    Sub RefrescarGrafo()
    Sub RefrescarErrores()
End Interface
