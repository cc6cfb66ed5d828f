' Gives typed access to rows of the CDROM_INST_CUESTIONARIOS table in the DSTInstCuestCDRom
' dataset, plus event argument classes and handler delegates for five of its tables. The row class
' reads and writes cells through the base DataRow indexer, using column objects from its owning
' typed table, which it captures once at construction. Only SITU gets null handling: a check, a
' setter to DBNull and a translated exception. Three methods follow named child relations and
' return typed arrays, or an empty array when the relation is not registered.
Namespace Depuracion
Partial Public Class DSTInstCuestCDRom
    Inherits DataSet

    Public Class CDROM_INST_CUESTIONARIOSRow
        Inherits DataRow

        ''' <summary>
        ''' Cached, already-cast reference to the owning table, so every accessor can reach its
        ''' typed column objects without casting Me.Table again.
        ''' </summary>
        Dim tableCDROM_INST_CUESTIONARIOS As CDROM_INST_CUESTIONARIOSDataTable

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' Me.Table is only available after the base constructor has consumed the
            ' DataRowBuilder, so this cast must follow MyBase.New. It throws InvalidCastException
            ' if the builder belongs to any other table type. Friend limits direct construction to
            ' this assembly.
            Me.tableCDROM_INST_CUESTIONARIOS = CType(Me.Table, CDROM_INST_CUESTIONARIOSDataTable)
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Property COD_ID_EMPRESA() As String
            Get
                ' Unlike SITU, the read is not wrapped in Try, so a DBNull cell surfaces as the
                ' plain conversion error rather than a StrongTypingException.
                Return CType(Me(Me.tableCDROM_INST_CUESTIONARIOS.COD_ID_EMPRESAColumn), String)
            End Get
            Set(ByVal value As String)
                ' Assignment goes through the DataRow indexer, which converts the value to the
                ' column's DataType and raises the table's ColumnChanging and ColumnChanged
                ' events.
                Me(Me.tableCDROM_INST_CUESTIONARIOS.COD_ID_EMPRESAColumn) = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Property COD_TIPO_CUESTIONARIO() As String
            Get
                ' Same unguarded read as COD_ID_EMPRESA: callers must know the cell holds a value.
                Return CType(Me(Me.tableCDROM_INST_CUESTIONARIOS.COD_TIPO_CUESTIONARIOColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableCDROM_INST_CUESTIONARIOS.COD_TIPO_CUESTIONARIOColumn) = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Property COD_SUBTIPO_CUESTIONARIO() As String
            Get
                ' No IsNull or SetNull helper exists for this column, so only a non-null value can
                ' be stored through this typed property.
                Return CType(Me(Me.tableCDROM_INST_CUESTIONARIOS.COD_SUBTIPO_CUESTIONARIOColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableCDROM_INST_CUESTIONARIOS.COD_SUBTIPO_CUESTIONARIOColumn) = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Property COD_PLAN_CONTABLE() As Decimal
            Get
                ' The cell is converted to Decimal; a DBNull cell fails here because the read has
                ' no guard.
                Return CType(Me(Me.tableCDROM_INST_CUESTIONARIOS.COD_PLAN_CONTABLEColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                ' The Decimal is boxed into the cell, so later reads convert it back without loss.
                Me(Me.tableCDROM_INST_CUESTIONARIOS.COD_PLAN_CONTABLEColumn) = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Property COD_EJERCICIO() As Decimal
            Get
                ' Read with the same unguarded Decimal conversion as COD_PLAN_CONTABLE.
                Return CType(Me(Me.tableCDROM_INST_CUESTIONARIOS.COD_EJERCICIOColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableCDROM_INST_CUESTIONARIOS.COD_EJERCICIOColumn) = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Property COD_TRIMESTRE() As Decimal
            Get
                ' Also unguarded; a row whose cell is DBNull throws on this read.
                Return CType(Me(Me.tableCDROM_INST_CUESTIONARIOS.COD_TRIMESTREColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableCDROM_INST_CUESTIONARIOS.COD_TRIMESTREColumn) = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Property SITU() As Decimal
            Get
                ' SITU is the only column here treated as nullable, so its getter catches the
                ' conversion failure.
                Try
                    Return CType(Me(Me.tableCDROM_INST_CUESTIONARIOS.SITUColumn), Decimal)
                Catch e As InvalidCastException
                    ' The original InvalidCastException is kept as the inner exception, so the
                    ' underlying conversion error is still visible to whoever catches this.
                    Throw New StrongTypingException("The value for column 'SITU' in table 'CDROM_INST_CUESTIONARIOS' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableCDROM_INST_CUESTIONARIOS.SITUColumn) = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Function IsSITUNull() As Boolean
            ' Callers should test this before reading SITU; with it they can branch on null
            ' without catching the StrongTypingException.
            Return Me.IsNull(Me.tableCDROM_INST_CUESTIONARIOS.SITUColumn)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Sub SetSITUNull()
            ' Convert.DBNull is DBNull.Value. After this call IsSITUNull returns True and the SITU
            ' getter throws until a Decimal is assigned again.
            Me(Me.tableCDROM_INST_CUESTIONARIOS.SITUColumn) = System.Convert.DBNull
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Function GetCDROM_EXPLICACION_RELACIONESRows() As CDROM_EXPLICACION_RELACIONESRow()
            ' The relation is looked up by name in the owning table's ChildRelations. If the
            ' dataset has no relation with that name, the lookup yields Nothing and the method
            ' falls back instead of failing.
            If (Me.Table.ChildRelations("FK_CDROM_INST_CUESTIONARIOS_CDROM_EXPLICACION_RELACIONES") Is Nothing) Then
                ' An upper bound of -1 gives an array of length 0, so callers can loop over the
                ' result or read Length without a Nothing check.
                Return New CDROM_EXPLICACION_RELACIONESRow(-1) {}
            Else
                ' The relation name is looked up a second time here. GetChildRows returns only
                ' this row's children in that relation, and the cast to the typed array works only
                ' when the returned array's element type is the typed child row.
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_CDROM_INST_CUESTIONARIOS_CDROM_EXPLICACION_RELACIONES")), CDROM_EXPLICACION_RELACIONESRow())
            End If
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Function GetCDROM_RESULTADO_CONJUNTOSRows() As CDROM_RESULTADO_CONJUNTOSRow()
            ' Same lookup-or-empty pattern as GetCDROM_EXPLICACION_RELACIONESRows, for a different
            ' relation name.
            If (Me.Table.ChildRelations("FK_CDROM_INST_CUESTIONARIOS_CDROM_RESULTADO_CONJUNTOS") Is Nothing) Then
                Return New CDROM_RESULTADO_CONJUNTOSRow(-1) {}
            Else
                ' A typo in this name, or in the one above, silently produces the empty-array
                ' branch instead of an error.
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_CDROM_INST_CUESTIONARIOS_CDROM_RESULTADO_CONJUNTOS")), CDROM_RESULTADO_CONJUNTOSRow())
            End If
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Function GetCDROM_INST_CLAVESRows() As CDROM_INST_CLAVESRow()
            ' Third relation accessor. The relation name must match the one registered on the
            ' dataset exactly, or this returns an empty array.
            If (Me.Table.ChildRelations("FK_CDROM_INST_CUESTIONARIOS_CDROM_INST_CLAVES") Is Nothing) Then
                Return New CDROM_INST_CLAVESRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_CDROM_INST_CUESTIONARIOS_CDROM_INST_CLAVES")), CDROM_INST_CLAVESRow())
            End If
        End Function
    End Class

    ''' <summary>
    ''' Immutable carrier pairing a changed CDROM_INST_CLAVES row with the DataRowAction that
    ''' applied to it. Both fields are set only in the constructor and exposed through read-only
    ''' properties.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Class CDROM_INST_CLAVESRowChangeEvent
        Inherits EventArgs

        ''' <summary>
        ''' Holds the row reference itself, not a snapshot, so later edits to the row are visible
        ''' through Row.
        ''' </summary>
        Private eventRow As CDROM_INST_CLAVESRow

        ''' <summary>
        ''' One DataRowAction value, such as Add, Change, Delete or Commit, describing what happened
        ''' to eventRow.
        ''' </summary>
        Private eventAction As DataRowAction

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Sub New(ByVal row As CDROM_INST_CLAVESRow, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property Row() As CDROM_INST_CLAVESRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same immutable row-plus-action shape as the other change-event classes, for
    ''' CDROM_RESULTADO_REGRELS rows.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Class CDROM_RESULTADO_REGRELSRowChangeEvent
        Inherits EventArgs

        ''' <summary>
        ''' Typed to CDROM_RESULTADO_REGRELSRow, so handlers get the typed row without casting.
        ''' </summary>
        Private eventRow As CDROM_RESULTADO_REGRELSRow

        Private eventAction As DataRowAction

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Sub New(ByVal row As CDROM_RESULTADO_REGRELSRow, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property Row() As CDROM_RESULTADO_REGRELSRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Row-plus-action event arguments for CDROM_RESULTADO_CONJUNTOS rows; these are the rows that
    ''' GetCDROM_RESULTADO_CONJUNTOSRows returns.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Class CDROM_RESULTADO_CONJUNTOSRowChangeEvent
        Inherits EventArgs

        Private eventRow As CDROM_RESULTADO_CONJUNTOSRow

        Private eventAction As DataRowAction

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Sub New(ByVal row As CDROM_RESULTADO_CONJUNTOSRow, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property Row() As CDROM_RESULTADO_CONJUNTOSRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Row-plus-action event arguments for CDROM_EXPLICACION_RELACIONES rows, the children
    ''' reachable through GetCDROM_EXPLICACION_RELACIONESRows.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Class CDROM_EXPLICACION_RELACIONESRowChangeEvent
        Inherits EventArgs

        Private eventRow As CDROM_EXPLICACION_RELACIONESRow

        Private eventAction As DataRowAction

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Sub New(ByVal row As CDROM_EXPLICACION_RELACIONESRow, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property Row() As CDROM_EXPLICACION_RELACIONESRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event arguments for the parent table itself, pairing a CDROM_INST_CUESTIONARIOSRow with its
    ''' DataRowAction.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Class CDROM_INST_CUESTIONARIOSRowChangeEvent
        Inherits EventArgs

        ''' <summary>
        ''' Holds the typed parent row, so a handler can call its child-row accessors directly.
        ''' </summary>
        Private eventRow As CDROM_INST_CUESTIONARIOSRow

        Private eventAction As DataRowAction

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Sub New(ByVal row As CDROM_INST_CUESTIONARIOSRow, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property Row() As CDROM_INST_CUESTIONARIOSRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler signature for CDROM_INST_CUESTIONARIOS row changes. Each delegate below matches
    ''' exactly one event-argument class above, so handlers receive typed rows.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Delegate Sub CDROM_INST_CUESTIONARIOSRowChangeEventHandler(ByVal sender As Object, ByVal e As CDROM_INST_CUESTIONARIOSRowChangeEvent)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Delegate Sub CDROM_INST_CLAVESRowChangeEventHandler(ByVal sender As Object, ByVal e As CDROM_INST_CLAVESRowChangeEvent)

    ''' <summary>
    ''' Delegate for CDROM_RESULTADO_REGRELS changes, paired with
    ''' CDROM_RESULTADO_REGRELSRowChangeEvent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Delegate Sub CDROM_RESULTADO_REGRELSRowChangeEventHandler(ByVal sender As Object, ByVal e As CDROM_RESULTADO_REGRELSRowChangeEvent)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Delegate Sub CDROM_RESULTADO_CONJUNTOSRowChangeEventHandler(ByVal sender As Object, ByVal e As CDROM_RESULTADO_CONJUNTOSRowChangeEvent)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Delegate Sub CDROM_EXPLICACION_RELACIONESRowChangeEventHandler(ByVal sender As Object, ByVal e As CDROM_EXPLICACION_RELACIONESRowChangeEvent)
End Class
End Namespace
