Option Strict Off
Option Explicit On

Namespace Depuracion.Depura
Partial Public Class DSTResultadoTest
    Inherits Global.System.Data.DataSet
    
    Partial Public Class GTC_TP_RESULTADO_CONJUNTOSRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsES_OBLIGATORIONull() As Boolean
            Return Me.IsNull(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ES_OBLIGATORIOColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetES_OBLIGATORIONull()
            Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ES_OBLIGATORIOColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsEXPRESION_CONDICIONNull() As Boolean
            Return Me.IsNull(Me.tableGTC_TP_RESULTADO_CONJUNTOS.EXPRESION_CONDICIONColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetEXPRESION_CONDICIONNull()
            Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.EXPRESION_CONDICIONColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsDESC_CONDICIONNull() As Boolean
            Return Me.IsNull(Me.tableGTC_TP_RESULTADO_CONJUNTOS.DESC_CONDICIONColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetDESC_CONDICIONNull()
            Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.DESC_CONDICIONColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsORDENNull() As Boolean
            Return Me.IsNull(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ORDENColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetORDENNull()
            Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ORDENColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsREGLAS_INCUMPLIDASNull() As Boolean
            Return Me.IsNull(Me.tableGTC_TP_RESULTADO_CONJUNTOS.REGLAS_INCUMPLIDASColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetREGLAS_INCUMPLIDASNull()
            Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.REGLAS_INCUMPLIDASColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsREGLAS_NO_EVALUADASNull() As Boolean
            Return Me.IsNull(Me.tableGTC_TP_RESULTADO_CONJUNTOS.REGLAS_NO_EVALUADASColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetREGLAS_NO_EVALUADASNull()
            Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.REGLAS_NO_EVALUADASColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsACTIVONull() As Boolean
            Return Me.IsNull(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ACTIVOColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetACTIVONull()
            Me(Me.tableGTC_TP_RESULTADO_CONJUNTOS.ACTIVOColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GetGTC_TP_RESULTADO_REGRELSRows() As GTC_TP_RESULTADO_REGRELSRow()
            If (Me.Table.ChildRelations("GTC_TP_RESULTADO_CONJUNTOSGTC_TP_RESULTADO_REGRELS1") Is Nothing) Then
                Return New GTC_TP_RESULTADO_REGRELSRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("GTC_TP_RESULTADO_CONJUNTOSGTC_TP_RESULTADO_REGRELS1")),GTC_TP_RESULTADO_REGRELSRow())
            End If
        End Function
    End Class
    
    Partial Public Class GTC_TP_RESULTADO_REGRELSRow
        Inherits Global.System.Data.DataRow
        
        Private tableGTC_TP_RESULTADO_REGRELS As GTC_TP_RESULTADO_REGRELSDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGTC_TP_RESULTADO_REGRELS = CType(Me.Table,GTC_TP_RESULTADO_REGRELSDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ID_INST_CUEST() As Decimal
            Get
                Return CType(Me(Me.tableGTC_TP_RESULTADO_REGRELS.ID_INST_CUESTColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_TP_RESULTADO_REGRELS.ID_INST_CUESTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ID_CONJUNTO() As Decimal
            Get
                Return CType(Me(Me.tableGTC_TP_RESULTADO_REGRELS.ID_CONJUNTOColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_TP_RESULTADO_REGRELS.ID_CONJUNTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ID_REGREL() As Decimal
            Get
                Return CType(Me(Me.tableGTC_TP_RESULTADO_REGRELS.ID_REGRELColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_TP_RESULTADO_REGRELS.ID_REGRELColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_RESULTADO_TEST() As Decimal
            Get
                Return CType(Me(Me.tableGTC_TP_RESULTADO_REGRELS.COD_RESULTADO_TESTColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_TP_RESULTADO_REGRELS.COD_RESULTADO_TESTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_REGLARELACION() As String
            Get
                Return CType(Me(Me.tableGTC_TP_RESULTADO_REGRELS.COD_REGLARELACIONColumn),String)
            End Get
            Set
                Me(Me.tableGTC_TP_RESULTADO_REGRELS.COD_REGLARELACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property EXPLICADA() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_TP_RESULTADO_REGRELS.EXPLICADAColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'EXPLICADA' de la tabla 'GTC_TP_RESULTADO_REGRELS' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_TP_RESULTADO_REGRELS.EXPLICADAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DESC_REGLARELACION() As String
            Get
                Try 
                    Return CType(Me(Me.tableGTC_TP_RESULTADO_REGRELS.DESC_REGLARELACIONColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'DESC_REGLARELACION' de la tabla 'GTC_TP_RESULTADO_REGRELS' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_TP_RESULTADO_REGRELS.DESC_REGLARELACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SITU() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_TP_RESULTADO_REGRELS.SITUColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'SITU' de la tabla 'GTC_TP_RESULTADO_REGRELS' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_TP_RESULTADO_REGRELS.SITUColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ORDEN() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_TP_RESULTADO_REGRELS.ORDENColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'ORDEN' de la tabla 'GTC_TP_RESULTADO_REGRELS' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_TP_RESULTADO_REGRELS.ORDENColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property EXPLICADA_ANTERIOR() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_TP_RESULTADO_REGRELS.EXPLICADA_ANTERIORColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'EXPLICADA_ANTERIOR' de la tabla 'GTC_TP_RESULTADO_REGRELS' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_TP_RESULTADO_REGRELS.EXPLICADA_ANTERIORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GTC_TP_RESULTADO_CONJUNTOSRowParent() As GTC_TP_RESULTADO_CONJUNTOSRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("GTC_TP_RESULTADO_CONJUNTOSGTC_TP_RESULTADO_REGRELS1")),GTC_TP_RESULTADO_CONJUNTOSRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("GTC_TP_RESULTADO_CONJUNTOSGTC_TP_RESULTADO_REGRELS1"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsEXPLICADANull() As Boolean
            Return Me.IsNull(Me.tableGTC_TP_RESULTADO_REGRELS.EXPLICADAColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetEXPLICADANull()
            Me(Me.tableGTC_TP_RESULTADO_REGRELS.EXPLICADAColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsDESC_REGLARELACIONNull() As Boolean
            Return Me.IsNull(Me.tableGTC_TP_RESULTADO_REGRELS.DESC_REGLARELACIONColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetDESC_REGLARELACIONNull()
            Me(Me.tableGTC_TP_RESULTADO_REGRELS.DESC_REGLARELACIONColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsSITUNull() As Boolean
            Return Me.IsNull(Me.tableGTC_TP_RESULTADO_REGRELS.SITUColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetSITUNull()
            Me(Me.tableGTC_TP_RESULTADO_REGRELS.SITUColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsORDENNull() As Boolean
            Return Me.IsNull(Me.tableGTC_TP_RESULTADO_REGRELS.ORDENColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetORDENNull()
            Me(Me.tableGTC_TP_RESULTADO_REGRELS.ORDENColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsEXPLICADA_ANTERIORNull() As Boolean
            Return Me.IsNull(Me.tableGTC_TP_RESULTADO_REGRELS.EXPLICADA_ANTERIORColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetEXPLICADA_ANTERIORNull()
            Me(Me.tableGTC_TP_RESULTADO_REGRELS.EXPLICADA_ANTERIORColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    Partial Public Class GTC_T_DOMINIO_SINORow
        Inherits Global.System.Data.DataRow
        
        Private tableGTC_T_DOMINIO_SINO As GTC_T_DOMINIO_SINODataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGTC_T_DOMINIO_SINO = CType(Me.Table,GTC_T_DOMINIO_SINODataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_SINO() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TEXTO() As String
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_DOMINIO_SINO.TEXTOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'TEXTO' de la tabla 'GTC_T_DOMINIO_SINO' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_DOMINIO_SINO.TEXTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsTEXTONull() As Boolean
            Return Me.IsNull(Me.tableGTC_T_DOMINIO_SINO.TEXTOColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetTEXTONull()
            Me(Me.tableGTC_T_DOMINIO_SINO.TEXTOColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
End Class
End Namespace
