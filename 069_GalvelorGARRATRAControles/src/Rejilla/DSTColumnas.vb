Namespace Rejilla
    ''' <summary>
    ''' DataSet con tipo de la ventana de personalización de columnas: una fila por columna de la
    ''' rejilla, con clave Identificador.
    ''' </summary>
    <System.ComponentModel.DesignerCategory("Code")> _
    Public Class DSTColumnas
        Inherits DataSet

        ''' <summary>
        ''' Created once in the constructor and added to Tables there, so the COLUMNAS property
        ''' always returns the table that belongs to this DataSet.
        ''' </summary>
        Private mCOLUMNAS As COLUMNASDataTable

        Public Sub New()
            ' "Columnas" becomes the DataSetName, so it is the root element name when the DataSet
            ' is written with WriteXml.
            MyBase.New("Columnas")
            mCOLUMNAS = New COLUMNASDataTable
            Me.Tables.Add(mCOLUMNAS)
        End Sub

        Public ReadOnly Property COLUMNAS() As COLUMNASDataTable
            Get
                Return mCOLUMNAS
            End Get
        End Property

        ''' <summary>
        ''' Implements IEnumerable so a For Each over the table runs over its Rows, yielding each
        ''' COLUMNASRow.
        ''' </summary>
        Public Class COLUMNASDataTable
            Inherits DataTable
            Implements IEnumerable

            ''' <summary>
            ''' The column fields are filled only in the constructor, and every COLUMNASRow property
            ''' reads its cell through them.
            ''' </summary>
            Public ReadOnly IdentificadorColumn As DataColumn
            Public ReadOnly OrdenColumn As DataColumn
            Public ReadOnly CabeceraColumn As DataColumn
            Public ReadOnly DescripcionColumn As DataColumn
            Public ReadOnly HabilitarVisibleColumn As DataColumn
            Public ReadOnly VisibleColumn As DataColumn
            Public ReadOnly CongeladaColumn As DataColumn
            Public ReadOnly AnchoColumn As DataColumn

            Public Sub New()
                MyBase.New("COLUMNAS")
                ' None of the columns gets a default value, so every field of a new row starts as
                ' DBNull until it is set.
                IdentificadorColumn = Columns.Add("Identificador", GetType(String))
                OrdenColumn = Columns.Add("Orden", GetType(Integer))
                CabeceraColumn = Columns.Add("Cabecera", GetType(String))
                DescripcionColumn = Columns.Add("Descripcion", GetType(String))
                HabilitarVisibleColumn = Columns.Add("HabilitarVisible", GetType(Boolean))
                VisibleColumn = Columns.Add("Visible", GetType(Boolean))
                CongeladaColumn = Columns.Add("Congelada", GetType(Boolean))
                AnchoColumn = Columns.Add("Ancho", GetType(Integer))
                ' Identificador is the primary key. It can't be null, and adding a second row with
                ' the same Identificador raises a ConstraintException.
                PrimaryKey = New DataColumn() {IdentificadorColumn}
            End Sub

            ''' <summary>
            ''' The cast works because NewRow goes through NewRowFromBuilder below. The row is
            ''' detached until AddCOLUMNASRow adds it to Rows.
            ''' </summary>
            Public Function NewCOLUMNASRow() As COLUMNASRow
                Return CType(NewRow(), COLUMNASRow)
            End Function

            Public Sub AddCOLUMNASRow(ByVal row As COLUMNASRow)
                Rows.Add(row)
            End Sub

            ''' <summary>
            ''' Looks the row up by the primary key and returns Nothing when no row has that
            ''' Identificador.
            ''' </summary>
            Public Function FindByIdentificador(ByVal identificador As String) As COLUMNASRow
                Return CType(Rows.Find(identificador), COLUMNASRow)
            End Function

            Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
                Return Rows.GetEnumerator()
            End Function

            ''' <summary>
            ''' This and the two overrides below make the DataTable machinery build COLUMNASRow
            ''' objects and COLUMNASDataTable copies. Without them, the casts in NewCOLUMNASRow and
            ''' FindByIdentificador would fail.
            ''' </summary>
            Protected Overrides Function GetRowType() As Type
                Return GetType(COLUMNASRow)
            End Function

            Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
                Return New COLUMNASRow(builder)
            End Function

            ''' <summary>
            ''' Used when the table is cloned or copied, so the copy keeps the typed columns and
            ''' rows.
            ''' </summary>
            Protected Overrides Function CreateInstance() As DataTable
                Return New COLUMNASDataTable
            End Function
        End Class

        Public Class COLUMNASRow
            Inherits DataRow

            Private mTabla As COLUMNASDataTable

            Friend Sub New(ByVal builder As DataRowBuilder)
                MyBase.New(builder)
                ' Cached once so each property reaches its column without casting Table again.
                mTabla = CType(Me.Table, COLUMNASDataTable)
            End Sub

            Public Property Identificador() As String
                Get
                    ' CStr, CInt and CBool throw on DBNull, so reading any field that was never
                    ' set fails.
                    Return CStr(Me(mTabla.IdentificadorColumn))
                End Get
                Set(ByVal value As String)
                    Me(mTabla.IdentificadorColumn) = value
                End Set
            End Property

            Public Property Orden() As Integer
                Get
                    Return CInt(Me(mTabla.OrdenColumn))
                End Get
                Set(ByVal value As Integer)
                    Me(mTabla.OrdenColumn) = value
                End Set
            End Property

            Public Property Cabecera() As String
                Get
                    Return CStr(Me(mTabla.CabeceraColumn))
                End Get
                Set(ByVal value As String)
                    Me(mTabla.CabeceraColumn) = value
                End Set
            End Property

            Public Property Descripcion() As String
                Get
                    Return CStr(Me(mTabla.DescripcionColumn))
                End Get
                Set(ByVal value As String)
                    Me(mTabla.DescripcionColumn) = value
                End Set
            End Property

            ''' <summary>
            ''' Descripcion is the only field with a null test. Call it before reading Descripcion
            ''' on rows where no description was stored.
            ''' </summary>
            Public Function IsDescripcionNull() As Boolean
                Return IsNull(mTabla.DescripcionColumn)
            End Function

            Public Property HabilitarVisible() As Boolean
                Get
                    ' HabilitarVisible is kept apart from Visible, so whether a column may be
                    ' shown and whether it is shown can be stored independently.
                    Return CBool(Me(mTabla.HabilitarVisibleColumn))
                End Get
                Set(ByVal value As Boolean)
                    Me(mTabla.HabilitarVisibleColumn) = value
                End Set
            End Property

            Public Property Visible() As Boolean
                Get
                    Return CBool(Me(mTabla.VisibleColumn))
                End Get
                Set(ByVal value As Boolean)
                    Me(mTabla.VisibleColumn) = value
                End Set
            End Property

            Public Property Congelada() As Boolean
                Get
                    Return CBool(Me(mTabla.CongeladaColumn))
                End Get
                Set(ByVal value As Boolean)
                    Me(mTabla.CongeladaColumn) = value
                End Set
            End Property

            Public Property Ancho() As Integer
                Get
                    ' Ancho and Orden hold plain integers. Nothing here checks their range or
                    ' keeps the Orden values unique.
                    Return CInt(Me(mTabla.AnchoColumn))
                End Get
                Set(ByVal value As Integer)
                    Me(mTabla.AnchoColumn) = value
                End Set
            End Property
        End Class
    End Class
End Namespace
