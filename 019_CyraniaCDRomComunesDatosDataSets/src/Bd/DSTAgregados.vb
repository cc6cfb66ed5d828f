' Extends a typed DataSet built around CDR_T_AGREGADOS with factory methods that rebuild it from
' serialized text or bytes, serialization helpers that delegate to Utils, and a change-extraction
' method. When the dataset raises Initialized, the handler applies column limits and defaults.
' Creating an instance therefore always fires that setup before callers use it.
Option Strict Off

Namespace Bd
Partial Public Class DSTAgregados

    ' Tabla principal:  "CDR_T_AGREGADOS", 

#Region "Constantes"
    ''' <summary>
    ''' The flag is ignored; construction simply chains to the parameterless constructor.
    ''' </summary>
    <Obsolete("Llamar a la función New sin parámetros. Ahora siempre se cargan los dominios.")> _
    Public Sub New(ByVal dominios As Boolean)
        Me.New()

    End Sub

    Public Shared Function CrearDS(ByVal info As String) As DSTAgregados
        ' A leading '<' selects XML deserialization into a new instance; any other text goes
        ' through Utils.CrearDS and is cast back.
        If info(0) = "<"c Then
            Dim oDS As New DSTAgregados()
            Utils.Deserializa(info, oDS)
            Return oDS
        Else
            ' CType throws InvalidCastException if Utils returns an object of another type.
            Return CType(Utils.CrearDS(info), DataSets.Bd.DSTAgregados)
        End If
    End Function

    Public Shared Function CrearDS(ByVal info() As Byte) As DSTAgregados
        Return CType(Utils.CrearDS(info), DataSets.Bd.DSTAgregados)
    End Function

    Public Function Serializa() As String
        Return Utils.Serializa(Me)
    End Function

    Public Function SerializaBinByteArray() As Byte()
        Return Utils.SerializaBinByteArray(Me)
    End Function

    Public Function SerializaBinSTR() As String
        Return Utils.SerializaBinSTR(Me)
    End Function

    Public Function SerializaXML() As String
        Return Utils.SerializaXML(Me)
    End Function

    ''' <summary>
    ''' The steps run in a fixed order: general setup first, then column properties, then domain
    ''' tables.
    ''' </summary>
    Private Sub InicializarDS(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Initialized
        InicializarDS()
        EstablecerPropiedadesColumnas()
        LlenarTablasDominios()
    End Sub

    Public Function ObtenerCambios() As DSTAgregados
        ' With no pending changes, callers get Nothing rather than an empty dataset, so they must
        ' check for it.
        If Not Me.HasChanges Then
            Return Nothing
        Else
            Dim oDataSet As New DSTAgregados()
            ' Merging GetChanges into a new instance yields a typed result; preserveChanges keeps
            ' row states, and Ignore drops any table or column not in this schema.
            oDataSet.Merge(MyBase.GetChanges(), True, MissingSchemaAction.Ignore)
            Return oDataSet
        End If
    End Function

    Private Sub EstablecerPropiedadesColumnas()
        Me.CDR_T_AGREGADOS.COD_TIPO_CUESTIONARIOColumn.MaxLength = 10
        Me.CDR_T_AGREGADOS.COD_SUBTIPO_CUESTIONARIOColumn.MaxLength = 10
        ' Enteros and Decimales record digit counts; for example, COD_EJERCICIO allows 4 integer
        ' digits and 0 decimals.
        Me.CDR_T_AGREGADOS.COD_TAMANOColumn.ExtendedProperties("Enteros") = 1
        Me.CDR_T_AGREGADOS.COD_TAMANOColumn.ExtendedProperties("Decimales") = 0
        Me.CDR_T_AGREGADOS.COD_NATURALEZAColumn.ExtendedProperties("Enteros") = 1
        Me.CDR_T_AGREGADOS.COD_NATURALEZAColumn.ExtendedProperties("Decimales") = 0
        Me.CDR_T_AGREGADOS.TIPO_AGRUPACIONColumn.ExtendedProperties("Enteros") = 1
        Me.CDR_T_AGREGADOS.TIPO_AGRUPACIONColumn.ExtendedProperties("Decimales") = 0
        Me.CDR_T_AGREGADOS.CODIGO_AGRUPACIONColumn.MaxLength = 4
        Me.CDR_T_AGREGADOS.COD_EJERCICIOColumn.ExtendedProperties("Enteros") = 4
        Me.CDR_T_AGREGADOS.COD_EJERCICIOColumn.ExtendedProperties("Decimales") = 0
        Me.CDR_T_AGREGADOS.COD_TRIMESTREColumn.ExtendedProperties("Enteros") = 1
        Me.CDR_T_AGREGADOS.COD_TRIMESTREColumn.ExtendedProperties("Decimales") = 0
        Me.CDR_T_AGREGADOS.ES_MEJORESColumn.ExtendedProperties("Enteros") = 1
        Me.CDR_T_AGREGADOS.ES_MEJORESColumn.ExtendedProperties("Decimales") = 0
        ' DateTime.Now is read once at initialization, so every new row defaults to that moment,
        ' not to its own creation time.
        Me.CDR_T_AGREGADOS.FECHA_MODIFICACIONColumn.DefaultValue = DateTime.Now

    End Sub

    Private strMensaje As String = ""
    Public ReadOnly Property MensajeValidacion() As String
        Get
            Return Me.strMensaje
        End Get
    End Property

#End Region
#Region "Inicialización"

    Private Sub InicializarDS()
    End Sub

    Private Sub LlenarTablasDominios()
    End Sub

#End Region
#Region "Actualización del Ds"

    Public Function Valida() As Boolean
        Return True
    End Function

#End Region
End Class
End Namespace
