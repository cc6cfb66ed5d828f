Option Strict Off
Option Explicit On

Namespace Depuracion
Partial Public Class DSTInstCuestCDRom
    Inherits Global.System.Data.DataSet
    
    Partial Public Class CDROM_EXPLICACION_RELACIONESDataTable
        Inherits Global.System.Data.TypedTableBase(Of CDROM_EXPLICACION_RELACIONESRow)
        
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
        Public ReadOnly Property COD_REGLARELACIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_REGLARELACION
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ID_REGRELColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_REGREL
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property EXPLICACION_EMPRESAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEXPLICACION_EMPRESA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property EXPLICACION_CBColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEXPLICACION_CB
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As CDROM_EXPLICACION_RELACIONESRow
            Get
                Return CType(Me.Rows(index),CDROM_EXPLICACION_RELACIONESRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event CDROM_EXPLICACION_RELACIONESRowChanging As CDROM_EXPLICACION_RELACIONESRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event CDROM_EXPLICACION_RELACIONESRowChanged As CDROM_EXPLICACION_RELACIONESRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event CDROM_EXPLICACION_RELACIONESRowDeleting As CDROM_EXPLICACION_RELACIONESRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event CDROM_EXPLICACION_RELACIONESRowDeleted As CDROM_EXPLICACION_RELACIONESRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddCDROM_EXPLICACION_RELACIONESRow(ByVal row As CDROM_EXPLICACION_RELACIONESRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddCDROM_EXPLICACION_RELACIONESRow( _
                    ByVal COD_ID_EMPRESA As String,  _
                    ByVal COD_TIPO_CUESTIONARIO As String,  _
                    ByVal COD_SUBTIPO_CUESTIONARIO As String,  _
                    ByVal COD_PLAN_CONTABLE As Decimal,  _
                    ByVal COD_EJERCICIO As Decimal,  _
                    ByVal COD_TRIMESTRE As Decimal,  _
                    ByVal COD_REGLARELACION As String,  _
                    ByVal ID_REGREL As Decimal,  _
                    ByVal EXPLICACION_EMPRESA As String,  _
                    ByVal EXPLICACION_CB As String) As CDROM_EXPLICACION_RELACIONESRow
            Dim rowCDROM_EXPLICACION_RELACIONESRow As CDROM_EXPLICACION_RELACIONESRow = CType(Me.NewRow,CDROM_EXPLICACION_RELACIONESRow)
            Dim columnValuesArray() As Object = New Object() {COD_ID_EMPRESA, COD_TIPO_CUESTIONARIO, COD_SUBTIPO_CUESTIONARIO, COD_PLAN_CONTABLE, COD_EJERCICIO, COD_TRIMESTRE, COD_REGLARELACION, ID_REGREL, EXPLICACION_EMPRESA, EXPLICACION_CB}
            rowCDROM_EXPLICACION_RELACIONESRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowCDROM_EXPLICACION_RELACIONESRow)
            Return rowCDROM_EXPLICACION_RELACIONESRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindByCOD_ID_EMPRESACOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIOCOD_PLAN_CONTABLECOD_EJERCICIOCOD_TRIMESTRECOD_REGLARELACION( _
                    ByVal COD_ID_EMPRESA As String,  _
                    ByVal COD_TIPO_CUESTIONARIO As String,  _
                    ByVal COD_SUBTIPO_CUESTIONARIO As String,  _
                    ByVal COD_PLAN_CONTABLE As Decimal,  _
                    ByVal COD_EJERCICIO As Decimal,  _
                    ByVal COD_TRIMESTRE As Decimal,  _
                    ByVal COD_REGLARELACION As String) As CDROM_EXPLICACION_RELACIONESRow
            Return CType(Me.Rows.Find(New Object() {COD_ID_EMPRESA, COD_TIPO_CUESTIONARIO, COD_SUBTIPO_CUESTIONARIO, COD_PLAN_CONTABLE, COD_EJERCICIO, COD_TRIMESTRE, COD_REGLARELACION}),CDROM_EXPLICACION_RELACIONESRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As CDROM_EXPLICACION_RELACIONESDataTable = CType(MyBase.Clone,CDROM_EXPLICACION_RELACIONESDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New CDROM_EXPLICACION_RELACIONESDataTable()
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
            Me.columnCOD_REGLARELACION = MyBase.Columns("COD_REGLARELACION")
            Me.columnID_REGREL = MyBase.Columns("ID_REGREL")
            Me.columnEXPLICACION_EMPRESA = MyBase.Columns("EXPLICACION_EMPRESA")
            Me.columnEXPLICACION_CB = MyBase.Columns("EXPLICACION_CB")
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
            Me.columnCOD_REGLARELACION = New Global.System.Data.DataColumn("COD_REGLARELACION", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_REGLARELACION)
            Me.columnID_REGREL = New Global.System.Data.DataColumn("ID_REGREL", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_REGREL)
            Me.columnEXPLICACION_EMPRESA = New Global.System.Data.DataColumn("EXPLICACION_EMPRESA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEXPLICACION_EMPRESA)
            Me.columnEXPLICACION_CB = New Global.System.Data.DataColumn("EXPLICACION_CB", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEXPLICACION_CB)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnCOD_ID_EMPRESA, Me.columnCOD_TIPO_CUESTIONARIO, Me.columnCOD_SUBTIPO_CUESTIONARIO, Me.columnCOD_PLAN_CONTABLE, Me.columnCOD_EJERCICIO, Me.columnCOD_TRIMESTRE, Me.columnCOD_REGLARELACION}, true))
            Me.columnCOD_ID_EMPRESA.AllowDBNull = false
            Me.columnCOD_TIPO_CUESTIONARIO.AllowDBNull = false
            Me.columnCOD_SUBTIPO_CUESTIONARIO.AllowDBNull = false
            Me.columnCOD_PLAN_CONTABLE.AllowDBNull = false
            Me.columnCOD_EJERCICIO.AllowDBNull = false
            Me.columnCOD_TRIMESTRE.AllowDBNull = false
            Me.columnCOD_REGLARELACION.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewCDROM_EXPLICACION_RELACIONESRow() As CDROM_EXPLICACION_RELACIONESRow
            Return CType(Me.NewRow,CDROM_EXPLICACION_RELACIONESRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New CDROM_EXPLICACION_RELACIONESRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(CDROM_EXPLICACION_RELACIONESRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent CDROM_EXPLICACION_RELACIONESRowChanged(Me, New CDROM_EXPLICACION_RELACIONESRowChangeEvent(CType(e.Row,CDROM_EXPLICACION_RELACIONESRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent CDROM_EXPLICACION_RELACIONESRowChanging(Me, New CDROM_EXPLICACION_RELACIONESRowChangeEvent(CType(e.Row,CDROM_EXPLICACION_RELACIONESRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent CDROM_EXPLICACION_RELACIONESRowDeleted(Me, New CDROM_EXPLICACION_RELACIONESRowChangeEvent(CType(e.Row,CDROM_EXPLICACION_RELACIONESRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent CDROM_EXPLICACION_RELACIONESRowDeleting(Me, New CDROM_EXPLICACION_RELACIONESRowChangeEvent(CType(e.Row,CDROM_EXPLICACION_RELACIONESRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveCDROM_EXPLICACION_RELACIONESRow(ByVal row As CDROM_EXPLICACION_RELACIONESRow)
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
            attribute2.FixedValue = "CDROM_EXPLICACION_RELACIONESDataTable"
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
    Partial Public Class CDROM_INST_CUESTIONARIOSDataTable
        Inherits Global.System.Data.TypedTableBase(Of CDROM_INST_CUESTIONARIOSRow)
        
        Private columnCOD_ID_EMPRESA As Global.System.Data.DataColumn
        
        Private columnCOD_TIPO_CUESTIONARIO As Global.System.Data.DataColumn
        
        Private columnCOD_SUBTIPO_CUESTIONARIO As Global.System.Data.DataColumn
        
        Private columnCOD_PLAN_CONTABLE As Global.System.Data.DataColumn
        
        Private columnCOD_EJERCICIO As Global.System.Data.DataColumn
        
        Private columnCOD_TRIMESTRE As Global.System.Data.DataColumn
        
        Private columnSITU As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event CDROM_INST_CUESTIONARIOSRowChanging As CDROM_INST_CUESTIONARIOSRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event CDROM_INST_CUESTIONARIOSRowChanged As CDROM_INST_CUESTIONARIOSRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event CDROM_INST_CUESTIONARIOSRowDeleting As CDROM_INST_CUESTIONARIOSRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event CDROM_INST_CUESTIONARIOSRowDeleted As CDROM_INST_CUESTIONARIOSRowChangeEventHandler
        
    End Class
    
End Class
End Namespace
