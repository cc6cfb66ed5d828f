' Manages the data table behind a data control described by IDatosTabla: it resolves the table
' from the control's DataSource and DataMember, builds row filters and copies rows between an
' original DataSet and a working copy. The copy methods walk a tree of controls: when the
' IDatosTabla is also IPadreable, the clsGestionTabla of each child control is called recursively,
' so one call on the root covers the whole hierarchy, each table reaching its parent through its
' RelacionPadre relation. EstablecerFiltroPK reads FilaPadre, so that must be set first, and
' mTablasEnCurso guards the recursion over parent relations.
Imports System.ComponentModel

Public Class clsGestionTabla

    ''' <summary>
    ''' All data and settings are read through this interface; the class keeps no copy of them.
    ''' </summary>
    Private iGT As IDatosTabla

    Sub New(ByVal _iGT As IDatosTabla)
        iGT = _iGT
        mFilaPadre = Nothing
    End Sub

    ''' <summary>
    '''Tabla de datos gestionada por este control
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property Tabla() As DataTable
        Get
            ' The table is resolved on every access, so a change of DataSource or DataMember is
            ' seen at once; an unknown DataMember gives Nothing.
            Return iGT.DataSource.Tables(iGT.DataMember)
        End Get
    End Property

    Dim mFilaPadre As DataRow
    Public Property FilaPadre() As DataRow
        Get
            Return mFilaPadre
        End Get
        Set(ByVal Value As DataRow)
            ' The event fires on every assignment, including Nothing or the same row again.
            mFilaPadre = Value
            RaiseEvent FilaPadreAsignada(Me, New System.EventArgs)
        End Set
    End Property
    Public Event FilaPadreAsignada As EventHandler


    ''' <summary>
    '''Origen de datos
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DataSource() As DataSet
        Get
            Return iGT.DataSource
        End Get
        Set(ByVal Value As DataSet)
            iGT.DataSource = Value
        End Set
    End Property

    ''' <summary>
    '''Tabla de datos gestionada por este control
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DataMember() As String
        Get
            Return iGT.DataMember
        End Get
    End Property

    Friend Function DameRelacionPrincipal() As String
        Return iGT.RelacionPadre
    End Function

    Private Function ExisteColEnPK(ByVal colName As String) As Boolean
        Dim pkrow As DataColumn
        ' The primary-key columns are scanned one by one; a table without a primary key gives
        ' False.
        For Each pkrow In Tabla.PrimaryKey()
            If pkrow.ColumnName() = colName Then
                Return True
            End If
        Next
        Return False
    End Function


    ''' <summary>
    '''Establece un filtro de datos
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub EstablecerFiltro(ByVal filtro As String)
        iGT.Filtro = filtro
    End Sub

    ''' <summary>
    '''Establece el filtro de datos usando las columnas PK de la relación principal.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub EstablecerFiltroPK()
        ' The filter matches rows whose child key columns equal the parent row's values. For
        ' example, child columns IdPedido (Int32) and Serie (String) with parent values 42 and A'B
        ' give "IdPedido = 42 AND Serie = 'A''B'".
        Dim filtro As String = ""
        ' FilaPadre must already be set, because it supplies each value from the parent column at
        ' the same position as the child column.
        Dim relacion As DataRelation = Tabla.ParentRelations(DameRelacionPrincipal())
        Dim columnapk As Integer
        For columnapk = 0 To relacion.ChildColumns.Length - 1
            If filtro <> "" Then
                filtro = filtro & " AND "
            End If
            filtro = filtro & relacion.ChildColumns(columnapk).ColumnName & " = "

            ' The literal form depends on the child column's type name: dates are rejected,
            ' numbers go unquoted, strings are quoted and any other type throws.
            Select Case relacion.ChildColumns(columnapk).DataType.Name
                Case "Date", "DateTime"
                    Throw New Exception("No debe haber fechas en PK")
                Case "Int32", "Int64", "Integer", "Long", "Short", "Double", "Single", "Decimal", _
                    "Int16", "Byte", "SByte", "UInt16", "UInt32", "UInt64"
                    filtro = filtro & _
                        Convert.ToString(FilaPadre.Item(relacion.ParentColumns(columnapk).ColumnName), System.Globalization.CultureInfo.InvariantCulture)
                Case "String"
                    filtro = filtro & _
                        "'" & _
                        FilaPadre.Item(relacion.ParentColumns(columnapk).ColumnName).ToString.Replace("'", "''") & _
                        "'"
                Case Else
                    Throw New Exception(relacion.ParentColumns(columnapk).DataType.Name & " no determinado en la función Util.DameFiltroPK")
            End Select
        Next

        iGT.Filtro = filtro
    End Sub

    Friend Sub AgregarTablasPadreHija(ByVal dsOriginal As DataSet, ByVal dsCopia As DataSet)

        ' Child controls are handled first, so the whole subtree below this table is processed
        ' before this table's own parent tables.
        If TypeOf iGT Is IPadreable Then
            For Each IHG As IControlDatosHijo In CType(iGT, IPadreable).DameControlesDatosHijos

                IHG.GestionTabla.AgregarTablasPadreHija(dsOriginal, dsCopia)

            Next

        End If

        Dim relPrincipal As String = DameRelacionPrincipal()
        ' The principal relation is skipped; every other parent table of this table in the copy is
        ' filled through AgregarTablasPadre.
        For Each relacion As DataRelation In dsCopia.Tables(DataMember).ParentRelations

            If relPrincipal = relacion.RelationName Then
            ElseIf relacion Is Nothing Then
                Throw New ApplicationException("No se ha podido determinar relación principal de " & Me.DataMember)
            Else
                AgregarTablasPadre(dsOriginal, dsCopia, relacion.ParentTable.TableName)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Holds the names of tables on the current AgregarTablasPadre path, so a cycle of relations
    ''' cannot recurse forever.
    ''' </summary>
    Private mTablasEnCurso As New List(Of String)

    Private Sub AgregarTablasPadre(ByVal dsOriginal As DataSet, ByVal dsCopia As DataSet, ByVal nombreTabla As String)

        ' The name is removed again in Finally, so another branch can visit the same table, but by
        ' then it holds rows and is not copied twice.
        If mTablasEnCurso.Contains(nombreTabla) Then
            Return
        End If
        mTablasEnCurso.Add(nombreTabla)
        Try
            Dim relacion As DataRelation
            ' Ancestors are processed first, so parent rows reach the copy before the rows that
            ' refer to them.
            For Each relacion In dsCopia.Tables(nombreTabla).ParentRelations
                AgregarTablasPadre(dsOriginal, dsCopia, relacion.ParentTable.TableName)
            Next
        Finally
            mTablasEnCurso.Remove(nombreTabla)
        End Try

        ' A copy table marked with the TablaOriginal extended property is left alone, and so is
        ' one that already has rows; only an empty copy is filled from the original table of the
        ' same name.
        If dsCopia.Tables(nombreTabla).ExtendedProperties.ContainsKey("TablaOriginal") Then
            'Los datos ya están en la vista(no pueden desformatear)
        ElseIf dsCopia.Tables(nombreTabla).Rows.Count = 0 Then
            'Copiame toda la tabla
            Dim filaP As DataRow
            For Each filaP In dsOriginal.Tables(nombreTabla).Rows
                dsCopia.Tables(nombreTabla).ImportRow(filaP)
            Next
            ' AcceptChanges turns the imported rows Unchanged, whatever state they had in the
            ' original.
            dsCopia.Tables(nombreTabla).AcceptChanges()
        End If

    End Sub

    Friend Sub AgregarFilasHija(ByVal dsOriginal As DataSet, ByVal dsCopia As DataSet, _
        ByVal filaPadreOrigen As DataRow, ByVal filaPadreDestino As DataRow, ByVal AcceptChanges As Boolean)

        Dim controlesHijo As ICollection(Of IControlDatosHijo)
        If TypeOf iGT Is IPadreable Then
            controlesHijo = CType(iGT, IPadreable).DameControlesDatosHijos
        Else
            controlesHijo = New List(Of IControlDatosHijo)
        End If

        ' The relation is taken from the original DataSet but its column names are used on the
        ' copy, so both must define the same columns.
        Dim relacion As DataRelation = dsOriginal.Tables(DataMember).ParentRelations(DameRelacionPrincipal)
        Dim filaHijo As DataRow
        ' Each child of filaPadreOrigen through the principal relation is merged into the copy:
        ' added when missing, left alone when Util.FilasIguales reports it equal, and overwritten
        ' otherwise.
        For Each filaHijo In filaPadreOrigen.GetChildRows(DameRelacionPrincipal)

            Dim filaNueva As DataRow
            filaNueva = Util.BuscarFilaEnTabla(filaHijo, dsCopia.Tables(DataMember))
            If filaNueva Is Nothing Then
                filaNueva = dsCopia.Tables(DataMember).NewRow
                Util.CopiarFila(filaHijo, filaNueva)
                Dim columnapk As Integer
                For columnapk = 0 To relacion.ChildColumns.Length - 1
                    ' The foreign-key columns are set from filaPadreDestino, so the copied row
                    ' points to the destination parent. For example, a child with IdPedido 5 under
                    ' a destination parent whose key is 7 ends with IdPedido 7.
                    filaNueva(relacion.ChildColumns(columnapk).ColumnName) = filaPadreDestino(relacion.ParentColumns(columnapk).ColumnName)
                Next
                dsCopia.Tables(DataMember).Rows.Add(filaNueva)
            ElseIf Util.FilasIguales(filaNueva, filaHijo) Then
            Else
                ' BeginEdit and EndEdit group the column writes, so change events and constraint
                ' checks happen once at EndEdit.
                filaNueva.BeginEdit()
                Util.CopiarFilaSinBeginEndEdit(filaHijo, filaNueva)
                Dim columnapk As Integer
                For columnapk = 0 To relacion.ChildColumns.Length - 1
                    filaNueva(relacion.ChildColumns(columnapk).ColumnName) = filaPadreDestino(relacion.ParentColumns(columnapk).ColumnName)
                Next
                filaNueva.EndEdit()
            End If

            For Each controlHijo As IControlDatosHijo In controlesHijo
                ' Grandchildren follow, with the original child and its copy as the new parent
                ' pair, so the whole subtree follows the same rules.
                controlHijo.GestionTabla.AgregarFilasHija(dsOriginal, dsCopia, filaHijo, filaNueva, AcceptChanges)
            Next

        Next

        ' Each level accepts its own table after its subtree, so with AcceptChanges True every
        ' merged table ends with Unchanged rows.
        If AcceptChanges Then
            dsCopia.Tables(DataMember).AcceptChanges()
        End If

    End Sub


    Friend Sub AgregarFilasHijaYPadres(ByVal dsOriginal As DataSet, ByVal dsCopia As DataSet, _
        ByVal filaPadreOrigen As DataRow, ByVal filaPadreDestino As DataRow, ByVal AcceptChanges As Boolean)

        Dim controlesHijo As ICollection(Of IControlDatosHijo)
        If TypeOf iGT Is IPadreable Then
            controlesHijo = CType(iGT, IPadreable).DameControlesDatosHijos
        Else
            controlesHijo = New List(Of IControlDatosHijo)
        End If

        Dim relacion As DataRelation = dsOriginal.Tables(DataMember).ParentRelations(DameRelacionPrincipal)
        Dim filaHijo As DataRow
        For Each filaHijo In filaPadreOrigen.GetChildRows(DameRelacionPrincipal)

            'Introducimos los padres de esta hija
            For Each relacionpadre As DataRelation In filaHijo.Table.ParentRelations
                ' Each parent row the child refers to through any relation other than the
                ' principal one is copied first through UtilsRjG.AgregarFilaYPadres; a row with no
                ' parent in that relation is skipped.
                If relacionpadre Is relacion Then
                Else
                    Dim filaDelPadre As DataRow = filaHijo.GetParentRow(relacionpadre)
                    If filaDelPadre Is Nothing Then
                    Else
                        RejillaDetalle.UtilsRjG.AgregarFilaYPadres(dsCopia, filaDelPadre)
                    End If
                End If
            Next

            Dim filaNueva As DataRow
            ' From here on the merge is the same as in AgregarFilasHija.
            filaNueva = Util.BuscarFilaEnTabla(filaHijo, dsCopia.Tables(DataMember))
            If filaNueva Is Nothing Then
                filaNueva = dsCopia.Tables(DataMember).NewRow
                Util.CopiarFila(filaHijo, filaNueva)
                Dim columnapk As Integer
                For columnapk = 0 To relacion.ChildColumns.Length - 1
                    filaNueva(relacion.ChildColumns(columnapk).ColumnName) = filaPadreDestino(relacion.ParentColumns(columnapk).ColumnName)
                Next
                dsCopia.Tables(DataMember).Rows.Add(filaNueva)
            ElseIf Util.FilasIguales(filaNueva, filaHijo) Then
            Else
                filaNueva.BeginEdit()
                Util.CopiarFilaSinBeginEndEdit(filaHijo, filaNueva)
                Dim columnapk As Integer
                For columnapk = 0 To relacion.ChildColumns.Length - 1
                    filaNueva(relacion.ChildColumns(columnapk).ColumnName) = filaPadreDestino(relacion.ParentColumns(columnapk).ColumnName)
                Next
                filaNueva.EndEdit()
            End If

            For Each controlHijo As IControlDatosHijo In controlesHijo
                ' The recursion calls this same method, so other parent rows are brought in at
                ' every level.
                controlHijo.GestionTabla.AgregarFilasHijaYPadres(dsOriginal, dsCopia, filaHijo, filaNueva, AcceptChanges)
            Next

        Next

        If AcceptChanges Then
            dsCopia.Tables(DataMember).AcceptChanges()
        End If

    End Sub

    Friend Sub ActualizarFilasHijaAddedModified(ByVal dsOriginal As DataSet, ByVal dsCopia As DataSet)

        Dim row As DataRow
        ' Only Added and Modified rows are copied; Unchanged and Deleted rows are ignored. This
        ' table is handled before its child tables.
        For Each row In dsOriginal.Tables(DataMember).Rows
            If row.RowState = DataRowState.Added Then
                ' An added row is appended without checking the copy for an existing match.
                Dim filaNueva As DataRow = dsCopia.Tables(DataMember).NewRow
                Util.CopiarFila(row, filaNueva)
                dsCopia.Tables(DataMember).Rows.Add(filaNueva)
            ElseIf row.RowState = DataRowState.Modified Then
                ' The key comes from the copy's primary-key columns, read from the original row's
                ' current values; the copy table needs a primary key for Rows.Find.
                Dim keys(dsCopia.Tables(DataMember).PrimaryKey.Length - 1) As Object
                Dim intPK As Integer
                For intPK = 0 To dsCopia.Tables(DataMember).PrimaryKey.Length - 1
                    keys(intPK) = row.Item(dsCopia.Tables(DataMember).PrimaryKey(intPK).ColumnName)
                Next
                Dim FilaHija As DataRow = dsCopia.Tables(DataMember).Rows.Find(keys)
                ' A modified row that is missing from the copy is added; otherwise its values are
                ' copied over the existing row.
                If FilaHija Is Nothing Then
                    FilaHija = dsCopia.Tables(DataMember).NewRow()
                    Util.CopiarFila(row, FilaHija)
                    dsCopia.Tables(DataMember).Rows.Add(FilaHija)
                Else
                    Util.CopiarFila(row, FilaHija)
                End If
            End If
        Next

        If TypeOf iGT Is IPadreable Then
            Dim controlHijo As IControlDatosHijo
            For Each controlHijo In CType(iGT, IPadreable).DameControlesDatosHijos
                controlHijo.GestionTabla.ActualizarFilasHijaAddedModified(dsOriginal, dsCopia)
            Next
        End If

    End Sub


    Friend Sub ActualizarFilasHijaDeleted(ByVal dsOriginal As DataSet, ByVal dsCopia As DataSet)

        ' Child tables are processed first, so child rows leave the copy before the parent rows
        ' they refer to.
        If TypeOf iGT Is IPadreable Then
            Dim controlHijo As IControlDatosHijo
            For Each controlHijo In CType(iGT, IPadreable).DameControlesDatosHijos
                controlHijo.GestionTabla.ActualizarFilasHijaDeleted(dsOriginal, dsCopia)
            Next
        End If

        Dim row As DataRow
        For Each row In dsOriginal.Tables(DataMember).Rows

            If row.RowState = DataRowState.Deleted Then

                Dim keys(dsCopia.Tables(DataMember).PrimaryKey.Length - 1) As Object
                Dim intPK As Integer
                For intPK = 0 To dsCopia.Tables(DataMember).PrimaryKey.Length - 1
                    ' Deleted rows have no Current version, so the key is read from the Original
                    ' version.
                    keys(intPK) = row.Item(dsCopia.Tables(DataMember).PrimaryKey(intPK).ColumnName, DataRowVersion.Original)
                Next
                ' Delete marks the copied row Deleted, or removes it outright if it was Added in
                ' the copy.
                dsCopia.Tables(DataMember).Rows.Find(keys).Delete()

            End If

        Next

    End Sub


End Class
