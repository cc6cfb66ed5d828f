Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Gem.DSTJerarquiaAAEE

Namespace Gem
Partial Public Class DSTJerarquiaAAEE
#Region "Propiedades internas"
    Dim strMensaje As String = ""
#End Region


#Region "Constructores"
    ''' <summary>
    ''' False makes this a compiler warning, not an error. The flag is ignored.
    ''' </summary>
    <Obsolete("Llamar a la función New sin parámetros. Ahora siempre se cargan los dominios.", False)>
    Public Sub New(ByVal dominios as  Boolean)
        Me.New()
    End Sub
#End Region

#Region "Consstructores estáticos y métodos estáticos de carga comunes a todos los datasets generados."
    ''' <summary>
    ''' Crea el DS a a partir de una cadena de texto 
    ''' </summary>
    ''' <param name="info">Cadena de texto con el DS serializado</param>
    ''' <returns>Devuelve el Ds creado</returns>
    Public Shared Function CrearDS(info As String) As DSTJerarquiaAAEE
        ' Text starting with "<" is read as XML into a new typed set; any other text goes to
        ' Utils.CrearDS. An empty string throws here, because there is no first character.
        If info(0) = "<" Then
            Dim ds As New DSTJerarquiaAAEE
            Utils.Deserializa(info, ds)
            Return ds
        Else
            ' DirectCast throws InvalidCastException if the restored object is not a
            ' DSTJerarquiaAAEE.
            Return DirectCast(Utils.CrearDS(info), DSTJerarquiaAAEE)
        End If
    End Function
    ''' <summary>
    ''' Crea el DS a partir de un vector de bytes
    ''' </summary>
    ''' <param name="info">Contiene el DS serializado en forma binaria</param>
    ''' <returns>Devuelve el Dataset creado</returns>
    Public Shared Function CrearDS(info As Byte()) As DSTJerarquiaAAEE
        Return DirectCast(Utils.CrearDS(info), DSTJerarquiaAAEE)
    End Function
    ''' <summary>
    ''' Con el DS se genera en XML y se devuelve lcomo una tira de texto.
    ''' </summary>
    Public Function Serializa() As String
        Return Utils.Serializa(Me)
    End Function
    ''' <summary>
    ''' Serializa el DS y lo deja en un vector de bytes. Es el metodo mas seguro
    ''' para despues volver a deserializarlo.
    ''' </summary>
    Public Function SerializaBinByteArray() As Byte()
        Return Utils.SerializaBinByteArray(Me)
    End Function
    Public Function SerializaBinSTR() As String
        Return Utils.SerializaBinSTR(Me)
    End Function
    Public Function SerializaXML() As String
        Return Utils.SerializaXML(Me)
    End Function
#End Region

#Region "Respondo al evento de Dataset y Datatables Inicializados."
    ''' <summary>
    ''' Inicializar Eventos después de la inicializacion del DS. 
    ''' </summary>
    Private Sub InicializarDS(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Initialized
        ' Initialized is raised by EndInit, so this runs after the table and its columns exist.
        ' The three steps run in this order.
        InicializarDS() 'Código propio del DS
        EstablecerPropiedadesColumnas() 'Código para establcer propiedades de columnas
        LlenarTablasDominios() 'Código para llenar tablas con refeerncias a dominios estáticos
    End Sub
#End Region
    
#Region "Obtener Cambios"
    ''' <summary>
    ''' Devuelve un dataset con los cambios
    ''' </summary>
    Public Function ObtenerCambios() As DSTJerarquiaAAEE

        ' With no pending changes this returns Nothing, not an empty set, so callers must check
        ' for Nothing.
        If Not Me.HasChanges() Then
            Return Nothing
        Else
            Dim dsCambios As New DSTJerarquiaAAEE()
            ' Passing True keeps the Added, Modified and Deleted states from GetChanges. Ignore
            ' drops any table or column that is not in this schema.
            dsCambios.Merge(Me.GetChanges, True, Data.MissingSchemaAction.Ignore)
            Return dsCambios
        End If
    End Function
#End Region

#Region "Cargar Tabla"
    ''' <summary>
    ''' Establecer las propiedades de las columnas de las tablas del DS
    ''' </summary>
    Private Sub EstablecerPropiedadesColumnas()
        
    End Sub
#End Region

#Region "Métodos definidos con la tabla normal"
    ''' <summary>
    ''' Devuelve el mensaje de validación
    ''' </summary>
    Public ReadOnly Property MensajeValidacion() As String
        Get
            Return strMensaje
        End Get
    End Property
    
    ''' <summary>
    ''' Inicialización del DS
    ''' </summary>
    Private Sub InicializarDS()
    
    End Sub
    ''' <summary>
    ''' Llenar tablas con las tablas de  dominio
    ''' </summary>
    Private Sub LlenarTablasDominios()
        
    End Sub
    ''' <summary>
    ''' Validar el DS
    ''' </summary>
    ''' <returns>Devuelve True si es válido, y false en caso de erro</returns>
    Public Function Valida() As Boolean
        Return True
    End Function
#End Region

#Region "Métodos de las tablas"
    Partial Public Class GEM_JERARQUIA_AAEEDataTable
    End Class
#End Region

End Class
End Namespace
