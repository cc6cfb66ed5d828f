Option Strict Off
Option Explicit On

Namespace Depuracion.Depura
Partial Public Class DSTResultadoTest
    Inherits Global.System.Data.DataSet
    
    Partial Public Class GTC_TP_RESULTADO_CONJUNTOSDataTable
        Inherits Global.System.Data.TypedTableBase(Of GTC_TP_RESULTADO_CONJUNTOSRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddGTC_TP_RESULTADO_CONJUNTOSRow(ByVal ID_INST_CUEST As Decimal, ByVal ID_CONJUNTO As Decimal, ByVal COD_CONJUNTO As String, ByVal SITU As Decimal, ByVal parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS As GTC_T_DOMINIO_SINORow, ByVal parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS4 As GTC_T_DOMINIO_SINORow, ByVal parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS1 As GTC_T_DOMINIO_SINORow, ByVal parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS2 As GTC_T_DOMINIO_SINORow, ByVal ORDEN_AYUDA_ACTIVA As Decimal, ByVal parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS3 As GTC_T_DOMINIO_SINORow, ByVal EXPRESION_CONDICION As String, ByVal DESC_CONDICION As String, ByVal ORDEN As Decimal, ByVal REGLAS_INCUMPLIDAS As Decimal, ByVal REGLAS_NO_EVALUADAS As Decimal, ByVal ACTIVO As Boolean) As GTC_TP_RESULTADO_CONJUNTOSRow
            Dim rowGTC_TP_RESULTADO_CONJUNTOSRow As GTC_TP_RESULTADO_CONJUNTOSRow = CType(Me.NewRow,GTC_TP_RESULTADO_CONJUNTOSRow)
            Dim columnValuesArray() As Object = New Object() {ID_INST_CUEST, ID_CONJUNTO, COD_CONJUNTO, SITU, Nothing, Nothing, Nothing, Nothing, ORDEN_AYUDA_ACTIVA, Nothing, EXPRESION_CONDICION, DESC_CONDICION, ORDEN, REGLAS_INCUMPLIDAS, REGLAS_NO_EVALUADAS, ACTIVO}
            If (Not (parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS) Is Nothing) Then
                columnValuesArray(4) = parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS(0)
            End If
            If (Not (parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS4) Is Nothing) Then
                columnValuesArray(5) = parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS4(0)
            End If
            If (Not (parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS1) Is Nothing) Then
                columnValuesArray(6) = parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS1(0)
            End If
            If (Not (parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS2) Is Nothing) Then
                columnValuesArray(7) = parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS2(0)
            End If
            If (Not (parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS3) Is Nothing) Then
                columnValuesArray(9) = parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS3(0)
            End If
            rowGTC_TP_RESULTADO_CONJUNTOSRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowGTC_TP_RESULTADO_CONJUNTOSRow)
            Return rowGTC_TP_RESULTADO_CONJUNTOSRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindByID_INST_CUESTID_CONJUNTO(ByVal ID_INST_CUEST As Decimal, ByVal ID_CONJUNTO As Decimal) As GTC_TP_RESULTADO_CONJUNTOSRow
            Return CType(Me.Rows.Find(New Object() {ID_INST_CUEST, ID_CONJUNTO}),GTC_TP_RESULTADO_CONJUNTOSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As GTC_TP_RESULTADO_CONJUNTOSDataTable = CType(MyBase.Clone,GTC_TP_RESULTADO_CONJUNTOSDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New GTC_TP_RESULTADO_CONJUNTOSDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID_INST_CUEST = MyBase.Columns("ID_INST_CUEST")
            Me.columnID_CONJUNTO = MyBase.Columns("ID_CONJUNTO")
            Me.columnCOD_CONJUNTO = MyBase.Columns("COD_CONJUNTO")
            Me.columnSITU = MyBase.Columns("SITU")
            Me.columnES_DE_REGLAS = MyBase.Columns("ES_DE_REGLAS")
            Me.columnES_OBLIGATORIO = MyBase.Columns("ES_OBLIGATORIO")
            Me.columnES_EXTERNO = MyBase.Columns("ES_EXTERNO")
            Me.columnACCESO_CONCEPTOS = MyBase.Columns("ACCESO_CONCEPTOS")
            Me.columnORDEN_AYUDA_ACTIVA = MyBase.Columns("ORDEN_AYUDA_ACTIVA")
            Me.columnACCESO_DATOS_EXTERNOS = MyBase.Columns("ACCESO_DATOS_EXTERNOS")
            Me.columnEXPRESION_CONDICION = MyBase.Columns("EXPRESION_CONDICION")
            Me.columnDESC_CONDICION = MyBase.Columns("DESC_CONDICION")
            Me.columnORDEN = MyBase.Columns("ORDEN")
            Me.columnREGLAS_INCUMPLIDAS = MyBase.Columns("REGLAS_INCUMPLIDAS")
            Me.columnREGLAS_NO_EVALUADAS = MyBase.Columns("REGLAS_NO_EVALUADAS")
            Me.columnACTIVO = MyBase.Columns("ACTIVO")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID_INST_CUEST = New Global.System.Data.DataColumn("ID_INST_CUEST", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_INST_CUEST)
            Me.columnID_CONJUNTO = New Global.System.Data.DataColumn("ID_CONJUNTO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_CONJUNTO)
            Me.columnCOD_CONJUNTO = New Global.System.Data.DataColumn("COD_CONJUNTO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_CONJUNTO)
            Me.columnSITU = New Global.System.Data.DataColumn("SITU", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSITU)
            Me.columnES_DE_REGLAS = New Global.System.Data.DataColumn("ES_DE_REGLAS", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnES_DE_REGLAS)
            Me.columnES_OBLIGATORIO = New Global.System.Data.DataColumn("ES_OBLIGATORIO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnES_OBLIGATORIO)
            Me.columnES_EXTERNO = New Global.System.Data.DataColumn("ES_EXTERNO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnES_EXTERNO)
            Me.columnACCESO_CONCEPTOS = New Global.System.Data.DataColumn("ACCESO_CONCEPTOS", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnACCESO_CONCEPTOS)
            Me.columnORDEN_AYUDA_ACTIVA = New Global.System.Data.DataColumn("ORDEN_AYUDA_ACTIVA", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnORDEN_AYUDA_ACTIVA)
            Me.columnACCESO_DATOS_EXTERNOS = New Global.System.Data.DataColumn("ACCESO_DATOS_EXTERNOS", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnACCESO_DATOS_EXTERNOS)
            Me.columnEXPRESION_CONDICION = New Global.System.Data.DataColumn("EXPRESION_CONDICION", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEXPRESION_CONDICION)
            Me.columnDESC_CONDICION = New Global.System.Data.DataColumn("DESC_CONDICION", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDESC_CONDICION)
            Me.columnORDEN = New Global.System.Data.DataColumn("ORDEN", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnORDEN)
            Me.columnREGLAS_INCUMPLIDAS = New Global.System.Data.DataColumn("REGLAS_INCUMPLIDAS", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREGLAS_INCUMPLIDAS)
            Me.columnREGLAS_NO_EVALUADAS = New Global.System.Data.DataColumn("REGLAS_NO_EVALUADAS", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREGLAS_NO_EVALUADAS)
            Me.columnACTIVO = New Global.System.Data.DataColumn("ACTIVO", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnACTIVO)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("XSDResultadoTestKey1", New Global.System.Data.DataColumn() {Me.columnID_INST_CUEST, Me.columnID_CONJUNTO}, true))
            Me.columnID_INST_CUEST.AllowDBNull = false
            Me.columnID_CONJUNTO.AllowDBNull = false
            Me.columnCOD_CONJUNTO.AllowDBNull = false
            Me.columnSITU.AllowDBNull = false
            Me.columnES_DE_REGLAS.AllowDBNull = false
            Me.columnES_EXTERNO.AllowDBNull = false
            Me.columnACCESO_CONCEPTOS.AllowDBNull = false
            Me.columnORDEN_AYUDA_ACTIVA.AllowDBNull = false
            Me.columnACCESO_DATOS_EXTERNOS.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewGTC_TP_RESULTADO_CONJUNTOSRow() As GTC_TP_RESULTADO_CONJUNTOSRow
            Return CType(Me.NewRow,GTC_TP_RESULTADO_CONJUNTOSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New GTC_TP_RESULTADO_CONJUNTOSRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(GTC_TP_RESULTADO_CONJUNTOSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent GTC_TP_RESULTADO_CONJUNTOSRowChanged(Me, New GTC_TP_RESULTADO_CONJUNTOSRowChangeEvent(CType(e.Row,GTC_TP_RESULTADO_CONJUNTOSRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent GTC_TP_RESULTADO_CONJUNTOSRowChanging(Me, New GTC_TP_RESULTADO_CONJUNTOSRowChangeEvent(CType(e.Row,GTC_TP_RESULTADO_CONJUNTOSRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent GTC_TP_RESULTADO_CONJUNTOSRowDeleted(Me, New GTC_TP_RESULTADO_CONJUNTOSRowChangeEvent(CType(e.Row,GTC_TP_RESULTADO_CONJUNTOSRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent GTC_TP_RESULTADO_CONJUNTOSRowDeleting(Me, New GTC_TP_RESULTADO_CONJUNTOSRowChangeEvent(CType(e.Row,GTC_TP_RESULTADO_CONJUNTOSRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveGTC_TP_RESULTADO_CONJUNTOSRow(ByVal row As GTC_TP_RESULTADO_CONJUNTOSRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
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
            attribute2.FixedValue = "GTC_TP_RESULTADO_CONJUNTOSDataTable"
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
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class GTC_TP_RESULTADO_REGRELSDataTable
        Inherits Global.System.Data.TypedTableBase(Of GTC_TP_RESULTADO_REGRELSRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "GTC_TP_RESULTADO_REGRELS"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ID_INST_CUESTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_INST_CUEST
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ID_CONJUNTOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_CONJUNTO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ID_REGRELColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_REGREL
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property COD_RESULTADO_TESTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_RESULTADO_TEST
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property COD_REGLARELACIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_REGLARELACION
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property EXPLICADAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEXPLICADA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DESC_REGLARELACIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDESC_REGLARELACION
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SITUColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSITU
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ORDENColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnORDEN
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property EXPLICADA_ANTERIORColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEXPLICADA_ANTERIOR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As GTC_TP_RESULTADO_REGRELSRow
            Get
                Return CType(Me.Rows(index),GTC_TP_RESULTADO_REGRELSRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_TP_RESULTADO_REGRELSRowChanging As GTC_TP_RESULTADO_REGRELSRowChangeEventHandler
        
    End Class
    
End Class
End Namespace
