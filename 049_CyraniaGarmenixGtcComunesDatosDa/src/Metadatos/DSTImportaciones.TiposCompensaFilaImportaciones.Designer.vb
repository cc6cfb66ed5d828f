Option Strict Off
Option Explicit On

Namespace Metadatos
Partial Public Class DSTImportaciones
    Inherits Global.System.Data.DataSet
    
    Partial Public Class GTC_T_DOMINIO_TIPOS_COMPENSADataTable
        Inherits Global.System.Data.TypedTableBase(Of GTC_T_DOMINIO_TIPOS_COMPENSARow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_DOMINIO_TIPOS_COMPENSARowChanging As GTC_T_DOMINIO_TIPOS_COMPENSARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_DOMINIO_TIPOS_COMPENSARowChanged As GTC_T_DOMINIO_TIPOS_COMPENSARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_DOMINIO_TIPOS_COMPENSARowDeleting As GTC_T_DOMINIO_TIPOS_COMPENSARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_DOMINIO_TIPOS_COMPENSARowDeleted As GTC_T_DOMINIO_TIPOS_COMPENSARowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddGTC_T_DOMINIO_TIPOS_COMPENSARow(ByVal row As GTC_T_DOMINIO_TIPOS_COMPENSARow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddGTC_T_DOMINIO_TIPOS_COMPENSARow(ByVal COD_TIPO_COMPENSACION As Decimal, ByVal TEXTO As String) As GTC_T_DOMINIO_TIPOS_COMPENSARow
            Dim rowGTC_T_DOMINIO_TIPOS_COMPENSARow As GTC_T_DOMINIO_TIPOS_COMPENSARow = CType(Me.NewRow,GTC_T_DOMINIO_TIPOS_COMPENSARow)
            Dim columnValuesArray() As Object = New Object() {COD_TIPO_COMPENSACION, TEXTO}
            rowGTC_T_DOMINIO_TIPOS_COMPENSARow.ItemArray = columnValuesArray
            Me.Rows.Add(rowGTC_T_DOMINIO_TIPOS_COMPENSARow)
            Return rowGTC_T_DOMINIO_TIPOS_COMPENSARow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindByCOD_TIPO_COMPENSACION(ByVal COD_TIPO_COMPENSACION As Decimal) As GTC_T_DOMINIO_TIPOS_COMPENSARow
            Return CType(Me.Rows.Find(New Object() {COD_TIPO_COMPENSACION}),GTC_T_DOMINIO_TIPOS_COMPENSARow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As GTC_T_DOMINIO_TIPOS_COMPENSADataTable = CType(MyBase.Clone,GTC_T_DOMINIO_TIPOS_COMPENSADataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New GTC_T_DOMINIO_TIPOS_COMPENSADataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnCOD_TIPO_COMPENSACION = MyBase.Columns("COD_TIPO_COMPENSACION")
            Me.columnTEXTO = MyBase.Columns("TEXTO")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnCOD_TIPO_COMPENSACION = New Global.System.Data.DataColumn("COD_TIPO_COMPENSACION", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOD_TIPO_COMPENSACION)
            Me.columnTEXTO = New Global.System.Data.DataColumn("TEXTO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTEXTO)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("GTC_T_DOMINIO_TIPOS_COMPENSAKey1", New Global.System.Data.DataColumn() {Me.columnCOD_TIPO_COMPENSACION}, true))
            Me.columnCOD_TIPO_COMPENSACION.AllowDBNull = false
            Me.columnCOD_TIPO_COMPENSACION.Unique = true
            Me.columnTEXTO.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewGTC_T_DOMINIO_TIPOS_COMPENSARow() As GTC_T_DOMINIO_TIPOS_COMPENSARow
            Return CType(Me.NewRow,GTC_T_DOMINIO_TIPOS_COMPENSARow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New GTC_T_DOMINIO_TIPOS_COMPENSARow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(GTC_T_DOMINIO_TIPOS_COMPENSARow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.GTC_T_DOMINIO_TIPOS_COMPENSARowChangedEvent) Is Nothing) Then
                RaiseEvent GTC_T_DOMINIO_TIPOS_COMPENSARowChanged(Me, New GTC_T_DOMINIO_TIPOS_COMPENSARowChangeEvent(CType(e.Row,GTC_T_DOMINIO_TIPOS_COMPENSARow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.GTC_T_DOMINIO_TIPOS_COMPENSARowChangingEvent) Is Nothing) Then
                RaiseEvent GTC_T_DOMINIO_TIPOS_COMPENSARowChanging(Me, New GTC_T_DOMINIO_TIPOS_COMPENSARowChangeEvent(CType(e.Row,GTC_T_DOMINIO_TIPOS_COMPENSARow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.GTC_T_DOMINIO_TIPOS_COMPENSARowDeletedEvent) Is Nothing) Then
                RaiseEvent GTC_T_DOMINIO_TIPOS_COMPENSARowDeleted(Me, New GTC_T_DOMINIO_TIPOS_COMPENSARowChangeEvent(CType(e.Row,GTC_T_DOMINIO_TIPOS_COMPENSARow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.GTC_T_DOMINIO_TIPOS_COMPENSARowDeletingEvent) Is Nothing) Then
                RaiseEvent GTC_T_DOMINIO_TIPOS_COMPENSARowDeleting(Me, New GTC_T_DOMINIO_TIPOS_COMPENSARowChangeEvent(CType(e.Row,GTC_T_DOMINIO_TIPOS_COMPENSARow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveGTC_T_DOMINIO_TIPOS_COMPENSARow(ByVal row As GTC_T_DOMINIO_TIPOS_COMPENSARow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DSTImportaciones = New DSTImportaciones()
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
            attribute2.FixedValue = "GTC_T_DOMINIO_TIPOS_COMPENSADataTable"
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
    Public Class GTC_T_IMPORTACIONESRow
        Inherits Global.System.Data.DataRow
        
        Private tableGTC_T_IMPORTACIONES As GTC_T_IMPORTACIONESDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGTC_T_IMPORTACIONES = CType(Me.Table,GTC_T_IMPORTACIONESDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_PLAN_CONTABLE() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_IMPORTACIONES.COD_PLAN_CONTABLEColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_IMPORTACIONES.COD_PLAN_CONTABLEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_TIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableGTC_T_IMPORTACIONES.COD_TIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_IMPORTACIONES.COD_TIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_EJERCICIO() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_IMPORTACIONES.COD_EJERCICIOColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_IMPORTACIONES.COD_EJERCICIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_TIPO_IMPORTACION() As String
            Get
                Return CType(Me(Me.tableGTC_T_IMPORTACIONES.COD_TIPO_IMPORTACIONColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_IMPORTACIONES.COD_TIPO_IMPORTACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_CLAVE() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_IMPORTACIONES.COD_CLAVEColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_IMPORTACIONES.COD_CLAVEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property EXPRESION() As String
            Get
                Return CType(Me(Me.tableGTC_T_IMPORTACIONES.EXPRESIONColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_IMPORTACIONES.EXPRESIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FECHA_MODIFICACION() As Date
            Get
                Return CType(Me(Me.tableGTC_T_IMPORTACIONES.FECHA_MODIFICACIONColumn),Date)
            End Get
            Set
                Me(Me.tableGTC_T_IMPORTACIONES.FECHA_MODIFICACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property USU_MODIFICACION() As String
            Get
                Return CType(Me(Me.tableGTC_T_IMPORTACIONES.USU_MODIFICACIONColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_IMPORTACIONES.USU_MODIFICACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GTC_T_CLAVESRowParentByGTC_T_CLAVESGTC_T_IMPORTACIONES_MAESTRA() As GTC_T_CLAVESRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("GTC_T_CLAVESGTC_T_IMPORTACIONES_MAESTRA")),GTC_T_CLAVESRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("GTC_T_CLAVESGTC_T_IMPORTACIONES_MAESTRA"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GTC_T_TIPOS_IMPORTACIONRowParent() As GTC_T_TIPOS_IMPORTACIONRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("GTC_T_TIPOS_IMPORTACIONGTC_T_IMPORTACIONES")),GTC_T_TIPOS_IMPORTACIONRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("GTC_T_TIPOS_IMPORTACIONGTC_T_IMPORTACIONES"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GetGTC_T_CLAVES_SUBTIPOS_CUESTRows() As GTC_T_CLAVES_SUBTIPOS_CUESTRow()
            If (Me.Table.ChildRelations("FK_GTC_T_IMPORTACIONES_GTC_T_CLAVES_SUBTIPOS_CUEST") Is Nothing) Then
                Return New GTC_T_CLAVES_SUBTIPOS_CUESTRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_GTC_T_IMPORTACIONES_GTC_T_CLAVES_SUBTIPOS_CUEST")),GTC_T_CLAVES_SUBTIPOS_CUESTRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class GTC_T_CLAVESRow
        Inherits Global.System.Data.DataRow
        
        Private tableGTC_T_CLAVES As GTC_T_CLAVESDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGTC_T_CLAVES = CType(Me.Table,GTC_T_CLAVESDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ID() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.IDColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.IDColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
