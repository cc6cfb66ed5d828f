Option Strict Off
Option Explicit On

Partial Public Class DSTConfigCuestionarios
    Inherits Global.System.Data.DataSet
    
    Partial Public Class DEPURACION_CBTRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property REL_BASICAS_INCUMPLIDAS_1() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBT.REL_BASICAS_INCUMPLIDAS_1Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'REL_BASICAS_INCUMPLIDAS_1' in table 'DEPURACION_CBT' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBT.REL_BASICAS_INCUMPLIDAS_1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DEPURADO_1() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBT.DEPURADO_1Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DEPURADO_1' in table 'DEPURACION_CBT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBT.DEPURADO_1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property REL_BASICAS_CUMPLIDAS_2() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBT.REL_BASICAS_CUMPLIDAS_2Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'REL_BASICAS_CUMPLIDAS_2' in table 'DEPURACION_CBT' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBT.REL_BASICAS_CUMPLIDAS_2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property REL_BASICAS_EXPLICADAS_2() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBT.REL_BASICAS_EXPLICADAS_2Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'REL_BASICAS_EXPLICADAS_2' in table 'DEPURACION_CBT' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBT.REL_BASICAS_EXPLICADAS_2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property REL_BASICAS_INCUMPLIDAS_2() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBT.REL_BASICAS_INCUMPLIDAS_2Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'REL_BASICAS_INCUMPLIDAS_2' in table 'DEPURACION_CBT' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBT.REL_BASICAS_INCUMPLIDAS_2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DEPURADO_2() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBT.DEPURADO_2Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DEPURADO_2' in table 'DEPURACION_CBT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBT.DEPURADO_2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property REL_BASICAS_CUMPLIDAS_3() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBT.REL_BASICAS_CUMPLIDAS_3Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'REL_BASICAS_CUMPLIDAS_3' in table 'DEPURACION_CBT' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBT.REL_BASICAS_CUMPLIDAS_3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property REL_BASICAS_EXPLICADAS_3() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBT.REL_BASICAS_EXPLICADAS_3Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'REL_BASICAS_EXPLICADAS_3' in table 'DEPURACION_CBT' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBT.REL_BASICAS_EXPLICADAS_3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property REL_BASICAS_INCUMPLIDAS_3() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBT.REL_BASICAS_INCUMPLIDAS_3Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'REL_BASICAS_INCUMPLIDAS_3' in table 'DEPURACION_CBT' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBT.REL_BASICAS_INCUMPLIDAS_3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DEPURADO_3() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBT.DEPURADO_3Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DEPURADO_3' in table 'DEPURACION_CBT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBT.DEPURADO_3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property REL_BASICAS_CUMPLIDAS_4() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBT.REL_BASICAS_CUMPLIDAS_4Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'REL_BASICAS_CUMPLIDAS_4' in table 'DEPURACION_CBT' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBT.REL_BASICAS_CUMPLIDAS_4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property REL_BASICAS_EXPLICADAS_4() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBT.REL_BASICAS_EXPLICADAS_4Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'REL_BASICAS_EXPLICADAS_4' in table 'DEPURACION_CBT' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBT.REL_BASICAS_EXPLICADAS_4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property REL_BASICAS_INCUMPLIDAS_4() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBT.REL_BASICAS_INCUMPLIDAS_4Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'REL_BASICAS_INCUMPLIDAS_4' in table 'DEPURACION_CBT' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBT.REL_BASICAS_INCUMPLIDAS_4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DEPURADO_4() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDEPURACION_CBT.DEPURADO_4Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DEPURADO_4' in table 'DEPURACION_CBT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDEPURACION_CBT.DEPURADO_4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DATOS_EMPRESARow() As DATOS_EMPRESARow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("DATOS_EMPRESA_DEPURACION_CBT")),DATOS_EMPRESARow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("DATOS_EMPRESA_DEPURACION_CBT"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsREL_BASICAS_CUMPLIDAS_1Null() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBT.REL_BASICAS_CUMPLIDAS_1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetREL_BASICAS_CUMPLIDAS_1Null()
            Me(Me.tableDEPURACION_CBT.REL_BASICAS_CUMPLIDAS_1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsREL_BASICAS_EXPLICADAS_1Null() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBT.REL_BASICAS_EXPLICADAS_1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetREL_BASICAS_EXPLICADAS_1Null()
            Me(Me.tableDEPURACION_CBT.REL_BASICAS_EXPLICADAS_1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsREL_BASICAS_INCUMPLIDAS_1Null() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBT.REL_BASICAS_INCUMPLIDAS_1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetREL_BASICAS_INCUMPLIDAS_1Null()
            Me(Me.tableDEPURACION_CBT.REL_BASICAS_INCUMPLIDAS_1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsDEPURADO_1Null() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBT.DEPURADO_1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetDEPURADO_1Null()
            Me(Me.tableDEPURACION_CBT.DEPURADO_1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsREL_BASICAS_CUMPLIDAS_2Null() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBT.REL_BASICAS_CUMPLIDAS_2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetREL_BASICAS_CUMPLIDAS_2Null()
            Me(Me.tableDEPURACION_CBT.REL_BASICAS_CUMPLIDAS_2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsREL_BASICAS_EXPLICADAS_2Null() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBT.REL_BASICAS_EXPLICADAS_2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetREL_BASICAS_EXPLICADAS_2Null()
            Me(Me.tableDEPURACION_CBT.REL_BASICAS_EXPLICADAS_2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsREL_BASICAS_INCUMPLIDAS_2Null() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBT.REL_BASICAS_INCUMPLIDAS_2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetREL_BASICAS_INCUMPLIDAS_2Null()
            Me(Me.tableDEPURACION_CBT.REL_BASICAS_INCUMPLIDAS_2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsDEPURADO_2Null() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBT.DEPURADO_2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetDEPURADO_2Null()
            Me(Me.tableDEPURACION_CBT.DEPURADO_2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsREL_BASICAS_CUMPLIDAS_3Null() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBT.REL_BASICAS_CUMPLIDAS_3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetREL_BASICAS_CUMPLIDAS_3Null()
            Me(Me.tableDEPURACION_CBT.REL_BASICAS_CUMPLIDAS_3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsREL_BASICAS_EXPLICADAS_3Null() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBT.REL_BASICAS_EXPLICADAS_3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetREL_BASICAS_EXPLICADAS_3Null()
            Me(Me.tableDEPURACION_CBT.REL_BASICAS_EXPLICADAS_3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsREL_BASICAS_INCUMPLIDAS_3Null() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBT.REL_BASICAS_INCUMPLIDAS_3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetREL_BASICAS_INCUMPLIDAS_3Null()
            Me(Me.tableDEPURACION_CBT.REL_BASICAS_INCUMPLIDAS_3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsDEPURADO_3Null() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBT.DEPURADO_3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetDEPURADO_3Null()
            Me(Me.tableDEPURACION_CBT.DEPURADO_3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsREL_BASICAS_CUMPLIDAS_4Null() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBT.REL_BASICAS_CUMPLIDAS_4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetREL_BASICAS_CUMPLIDAS_4Null()
            Me(Me.tableDEPURACION_CBT.REL_BASICAS_CUMPLIDAS_4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsREL_BASICAS_EXPLICADAS_4Null() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBT.REL_BASICAS_EXPLICADAS_4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetREL_BASICAS_EXPLICADAS_4Null()
            Me(Me.tableDEPURACION_CBT.REL_BASICAS_EXPLICADAS_4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsREL_BASICAS_INCUMPLIDAS_4Null() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBT.REL_BASICAS_INCUMPLIDAS_4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetREL_BASICAS_INCUMPLIDAS_4Null()
            Me(Me.tableDEPURACION_CBT.REL_BASICAS_INCUMPLIDAS_4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsDEPURADO_4Null() As Boolean
            Return Me.IsNull(Me.tableDEPURACION_CBT.DEPURADO_4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetDEPURADO_4Null()
            Me(Me.tableDEPURACION_CBT.DEPURADO_4Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Class DEPURACION_CBARowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As DEPURACION_CBARow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As DEPURACION_CBARow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As DEPURACION_CBARow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Class DATOS_EMPRESARowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As DATOS_EMPRESARow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As DATOS_EMPRESARow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As DATOS_EMPRESARow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Class DATOS_ESPECIFICOS_CBTRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As DATOS_ESPECIFICOS_CBTRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As DATOS_ESPECIFICOS_CBTRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As DATOS_ESPECIFICOS_CBTRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
End Class
