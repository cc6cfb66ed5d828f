Option Strict Off
Option Explicit On

Partial Public Class DSTConfigCuestionarios
    Inherits Global.System.Data.DataSet
    
    Partial Public Class DEPURACION_CBTDataTable
        Inherits Global.System.Data.TypedTableBase(Of DEPURACION_CBTRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DEPURACION_CBTRowDeleting As DEPURACION_CBTRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DEPURACION_CBTRowDeleted As DEPURACION_CBTRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddDEPURACION_CBTRow(ByVal row As DEPURACION_CBTRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddDEPURACION_CBTRow(ByVal parentDATOS_EMPRESARowByDATOS_EMPRESA_DEPURACION_CBT As DATOS_EMPRESARow, ByVal REL_BASICAS_CUMPLIDAS_1 As Decimal, ByVal REL_BASICAS_EXPLICADAS_1 As Decimal, ByVal REL_BASICAS_INCUMPLIDAS_1 As Decimal, ByVal DEPURADO_1 As Decimal, ByVal REL_BASICAS_CUMPLIDAS_2 As Decimal, ByVal REL_BASICAS_EXPLICADAS_2 As Decimal, ByVal REL_BASICAS_INCUMPLIDAS_2 As Decimal, ByVal DEPURADO_2 As Decimal, ByVal REL_BASICAS_CUMPLIDAS_3 As Decimal, ByVal REL_BASICAS_EXPLICADAS_3 As Decimal, ByVal REL_BASICAS_INCUMPLIDAS_3 As Decimal, ByVal DEPURADO_3 As Decimal, ByVal REL_BASICAS_CUMPLIDAS_4 As Decimal, ByVal REL_BASICAS_EXPLICADAS_4 As Decimal, ByVal REL_BASICAS_INCUMPLIDAS_4 As Decimal, ByVal DEPURADO_4 As Decimal) As DEPURACION_CBTRow
            Dim rowDEPURACION_CBTRow As DEPURACION_CBTRow = CType(Me.NewRow,DEPURACION_CBTRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, REL_BASICAS_CUMPLIDAS_1, REL_BASICAS_EXPLICADAS_1, REL_BASICAS_INCUMPLIDAS_1, DEPURADO_1, REL_BASICAS_CUMPLIDAS_2, REL_BASICAS_EXPLICADAS_2, REL_BASICAS_INCUMPLIDAS_2, DEPURADO_2, REL_BASICAS_CUMPLIDAS_3, REL_BASICAS_EXPLICADAS_3, REL_BASICAS_INCUMPLIDAS_3, DEPURADO_3, REL_BASICAS_CUMPLIDAS_4, REL_BASICAS_EXPLICADAS_4, REL_BASICAS_INCUMPLIDAS_4, DEPURADO_4}
            If (Not (parentDATOS_EMPRESARowByDATOS_EMPRESA_DEPURACION_CBT) Is Nothing) Then
                columnValuesArray(0) = parentDATOS_EMPRESARowByDATOS_EMPRESA_DEPURACION_CBT(0)
            End If
            rowDEPURACION_CBTRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowDEPURACION_CBTRow)
            Return rowDEPURACION_CBTRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindByCIF(ByVal CIF As String) As DEPURACION_CBTRow
            Return CType(Me.Rows.Find(New Object() {CIF}),DEPURACION_CBTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As DEPURACION_CBTDataTable = CType(MyBase.Clone,DEPURACION_CBTDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New DEPURACION_CBTDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnCIF = MyBase.Columns("CIF")
            Me.columnREL_BASICAS_CUMPLIDAS_1 = MyBase.Columns("REL_BASICAS_CUMPLIDAS_1")
            Me.columnREL_BASICAS_EXPLICADAS_1 = MyBase.Columns("REL_BASICAS_EXPLICADAS_1")
            Me.columnREL_BASICAS_INCUMPLIDAS_1 = MyBase.Columns("REL_BASICAS_INCUMPLIDAS_1")
            Me.columnDEPURADO_1 = MyBase.Columns("DEPURADO_1")
            Me.columnREL_BASICAS_CUMPLIDAS_2 = MyBase.Columns("REL_BASICAS_CUMPLIDAS_2")
            Me.columnREL_BASICAS_EXPLICADAS_2 = MyBase.Columns("REL_BASICAS_EXPLICADAS_2")
            Me.columnREL_BASICAS_INCUMPLIDAS_2 = MyBase.Columns("REL_BASICAS_INCUMPLIDAS_2")
            Me.columnDEPURADO_2 = MyBase.Columns("DEPURADO_2")
            Me.columnREL_BASICAS_CUMPLIDAS_3 = MyBase.Columns("REL_BASICAS_CUMPLIDAS_3")
            Me.columnREL_BASICAS_EXPLICADAS_3 = MyBase.Columns("REL_BASICAS_EXPLICADAS_3")
            Me.columnREL_BASICAS_INCUMPLIDAS_3 = MyBase.Columns("REL_BASICAS_INCUMPLIDAS_3")
            Me.columnDEPURADO_3 = MyBase.Columns("DEPURADO_3")
            Me.columnREL_BASICAS_CUMPLIDAS_4 = MyBase.Columns("REL_BASICAS_CUMPLIDAS_4")
            Me.columnREL_BASICAS_EXPLICADAS_4 = MyBase.Columns("REL_BASICAS_EXPLICADAS_4")
            Me.columnREL_BASICAS_INCUMPLIDAS_4 = MyBase.Columns("REL_BASICAS_INCUMPLIDAS_4")
            Me.columnDEPURADO_4 = MyBase.Columns("DEPURADO_4")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnCIF = New Global.System.Data.DataColumn("CIF", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCIF)
            Me.columnREL_BASICAS_CUMPLIDAS_1 = New Global.System.Data.DataColumn("REL_BASICAS_CUMPLIDAS_1", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREL_BASICAS_CUMPLIDAS_1)
            Me.columnREL_BASICAS_EXPLICADAS_1 = New Global.System.Data.DataColumn("REL_BASICAS_EXPLICADAS_1", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREL_BASICAS_EXPLICADAS_1)
            Me.columnREL_BASICAS_INCUMPLIDAS_1 = New Global.System.Data.DataColumn("REL_BASICAS_INCUMPLIDAS_1", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREL_BASICAS_INCUMPLIDAS_1)
            Me.columnDEPURADO_1 = New Global.System.Data.DataColumn("DEPURADO_1", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDEPURADO_1)
            Me.columnREL_BASICAS_CUMPLIDAS_2 = New Global.System.Data.DataColumn("REL_BASICAS_CUMPLIDAS_2", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREL_BASICAS_CUMPLIDAS_2)
            Me.columnREL_BASICAS_EXPLICADAS_2 = New Global.System.Data.DataColumn("REL_BASICAS_EXPLICADAS_2", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREL_BASICAS_EXPLICADAS_2)
            Me.columnREL_BASICAS_INCUMPLIDAS_2 = New Global.System.Data.DataColumn("REL_BASICAS_INCUMPLIDAS_2", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREL_BASICAS_INCUMPLIDAS_2)
            Me.columnDEPURADO_2 = New Global.System.Data.DataColumn("DEPURADO_2", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDEPURADO_2)
            Me.columnREL_BASICAS_CUMPLIDAS_3 = New Global.System.Data.DataColumn("REL_BASICAS_CUMPLIDAS_3", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREL_BASICAS_CUMPLIDAS_3)
            Me.columnREL_BASICAS_EXPLICADAS_3 = New Global.System.Data.DataColumn("REL_BASICAS_EXPLICADAS_3", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREL_BASICAS_EXPLICADAS_3)
            Me.columnREL_BASICAS_INCUMPLIDAS_3 = New Global.System.Data.DataColumn("REL_BASICAS_INCUMPLIDAS_3", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREL_BASICAS_INCUMPLIDAS_3)
            Me.columnDEPURADO_3 = New Global.System.Data.DataColumn("DEPURADO_3", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDEPURADO_3)
            Me.columnREL_BASICAS_CUMPLIDAS_4 = New Global.System.Data.DataColumn("REL_BASICAS_CUMPLIDAS_4", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREL_BASICAS_CUMPLIDAS_4)
            Me.columnREL_BASICAS_EXPLICADAS_4 = New Global.System.Data.DataColumn("REL_BASICAS_EXPLICADAS_4", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREL_BASICAS_EXPLICADAS_4)
            Me.columnREL_BASICAS_INCUMPLIDAS_4 = New Global.System.Data.DataColumn("REL_BASICAS_INCUMPLIDAS_4", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnREL_BASICAS_INCUMPLIDAS_4)
            Me.columnDEPURADO_4 = New Global.System.Data.DataColumn("DEPURADO_4", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDEPURADO_4)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnCIF}, true))
            Me.columnCIF.AllowDBNull = false
            Me.columnCIF.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewDEPURACION_CBTRow() As DEPURACION_CBTRow
            Return CType(Me.NewRow,DEPURACION_CBTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New DEPURACION_CBTRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(DEPURACION_CBTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent DEPURACION_CBTRowChanged(Me, New DEPURACION_CBTRowChangeEvent(CType(e.Row,DEPURACION_CBTRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent DEPURACION_CBTRowChanging(Me, New DEPURACION_CBTRowChangeEvent(CType(e.Row,DEPURACION_CBTRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent DEPURACION_CBTRowDeleted(Me, New DEPURACION_CBTRowChangeEvent(CType(e.Row,DEPURACION_CBTRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent DEPURACION_CBTRowDeleting(Me, New DEPURACION_CBTRowChangeEvent(CType(e.Row,DEPURACION_CBTRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveDEPURACION_CBTRow(ByVal row As DEPURACION_CBTRow)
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
            attribute2.FixedValue = "DEPURACION_CBTDataTable"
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
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class DEPURACION_CBARow
        Inherits Global.System.Data.DataRow
        
        Private tableDEPURACION_CBA As DEPURACION_CBADataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableDEPURACION_CBA = CType(Me.Table,DEPURACION_CBADataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CIF() As String
            Get
                Return CType(Me(Me.tableDEPURACION_CBA.CIFColumn),String)
            End Get
            Set
                Me(Me.tableDEPURACION_CBA.CIFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property REL_BASICAS_CUMPLIDAS() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBA.REL_BASICAS_CUMPLIDASColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'REL_BASICAS_CUMPLIDAS' in table 'DEPURACION_CBA' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBA.REL_BASICAS_CUMPLIDASColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property REL_BASICAS_EXPLICADAS() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBA.REL_BASICAS_EXPLICADASColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'REL_BASICAS_EXPLICADAS' in table 'DEPURACION_CBA' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBA.REL_BASICAS_EXPLICADASColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property REL_BASICAS_INCUMPLIDAS() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBA.REL_BASICAS_INCUMPLIDASColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'REL_BASICAS_INCUMPLIDAS' in table 'DEPURACION_CBA' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBA.REL_BASICAS_INCUMPLIDASColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property REL_COMPLEMENTARIAS_CUMPLIDAS() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBA.REL_COMPLEMENTARIAS_CUMPLIDASColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'REL_COMPLEMENTARIAS_CUMPLIDAS' in table 'DEPURACION_CBA' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBA.REL_COMPLEMENTARIAS_CUMPLIDASColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property REL_COMPLEMENTARIAS_INCUMPLIDAS() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBA.REL_COMPLEMENTARIAS_INCUMPLIDASColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'REL_COMPLEMENTARIAS_INCUMPLIDAS' in table 'DEPURACION_CBA' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBA.REL_COMPLEMENTARIAS_INCUMPLIDASColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property REL_COMPLEMENTARIAS_EXPLICADAS() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBA.REL_COMPLEMENTARIAS_EXPLICADASColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'REL_COMPLEMENTARIAS_EXPLICADAS' in table 'DEPURACION_CBA' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBA.REL_COMPLEMENTARIAS_EXPLICADASColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DEPURADO() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBA.DEPURADOColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DEPURADO' in table 'DEPURACION_CBA' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBA.DEPURADOColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
