Partial Public Class DSTConfigCuestionarios
    Inherits Global.System.Data.DataSet
    
    Partial Public Class DATOS_ESPECIFICOS_CBTDataTable
        Inherits Global.System.Data.TypedTableBase(Of DATOS_ESPECIFICOS_CBTRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DATOS_ESPECIFICOS_CBTRowDeleted As DATOS_ESPECIFICOS_CBTRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddDATOS_ESPECIFICOS_CBTRow(ByVal row As DATOS_ESPECIFICOS_CBTRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddDATOS_ESPECIFICOS_CBTRow(ByVal parentDATOS_EMPRESARowByDATOS_EMPRESA_DATOS_ESPECIFICOS_CBT As DATOS_EMPRESARow, ByVal TRIMESTRE_ACTUAL As Decimal, ByVal FECHA_TRIMESTRE_1 As String, ByVal FECHA_TRIMESTRE_2 As String, ByVal FECHA_TRIMESTRE_3 As String, ByVal FECHA_TRIMESTRE_4 As String) As DATOS_ESPECIFICOS_CBTRow
            Dim rowDATOS_ESPECIFICOS_CBTRow As DATOS_ESPECIFICOS_CBTRow = CType(Me.NewRow,DATOS_ESPECIFICOS_CBTRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, TRIMESTRE_ACTUAL, FECHA_TRIMESTRE_1, FECHA_TRIMESTRE_2, FECHA_TRIMESTRE_3, FECHA_TRIMESTRE_4}
            If (Not (parentDATOS_EMPRESARowByDATOS_EMPRESA_DATOS_ESPECIFICOS_CBT) Is Nothing) Then
                columnValuesArray(0) = parentDATOS_EMPRESARowByDATOS_EMPRESA_DATOS_ESPECIFICOS_CBT(0)
            End If
            rowDATOS_ESPECIFICOS_CBTRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowDATOS_ESPECIFICOS_CBTRow)
            Return rowDATOS_ESPECIFICOS_CBTRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindByCIF(ByVal CIF As String) As DATOS_ESPECIFICOS_CBTRow
            Return CType(Me.Rows.Find(New Object() {CIF}),DATOS_ESPECIFICOS_CBTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As DATOS_ESPECIFICOS_CBTDataTable = CType(MyBase.Clone,DATOS_ESPECIFICOS_CBTDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New DATOS_ESPECIFICOS_CBTDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnCIF = MyBase.Columns("CIF")
            Me.columnTRIMESTRE_ACTUAL = MyBase.Columns("TRIMESTRE_ACTUAL")
            Me.columnFECHA_TRIMESTRE_1 = MyBase.Columns("FECHA_TRIMESTRE_1")
            Me.columnFECHA_TRIMESTRE_2 = MyBase.Columns("FECHA_TRIMESTRE_2")
            Me.columnFECHA_TRIMESTRE_3 = MyBase.Columns("FECHA_TRIMESTRE_3")
            Me.columnFECHA_TRIMESTRE_4 = MyBase.Columns("FECHA_TRIMESTRE_4")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnCIF = New Global.System.Data.DataColumn("CIF", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCIF)
            Me.columnTRIMESTRE_ACTUAL = New Global.System.Data.DataColumn("TRIMESTRE_ACTUAL", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTRIMESTRE_ACTUAL)
            Me.columnFECHA_TRIMESTRE_1 = New Global.System.Data.DataColumn("FECHA_TRIMESTRE_1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFECHA_TRIMESTRE_1)
            Me.columnFECHA_TRIMESTRE_2 = New Global.System.Data.DataColumn("FECHA_TRIMESTRE_2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFECHA_TRIMESTRE_2)
            Me.columnFECHA_TRIMESTRE_3 = New Global.System.Data.DataColumn("FECHA_TRIMESTRE_3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFECHA_TRIMESTRE_3)
            Me.columnFECHA_TRIMESTRE_4 = New Global.System.Data.DataColumn("FECHA_TRIMESTRE_4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFECHA_TRIMESTRE_4)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnCIF}, true))
            Me.columnCIF.AllowDBNull = false
            Me.columnCIF.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewDATOS_ESPECIFICOS_CBTRow() As DATOS_ESPECIFICOS_CBTRow
            Return CType(Me.NewRow,DATOS_ESPECIFICOS_CBTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New DATOS_ESPECIFICOS_CBTRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(DATOS_ESPECIFICOS_CBTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.DATOS_ESPECIFICOS_CBTRowChangedEvent) Is Nothing) Then
                RaiseEvent DATOS_ESPECIFICOS_CBTRowChanged(Me, New DATOS_ESPECIFICOS_CBTRowChangeEvent(CType(e.Row,DATOS_ESPECIFICOS_CBTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.DATOS_ESPECIFICOS_CBTRowChangingEvent) Is Nothing) Then
                RaiseEvent DATOS_ESPECIFICOS_CBTRowChanging(Me, New DATOS_ESPECIFICOS_CBTRowChangeEvent(CType(e.Row,DATOS_ESPECIFICOS_CBTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.DATOS_ESPECIFICOS_CBTRowDeletedEvent) Is Nothing) Then
                RaiseEvent DATOS_ESPECIFICOS_CBTRowDeleted(Me, New DATOS_ESPECIFICOS_CBTRowChangeEvent(CType(e.Row,DATOS_ESPECIFICOS_CBTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.DATOS_ESPECIFICOS_CBTRowDeletingEvent) Is Nothing) Then
                RaiseEvent DATOS_ESPECIFICOS_CBTRowDeleting(Me, New DATOS_ESPECIFICOS_CBTRowChangeEvent(CType(e.Row,DATOS_ESPECIFICOS_CBTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveDATOS_ESPECIFICOS_CBTRow(ByVal row As DATOS_ESPECIFICOS_CBTRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DSTConfigCuestionarios = New DSTConfigCuestionarios()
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
            attribute2.FixedValue = "DATOS_ESPECIFICOS_CBTDataTable"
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
    Partial Public Class DEPURACION_CBTDataTable
        Inherits Global.System.Data.TypedTableBase(Of DEPURACION_CBTRow)
        
        Private columnCIF As Global.System.Data.DataColumn
        
        Private columnREL_BASICAS_CUMPLIDAS_1 As Global.System.Data.DataColumn
        
        Private columnREL_BASICAS_EXPLICADAS_1 As Global.System.Data.DataColumn
        
        Private columnREL_BASICAS_INCUMPLIDAS_1 As Global.System.Data.DataColumn
        
        Private columnDEPURADO_1 As Global.System.Data.DataColumn
        
        Private columnREL_BASICAS_CUMPLIDAS_2 As Global.System.Data.DataColumn
        
        Private columnREL_BASICAS_EXPLICADAS_2 As Global.System.Data.DataColumn
        
        Private columnREL_BASICAS_INCUMPLIDAS_2 As Global.System.Data.DataColumn
        
        Private columnDEPURADO_2 As Global.System.Data.DataColumn
        
        Private columnREL_BASICAS_CUMPLIDAS_3 As Global.System.Data.DataColumn
        
        Private columnREL_BASICAS_EXPLICADAS_3 As Global.System.Data.DataColumn
        
        Private columnREL_BASICAS_INCUMPLIDAS_3 As Global.System.Data.DataColumn
        
        Private columnDEPURADO_3 As Global.System.Data.DataColumn
        
        Private columnREL_BASICAS_CUMPLIDAS_4 As Global.System.Data.DataColumn
        
        Private columnREL_BASICAS_EXPLICADAS_4 As Global.System.Data.DataColumn
        
        Private columnREL_BASICAS_INCUMPLIDAS_4 As Global.System.Data.DataColumn
        
        Private columnDEPURADO_4 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "DEPURACION_CBT"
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
        Public ReadOnly Property CIFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCIF
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property REL_BASICAS_CUMPLIDAS_1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnREL_BASICAS_CUMPLIDAS_1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property REL_BASICAS_EXPLICADAS_1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnREL_BASICAS_EXPLICADAS_1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property REL_BASICAS_INCUMPLIDAS_1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnREL_BASICAS_INCUMPLIDAS_1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property DEPURADO_1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDEPURADO_1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property REL_BASICAS_CUMPLIDAS_2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnREL_BASICAS_CUMPLIDAS_2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property REL_BASICAS_EXPLICADAS_2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnREL_BASICAS_EXPLICADAS_2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property REL_BASICAS_INCUMPLIDAS_2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnREL_BASICAS_INCUMPLIDAS_2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property DEPURADO_2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDEPURADO_2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property REL_BASICAS_CUMPLIDAS_3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnREL_BASICAS_CUMPLIDAS_3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property REL_BASICAS_EXPLICADAS_3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnREL_BASICAS_EXPLICADAS_3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property REL_BASICAS_INCUMPLIDAS_3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnREL_BASICAS_INCUMPLIDAS_3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property DEPURADO_3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDEPURADO_3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property REL_BASICAS_CUMPLIDAS_4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnREL_BASICAS_CUMPLIDAS_4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property REL_BASICAS_EXPLICADAS_4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnREL_BASICAS_EXPLICADAS_4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property REL_BASICAS_INCUMPLIDAS_4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnREL_BASICAS_INCUMPLIDAS_4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property DEPURADO_4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDEPURADO_4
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As DEPURACION_CBTRow
            Get
                Return CType(Me.Rows(index),DEPURACION_CBTRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DEPURACION_CBTRowChanging As DEPURACION_CBTRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DEPURACION_CBTRowChanged As DEPURACION_CBTRowChangeEventHandler
        
    End Class
    
End Class
