Option Strict Off
Option Explicit On

Namespace Depuracion.Depura
Partial Public Class DSTResultadoTest
    Inherits Global.System.Data.DataSet
    
    Partial Public Class GTC_TP_RESULTADO_REGRELSDataTable
        Inherits Global.System.Data.TypedTableBase(Of GTC_TP_RESULTADO_REGRELSRow)
        
        Private columnID_INST_CUEST As Global.System.Data.DataColumn
        
        Private columnID_CONJUNTO As Global.System.Data.DataColumn
        
        Private columnID_REGREL As Global.System.Data.DataColumn
        
        Private columnCOD_RESULTADO_TEST As Global.System.Data.DataColumn
        
        Private columnCOD_REGLARELACION As Global.System.Data.DataColumn
        
        Private columnEXPLICADA As Global.System.Data.DataColumn
        
        Private columnDESC_REGLARELACION As Global.System.Data.DataColumn
        
        Private columnSITU As Global.System.Data.DataColumn
        
        Private columnORDEN As Global.System.Data.DataColumn
        
        Private columnEXPLICADA_ANTERIOR As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_TP_RESULTADO_REGRELSRowChanged As GTC_TP_RESULTADO_REGRELSRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_TP_RESULTADO_REGRELSRowDeleting As GTC_TP_RESULTADO_REGRELSRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_TP_RESULTADO_REGRELSRowDeleted As GTC_TP_RESULTADO_REGRELSRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddGTC_TP_RESULTADO_REGRELSRow(ByVal row As GTC_TP_RESULTADO_REGRELSRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddGTC_TP_RESULTADO_REGRELSRow(ByVal ID_INST_CUEST As Decimal, ByVal ID_CONJUNTO As Decimal, ByVal ID_REGREL As Decimal, ByVal parentGTC_T_DOMINIO_RESULTADO_TESTRowByGTC_T_DOMINIO_RESULTADO_TESTGTC_TP_RESULTADO_REGRELS As GTC_T_DOMINIO_RESULTADO_TESTRow, ByVal COD_REGLARELACION As String, ByVal parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_REGRELS As GTC_T_DOMINIO_SINORow, ByVal DESC_REGLARELACION As String, ByVal SITU As Decimal, ByVal ORDEN As Decimal, ByVal parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_REGREL As GTC_T_DOMINIO_SINORow) As GTC_TP_RESULTADO_REGRELSRow
            Dim rowGTC_TP_RESULTADO_REGRELSRow As GTC_TP_RESULTADO_REGRELSRow = CType(Me.NewRow,GTC_TP_RESULTADO_REGRELSRow)
            Dim columnValuesArray() As Object = New Object() {ID_INST_CUEST, ID_CONJUNTO, ID_REGREL, Nothing, COD_REGLARELACION, Nothing, DESC_REGLARELACION, SITU, ORDEN, Nothing}
            If (Not (parentGTC_T_DOMINIO_RESULTADO_TESTRowByGTC_T_DOMINIO_RESULTADO_TESTGTC_TP_RESULTADO_REGRELS) Is Nothing) Then
                columnValuesArray(3) = parentGTC_T_DOMINIO_RESULTADO_TESTRowByGTC_T_DOMINIO_RESULTADO_TESTGTC_TP_RESULTADO_REGRELS(0)
            End If
            If (Not (parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_REGRELS) Is Nothing) Then
                columnValuesArray(5) = parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_REGRELS(0)
            End If
            If (Not (parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_REGREL) Is Nothing) Then
                columnValuesArray(9) = parentGTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_REGREL(0)
            End If
            rowGTC_TP_RESULTADO_REGRELSRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowGTC_TP_RESULTADO_REGRELSRow)
            Return rowGTC_TP_RESULTADO_REGRELSRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindByID_INST_CUESTID_CONJUNTOID_REGREL(ByVal ID_INST_CUEST As Decimal, ByVal ID_CONJUNTO As Decimal, ByVal ID_REGREL As Decimal) As GTC_TP_RESULTADO_REGRELSRow
            Return CType(Me.Rows.Find(New Object() {ID_INST_CUEST, ID_CONJUNTO, ID_REGREL}),GTC_TP_RESULTADO_REGRELSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As GTC_TP_RESULTADO_REGRELSDataTable = CType(MyBase.Clone,GTC_TP_RESULTADO_REGRELSDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New GTC_TP_RESULTADO_REGRELSDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID_INST_CUEST = MyBase.Columns("ID_INST_CUEST")
            Me.columnID_CONJUNTO = MyBase.Columns("ID_CONJUNTO")
            Me.columnID_REGREL = MyBase.Columns("ID_REGREL")
            Me.columnCOD_RESULTADO_TEST = MyBase.Columns("COD_RESULTADO_TEST")
            Me.columnCOD_REGLARELACION = MyBase.Columns("COD_REGLARELACION")
            Me.columnEXPLICADA = MyBase.Columns("EXPLICADA")
            Me.columnDESC_REGLARELACION = MyBase.Columns("DESC_REGLARELACION")
            Me.columnSITU = MyBase.Columns("SITU")
            Me.columnORDEN = MyBase.Columns("ORDEN")
            Me.columnEXPLICADA_ANTERIOR = MyBase.Columns("EXPLICADA_ANTERIOR")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID_INST_CUEST = New Global.System.Data.DataColumn("ID_INST_CUEST", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_INST_CUEST)
            Me.columnID_CONJUNTO = New Global.System.Data.DataColumn("ID_CONJUNTO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_CONJUNTO)
            Me.columnID_REGREL = New Global.System.Data.DataColumn("ID_REGREL", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_REGREL)
            Me.columnCOD_RESULTADO_TEST = New Global.System.Data.DataColumn("COD_RESULTADO_TEST", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_RESULTADO_TEST)
            Me.columnCOD_REGLARELACION = New Global.System.Data.DataColumn("COD_REGLARELACION", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_REGLARELACION)
            Me.columnEXPLICADA = New Global.System.Data.DataColumn("EXPLICADA", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEXPLICADA)
            Me.columnDESC_REGLARELACION = New Global.System.Data.DataColumn("DESC_REGLARELACION", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDESC_REGLARELACION)
            Me.columnSITU = New Global.System.Data.DataColumn("SITU", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSITU)
            Me.columnORDEN = New Global.System.Data.DataColumn("ORDEN", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnORDEN)
            Me.columnEXPLICADA_ANTERIOR = New Global.System.Data.DataColumn("EXPLICADA_ANTERIOR", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEXPLICADA_ANTERIOR)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("XSDResultadoTestKey2", New Global.System.Data.DataColumn() {Me.columnID_INST_CUEST, Me.columnID_CONJUNTO, Me.columnID_REGREL}, true))
            Me.columnID_INST_CUEST.AllowDBNull = false
            Me.columnID_CONJUNTO.AllowDBNull = false
            Me.columnID_REGREL.AllowDBNull = false
            Me.columnCOD_RESULTADO_TEST.AllowDBNull = false
            Me.columnCOD_REGLARELACION.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewGTC_TP_RESULTADO_REGRELSRow() As GTC_TP_RESULTADO_REGRELSRow
            Return CType(Me.NewRow,GTC_TP_RESULTADO_REGRELSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New GTC_TP_RESULTADO_REGRELSRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(GTC_TP_RESULTADO_REGRELSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent GTC_TP_RESULTADO_REGRELSRowChanged(Me, New GTC_TP_RESULTADO_REGRELSRowChangeEvent(CType(e.Row,GTC_TP_RESULTADO_REGRELSRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent GTC_TP_RESULTADO_REGRELSRowChanging(Me, New GTC_TP_RESULTADO_REGRELSRowChangeEvent(CType(e.Row,GTC_TP_RESULTADO_REGRELSRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent GTC_TP_RESULTADO_REGRELSRowDeleted(Me, New GTC_TP_RESULTADO_REGRELSRowChangeEvent(CType(e.Row,GTC_TP_RESULTADO_REGRELSRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent GTC_TP_RESULTADO_REGRELSRowDeleting(Me, New GTC_TP_RESULTADO_REGRELSRowChangeEvent(CType(e.Row,GTC_TP_RESULTADO_REGRELSRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveGTC_TP_RESULTADO_REGRELSRow(ByVal row As GTC_TP_RESULTADO_REGRELSRow)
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
            attribute2.FixedValue = "GTC_TP_RESULTADO_REGRELSDataTable"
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
    Partial Public Class GTC_T_DOMINIO_SINODataTable
        Inherits Global.System.Data.TypedTableBase(Of GTC_T_DOMINIO_SINORow)
        
        Private columnCOD_SINO As Global.System.Data.DataColumn
        
        Private columnTEXTO As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "GTC_T_DOMINIO_SINO"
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
        Public ReadOnly Property COD_SINOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_SINO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TEXTOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTEXTO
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As GTC_T_DOMINIO_SINORow
            Get
                Return CType(Me.Rows(index),GTC_T_DOMINIO_SINORow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_DOMINIO_SINORowChanging As GTC_T_DOMINIO_SINORowChangeEventHandler
        
    End Class
    
End Class
End Namespace
