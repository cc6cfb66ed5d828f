' Extends a typed DataSet of percentile values with helpers for building, serializing and
' inspecting it. CrearDS builds an instance from a string or byte array, deserializing text that
' starts with "<" into a new instance and passing anything else to Utils. The Serializa family and
' DeserializaComp pass the instance to matching Utils routines. ObtenerCambios copies only pending
' edits into a fresh instance, and the Initialized handler runs the setup steps.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Bd
Partial Public Class DSTValorPercentil
    Partial Public Class VALOR_PERCENTILDataTable
    End Class


#Region "Constructor"

    Private strMensaje As String = "" 'suministra la información necesaria por errores en validaciones

#End Region

    ''' <summary>
    ''' The flag is ignored; construction is identical to calling New with no arguments.
    ''' </summary>
    <Obsolete("Llamar a la función New sin parámetros. Ahora siempre se cargan los dominios.")> _
    Public Sub New(ByVal dominios As Boolean)
        Me.New()
    End Sub


#Region "Funciones Básicas"


#Region "Funciones Shared"
    Public Shared Function CrearDS(ByVal info As String) As DSTValorPercentil

        Dim d As DSTValorPercentil

        ' A leading "<" is read as XML text. An empty string has no first character, so this
        ' indexing raises an exception.
        If info(0) = "<"c Then
            d = New DSTValorPercentil
            Utils.Deserializa(info, d)
            CrearDS = d
        Else
            CrearDS = CType(Utils.CrearDS(info), DSTValorPercentil)
        End If


    End Function

    Public Shared Function CrearDS(ByVal info As Byte()) As DSTValorPercentil
        Return CType(Utils.CrearDS(info), DSTValorPercentil)
    End Function


#End Region

#Region "Funciones para serializar el DS"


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

    Public Function SerializaComp() As String
        Return Utils.SerializaComp(Me)
    End Function

#End Region

    Public Shared Sub DeserializaComp(ByVal Xml As String, ByRef ds As DSTValorPercentil)
        Utils.DeserializaComp(Xml, ds)
    End Sub

    'PE-41055
    'Permite obtener solo los cambios en el DataSet
    Public Function ObtenerCambios() As DSTValorPercentil
        ' Returns Nothing instead of an empty DataSet when nothing has changed, so callers must
        ' check for Nothing.
        If Me.HasChanges() = False Then Return Nothing
        Dim ds As DSTValorPercentil
        ds = New DSTValorPercentil
        ' Ignore drops tables or columns absent from this schema, and the added, modified and
        ' deleted states from GetChanges are kept in the copy.
        ds.Merge(Me.GetChanges(), True, System.Data.MissingSchemaAction.Ignore)

        Return ds
    End Function

#End Region

#Region "Establecer Propiedades"

    ''' <summary>
    ''' Runs after initialization completes, in a fixed order: general setup, then column
    ''' properties, then domain tables.
    ''' </summary>
    Private Sub InicializarDS(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Initialized
        InicializarDS()
        EstablecerPropiedadesColumnas()
        LlenarTablasDominios()
    End Sub
    Private Sub EstablecerPropiedadesColumnas()
    End Sub

#End Region

#Region "Sobreescritura al comportamiento de las tablas"
    Public ReadOnly Property MensajeValidacion() As String
        Get
            Return strMensaje
        End Get
    End Property

#End Region

    Private Sub InicializarDS()
    End Sub


    Private Sub LlenarTablasDominios()
    End Sub

    Public Function Valida() As Boolean
        Return True
    End Function


End Class
End Namespace
