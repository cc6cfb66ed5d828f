' Extends a typed dataset of result tables with constructors and factories that hand text and
' binary serialization to Utils. Once construction completes, the Initialized handler runs an
' empty hook, stamps size metadata on columns and fills two domain tables. Every instance
' therefore gets that setup, including ones built by the parameterized constructors through
' Me.New(). ObtenerCambios copies only pending changes into a fresh instance of this class, so the
' copy also gets the metadata and domain rows from its own initialization.
Imports System.Data

Namespace Depuracion.Depura
Partial Public Class DSTResultadoTest

    ''' -----------------------------------------------------------------------------
    ''' <summary>Constructor obsoleto; los dominios se cargan siempre.</summary>
    ''' -----------------------------------------------------------------------------
    <Obsolete("Llamar a la función New sin parámetros. Ahora siempre se cargan los dominios.", False)> _
    Public Sub New(ByVal dominios As Boolean)
        ' The flag is ignored. Domain tables are filled whether it is True or False, because the
        ' parameterless constructor's Initialized handler always does it.
        Me.New()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>Constructor obsoleto que carga el conjunto de datos desde XML.</summary>
    ''' -----------------------------------------------------------------------------
    <Obsolete("Reemplazar por CrearDS", True)> _
    Public Sub New(ByVal xml As String)
        Me.New()
        ' Loading runs only after Me.New() returns, so the column metadata and domain rows are
        ' already in place when the XML content is read into this instance.
        Utils.Deserializa(xml, Me)
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>Crea un conjunto de datos a partir de su forma serializada.</summary>
    ''' -----------------------------------------------------------------------------
    Public Shared Function CrearDS(ByVal info As String) As DSTResultadoTest
        ' Utils.CrearDS returns a general type. CType throws InvalidCastException if the object it
        ' builds is not a DSTResultadoTest.
        Return CType(Utils.CrearDS(info), DSTResultadoTest)
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>Crea un conjunto de datos a partir de su forma serializada binaria.</summary>
    ''' -----------------------------------------------------------------------------
    Public Shared Function CrearDS(ByVal info As Byte()) As DSTResultadoTest
        Return CType(Utils.CrearDS(info), DSTResultadoTest)
    End Function

    Public Function Serializa() As String
        Return Utils.Serializa(Me)
    End Function

    <Obsolete("No se debe usar.", True)> _
    Public Sub Deserializa(ByVal xml As String)
        Utils.Deserializa(xml, Me)
    End Sub

    Public Function SerializaBinByteArray() As Byte()
        Return Utils.SerializaBinByteArray(Me)
    End Function

    Public Function SerializaBinSTR() As String
        Return Utils.SerializaBinSTR(Me)
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>Evento que se produce cuando ha concluido el constructor.</summary>
    ''' -----------------------------------------------------------------------------
    Private Sub InicializarDS(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Initialized
        ' Column properties are set before the domain tables are filled. The empty InicializarDS
        ' hook runs first of all.
        InicializarDS()
        EstablecerPropiedadesColumnas()
        LlenarTablasDominios()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>Devuelve un dataset con los cambios en la instancia que considera 
    ''' valores usados en el negocio.</summary>
    ''' -----------------------------------------------------------------------------
    Public Function ObtenerCambios() As DSTResultadoTest
        ' With no pending changes the caller receives Nothing rather than an empty dataset, so the
        ' result must be checked before use.
        If Not Me.HasChanges Then Return Nothing

        Dim TwoTables As New DSTResultadoTest
        ' GetChanges keeps only added, modified and deleted rows. Passing True preserves their row
        ' states in the copy. MissingSchemaAction.Ignore drops any source table or column absent
        ' from the target schema, and none are absent here because both sides are this class.
        TwoTables.Merge(Me.GetChanges(), True, MissingSchemaAction.Ignore)
        Return TwoTables
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>Establece las propiedades diversas que sobre las columnas son 
    ''' necesarias.</summary>
    ''' -----------------------------------------------------------------------------
    Private Sub EstablecerPropiedadesColumnas()

        ' Columnas de tamaño fijo

        With GTC_TP_RESULTADO_CONJUNTOS
            ' Numeric columns receive digit limits under the extended-property keys Enteros and
            ' Decimales. For example, ID_CONJUNTO gets 18 and 0. DataColumn does not enforce these
            ' values itself, so they only matter to code that reads them. Text columns use
            ' MaxLength instead, which DataColumn enforces when a longer string is assigned.
            .ID_INST_CUESTColumn.ExtendedProperties.Item("Enteros") = 11
            .ID_INST_CUESTColumn.ExtendedProperties.Item("Decimales") = 0
            .ID_CONJUNTOColumn.ExtendedProperties.Item("Enteros") = 18
            .ID_CONJUNTOColumn.ExtendedProperties.Item("Decimales") = 0
            .COD_CONJUNTOColumn.MaxLength = 50
            .SITUColumn.ExtendedProperties.Item("Enteros") = 3
            .SITUColumn.ExtendedProperties.Item("Decimales") = 0
            .ES_DE_REGLASColumn.ExtendedProperties.Item("Enteros") = 1
            .ES_DE_REGLASColumn.ExtendedProperties.Item("Decimales") = 0
        End With

        With GTC_TP_RESULTADO_REGRELS
            .ID_INST_CUESTColumn.ExtendedProperties.Item("Enteros") = 11
            .ID_INST_CUESTColumn.ExtendedProperties.Item("Decimales") = 0
            .ID_CONJUNTOColumn.ExtendedProperties.Item("Enteros") = 18
            .ID_CONJUNTOColumn.ExtendedProperties.Item("Decimales") = 0
            .ID_REGRELColumn.ExtendedProperties.Item("Enteros") = 18
            .ID_REGRELColumn.ExtendedProperties.Item("Decimales") = 0
            ' These 2 integer digits and 0 decimals match the COD_RESULTADO_TEST column of the
            ' domain table below, keeping the code and its domain described alike.
            .COD_RESULTADO_TESTColumn.ExtendedProperties.Item("Enteros") = 2
            .COD_RESULTADO_TESTColumn.ExtendedProperties.Item("Decimales") = 0
            .COD_REGLARELACIONColumn.MaxLength = 40
        End With

        With GTC_T_DOMINIO_RESULTADO_TEST
            .COD_RESULTADO_TESTColumn.ExtendedProperties.Item("Enteros") = 2
            .COD_RESULTADO_TESTColumn.ExtendedProperties.Item("Decimales") = 0
            .RESULTADO_TESTColumn.MaxLength = 100
        End With

    End Sub

    Public ReadOnly Property MensajeValidacion() As String
        Get
            Return strMensaje
        End Get
    End Property

#Region " Métodos Protegidos "

    ''' -----------------------------------------------------------------------------
    ''' <summary>Inicializa este conjunto de datos.</summary>
    ''' -----------------------------------------------------------------------------
    Private Sub InicializarDS()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>Llena en memoria las tablas que sirven de dominio del conjunto de
    ''' datos para las columnas que tienen restricción de dominio.</summary>
    ''' -----------------------------------------------------------------------------
    Private Sub LlenarTablasDominios()
        ' Runs from the Initialized handler, so every new instance, including the one built inside
        ' ObtenerCambios, gets its Si/No and test-result domain rows in memory.
        Dominios.SiNo.LlenaTabla(Me.GTC_T_DOMINIO_SINO)
        Dominios.ResultadoTest.LlenaTabla(Me.GTC_T_DOMINIO_RESULTADO_TEST)
    End Sub

#End Region

    ''' -----------------------------------------------------------------------------
    ''' <summary>Valida este conjunto de datos.</summary>
    ''' -----------------------------------------------------------------------------
    Public Function Valida() As Boolean
        Return True
    End Function

End Class

End Namespace
