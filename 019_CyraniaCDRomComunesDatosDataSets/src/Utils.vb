Imports System.Data
Imports System.IO
Imports System.Xml
Imports System.Runtime.Serialization.Formatters.Binary


Public NotInheritable Class Utils

  ''' <summary>
  ''' A private constructor keeps the class from being instantiated, so only its shared members are
  ''' used.
  ''' </summary>
  Private Sub New()

  End Sub

  ''' <summary>
  ''' Returns the absolute number of milliseconds between t and the current local time. Duration
  ''' makes the result non-negative, so a t 1.5 s in the future also yields 1500.
  ''' </summary>
  Public Shared Function MilisegundosDesde(ByVal t As Date) As Long
    Dim n As Date = Now
    Dim ts As TimeSpan = n.Subtract(t)
    ts = ts.Duration()
    Return CLng(ts.TotalMilliseconds)
  End Function

  ''' <summary>
  ''' Builds multi-line text listing each primary-key column name and value. A table without a
  ''' primary key yields only the header line.
  ''' </summary>
  Public Shared Function IdentificadorFila(ByVal fila As DataRow) As String
    Dim s As String = "Fila:" & vbCrLf
    For Each dc As DataColumn In fila.Table.PrimaryKey
      s &= " " & dc.ColumnName & ": "
      s &= CStr(fila.Item(dc)) & vbCrLf
    Next
    Return s
  End Function

  ''' <summary>
  ''' Returns the names of ds1's tables that are absent from ds2 or whose rows differ. Tables that
  ''' exist only in ds2 are never reported, so the check is one-directional.
  ''' </summary>
  Public Shared Function ComparaDataSets(ByVal ds1 As DataSet, _
      ByVal ds2 As DataSet) As Collection

    Dim rt As New Collection
    Dim dt2 As DataTable
    For Each dt As DataTable In ds1.Tables
      dt2 = ds2.Tables(dt.TableName)
      If dt2 Is Nothing OrElse Not Utils.comparaTablas(dt, dt2) Then
        rt.Add(dt.TableName)
      End If
    Next
    Return rt
  End Function

  ''' <summary>
  ''' Compares the tables as unordered multisets of rows. Matching runs against a copy of tabla2
  ''' with an added "Visitada" flag, so the caller's table is left untouched.
  ''' </summary>
  Private Shared Function comparaTablas(ByVal tabla1 As DataTable, _
      ByVal tabla2 As DataTable) As Boolean

    Dim tabla2Vis As DataTable = tabla2.Copy
    Dim col As DataColumn = New DataColumn("Visitada", _
                            Type.GetType("System.Boolean"))
    tabla2Vis.Columns.Add(col)
    For Each dr As DataRow In tabla2Vis.Rows
      dr.Item("Visitada") = False
    Next
    ' Equal counts plus a distinct match for each row of tabla1 cover every row of tabla2. For
    ' example, rows {A,A} against {A,B} fail because the second A finds no unvisited match.
    If tabla1.Rows.Count <> tabla2.Rows.Count Then
      Return False
    End If
    For Each dr As DataRow In tabla1.Rows
      If Not Utils.ExisteFilaEnTabla(dr, tabla2Vis) Then
        Return False
      End If
    Next
    Return True
  End Function

  ''' <summary>
  ''' Takes the first unvisited equal row and flags it, so duplicate rows in the first table each
  ''' need their own partner.
  ''' </summary>
  Private Shared Function ExisteFilaEnTabla(ByVal fila As DataRow, _
    ByVal tabla As DataTable) As Boolean

    For Each filaTabla As DataRow In tabla.Rows
      If (Utils.sonFilasIguales(fila, filaTabla) AndAlso _
            Not CBool(filaTabla.Item("Visitada"))) Then
        filaTabla.Item("Visitada") = True
        Return True
      End If
    Next
    Return False
  End Function

  ''' <summary>
  ''' Iterates only fila1's columns, looked up by name in fila2, so the extra "Visitada" column is
  ''' ignored. Two DBNulls are equal and DBNull against a value is different. Otherwise
  ''' Object.Equals decides, so boxed Integer 1 and Long 1 are unequal.
  ''' </summary>
  Private Shared Function sonFilasIguales(ByVal fila1 As DataRow, _
      ByVal fila2 As DataRow) As Boolean

    For Each col As DataColumn In fila1.Table.Columns
      Dim col1EsDBNull As Boolean = IsDBNull(fila1(col.ColumnName))
      Dim col2EsDBNull As Boolean = IsDBNull(fila2(col.ColumnName))
      If col1EsDBNull And Not col2EsDBNull Then Return False
      If Not col1EsDBNull And col2EsDBNull Then Return False
      If Not col1EsDBNull AndAlso Not fila1.Item(col.ColumnName).Equals( _
          fila2.Item(col.ColumnName)) Then
        Return False
      End If
    Next
    Return True
  End Function

  ''' <summary>
  ''' Uses the Base64 binary form, which CrearDS(String) reverses.
  ''' </summary>
  Friend Shared Function Serializa(ByVal ds As DataSet) As String
    Return Utils.SerializaBinSTR(ds)
  End Function

  ''' <summary>
  ''' Switches every DateTime column of the caller's DataSet to Unspecified, so dates travel without
  ''' time-zone shifting. Binary RemotingFormat makes the DataSet store its rows in binary rather
  ''' than XML inside the stream.
  ''' </summary>
  Friend Shared Function SerializaBinByteArray(ByVal ds As DataSet) As Byte()
    For Each dt As DataTable In ds.Tables
      For Each dc As DataColumn In dt.Columns
        If dc.DataType Is GetType(DateTime) Then
          dc.DateTimeMode = DataSetDateTime.Unspecified
        End If
      Next
    Next
    ds.RemotingFormat = SerializationFormat.Binary
    Dim bf As New BinaryFormatter
    Dim ms As New MemoryStream
    bf.Serialize(ms, ds)
    Return ms.ToArray
  End Function

  ''' <summary>
  ''' Same steps as SerializaBinByteArray, but returns the bytes as Base64 text.
  ''' </summary>
  Friend Shared Function SerializaBinSTR(ByVal ds As DataSet) As String
    For Each dt As DataTable In ds.Tables
      For Each dc As DataColumn In dt.Columns
        If dc.DataType Is GetType(DateTime) Then
          dc.DateTimeMode = DataSetDateTime.Unspecified
        End If
      Next
    Next
    ds.RemotingFormat = SerializationFormat.Binary
    Dim bf As New BinaryFormatter
    Dim ms As New MemoryStream
    bf.Serialize(ms, ds)
    Return Convert.ToBase64String(ms.ToArray)
  End Function

  ''' <summary>
  ''' A DiffGram keeps current and original row versions and row states, so Deserializa can restore
  ''' pending changes.
  ''' </summary>
  Friend Shared Function SerializaXML(ByVal ds As DataSet) As String
    Dim sw As StringWriter = New StringWriter()
    Dim xw As XmlTextWriter = New XmlTextWriter(sw)
    ds.WriteXml(xw, XmlWriteMode.DiffGram)
    Return sw.ToString()
  End Function

  ''' <summary>
  ''' Reverses SerializaBinSTR. The stream must hold a serialized DataSet or the cast fails.
  ''' </summary>
  Friend Shared Function CrearDS(ByVal dsB64 As String) As DataSet
    Dim arrBytes As Byte() = Convert.FromBase64String(dsB64)
    Dim ms As MemoryStream = New MemoryStream(arrBytes)
    Dim bf As BinaryFormatter = New BinaryFormatter
    Return CType(bf.Deserialize(ms), DataSet)
  End Function

  Friend Shared Function CrearDS(ByVal bArray As Byte()) As DataSet
    Dim ms As MemoryStream = New MemoryStream(bArray)
    Dim bf As BinaryFormatter = New BinaryFormatter
    Return CType(bf.Deserialize(ms), DataSet)
  End Function

  ''' <summary>
  ''' Reads a DiffGram into an existing DataSet whose schema must already define the tables.
  ''' </summary>
  Friend Shared Sub Deserializa(ByVal xml As String, _
      ByVal ds As DataSet)

    Dim sw As StringReader = New StringReader(xml)
    Dim xw As XmlTextReader = New XmlTextReader(sw)
    xw.DtdProcessing = DtdProcessing.Prohibit
    ' BeginLoadData suspends notifications, index maintenance and constraints during the read.
    ' EndLoadData turns them back on.
    For Each dt As DataTable In ds.Tables
      dt.BeginLoadData()
    Next
    ds.ReadXml(xw, XmlReadMode.DiffGram)
    For Each dt As DataTable In ds.Tables
      dt.EndLoadData()
    Next
  End Sub

  ''' <summary>
  ''' Writes a DiffGram to memory and rewinds so the GZip helper reads from the start. It returns
  ''' the helper's compressed text, passing 65536 as its second argument.
  ''' </summary>
  Friend Shared Function SerializaComp(ByVal ds As DataSet) As String
    Dim ms As MemoryStream = New MemoryStream
    Try
      Dim capacidadKB As Integer = Convert.ToInt32( _
        System.Configuration.ConfigurationManager. _
        AppSettings("ComprimeDataSets"))
      ds.WriteXml(ms, XmlWriteMode.DiffGram)
      ms.Position = 0
      Return Galvelor.GARRATRA.Zip.GZip.Compress(ms, 65536)
    Finally
      ' The stream is closed even when compression throws.
      ms.Close()
    End Try
  End Function

  ''' <summary>
  ''' Reverses SerializaComp by decompressing into memory, rewinding, and reading the DiffGram into
  ''' the supplied instance.
  ''' </summary>
  Friend Shared Sub DeserializaComp(ByVal xml As String, _
    ByRef ds As DataSet)

    Dim ms As MemoryStream = New MemoryStream
    Try
      Galvelor.GARRATRA.Zip.GZip.Decompress(xml, ms)
      ms.Position = 0
      ds.ReadXml(ms, XmlReadMode.DiffGram)
    Finally
      ms.Close()
    End Try
  End Sub

  ''' <summary>
  ''' A deleted row's current values cannot be read, so its Original values are copied into a new
  ''' detached row that is never added to the table. Any row not in the Deleted state throws.
  ''' </summary>
  Public Shared Function ObtenerFilaOriginal(ByVal fila As DataRow) As DataRow
    If fila.RowState <> DataRowState.Deleted Then
      Throw New Exception("La fila debe estar eliminada.")
    End If
    Dim filaOriginal As DataRow = fila.Table.NewRow
    For Each dc As DataColumn In fila.Table.Columns
      filaOriginal.Item(dc.ColumnName) = fila.Item(dc, _
          DataRowVersion.Original)
    Next
    Return filaOriginal
  End Function

  ''' <summary>
  ''' Looks among the table's deleted rows for one whose primary-key values equal fila's, and
  ''' returns its original value for columna. Returns Nothing when there are no deleted rows or no
  ''' match.
  ''' </summary>
  Public Shared Function ObtenerValorOriginal(ByVal fila As DataRow, _
      ByVal columna As DataColumn) As Object
    Dim tabla As DataTable = fila.Table
    Dim tablaDEL As DataTable = tabla.GetChanges(DataRowState.Deleted)
    If tablaDEL Is Nothing Then Return Nothing
    'Incompleto o no válido si hay 2 filas con el mismo valor en
    'cualquier columna.
    For Each filaDEL As DataRow In tablaDEL.Rows
      Dim filaActual As DataRow = filaDEL
      For Each pk As DataColumn In tabla.PrimaryKey
        Dim clName As String = pk.ColumnName
        ' A deleted fila only exposes its Original version, so the version read depends on its
        ' state. With no primary key, the first deleted row matches.
        If Not fila.Item(clName, If(fila.RowState = DataRowState.Deleted, DataRowVersion.Original, DataRowVersion.Default)).Equals(filaDEL.Item(clName, _
            DataRowVersion.Original)) Then
          filaActual = Nothing
          Exit For
        End If
      Next
      If Not filaActual Is Nothing Then
        Return filaActual.Item(columna.ColumnName, _
            DataRowVersion.Original)
      End If
    Next
    Return Nothing
  End Function

  ''' <summary>
  ''' Before each row is copied, its parent rows are copied recursively into the destination's
  ''' same-named parent relation tables, so relations hold. Rows found by key are overwritten; other
  ''' rows are added.
  ''' </summary>
  Public Shared Sub CopiarFilas(ByVal tablaDestino As DataTable, _
      ByVal ParamArray filas() As DataRow)
    Dim filaDestino As DataRow
    For Each filaOrigen As DataRow In filas
      For Each dr As DataRelation In filaOrigen.Table.ParentRelations
        Dim filaOrigenPadre As DataRow = _
            filaOrigen.GetParentRow(dr.RelationName)
        If Not filaOrigenPadre Is Nothing Then
          CopiarFilas(tablaDestino.ParentRelations(dr.RelationName). _
              ParentTable, filaOrigenPadre)
        End If
      Next
      ' Find requires tablaDestino to have a primary key whose order matches the source's key
      ' columns.
      filaDestino = tablaDestino.Rows.Find(ObtenerKeys(filaOrigen))
      If filaDestino Is Nothing Then
        filaDestino = tablaDestino.NewRow
        For Each dc As DataColumn In tablaDestino.Columns
          ' Columns are matched by name, so every destination column must exist in the source row.
          filaDestino.Item(dc.ColumnName) = filaOrigen.Item(dc.ColumnName)
        Next
        tablaDestino.Rows.Add(filaDestino)
      Else
        For Each dc As DataColumn In tablaDestino.Columns
          filaDestino.Item(dc.ColumnName) = filaOrigen.Item(dc.ColumnName)
        Next
      End If
    Next
    ' Accepts every pending change in tablaDestino, not only the copied rows, leaving them all
    ' Unchanged.
    tablaDestino.AcceptChanges()
  End Sub


  ''' <summary>
  ''' Returns key values in key-column order, as Rows.Find expects. With no primary key, n is -1 and
  ''' the array is empty.
  ''' </summary>
  Public Shared Function ObtenerKeys(ByVal fila As DataRow) As Object()
    Dim n As Integer = fila.Table.PrimaryKey.Length - 1
    Dim keys(n) As Object
    Dim i As Integer = 0
    For Each dc As DataColumn In fila.Table.PrimaryKey
      keys(i) = fila.Item(dc.ColumnName)
      i += 1
    Next
    Return keys
  End Function

End Class
