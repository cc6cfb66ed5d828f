Option Strict Off
Option Explicit On

Namespace Depuracion.Depura
Partial Public Class DSTResultadoTest
    Inherits Global.System.Data.DataSet

    Partial Public Class GTC_T_DOMINIO_RESULTADO_TESTDataTable
        Inherits Global.System.Data.TypedTableBase(Of GTC_T_DOMINIO_RESULTADO_TESTRow)

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Event GTC_T_DOMINIO_RESULTADO_TESTRowDeleted As GTC_T_DOMINIO_RESULTADO_TESTRowChangeEventHandler

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Overloads Sub AddGTC_T_DOMINIO_RESULTADO_TESTRow(ByVal row As GTC_T_DOMINIO_RESULTADO_TESTRow)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Overloads Function AddGTC_T_DOMINIO_RESULTADO_TESTRow(ByVal COD_RESULTADO_TEST As Decimal, ByVal RESULTADO_TEST As String) As GTC_T_DOMINIO_RESULTADO_TESTRow
            Dim rowGTC_T_DOMINIO_RESULTADO_TESTRow As GTC_T_DOMINIO_RESULTADO_TESTRow = CType(Me.NewRow, GTC_T_DOMINIO_RESULTADO_TESTRow)
            Dim columnValuesArray() As Object = New Object() {COD_RESULTADO_TEST, RESULTADO_TEST}
            rowGTC_T_DOMINIO_RESULTADO_TESTRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowGTC_T_DOMINIO_RESULTADO_TESTRow)
            Return rowGTC_T_DOMINIO_RESULTADO_TESTRow
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Function FindByCOD_RESULTADO_TEST(ByVal COD_RESULTADO_TEST As Decimal) As GTC_T_DOMINIO_RESULTADO_TESTRow
            Return CType(Me.Rows.Find(New Object() {COD_RESULTADO_TEST}), GTC_T_DOMINIO_RESULTADO_TESTRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As GTC_T_DOMINIO_RESULTADO_TESTDataTable = CType(MyBase.Clone, GTC_T_DOMINIO_RESULTADO_TESTDataTable)
            cln.InitVars()
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New GTC_T_DOMINIO_RESULTADO_TESTDataTable()
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Friend Sub InitVars()
            Me.columnCOD_RESULTADO_TEST = MyBase.Columns("COD_RESULTADO_TEST")
            Me.columnRESULTADO_TEST = MyBase.Columns("RESULTADO_TEST")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Private Sub InitClass()
            Me.columnCOD_RESULTADO_TEST = New Global.System.Data.DataColumn("COD_RESULTADO_TEST", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_RESULTADO_TEST)
            Me.columnRESULTADO_TEST = New Global.System.Data.DataColumn("RESULTADO_TEST", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRESULTADO_TEST)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("XSDResultadoTestKey4", New Global.System.Data.DataColumn() {Me.columnCOD_RESULTADO_TEST}, True))
            Me.columnCOD_RESULTADO_TEST.AllowDBNull = False
            Me.columnCOD_RESULTADO_TEST.Unique = True
            Me.columnRESULTADO_TEST.AllowDBNull = False
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Function NewGTC_T_DOMINIO_RESULTADO_TESTRow() As GTC_T_DOMINIO_RESULTADO_TESTRow
            Return CType(Me.NewRow, GTC_T_DOMINIO_RESULTADO_TESTRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New GTC_T_DOMINIO_RESULTADO_TESTRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(GTC_T_DOMINIO_RESULTADO_TESTRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent GTC_T_DOMINIO_RESULTADO_TESTRowChanged(Me, New GTC_T_DOMINIO_RESULTADO_TESTRowChangeEvent(CType(e.Row, GTC_T_DOMINIO_RESULTADO_TESTRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent GTC_T_DOMINIO_RESULTADO_TESTRowChanging(Me, New GTC_T_DOMINIO_RESULTADO_TESTRowChangeEvent(CType(e.Row, GTC_T_DOMINIO_RESULTADO_TESTRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent GTC_T_DOMINIO_RESULTADO_TESTRowDeleted(Me, New GTC_T_DOMINIO_RESULTADO_TESTRowChangeEvent(CType(e.Row, GTC_T_DOMINIO_RESULTADO_TESTRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent GTC_T_DOMINIO_RESULTADO_TESTRowDeleting(Me, New GTC_T_DOMINIO_RESULTADO_TESTRowChangeEvent(CType(e.Row, GTC_T_DOMINIO_RESULTADO_TESTRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Sub RemoveGTC_T_DOMINIO_RESULTADO_TESTRow(ByVal row As GTC_T_DOMINIO_RESULTADO_TESTRow)
            Me.Rows.Remove(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DSTResultadoTest = New DSTResultadoTest()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "GTC_T_DOMINIO_RESULTADO_TESTDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            Do While ((s1.Position <> s1.Length) _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close()
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close()
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class GTC_TP_RESULTADO_CONJUNTOSRow
        Inherits Global.System.Data.DataRow

        Private tableGTC_TP_RESULTADO_CONJUNTOS As GTC_TP_RESULTADO_CONJUNTOSDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGTC_TP_RESULTADO_CONJUNTOS = CType(Me.Table, GTC_TP_RESULTADO_CONJUNTOSDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ID_INST_CUEST() As Decimal
            Get
                Return CType(Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ID_INST_CUESTColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ID_INST_CUESTColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ID_CONJUNTO() As Decimal
            Get
                Return CType(Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ID_CONJUNTOColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ID_CONJUNTOColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property COD_CONJUNTO() As String
            Get
                Return CType(Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.COD_CONJUNTOColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.COD_CONJUNTOColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property SITU() As Decimal
            Get
                Return CType(Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.SITUColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.SITUColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ES_DE_REGLAS() As Decimal
            Get
                Return CType(Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ES_DE_REGLASColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ES_DE_REGLASColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ES_OBLIGATORIO() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ES_OBLIGATORIOColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'ES_OBLIGATORIO' de la tabla 'GTC_TP_RESULTADO_CONJUNTOS' es D" &
                            "BNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ES_OBLIGATORIOColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ES_EXTERNO() As Decimal
            Get
                Return CType(Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ES_EXTERNOColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ES_EXTERNOColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ACCESO_CONCEPTOS() As Decimal
            Get
                Return CType(Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ACCESO_CONCEPTOSColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ACCESO_CONCEPTOSColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ORDEN_AYUDA_ACTIVA() As Decimal
            Get
                Return CType(Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ORDEN_AYUDA_ACTIVAColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ORDEN_AYUDA_ACTIVAColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ACCESO_DATOS_EXTERNOS() As Decimal
            Get
                Return CType(Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ACCESO_DATOS_EXTERNOSColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ACCESO_DATOS_EXTERNOSColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property EXPRESION_CONDICION() As String
            Get
                Try
                    Return CType(Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.EXPRESION_CONDICIONColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'EXPRESION_CONDICION' de la tabla 'GTC_TP_RESULTADO_CONJUNTOS' es" &
                            " DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.EXPRESION_CONDICIONColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property DESC_CONDICION() As String
            Get
                Try
                    Return CType(Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.DESC_CONDICIONColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'DESC_CONDICION' de la tabla 'GTC_TP_RESULTADO_CONJUNTOS' es DB" &
                            "Null.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.DESC_CONDICIONColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ORDEN() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ORDENColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'ORDEN' de la tabla 'GTC_TP_RESULTADO_CONJUNTOS' es DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ORDENColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property REGLAS_INCUMPLIDAS() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.REGLAS_INCUMPLIDASColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'REGLAS_INCUMPLIDAS' de la tabla 'GTC_TP_RESULTADO_CONJUNTOS' e" &
                            "s DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.REGLAS_INCUMPLIDASColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property REGLAS_NO_EVALUADAS() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.REGLAS_NO_EVALUADASColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'REGLAS_NO_EVALUADAS' de la tabla 'GTC_TP_RESULTADO_CONJUNTOS'" &
                            " es DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.REGLAS_NO_EVALUADASColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ACTIVO() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ACTIVOColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'ACTIVO' de la tabla 'GTC_TP_RESULTADO_CONJUNTOS' es DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ACTIVOColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property GTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS() As GTC_T_DOMINIO_SINORow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS")), GTC_T_DOMINIO_SINORow)
            End Get
            Set(ByVal value As GTC_T_DOMINIO_SINORow)
                Me.SetParentRow(value, Me.Table.ParentRelations("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS"))
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property GTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS1() As GTC_T_DOMINIO_SINORow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS1")), GTC_T_DOMINIO_SINORow)
            End Get
            Set(ByVal value As GTC_T_DOMINIO_SINORow)
                Me.SetParentRow(value, Me.Table.ParentRelations("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS1"))
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property GTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS2() As GTC_T_DOMINIO_SINORow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS2")), GTC_T_DOMINIO_SINORow)
            End Get
            Set(ByVal value As GTC_T_DOMINIO_SINORow)
                Me.SetParentRow(value, Me.Table.ParentRelations("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS2"))
            End Set
        End Property

    End Class

End Class
End Namespace
