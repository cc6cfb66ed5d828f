Option Strict Off
Option Explicit On

Namespace Depuracion
Partial Public Class DSTInstCuestCDRom
    Inherits Global.System.Data.DataSet
    
    Partial Public Class CDROM_RESULTADO_CONJUNTOSDataTable
        Inherits Global.System.Data.TypedTableBase(Of CDROM_RESULTADO_CONJUNTOSRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As CDROM_RESULTADO_CONJUNTOSRow
            Get
                Return CType(Me.Rows(index),CDROM_RESULTADO_CONJUNTOSRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event CDROM_RESULTADO_CONJUNTOSRowChanging As CDROM_RESULTADO_CONJUNTOSRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event CDROM_RESULTADO_CONJUNTOSRowChanged As CDROM_RESULTADO_CONJUNTOSRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event CDROM_RESULTADO_CONJUNTOSRowDeleting As CDROM_RESULTADO_CONJUNTOSRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event CDROM_RESULTADO_CONJUNTOSRowDeleted As CDROM_RESULTADO_CONJUNTOSRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddCDROM_RESULTADO_CONJUNTOSRow(ByVal row As CDROM_RESULTADO_CONJUNTOSRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddCDROM_RESULTADO_CONJUNTOSRow(ByVal COD_ID_EMPRESA As String, ByVal COD_TIPO_CUESTIONARIO As String, ByVal COD_SUBTIPO_CUESTIONARIO As String, ByVal COD_PLAN_CONTABLE As Decimal, ByVal COD_EJERCICIO As Decimal, ByVal COD_TRIMESTRE As Decimal, ByVal ID_CONJUNTO As Decimal, ByVal COD_CONJUNTO As String, ByVal SITU As Decimal, ByVal ES_DE_REGLAS As Decimal) As CDROM_RESULTADO_CONJUNTOSRow
            Dim rowCDROM_RESULTADO_CONJUNTOSRow As CDROM_RESULTADO_CONJUNTOSRow = CType(Me.NewRow,CDROM_RESULTADO_CONJUNTOSRow)
            Dim columnValuesArray() As Object = New Object() {COD_ID_EMPRESA, COD_TIPO_CUESTIONARIO, COD_SUBTIPO_CUESTIONARIO, COD_PLAN_CONTABLE, COD_EJERCICIO, COD_TRIMESTRE, ID_CONJUNTO, COD_CONJUNTO, SITU, ES_DE_REGLAS}
            rowCDROM_RESULTADO_CONJUNTOSRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowCDROM_RESULTADO_CONJUNTOSRow)
            Return rowCDROM_RESULTADO_CONJUNTOSRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindByCOD_ID_EMPRESACOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIOCOD_PLAN_CONTABLECOD_EJERCICIOCOD_TRIMESTREID_CONJUNTO(ByVal COD_ID_EMPRESA As String, ByVal COD_TIPO_CUESTIONARIO As String, ByVal COD_SUBTIPO_CUESTIONARIO As String, ByVal COD_PLAN_CONTABLE As Decimal, ByVal COD_EJERCICIO As Decimal, ByVal COD_TRIMESTRE As Decimal, ByVal ID_CONJUNTO As Decimal) As CDROM_RESULTADO_CONJUNTOSRow
            Return CType(Me.Rows.Find(New Object() {COD_ID_EMPRESA, COD_TIPO_CUESTIONARIO, COD_SUBTIPO_CUESTIONARIO, COD_PLAN_CONTABLE, COD_EJERCICIO, COD_TRIMESTRE, ID_CONJUNTO}),CDROM_RESULTADO_CONJUNTOSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As CDROM_RESULTADO_CONJUNTOSDataTable = CType(MyBase.Clone,CDROM_RESULTADO_CONJUNTOSDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New CDROM_RESULTADO_CONJUNTOSDataTable()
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
            Me.columnCOD_CONJUNTO = MyBase.Columns("COD_CONJUNTO")
            Me.columnSITU = MyBase.Columns("SITU")
            Me.columnES_DE_REGLAS = MyBase.Columns("ES_DE_REGLAS")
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
            Me.columnCOD_CONJUNTO = New Global.System.Data.DataColumn("COD_CONJUNTO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_CONJUNTO)
            Me.columnSITU = New Global.System.Data.DataColumn("SITU", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSITU)
            Me.columnES_DE_REGLAS = New Global.System.Data.DataColumn("ES_DE_REGLAS", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnES_DE_REGLAS)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnCOD_ID_EMPRESA, Me.columnCOD_TIPO_CUESTIONARIO, Me.columnCOD_SUBTIPO_CUESTIONARIO, Me.columnCOD_PLAN_CONTABLE, Me.columnCOD_EJERCICIO, Me.columnCOD_TRIMESTRE, Me.columnID_CONJUNTO}, true))
            Me.columnCOD_ID_EMPRESA.AllowDBNull = false
            Me.columnCOD_TIPO_CUESTIONARIO.AllowDBNull = false
            Me.columnCOD_SUBTIPO_CUESTIONARIO.AllowDBNull = false
            Me.columnCOD_PLAN_CONTABLE.AllowDBNull = false
            Me.columnCOD_EJERCICIO.AllowDBNull = false
            Me.columnCOD_TRIMESTRE.AllowDBNull = false
            Me.columnID_CONJUNTO.AllowDBNull = false
            Me.columnCOD_CONJUNTO.AllowDBNull = false
            Me.columnSITU.AllowDBNull = false
            Me.columnES_DE_REGLAS.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewCDROM_RESULTADO_CONJUNTOSRow() As CDROM_RESULTADO_CONJUNTOSRow
            Return CType(Me.NewRow,CDROM_RESULTADO_CONJUNTOSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New CDROM_RESULTADO_CONJUNTOSRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(CDROM_RESULTADO_CONJUNTOSRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.CDROM_RESULTADO_CONJUNTOSRowChangedEvent) Is Nothing) Then
                RaiseEvent CDROM_RESULTADO_CONJUNTOSRowChanged(Me, New CDROM_RESULTADO_CONJUNTOSRowChangeEvent(CType(e.Row,CDROM_RESULTADO_CONJUNTOSRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.CDROM_RESULTADO_CONJUNTOSRowChangingEvent) Is Nothing) Then
                RaiseEvent CDROM_RESULTADO_CONJUNTOSRowChanging(Me, New CDROM_RESULTADO_CONJUNTOSRowChangeEvent(CType(e.Row,CDROM_RESULTADO_CONJUNTOSRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.CDROM_RESULTADO_CONJUNTOSRowDeletedEvent) Is Nothing) Then
                RaiseEvent CDROM_RESULTADO_CONJUNTOSRowDeleted(Me, New CDROM_RESULTADO_CONJUNTOSRowChangeEvent(CType(e.Row,CDROM_RESULTADO_CONJUNTOSRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.CDROM_RESULTADO_CONJUNTOSRowDeletingEvent) Is Nothing) Then
                RaiseEvent CDROM_RESULTADO_CONJUNTOSRowDeleting(Me, New CDROM_RESULTADO_CONJUNTOSRowChangeEvent(CType(e.Row,CDROM_RESULTADO_CONJUNTOSRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveCDROM_RESULTADO_CONJUNTOSRow(ByVal row As CDROM_RESULTADO_CONJUNTOSRow)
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
            attribute2.FixedValue = "CDROM_RESULTADO_CONJUNTOSDataTable"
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
    Partial Public Class CDROM_EXPLICACION_RELACIONESDataTable
        Inherits Global.System.Data.TypedTableBase(Of CDROM_EXPLICACION_RELACIONESRow)
        
        Private columnCOD_ID_EMPRESA As Global.System.Data.DataColumn
        
        Private columnCOD_TIPO_CUESTIONARIO As Global.System.Data.DataColumn
        
        Private columnCOD_SUBTIPO_CUESTIONARIO As Global.System.Data.DataColumn
        
        Private columnCOD_PLAN_CONTABLE As Global.System.Data.DataColumn
        
        Private columnCOD_EJERCICIO As Global.System.Data.DataColumn
        
        Private columnCOD_TRIMESTRE As Global.System.Data.DataColumn
        
        Private columnCOD_REGLARELACION As Global.System.Data.DataColumn
        
        Private columnID_REGREL As Global.System.Data.DataColumn
        
        Private columnEXPLICACION_EMPRESA As Global.System.Data.DataColumn
        
        Private columnEXPLICACION_CB As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "CDROM_EXPLICACION_RELACIONES"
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
        
    End Class
    
End Class
End Namespace
