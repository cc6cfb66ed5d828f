Option Strict Off
Option Explicit On

Namespace Depuracion
Partial Public Class DSTInstCuestCDRom
    Inherits Global.System.Data.DataSet
    
    Partial Public Class CDROM_RESULTADO_REGRELSDataTable
        Inherits Global.System.Data.TypedTableBase(Of CDROM_RESULTADO_REGRELSRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event CDROM_RESULTADO_REGRELSRowChanged As CDROM_RESULTADO_REGRELSRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event CDROM_RESULTADO_REGRELSRowDeleting As CDROM_RESULTADO_REGRELSRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event CDROM_RESULTADO_REGRELSRowDeleted As CDROM_RESULTADO_REGRELSRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddCDROM_RESULTADO_REGRELSRow(ByVal row As CDROM_RESULTADO_REGRELSRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddCDROM_RESULTADO_REGRELSRow( _
                    ByVal COD_ID_EMPRESA As String,  _
                    ByVal COD_TIPO_CUESTIONARIO As String,  _
                    ByVal COD_SUBTIPO_CUESTIONARIO As String,  _
                    ByVal COD_PLAN_CONTABLE As Decimal,  _
                    ByVal COD_EJERCICIO As Decimal,  _
                    ByVal COD_TRIMESTRE As Decimal,  _
                    ByVal ID_CONJUNTO As Decimal,  _
                    ByVal ID_REGREL As Decimal,  _
                    ByVal COD_RESULTADO_TEST As Decimal,  _
                    ByVal COD_REGLARELACION As String) As CDROM_RESULTADO_REGRELSRow
            Dim rowCDROM_RESULTADO_REGRELSRow As CDROM_RESULTADO_REGRELSRow = CType(Me.NewRow,CDROM_RESULTADO_REGRELSRow)
            Dim columnValuesArray() As Object = New Object() {COD_ID_EMPRESA, COD_TIPO_CUESTIONARIO, COD_SUBTIPO_CUESTIONARIO, COD_PLAN_CONTABLE, COD_EJERCICIO, COD_TRIMESTRE, ID_CONJUNTO, ID_REGREL, COD_RESULTADO_TEST, COD_REGLARELACION}
            rowCDROM_RESULTADO_REGRELSRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowCDROM_RESULTADO_REGRELSRow)
            Return rowCDROM_RESULTADO_REGRELSRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindByID_REGRELID_CONJUNTOCOD_TRIMESTRECOD_EJERCICIOCOD_PLAN_CONTABLECOD_SUBTIPO_CUESTIONARIOCOD_TIPO_CUESTIONARIOCOD_ID_EMPRESA(ByVal ID_REGREL As Decimal, ByVal ID_CONJUNTO As Decimal, ByVal COD_TRIMESTRE As Decimal, ByVal COD_EJERCICIO As Decimal, ByVal COD_PLAN_CONTABLE As Decimal, ByVal COD_SUBTIPO_CUESTIONARIO As String, ByVal COD_TIPO_CUESTIONARIO As String, ByVal COD_ID_EMPRESA As String) As CDROM_RESULTADO_REGRELSRow
            Return CType(Me.Rows.Find(New Object() {ID_REGREL, ID_CONJUNTO, COD_TRIMESTRE, COD_EJERCICIO, COD_PLAN_CONTABLE, COD_SUBTIPO_CUESTIONARIO, COD_TIPO_CUESTIONARIO, COD_ID_EMPRESA}),CDROM_RESULTADO_REGRELSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As CDROM_RESULTADO_REGRELSDataTable = CType(MyBase.Clone,CDROM_RESULTADO_REGRELSDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New CDROM_RESULTADO_REGRELSDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnCOD_ID_EMPRESA = MyBase.Columns("COD_ID_EMPRESA")
            Me.columnCOD_TIPO_CUESTIONARIO = MyBase.Columns("COD_TIPO_CUESTIONARIO")
            Me.columnCOD_SUBTIPO_CUESTIONARIO = MyBase.Columns("COD_SUBTIPO_CUESTIONARIO")
            Me.columnCOD_PLAN_CONTABLE = MyBase.Columns("COD_PLAN_CONTABLE")
            Me.columnCOD_EJERCICIO = MyBase.Columns("COD_EJERCICIO")
            Me.columnCOD_TRIMESTRE = MyBase.Columns("COD_TRIMESTRE")
            Me.columnID_CONJUNTO = MyBase.Columns("ID_CONJUNTO")
            Me.columnID_REGREL = MyBase.Columns("ID_REGREL")
            Me.columnCOD_RESULTADO_TEST = MyBase.Columns("COD_RESULTADO_TEST")
            Me.columnCOD_REGLARELACION = MyBase.Columns("COD_REGLARELACION")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnCOD_ID_EMPRESA = New Global.System.Data.DataColumn("COD_ID_EMPRESA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_ID_EMPRESA)
            Me.columnCOD_TIPO_CUESTIONARIO = New Global.System.Data.DataColumn("COD_TIPO_CUESTIONARIO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_TIPO_CUESTIONARIO)
            Me.columnCOD_SUBTIPO_CUESTIONARIO = New Global.System.Data.DataColumn("COD_SUBTIPO_CUESTIONARIO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_SUBTIPO_CUESTIONARIO)
            Me.columnCOD_PLAN_CONTABLE = New Global.System.Data.DataColumn("COD_PLAN_CONTABLE", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_PLAN_CONTABLE)
            Me.columnCOD_EJERCICIO = New Global.System.Data.DataColumn("COD_EJERCICIO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_EJERCICIO)
            Me.columnCOD_TRIMESTRE = New Global.System.Data.DataColumn("COD_TRIMESTRE", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_TRIMESTRE)
            Me.columnID_CONJUNTO = New Global.System.Data.DataColumn("ID_CONJUNTO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_CONJUNTO)
            Me.columnID_REGREL = New Global.System.Data.DataColumn("ID_REGREL", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_REGREL)
            Me.columnCOD_RESULTADO_TEST = New Global.System.Data.DataColumn("COD_RESULTADO_TEST", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_RESULTADO_TEST)
            Me.columnCOD_REGLARELACION = New Global.System.Data.DataColumn("COD_REGLARELACION", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_REGLARELACION)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID_REGREL, Me.columnID_CONJUNTO, Me.columnCOD_TRIMESTRE, Me.columnCOD_EJERCICIO, Me.columnCOD_PLAN_CONTABLE, Me.columnCOD_SUBTIPO_CUESTIONARIO, Me.columnCOD_TIPO_CUESTIONARIO, Me.columnCOD_ID_EMPRESA}, true))
            Me.columnCOD_ID_EMPRESA.AllowDBNull = false
            Me.columnCOD_TIPO_CUESTIONARIO.AllowDBNull = false
            Me.columnCOD_SUBTIPO_CUESTIONARIO.AllowDBNull = false
            Me.columnCOD_PLAN_CONTABLE.AllowDBNull = false
            Me.columnCOD_EJERCICIO.AllowDBNull = false
            Me.columnCOD_TRIMESTRE.AllowDBNull = false
            Me.columnID_CONJUNTO.AllowDBNull = false
            Me.columnID_REGREL.AllowDBNull = false
            Me.columnCOD_RESULTADO_TEST.AllowDBNull = false
            Me.columnCOD_REGLARELACION.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewCDROM_RESULTADO_REGRELSRow() As CDROM_RESULTADO_REGRELSRow
            Return CType(Me.NewRow,CDROM_RESULTADO_REGRELSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New CDROM_RESULTADO_REGRELSRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(CDROM_RESULTADO_REGRELSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent CDROM_RESULTADO_REGRELSRowChanged(Me, New CDROM_RESULTADO_REGRELSRowChangeEvent(CType(e.Row,CDROM_RESULTADO_REGRELSRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent CDROM_RESULTADO_REGRELSRowChanging(Me, New CDROM_RESULTADO_REGRELSRowChangeEvent(CType(e.Row,CDROM_RESULTADO_REGRELSRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent CDROM_RESULTADO_REGRELSRowDeleted(Me, New CDROM_RESULTADO_REGRELSRowChangeEvent(CType(e.Row,CDROM_RESULTADO_REGRELSRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent CDROM_RESULTADO_REGRELSRowDeleting(Me, New CDROM_RESULTADO_REGRELSRowChangeEvent(CType(e.Row,CDROM_RESULTADO_REGRELSRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveCDROM_RESULTADO_REGRELSRow(ByVal row As CDROM_RESULTADO_REGRELSRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DSTInstCuestCDRom = New DSTInstCuestCDRom()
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
            attribute2.FixedValue = "CDROM_RESULTADO_REGRELSDataTable"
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
    Partial Public Class CDROM_RESULTADO_CONJUNTOSDataTable
        Inherits Global.System.Data.TypedTableBase(Of CDROM_RESULTADO_CONJUNTOSRow)
        
        Private columnCOD_ID_EMPRESA As Global.System.Data.DataColumn
        
        Private columnCOD_TIPO_CUESTIONARIO As Global.System.Data.DataColumn
        
        Private columnCOD_SUBTIPO_CUESTIONARIO As Global.System.Data.DataColumn
        
        Private columnCOD_PLAN_CONTABLE As Global.System.Data.DataColumn
        
        Private columnCOD_EJERCICIO As Global.System.Data.DataColumn
        
        Private columnCOD_TRIMESTRE As Global.System.Data.DataColumn
        
        Private columnID_CONJUNTO As Global.System.Data.DataColumn
        
        Private columnCOD_CONJUNTO As Global.System.Data.DataColumn
        
        Private columnSITU As Global.System.Data.DataColumn
        
        Private columnES_DE_REGLAS As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "CDROM_RESULTADO_CONJUNTOS"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property COD_ID_EMPRESAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_ID_EMPRESA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property COD_TIPO_CUESTIONARIOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_TIPO_CUESTIONARIO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property COD_SUBTIPO_CUESTIONARIOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_SUBTIPO_CUESTIONARIO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property COD_PLAN_CONTABLEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_PLAN_CONTABLE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property COD_EJERCICIOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_EJERCICIO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property COD_TRIMESTREColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_TRIMESTRE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ID_CONJUNTOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_CONJUNTO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property COD_CONJUNTOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_CONJUNTO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SITUColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSITU
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ES_DE_REGLASColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnES_DE_REGLAS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
    End Class
    
End Class
End Namespace
