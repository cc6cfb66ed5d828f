Option Strict Off
Option Explicit On

Namespace Depuracion
Partial Public Class DSTInstCuestCDRom
    Inherits Global.System.Data.DataSet
    
    Partial Public Class CDROM_INST_CLAVESRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_SUBTIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableCDROM_INST_CLAVES.COD_SUBTIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableCDROM_INST_CLAVES.COD_SUBTIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_PLAN_CONTABLE() As Decimal
            Get
                Return CType(Me(Me.tableCDROM_INST_CLAVES.COD_PLAN_CONTABLEColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDROM_INST_CLAVES.COD_PLAN_CONTABLEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_EJERCICIO() As Decimal
            Get
                Return CType(Me(Me.tableCDROM_INST_CLAVES.COD_EJERCICIOColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDROM_INST_CLAVES.COD_EJERCICIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_TRIMESTRE() As Decimal
            Get
                Return CType(Me(Me.tableCDROM_INST_CLAVES.COD_TRIMESTREColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDROM_INST_CLAVES.COD_TRIMESTREColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_CLAVE() As String
            Get
                Return CType(Me(Me.tableCDROM_INST_CLAVES.COD_CLAVEColumn),String)
            End Get
            Set
                Me(Me.tableCDROM_INST_CLAVES.COD_CLAVEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property VALOR() As String
            Get
                Try 
                    Return CType(Me(Me.tableCDROM_INST_CLAVES.VALORColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VALOR' in table 'CDROM_INST_CLAVES' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCDROM_INST_CLAVES.VALORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CDROM_INST_CUESTIONARIOSRowParent() As CDROM_INST_CUESTIONARIOSRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_CDROM_INST_CUESTIONARIOS_CDROM_INST_CLAVES")),CDROM_INST_CUESTIONARIOSRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_CDROM_INST_CUESTIONARIOS_CDROM_INST_CLAVES"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsVALORNull() As Boolean
            Return Me.IsNull(Me.tableCDROM_INST_CLAVES.VALORColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetVALORNull()
            Me(Me.tableCDROM_INST_CLAVES.VALORColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class CDROM_RESULTADO_REGRELSRow
        Inherits Global.System.Data.DataRow
        
        Private tableCDROM_RESULTADO_REGRELS As CDROM_RESULTADO_REGRELSDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableCDROM_RESULTADO_REGRELS = CType(Me.Table,CDROM_RESULTADO_REGRELSDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_ID_EMPRESA() As String
            Get
                Return CType(Me(Me.tableCDROM_RESULTADO_REGRELS.COD_ID_EMPRESAColumn),String)
            End Get
            Set
                Me(Me.tableCDROM_RESULTADO_REGRELS.COD_ID_EMPRESAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_TIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableCDROM_RESULTADO_REGRELS.COD_TIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableCDROM_RESULTADO_REGRELS.COD_TIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_SUBTIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableCDROM_RESULTADO_REGRELS.COD_SUBTIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableCDROM_RESULTADO_REGRELS.COD_SUBTIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_PLAN_CONTABLE() As Decimal
            Get
                Return CType(Me(Me.tableCDROM_RESULTADO_REGRELS.COD_PLAN_CONTABLEColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDROM_RESULTADO_REGRELS.COD_PLAN_CONTABLEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_EJERCICIO() As Decimal
            Get
                Return CType(Me(Me.tableCDROM_RESULTADO_REGRELS.COD_EJERCICIOColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDROM_RESULTADO_REGRELS.COD_EJERCICIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_TRIMESTRE() As Decimal
            Get
                Return CType(Me(Me.tableCDROM_RESULTADO_REGRELS.COD_TRIMESTREColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDROM_RESULTADO_REGRELS.COD_TRIMESTREColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID_CONJUNTO() As Decimal
            Get
                Return CType(Me(Me.tableCDROM_RESULTADO_REGRELS.ID_CONJUNTOColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDROM_RESULTADO_REGRELS.ID_CONJUNTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID_REGREL() As Decimal
            Get
                Return CType(Me(Me.tableCDROM_RESULTADO_REGRELS.ID_REGRELColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDROM_RESULTADO_REGRELS.ID_REGRELColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_RESULTADO_TEST() As Decimal
            Get
                Return CType(Me(Me.tableCDROM_RESULTADO_REGRELS.COD_RESULTADO_TESTColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDROM_RESULTADO_REGRELS.COD_RESULTADO_TESTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_REGLARELACION() As String
            Get
                Return CType(Me(Me.tableCDROM_RESULTADO_REGRELS.COD_REGLARELACIONColumn),String)
            End Get
            Set
                Me(Me.tableCDROM_RESULTADO_REGRELS.COD_REGLARELACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CDROM_RESULTADO_CONJUNTOSRowParent() As CDROM_RESULTADO_CONJUNTOSRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_CDROM_RESULTADO_CONJUNTOS_CDROM_RESULTADO_REGRELS")),CDROM_RESULTADO_CONJUNTOSRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_CDROM_RESULTADO_CONJUNTOS_CDROM_RESULTADO_REGRELS"))
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class CDROM_RESULTADO_CONJUNTOSRow
        Inherits Global.System.Data.DataRow
        
        Private tableCDROM_RESULTADO_CONJUNTOS As CDROM_RESULTADO_CONJUNTOSDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableCDROM_RESULTADO_CONJUNTOS = CType(Me.Table,CDROM_RESULTADO_CONJUNTOSDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_ID_EMPRESA() As String
            Get
                Return CType(Me(Me.tableCDROM_RESULTADO_CONJUNTOS.COD_ID_EMPRESAColumn),String)
            End Get
            Set
                Me(Me.tableCDROM_RESULTADO_CONJUNTOS.COD_ID_EMPRESAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_TIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableCDROM_RESULTADO_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableCDROM_RESULTADO_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_SUBTIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableCDROM_RESULTADO_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableCDROM_RESULTADO_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_PLAN_CONTABLE() As Decimal
            Get
                Return CType(Me(Me.tableCDROM_RESULTADO_CONJUNTOS.COD_PLAN_CONTABLEColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDROM_RESULTADO_CONJUNTOS.COD_PLAN_CONTABLEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_EJERCICIO() As Decimal
            Get
                Return CType(Me(Me.tableCDROM_RESULTADO_CONJUNTOS.COD_EJERCICIOColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDROM_RESULTADO_CONJUNTOS.COD_EJERCICIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_TRIMESTRE() As Decimal
            Get
                Return CType(Me(Me.tableCDROM_RESULTADO_CONJUNTOS.COD_TRIMESTREColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDROM_RESULTADO_CONJUNTOS.COD_TRIMESTREColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID_CONJUNTO() As Decimal
            Get
                Return CType(Me(Me.tableCDROM_RESULTADO_CONJUNTOS.ID_CONJUNTOColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDROM_RESULTADO_CONJUNTOS.ID_CONJUNTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_CONJUNTO() As String
            Get
                Return CType(Me(Me.tableCDROM_RESULTADO_CONJUNTOS.COD_CONJUNTOColumn),String)
            End Get
            Set
                Me(Me.tableCDROM_RESULTADO_CONJUNTOS.COD_CONJUNTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SITU() As Decimal
            Get
                Return CType(Me(Me.tableCDROM_RESULTADO_CONJUNTOS.SITUColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDROM_RESULTADO_CONJUNTOS.SITUColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ES_DE_REGLAS() As Decimal
            Get
                Return CType(Me(Me.tableCDROM_RESULTADO_CONJUNTOS.ES_DE_REGLASColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDROM_RESULTADO_CONJUNTOS.ES_DE_REGLASColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CDROM_INST_CUESTIONARIOSRowParent() As CDROM_INST_CUESTIONARIOSRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_CDROM_INST_CUESTIONARIOS_CDROM_RESULTADO_CONJUNTOS")),CDROM_INST_CUESTIONARIOSRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_CDROM_INST_CUESTIONARIOS_CDROM_RESULTADO_CONJUNTOS"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetCDROM_RESULTADO_REGRELSRows() As CDROM_RESULTADO_REGRELSRow()
            If (Me.Table.ChildRelations("FK_CDROM_RESULTADO_CONJUNTOS_CDROM_RESULTADO_REGRELS") Is Nothing) Then
                Return New CDROM_RESULTADO_REGRELSRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_CDROM_RESULTADO_CONJUNTOS_CDROM_RESULTADO_REGRELS")),CDROM_RESULTADO_REGRELSRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class CDROM_EXPLICACION_RELACIONESRow
        Inherits Global.System.Data.DataRow
        
        Private tableCDROM_EXPLICACION_RELACIONES As CDROM_EXPLICACION_RELACIONESDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableCDROM_EXPLICACION_RELACIONES = CType(Me.Table,CDROM_EXPLICACION_RELACIONESDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_ID_EMPRESA() As String
            Get
                Return CType(Me(Me.tableCDROM_EXPLICACION_RELACIONES.COD_ID_EMPRESAColumn),String)
            End Get
            Set
                Me(Me.tableCDROM_EXPLICACION_RELACIONES.COD_ID_EMPRESAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_TIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableCDROM_EXPLICACION_RELACIONES.COD_TIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableCDROM_EXPLICACION_RELACIONES.COD_TIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_SUBTIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableCDROM_EXPLICACION_RELACIONES.COD_SUBTIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableCDROM_EXPLICACION_RELACIONES.COD_SUBTIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_PLAN_CONTABLE() As Decimal
            Get
                Return CType(Me(Me.tableCDROM_EXPLICACION_RELACIONES.COD_PLAN_CONTABLEColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDROM_EXPLICACION_RELACIONES.COD_PLAN_CONTABLEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_EJERCICIO() As Decimal
            Get
                Return CType(Me(Me.tableCDROM_EXPLICACION_RELACIONES.COD_EJERCICIOColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDROM_EXPLICACION_RELACIONES.COD_EJERCICIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_TRIMESTRE() As Decimal
            Get
                Return CType(Me(Me.tableCDROM_EXPLICACION_RELACIONES.COD_TRIMESTREColumn),Decimal)
            End Get
            Set
                Me(Me.tableCDROM_EXPLICACION_RELACIONES.COD_TRIMESTREColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property COD_REGLARELACION() As String
            Get
                Return CType(Me(Me.tableCDROM_EXPLICACION_RELACIONES.COD_REGLARELACIONColumn),String)
            End Get
            Set
                Me(Me.tableCDROM_EXPLICACION_RELACIONES.COD_REGLARELACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID_REGREL() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableCDROM_EXPLICACION_RELACIONES.ID_REGRELColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID_REGREL' in table 'CDROM_EXPLICACION_RELACIONES' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCDROM_EXPLICACION_RELACIONES.ID_REGRELColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property EXPLICACION_EMPRESA() As String
            Get
                Try 
                    Return CType(Me(Me.tableCDROM_EXPLICACION_RELACIONES.EXPLICACION_EMPRESAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EXPLICACION_EMPRESA' in table 'CDROM_EXPLICACION_RELACION"& _ 
                            "ES' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCDROM_EXPLICACION_RELACIONES.EXPLICACION_EMPRESAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property EXPLICACION_CB() As String
            Get
                Try 
                    Return CType(Me(Me.tableCDROM_EXPLICACION_RELACIONES.EXPLICACION_CBColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EXPLICACION_CB' in table 'CDROM_EXPLICACION_RELACIONES' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCDROM_EXPLICACION_RELACIONES.EXPLICACION_CBColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CDROM_INST_CUESTIONARIOSRowParent() As CDROM_INST_CUESTIONARIOSRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_CDROM_INST_CUESTIONARIOS_CDROM_EXPLICACION_RELACIONES")),CDROM_INST_CUESTIONARIOSRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_CDROM_INST_CUESTIONARIOS_CDROM_EXPLICACION_RELACIONES"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsID_REGRELNull() As Boolean
            Return Me.IsNull(Me.tableCDROM_EXPLICACION_RELACIONES.ID_REGRELColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetID_REGRELNull()
            Me(Me.tableCDROM_EXPLICACION_RELACIONES.ID_REGRELColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsEXPLICACION_EMPRESANull() As Boolean
            Return Me.IsNull(Me.tableCDROM_EXPLICACION_RELACIONES.EXPLICACION_EMPRESAColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetEXPLICACION_EMPRESANull()
            Me(Me.tableCDROM_EXPLICACION_RELACIONES.EXPLICACION_EMPRESAColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsEXPLICACION_CBNull() As Boolean
            Return Me.IsNull(Me.tableCDROM_EXPLICACION_RELACIONES.EXPLICACION_CBColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetEXPLICACION_CBNull()
            Me(Me.tableCDROM_EXPLICACION_RELACIONES.EXPLICACION_CBColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
End Class
End Namespace
