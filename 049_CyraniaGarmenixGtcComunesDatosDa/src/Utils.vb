Imports System.IO
Imports System.Data
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml
Imports System.Text.RegularExpressions

Public NotInheritable Class Utils

#Region " Código generado por el Diseñador de clases de Visual Basic "

     ''' <summary>
     ''' The private constructor means no instance can be created, so every member is called through
     ''' the class as a Shared member.
     ''' </summary>
     Private Sub New()
     End Sub

#End Region


     ''' <summary>
     ''' Returns the elapsed milliseconds between t and the current local time, always as a
     ''' non-negative value.
     ''' </summary>
     Public Shared Function MilisegundosDesde(ByVal t As Date) As Long
        Dim fin As Date = Now
        Dim dur As TimeSpan
        dur = fin.Subtract(t)
        ' Duration drops the sign, so a t that is 1.5 seconds in the future still gives 1500
        ' rather than -1500.
        dur = dur.Duration
        MilisegundosDesde = CLng(dur.TotalMilliseconds)
     End Function

     ''' <summary>
     ''' Builds readable text naming each primary-key column with its value, one per CRLF-terminated
     ''' line; a table with no primary key gives just the header line.
     ''' </summary>
     Public Shared Function IdentificadorFila(ByVal fila As DataRow) As String
        Dim res As String = "Fila:" & Chr(13) & Chr(10)
        For Each columna As DataColumn In fila.Table.PrimaryKey
           res = res & " " & columna.ColumnName & ": "
           res = res & CStr(fila.Item(columna)) & Chr(13) & Chr(10)
        Next
        Return res
     End Function

     ''' <summary>
     ''' Returns the names of the tables in ds1 that are missing from ds2 or whose rows differ; a
     ''' table that exists only in ds2 is never reported.
     ''' </summary>
     Public Shared Function ComparaDataSets(ByVal ds1 As DataSet, ByVal ds2 As DataSet) As Collection
        Dim res As New Collection
        For Each tabla As DataTable In ds1.Tables
           If ds2.Tables(tabla.TableName) Is Nothing OrElse Not comparaTablas(tabla, ds2.Tables(tabla.TableName)) Then _
              res.Add(tabla.TableName)
        Next
        Return res
     End Function

     ''' <summary>
     ''' Compares the two tables as unordered multisets of rows, so row order is ignored but
     ''' duplicate rows must appear the same number of times in both.
     ''' </summary>
     Private Shared Function comparaTablas(ByVal tabla1 As DataTable, _
        ByVal tabla2 As DataTable) As Boolean
        ' Works on a copy, so adding the marker column and setting flags never touches the
        ' caller's tabla2.
        Dim t2 As DataTable = tabla2.Copy
        Dim visitada_col As New DataColumn("Visitada", Type.GetType("System.Boolean"))
        t2.Columns.Add(visitada_col)
        For Each fila As DataRow In t2.Rows
           fila("Visitada") = False
        Next
        If tabla1.Rows.Count <> tabla2.Rows.Count Then
           comparaTablas = False
           Exit Function
        End If
        ' Each row of tabla1 claims one unclaimed equal row of the copy. With tabla1 = {A, A} and
        ' tabla2 = {A, B}, the second A finds no unclaimed match, so the result is False even
        ' though the counts agree.
        For Each fila As DataRow In tabla1.Rows
           If Not ExisteFilaEnTabla(fila, t2) Then
              comparaTablas = False
              Exit Function
           End If
        Next
        comparaTablas = True
     End Function

     ''' <summary>
     ''' Finds the first row that is equal and not yet flagged, then flags it so that later searches
     ''' cannot reuse it.
     ''' </summary>
     Private Shared Function ExisteFilaEnTabla(ByVal fila As DataRow, _
        ByVal tabla As DataTable) As Boolean
        For Each fila2 As DataRow In tabla.Rows
           If Utils.sonFilasIguales(fila, fila2) AndAlso Not CBool(fila2("Visitada")) Then
              fila2("Visitada") = True
              ExisteFilaEnTabla = True
              Exit Function
           End If
        Next
        ExisteFilaEnTabla = False
     End Function

     ''' <summary>
     ''' Columns are taken from fila1's table and read from fila2 by name, so fila2 must have every
     ''' one of them. Because fila1 comes from tabla1, the marker column is never compared.
     ''' </summary>
     Private Shared Function sonFilasIguales(ByVal fila1 As DataRow, ByVal fila2 As DataRow) As Boolean
        Dim t1 As DataTable = fila1.Table
        For Each columna As DataColumn In t1.Columns
           Dim col1EsDBNull As Boolean = IsDBNull(fila1(columna.ColumnName))
           Dim col2EsDBNull As Boolean = IsDBNull(fila2(columna.ColumnName))
           ' Two DBNull values count as equal, and DBNull against a real value counts as unequal.
           ' Only when both values are non-null are they compared with late-bound <>.
           If col1EsDBNull And Not col2EsDBNull Then
              SonFilasIguales = False
              Exit Function
           ElseIf Not col1EsDBNull And col2EsDBNull Then
              SonFilasIguales = False
              Exit Function
           ElseIf Not col1EsDBNull Then
              If fila1(columna.ColumnName) <> fila2(columna.ColumnName) Then
                 SonFilasIguales = False
                 Exit Function
              End If
           End If
        Next
        SonFilasIguales = True
     End Function

     Friend Shared Function Serializa(ByVal ds As DataSet) As String
        Return Utils.SerializaBinSTR(ds)
     End Function

     ''' <summary>
     ''' Before serializing, this changes the caller's DataSet in place: every DateTime column gets
     ''' DateTimeMode Unspecified, and RemotingFormat is set to Binary, so the DataSet writes its
     ''' content in binary form instead of embedded XML.
     ''' </summary>
     Friend Shared Function SerializaBinByteArray(ByVal ds As DataSet) As Byte()
        Dim columnas As DataColumnCollection
        For Each tabla As DataTable In ds.Tables
           columnas = tabla.Columns
           For Each columna As DataColumn In columnas
              If columna.DataType Is GetType(DateTime) Then
                 columna.DateTimeMode = DataSetDateTime.Unspecified
              End If
           Next
        Next
        ds.RemotingFormat = SerializationFormat.Binary
        Dim formatter As New BinaryFormatter
        Dim memoryStream As New MemoryStream
        formatter.Serialize(memoryStream, ds)
        Return memoryStream.ToArray()
     End Function

     ''' <summary>
     ''' Produces the same bytes as SerializaBinByteArray, encoded as Base64 text; CrearDS(String)
     ''' reverses it.
     ''' </summary>
     Friend Shared Function SerializaBinSTR(ByVal ds As DataSet) As String
        Dim columnas As DataColumnCollection
        For Each tabla As DataTable In ds.Tables
           columnas = tabla.Columns
           For Each columna As DataColumn In columnas
              If columna.DataType Is GetType(DateTime) Then
                 columna.DateTimeMode = DataSetDateTime.Unspecified
              End If
           Next
        Next
        ds.RemotingFormat = SerializationFormat.Binary
        Dim formatter As New BinaryFormatter
        Dim memoryStream As New MemoryStream
        formatter.Serialize(memoryStream, ds)
        Return Convert.ToBase64String(memoryStream.ToArray())
     End Function

     ''' <summary>
     ''' DiffGram keeps the current and original values and the row states, so Deserializa can
     ''' rebuild pending inserts, updates and deletions.
     ''' </summary>
     Friend Shared Function SerializaXML(ByVal ds As DataSet) As String
        Dim writer As New StringWriter
        Dim xWriter As New XmlTextWriter(writer)
        Dim wMode As XmlWriteMode
        wMode = XmlWriteMode.DiffGram
        ds.WriteXml(xWriter, wMode)
        Return writer.ToString()
     End Function

     Friend Shared Function CrearDS(ByVal dsB64 As String) As DataSet
        Dim bArray As Byte()
        bArray = Convert.FromBase64String(dsB64)
        Dim memoryStream As New MemoryStream(bArray)
        Dim formatter As New BinaryFormatter
        Return CType(formatter.Deserialize(memoryStream), DataSet)
     End Function

     Friend Shared Function CrearDS(ByVal bArray As Byte()) As DataSet
        Dim memoryStream As New MemoryStream(bArray)
        Dim formatter As New BinaryFormatter
        Return CType(formatter.Deserialize(memoryStream), DataSet)
     End Function

     ''' <summary>
     ''' The XML is loaded into an existing DataSet, which must already hold the matching schema.
     ''' BeginLoadData suspends notifications, index maintenance and constraints until EndLoadData,
     ''' where constraints are checked again.
     ''' </summary>
     Friend Shared Sub Deserializa(ByVal xml As String, ByVal ds As DataSet)
        Dim reader As New StringReader(xml)
        Dim xReader As New XmlTextReader(reader)
        ' With no resolver and DTDs ignored, the reader fetches no external resources and does no
        ' DTD processing while parsing.
        xReader.XmlResolver = Nothing
        xReader.DtdProcessing = DtdProcessing.Ignore
        For Each tabla As DataTable In ds.Tables
           tabla.BeginLoadData()
        Next
        ds.ReadXml(xReader, XmlReadMode.DiffGram)
        For Each tabla As DataTable In ds.Tables
           tabla.EndLoadData()
        Next
     End Sub

     ''' <summary>
     ''' A deleted row throws if its current version is read, so this copies every column's Original
     ''' value into a new row. That row is created with NewRow and never added to the table.
     ''' </summary>
     Public Shared Function ObtenerFilaOriginal(ByVal fila As DataRow) As DataRow
        If fila.RowState <> DataRowState.Deleted Then _
           Throw New Exception("La fila debe estar eliminada.")
        Dim res As DataRow
        res = fila.Table.NewRow
        For Each col As DataColumn In fila.Table.Columns
           res(col.ColumnName) = fila(col, DataRowVersion.Original)
        Next
        Return res
     End Function

     ''' <summary>Obtiene el valor original de una columna de una fila eliminada.</summary>
     ''' <param name="fila">Fila eliminada cuyo valor original de columna se quiere obtener.</param>
     ''' <param name="columna">Columna cuyo valor original se quiere obtener.</param>
     ''' <remarks>Por un bug en la acción <c>UPDATE</c> de los <c>TableAdapter</c>, 
     ''' es necesario cargar la clave primaria original (la que tenía el objeto 
     ''' antes del borrado) donde figura el valor de la FK en sustitución de los 
     ''' valores de la FK directamente en la clave primaria.</remarks>
     Public Shared Function ObtenerValorOriginal(ByVal fila As DataRow, ByVal columna As DataColumn) As Object
        ' tablaBorrados is a copy that holds only the deleted rows; GetChanges returns Nothing
        ' when there are none, and the function then returns Nothing.
        Dim tabla As DataTable
        Dim filaCoincidente As DataRow
        Dim tablaBorrados As DataTable
        tabla = fila.Table
        tablaBorrados = tabla.GetChanges(DataRowState.Deleted)
        If tablaBorrados Is Nothing Then _
           Return Nothing
        For Each filaBorrada As DataRow In tablaBorrados.Rows
           filaCoincidente = filaBorrada
           For Each columnaKey As DataColumn In tabla.PrimaryKey
              Dim nombreColumnaKey As String
              nombreColumnaKey = columnaKey.ColumnName
              ' fila's key is read from its Original version when it is deleted, because that is
              ' the only readable version. When fila is itself deleted, it matches its own copy.
              If fila(nombreColumnaKey, If(fila.RowState = DataRowState.Deleted, DataRowVersion.Original, DataRowVersion.Default)) <> filaBorrada(nombreColumnaKey, DataRowVersion.Original) Then
                 filaCoincidente = Nothing
                 Exit For
              End If
           Next
           If Not filaCoincidente Is Nothing Then
              ' The first deleted row whose every key column matches supplies its original value
              ' of the requested column, looked up by name. If no row matches, the loop ends and
              ' Nothing is returned.
              Return filaCoincidente(columna.ColumnName, DataRowVersion.Original)
           End If
        Next
        Return Nothing
     End Function

     ''' <summary>
     ''' Upserts rows into tablaDestino by primary key. The parent rows are copied first,
     ''' recursively, into the destination's relations of the same name, so the parents exist before
     ''' their child rows arrive.
     ''' </summary>
     Public Shared Sub CopiarFilas(ByVal tablaDestino As DataTable, _
        ByVal ParamArray filas As DataRow())
        Dim fProgenitora, nueva, fOriginal As DataRow
        For Each fila As DataRow In filas
           For Each relacion As DataRelation In fila.Table.ParentRelations
              fProgenitora = fila.GetParentRow(relacion.RelationName)
              If fProgenitora IsNot Nothing Then
                 CopiarFilas(tablaDestino.ParentRelations(relacion.RelationName).ParentTable, _
                 fProgenitora)
              End If
           Next
           ' Destination columns drive the copy, so the source rows must contain every destination
           ' column name; a key that is found overwrites that row, and otherwise a new row is
           ' added.
           fOriginal = tablaDestino.Rows.Find(Utils.ObtenerKeys(fila))
           If fOriginal Is Nothing Then
              nueva = tablaDestino.NewRow
              For Each columna As DataColumn In tablaDestino.Columns
                 nueva.Item(columna.ColumnName) = fila.Item(columna.ColumnName)
              Next
              tablaDestino.Rows.Add(nueva)
           Else
              For Each columna As DataColumn In tablaDestino.Columns
                 fOriginal.Item(columna.ColumnName) = fila.Item(columna.ColumnName)
              Next
           End If
        Next
        ' AcceptChanges marks the copied rows as Unchanged, so they are not sent as inserts or
        ' updates later. Each recursive call does the same for its parent table.
        tablaDestino.AcceptChanges()
     End Sub

     ''' <summary>Recupera el valor de las claves primarias de una fila</summary>
     Public Shared Function ObtenerKeys(ByVal fila As DataRow) As Object()
        ' Values come out in PrimaryKey order, which is the order Rows.Find expects in
        ' CopiarFilas.
        Dim res(fila.Table.PrimaryKey.Length - 1) As Object
        Dim i As Integer = 0
        For Each col As DataColumn In fila.Table.PrimaryKey
           res(i) = fila.Item(col.ColumnName)
           i = i + 1
        Next
        Return res
     End Function

     ''' <summary>Limpia una expresión para que pueda ser asignada a 
     ''' <c>IGR_ACCESO_CONJUNTOS.EXPRESION</c></summary>
     Public Shared Function NormalizaExpresion(ByVal expresion As String) As String
        ' Null and empty input are returned unchanged.
        If String.IsNullOrEmpty(expresion) Then _
           Return expresion
        ' Trims the ends, turns CR, LF and tab into spaces, then collapses each run of spaces into
        ' one; for example, "a" CR LF tab "b" becomes "a b".
        Return Regex.Replace(expresion.Trim.Replace(Chr(13), " ").Replace(Chr(10), " ").Replace(Chr(9), " "), " {2,}", " ")
     End Function
  End Class
