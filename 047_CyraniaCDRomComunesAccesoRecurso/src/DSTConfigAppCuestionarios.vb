Option Strict On
Option Explicit On

''' <summary>
''' Configuración de la aplicación por usuario (Configuracion.xml): los directorios de trabajo
''' base, uno por fila, con el actual marcado en EsActual.
''' </summary>
<Global.System.Serializable(),
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),
 Global.System.Xml.Serialization.XmlRootAttribute("DSTConfigAppCuestionarios")>
Public Class DSTConfigAppCuestionarios
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The set's only table, created once in the constructor and handed out unchanged by
    ''' Directorios_trabajo, so every caller works on the same rows.
    ''' </summary>
    Private tableDirectorios_trabajo As Directorios_trabajoDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSTConfigAppCuestionarios"
        Me.tableDirectorios_trabajo = New Directorios_trabajoDataTable()
        ' Adding the table to Tables is what lets the DataSet's own XML reading and writing see
        ' it; the table name becomes the element name used for each row.
        MyBase.Tables.Add(Me.tableDirectorios_trabajo)
    End Sub

    Public ReadOnly Property Directorios_trabajo() As Directorios_trabajoDataTable
        Get
            Return Me.tableDirectorios_trabajo
        End Get
    End Property

    <Global.System.Serializable()>
    Public Class Directorios_trabajoDataTable
        Inherits Global.System.Data.TypedTableBase(Of Directorios_trabajoRow)

        Private columnDirectorio As Global.System.Data.DataColumn
        Private columnEsActual As Global.System.Data.DataColumn

        ''' <summary>
        ''' Both columns allow DBNull and have no default value, so a row added without setting a
        ''' field keeps DBNull there.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "Directorios_trabajo"
            Me.columnDirectorio = New Global.System.Data.DataColumn("Directorio", GetType(String))
            Me.columnEsActual = New Global.System.Data.DataColumn("EsActual", GetType(Boolean))
            Me.Columns.Add(Me.columnDirectorio)
            Me.Columns.Add(Me.columnEsActual)
        End Sub

        Public ReadOnly Property DirectorioColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDirectorio
            End Get
        End Property

        Public ReadOnly Property EsActualColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEsActual
            End Get
        End Property

        ''' <summary>
        ''' NewRow returns a Directorios_trabajoRow because NewRowFromBuilder is overridden; the row
        ''' stays detached until it is passed to AddDirectorios_trabajoRow.
        ''' </summary>
        Public Function NewDirectorios_trabajoRow() As Directorios_trabajoRow
            Return CType(Me.NewRow(), Directorios_trabajoRow)
        End Function

        Public Sub AddDirectorios_trabajoRow(ByVal row As Directorios_trabajoRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Clone and Copy call CreateInstance, so copies of this table keep the typed class and its
        ''' columns.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New Directorios_trabajoDataTable()
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New Directorios_trabajoRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(Directorios_trabajoRow)
        End Function
    End Class

    Public Class Directorios_trabajoRow
        Inherits Global.System.Data.DataRow

        Private tableDirectorios_trabajo As Directorios_trabajoDataTable

        ''' <summary>
        ''' Rows are built only through the table's DataRowBuilder; the typed table is cached here
        ''' so the properties can reach its columns.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableDirectorios_trabajo = CType(Me.Table, Directorios_trabajoDataTable)
        End Sub

        Public Property Directorio() As String
            Get
                ' CType from DBNull throws InvalidCastException, so reading a Directorio that was
                ' never set fails instead of returning Nothing.
                Return CType(Me(Me.tableDirectorios_trabajo.DirectorioColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableDirectorios_trabajo.DirectorioColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing in the table limits EsActual to a single row; keeping exactly one current
        ''' directory is up to whoever writes the rows. An unset value throws on read, as with
        ''' Directorio.
        ''' </summary>
        Public Property EsActual() As Boolean
            Get
                Return CType(Me(Me.tableDirectorios_trabajo.EsActualColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableDirectorios_trabajo.EsActualColumn) = value
            End Set
        End Property
    End Class

End Class
