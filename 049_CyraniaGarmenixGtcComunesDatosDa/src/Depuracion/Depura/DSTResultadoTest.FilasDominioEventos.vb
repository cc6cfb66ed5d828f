' Adds parent-to-child navigation, one typed accessor row and typed row-change event types to a
' typed DataSet. Each child getter looks up a relation by name in the parent table's
' ChildRelations. If that relation is missing, the getter returns an empty array rather than
' failing. Otherwise it casts the base GetChildRows result to the typed row array. The accessor
' row caches its owning typed table once, at construction, so its properties can reach typed
' column objects directly. Each event-argument class pairs a typed row with a DataRowAction, and
' neither value can change after construction.
Option Strict Off
Option Explicit On

Namespace Depuracion.Depura
Partial Public Class DSTResultadoTest
    Inherits Global.System.Data.DataSet
    
    Partial Public Class GTC_T_DOMINIO_SINORow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Returns the child rows reached through the relation with suffix 2. The three getters
        ''' here differ only in the relation name they use, so each one follows a different link to
        ''' the same child row type, and calling the wrong one returns rows matched on a different
        ''' relation.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GetGTC_TP_RESULTADO_CONJUNTOSRowsByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS2() As GTC_TP_RESULTADO_CONJUNTOSRow()
            ' DataRelationCollection returns Nothing for an unknown name, and GetChildRows would
            ' then throw. Checking first means a DataSet built without this relation yields an
            ' empty result instead.
            If (Me.Table.ChildRelations("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS2") Is Nothing) Then
                ' An upper bound of -1 makes a zero-length array, so callers can loop over the
                ' result without checking for Nothing.
                Return New GTC_TP_RESULTADO_CONJUNTOSRow(-1) {}
            Else
                ' The relation is looked up by name a second time. The CType succeeds only if the
                ' child table holds GTC_TP_RESULTADO_CONJUNTOSRow instances; otherwise it throws
                ' InvalidCastException.
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS2")),GTC_TP_RESULTADO_CONJUNTOSRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GetGTC_TP_RESULTADO_CONJUNTOSRowsByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS3() As GTC_TP_RESULTADO_CONJUNTOSRow()
            ' Same pattern for the relation with suffix 3: it returns an empty array when that
            ' relation is absent.
            If (Me.Table.ChildRelations("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS3") Is Nothing) Then
                Return New GTC_TP_RESULTADO_CONJUNTOSRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS3")),GTC_TP_RESULTADO_CONJUNTOSRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GetGTC_TP_RESULTADO_CONJUNTOSRowsByGTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS4() As GTC_TP_RESULTADO_CONJUNTOSRow()
            ' Same pattern for the relation with suffix 4: it returns an empty array when that
            ' relation is absent.
            If (Me.Table.ChildRelations("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS4") Is Nothing) Then
                Return New GTC_TP_RESULTADO_CONJUNTOSRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("GTC_T_DOMINIO_SINOGTC_TP_RESULTADO_CONJUNTOS4")),GTC_TP_RESULTADO_CONJUNTOSRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class GTC_T_DOMINIO_RESULTADO_TESTRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Typed reference to the owning table, assigned once in the constructor and read by every
        ''' property to find its column.
        ''' </summary>
        Private tableGTC_T_DOMINIO_RESULTADO_TEST As GTC_T_DOMINIO_RESULTADO_TESTDataTable
        
        ''' <summary>
        ''' Friend, so code outside the assembly cannot construct these rows; they come from a
        ''' DataRowBuilder supplied by the table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Me.Table is only available after MyBase.New has attached the row to the builder's
            ' table, so this cast must come second. It throws if that table is not the typed
            ' result-test table.
            Me.tableGTC_T_DOMINIO_RESULTADO_TEST = CType(Me.Table,GTC_T_DOMINIO_RESULTADO_TESTDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_RESULTADO_TEST() As Decimal
            Get
                ' Unboxes the stored value. If the column holds DBNull, the conversion to Decimal
                ' throws InvalidCastException instead of returning zero.
                Return CType(Me(Me.tableGTC_T_DOMINIO_RESULTADO_TEST.COD_RESULTADO_TESTColumn),Decimal)
            End Get
            Set
                ' Writes through the DataRow indexer, so the column's type conversion, its
                ' constraints and the table's column-change events all apply to the new value.
                Me(Me.tableGTC_T_DOMINIO_RESULTADO_TEST.COD_RESULTADO_TESTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property RESULTADO_TEST() As String
            Get
                ' A DBNull value makes this conversion throw InvalidCastException; it does not
                ' return Nothing or an empty string.
                Return CType(Me(Me.tableGTC_T_DOMINIO_RESULTADO_TEST.RESULTADO_TESTColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_DOMINIO_RESULTADO_TEST.RESULTADO_TESTColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the rows of the REGRELS child table linked to this result-test row. Like the
        ''' getters above, it returns a zero-length array when the relation is not defined in the
        ''' DataSet.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GetGTC_TP_RESULTADO_REGRELSRows() As GTC_TP_RESULTADO_REGRELSRow()
            ' Missing relation name gives Nothing here, which selects the empty-array branch.
            If (Me.Table.ChildRelations("GTC_T_DOMINIO_RESULTADO_TESTGTC_TP_RESULTADO_REGRELS") Is Nothing) Then
                Return New GTC_TP_RESULTADO_REGRELSRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("GTC_T_DOMINIO_RESULTADO_TESTGTC_TP_RESULTADO_REGRELS")),GTC_TP_RESULTADO_REGRELSRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class GTC_TP_RESULTADO_CONJUNTOSRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Row the event refers to. It is set only by the constructor and has no setter.
        ''' </summary>
        Private eventRow As GTC_TP_RESULTADO_CONJUNTOSRow
        
        ''' <summary>
        ''' What happened to the row, for example Add, Change, Delete, Commit or Rollback.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Captures the row and the action together so a handler receives both with their types
        ''' known at compile time.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As GTC_TP_RESULTADO_CONJUNTOSRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As GTC_TP_RESULTADO_CONJUNTOSRow
            Get
                ' Returns the same row object that was passed to the constructor, so a handler
                ' that edits it edits the row held in the table.
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class GTC_TP_RESULTADO_REGRELSRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Row reported by a REGRELS row-change event; fixed at construction.
        ''' </summary>
        Private eventRow As GTC_TP_RESULTADO_REGRELSRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Same shape as the class above, typed to the REGRELS row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As GTC_TP_RESULTADO_REGRELSRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As GTC_TP_RESULTADO_REGRELSRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class GTC_T_DOMINIO_SINORowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Row reported by a yes/no domain row-change event; fixed at construction.
        ''' </summary>
        Private eventRow As GTC_T_DOMINIO_SINORow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Builds the yes/no domain variant of the event arguments from a row and its action.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As GTC_T_DOMINIO_SINORow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As GTC_T_DOMINIO_SINORow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class GTC_T_DOMINIO_RESULTADO_TESTRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Row reported by a result-test domain row-change event; fixed at construction.
        ''' </summary>
        Private eventRow As GTC_T_DOMINIO_RESULTADO_TESTRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Builds the result-test domain variant, pairing the row with the action reported for it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As GTC_T_DOMINIO_RESULTADO_TESTRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As GTC_T_DOMINIO_RESULTADO_TESTRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Represents the method that handles the <see cref="GTC_TP_RESULTADO_CONJUNTOSRowChanged"/>, <see cref="GTC_TP_RESULTADO_CONJUNTOSRowChanging"/>, <see cref="GTC_TP_RESULTADO_CONJUNTOSRowDeleted"/>, or <see cref="GTC_TP_RESULTADO_CONJUNTOSRowDeleting"/> events.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub GTC_TP_RESULTADO_CONJUNTOSRowChangeEventHandler(ByVal sender As Object, ByVal e As GTC_TP_RESULTADO_CONJUNTOSRowChangeEvent)
    
    '''<summary>
    '''Represents the method that handles the <see cref="GTC_TP_RESULTADO_REGRELSRowChanged"/>, <see cref="GTC_TP_RESULTADO_REGRELSRowChanging"/>, <see cref="GTC_TP_RESULTADO_REGRELSRowDeleted"/>, or <see cref="GTC_TP_RESULTADO_REGRELSRowDeleting"/> events.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub GTC_TP_RESULTADO_REGRELSRowChangeEventHandler(ByVal sender As Object, ByVal e As GTC_TP_RESULTADO_REGRELSRowChangeEvent)
    
    '''<summary>
    '''Represents the method that handles the <see cref="GTC_T_DOMINIO_SINORowChanged"/>, <see cref="GTC_T_DOMINIO_SINORowChanging"/>, <see cref="GTC_T_DOMINIO_SINORowDeleted"/>, or <see cref="GTC_T_DOMINIO_SINORowDeleting"/> events.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub GTC_T_DOMINIO_SINORowChangeEventHandler(ByVal sender As Object, ByVal e As GTC_T_DOMINIO_SINORowChangeEvent)
    
    '''<summary>
    '''Represents the method that handles the <see cref="GTC_T_DOMINIO_RESULTADO_TESTRowChanged"/>, <see cref="GTC_T_DOMINIO_RESULTADO_TESTRowChanging"/>, <see cref="GTC_T_DOMINIO_RESULTADO_TESTRowDeleted"/>, or <see cref="GTC_T_DOMINIO_RESULTADO_TESTRowDeleting"/> events.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub GTC_T_DOMINIO_RESULTADO_TESTRowChangeEventHandler(ByVal sender As Object, ByVal e As GTC_T_DOMINIO_RESULTADO_TESTRowChangeEvent)
    
End Class
End Namespace
