Partial Public Class DSTConfigCuestionarios
    Inherits Global.System.Data.DataSet
    
    Partial Public Class DEPURACION_CBARow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DATOS_EMPRESARow() As DATOS_EMPRESARow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("DATOS_EMPRESA_DEPURACION_CBA")),DATOS_EMPRESARow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("DATOS_EMPRESA_DEPURACION_CBA"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsREL_BASICAS_CUMPLIDASNull() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBA.REL_BASICAS_CUMPLIDASColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetREL_BASICAS_CUMPLIDASNull()
            Me(Me.tableDEPURACION_CBA.REL_BASICAS_CUMPLIDASColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsREL_BASICAS_EXPLICADASNull() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBA.REL_BASICAS_EXPLICADASColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetREL_BASICAS_EXPLICADASNull()
            Me(Me.tableDEPURACION_CBA.REL_BASICAS_EXPLICADASColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsREL_BASICAS_INCUMPLIDASNull() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBA.REL_BASICAS_INCUMPLIDASColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetREL_BASICAS_INCUMPLIDASNull()
            Me(Me.tableDEPURACION_CBA.REL_BASICAS_INCUMPLIDASColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsREL_COMPLEMENTARIAS_CUMPLIDASNull() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBA.REL_COMPLEMENTARIAS_CUMPLIDASColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetREL_COMPLEMENTARIAS_CUMPLIDASNull()
            Me(Me.tableDEPURACION_CBA.REL_COMPLEMENTARIAS_CUMPLIDASColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsREL_COMPLEMENTARIAS_INCUMPLIDASNull() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBA.REL_COMPLEMENTARIAS_INCUMPLIDASColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetREL_COMPLEMENTARIAS_INCUMPLIDASNull()
            Me(Me.tableDEPURACION_CBA.REL_COMPLEMENTARIAS_INCUMPLIDASColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsREL_COMPLEMENTARIAS_EXPLICADASNull() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBA.REL_COMPLEMENTARIAS_EXPLICADASColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetREL_COMPLEMENTARIAS_EXPLICADASNull()
            Me(Me.tableDEPURACION_CBA.REL_COMPLEMENTARIAS_EXPLICADASColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsDEPURADONull() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBA.DEPURADOColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetDEPURADONull()
            Me(Me.tableDEPURACION_CBA.DEPURADOColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class DATOS_EMPRESARow
        Inherits Global.System.Data.DataRow
        
        Private tableDATOS_EMPRESA As DATOS_EMPRESADataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableDATOS_EMPRESA = CType(Me.Table,DATOS_EMPRESADataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CIF() As String
            Get
                Return CType(Me(Me.tableDATOS_EMPRESA.CIFColumn),String)
            End Get
            Set
                Me(Me.tableDATOS_EMPRESA.CIFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CODIGO() As String
            Get
                Try 
                    Return CType(Me(Me.tableDATOS_EMPRESA.CODIGOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CODIGO' in table 'DATOS_EMPRESA' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDATOS_EMPRESA.CODIGOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SUBTIPO_CUESTIONARIO() As String
            Get
                Try 
                    Return CType(Me(Me.tableDATOS_EMPRESA.SUBTIPO_CUESTIONARIOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SUBTIPO_CUESTIONARIO' in table 'DATOS_EMPRESA' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDATOS_EMPRESA.SUBTIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PAGINA_CUESTIONARIO() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDATOS_EMPRESA.PAGINA_CUESTIONARIOColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PAGINA_CUESTIONARIO' in table 'DATOS_EMPRESA' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDATOS_EMPRESA.PAGINA_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property GRABADO() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDATOS_EMPRESA.GRABADOColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GRABADO' in table 'DATOS_EMPRESA' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDATOS_EMPRESA.GRABADOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsCODIGONull() As Boolean
            Return Me.IsNull(Me.tableDATOS_EMPRESA.CODIGOColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetCODIGONull()
            Me(Me.tableDATOS_EMPRESA.CODIGOColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSUBTIPO_CUESTIONARIONull() As Boolean
            Return Me.IsNull(Me.tableDATOS_EMPRESA.SUBTIPO_CUESTIONARIOColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSUBTIPO_CUESTIONARIONull()
            Me(Me.tableDATOS_EMPRESA.SUBTIPO_CUESTIONARIOColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsPAGINA_CUESTIONARIONull() As Boolean
            Return Me.IsNull(Me.tableDATOS_EMPRESA.PAGINA_CUESTIONARIOColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetPAGINA_CUESTIONARIONull()
            Me(Me.tableDATOS_EMPRESA.PAGINA_CUESTIONARIOColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsGRABADONull() As Boolean
            Return Me.IsNull(Me.tableDATOS_EMPRESA.GRABADOColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetGRABADONull()
            Me(Me.tableDATOS_EMPRESA.GRABADOColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetDEPURACION_CBTRows() As DEPURACION_CBTRow()
            If (Me.Table.ChildRelations("DATOS_EMPRESA_DEPURACION_CBT") Is Nothing) Then
                Return New DEPURACION_CBTRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("DATOS_EMPRESA_DEPURACION_CBT")),DEPURACION_CBTRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetDATOS_ESPECIFICOS_CBTRows() As DATOS_ESPECIFICOS_CBTRow()
            If (Me.Table.ChildRelations("DATOS_EMPRESA_DATOS_ESPECIFICOS_CBT") Is Nothing) Then
                Return New DATOS_ESPECIFICOS_CBTRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("DATOS_EMPRESA_DATOS_ESPECIFICOS_CBT")),DATOS_ESPECIFICOS_CBTRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetDEPURACION_CBARows() As DEPURACION_CBARow()
            If (Me.Table.ChildRelations("DATOS_EMPRESA_DEPURACION_CBA") Is Nothing) Then
                Return New DEPURACION_CBARow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("DATOS_EMPRESA_DEPURACION_CBA")),DEPURACION_CBARow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class DATOS_ESPECIFICOS_CBTRow
        Inherits Global.System.Data.DataRow
        
        Private tableDATOS_ESPECIFICOS_CBT As DATOS_ESPECIFICOS_CBTDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableDATOS_ESPECIFICOS_CBT = CType(Me.Table,DATOS_ESPECIFICOS_CBTDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CIF() As String
            Get
                Return CType(Me(Me.tableDATOS_ESPECIFICOS_CBT.CIFColumn),String)
            End Get
            Set
                Me(Me.tableDATOS_ESPECIFICOS_CBT.CIFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property TRIMESTRE_ACTUAL() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDATOS_ESPECIFICOS_CBT.TRIMESTRE_ACTUALColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TRIMESTRE_ACTUAL' in table 'DATOS_ESPECIFICOS_CBT' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableDATOS_ESPECIFICOS_CBT.TRIMESTRE_ACTUALColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FECHA_TRIMESTRE_1() As String
            Get
                Try 
                    Return CType(Me(Me.tableDATOS_ESPECIFICOS_CBT.FECHA_TRIMESTRE_1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FECHA_TRIMESTRE_1' in table 'DATOS_ESPECIFICOS_CBT' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDATOS_ESPECIFICOS_CBT.FECHA_TRIMESTRE_1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FECHA_TRIMESTRE_2() As String
            Get
                Try 
                    Return CType(Me(Me.tableDATOS_ESPECIFICOS_CBT.FECHA_TRIMESTRE_2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FECHA_TRIMESTRE_2' in table 'DATOS_ESPECIFICOS_CBT' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDATOS_ESPECIFICOS_CBT.FECHA_TRIMESTRE_2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FECHA_TRIMESTRE_3() As String
            Get
                Try 
                    Return CType(Me(Me.tableDATOS_ESPECIFICOS_CBT.FECHA_TRIMESTRE_3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FECHA_TRIMESTRE_3' in table 'DATOS_ESPECIFICOS_CBT' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDATOS_ESPECIFICOS_CBT.FECHA_TRIMESTRE_3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FECHA_TRIMESTRE_4() As String
            Get
                Try 
                    Return CType(Me(Me.tableDATOS_ESPECIFICOS_CBT.FECHA_TRIMESTRE_4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FECHA_TRIMESTRE_4' in table 'DATOS_ESPECIFICOS_CBT' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDATOS_ESPECIFICOS_CBT.FECHA_TRIMESTRE_4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DATOS_EMPRESARow() As DATOS_EMPRESARow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("DATOS_EMPRESA_DATOS_ESPECIFICOS_CBT")),DATOS_EMPRESARow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("DATOS_EMPRESA_DATOS_ESPECIFICOS_CBT"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsTRIMESTRE_ACTUALNull() As Boolean
            Return Me.IsNull(Me.tableDATOS_ESPECIFICOS_CBT.TRIMESTRE_ACTUALColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetTRIMESTRE_ACTUALNull()
            Me(Me.tableDATOS_ESPECIFICOS_CBT.TRIMESTRE_ACTUALColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFECHA_TRIMESTRE_1Null() As Boolean
            Return Me.IsNull(Me.tableDATOS_ESPECIFICOS_CBT.FECHA_TRIMESTRE_1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFECHA_TRIMESTRE_1Null()
            Me(Me.tableDATOS_ESPECIFICOS_CBT.FECHA_TRIMESTRE_1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFECHA_TRIMESTRE_2Null() As Boolean
            Return Me.IsNull(Me.tableDATOS_ESPECIFICOS_CBT.FECHA_TRIMESTRE_2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFECHA_TRIMESTRE_2Null()
            Me(Me.tableDATOS_ESPECIFICOS_CBT.FECHA_TRIMESTRE_2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFECHA_TRIMESTRE_3Null() As Boolean
            Return Me.IsNull(Me.tableDATOS_ESPECIFICOS_CBT.FECHA_TRIMESTRE_3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFECHA_TRIMESTRE_3Null()
            Me(Me.tableDATOS_ESPECIFICOS_CBT.FECHA_TRIMESTRE_3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFECHA_TRIMESTRE_4Null() As Boolean
            Return Me.IsNull(Me.tableDATOS_ESPECIFICOS_CBT.FECHA_TRIMESTRE_4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFECHA_TRIMESTRE_4Null()
            Me(Me.tableDATOS_ESPECIFICOS_CBT.FECHA_TRIMESTRE_4Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class DEPURACION_CBTRow
        Inherits Global.System.Data.DataRow
        
        Private tableDEPURACION_CBT As DEPURACION_CBTDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableDEPURACION_CBT = CType(Me.Table,DEPURACION_CBTDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CIF() As String
            Get
                Return CType(Me(Me.tableDEPURACION_CBT.CIFColumn),String)
            End Get
            Set
                Me(Me.tableDEPURACION_CBT.CIFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property REL_BASICAS_CUMPLIDAS_1() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBT.REL_BASICAS_CUMPLIDAS_1Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'REL_BASICAS_CUMPLIDAS_1' in table 'DEPURACION_CBT' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBT.REL_BASICAS_CUMPLIDAS_1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property REL_BASICAS_EXPLICADAS_1() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBT.REL_BASICAS_EXPLICADAS_1Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'REL_BASICAS_EXPLICADAS_1' in table 'DEPURACION_CBT' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBT.REL_BASICAS_EXPLICADAS_1Column) = value
            End Set
        End Property
        
    End Class
    
End Class
