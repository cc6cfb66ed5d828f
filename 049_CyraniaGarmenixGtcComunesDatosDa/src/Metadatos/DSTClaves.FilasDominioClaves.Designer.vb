Option Strict Off
Option Explicit On

Namespace Metadatos
Partial Public Class DSTClaves
    Inherits Global.System.Data.DataSet
    
    Partial Public Class GTC_T_DOMINIO_SINORow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GetGTC_T_CLAVESRowsByGTC_T_DOMINIO_SINOGTC_T_CLAVES2() As GTC_T_CLAVESRow()
            If (Me.Table.ChildRelations("GTC_T_DOMINIO_SINOGTC_T_CLAVES2") Is Nothing) Then
                Return New GTC_T_CLAVESRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("GTC_T_DOMINIO_SINOGTC_T_CLAVES2")),GTC_T_CLAVESRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GetGTC_T_CLAVESRowsByGTC_T_DOMINIO_SINOGTC_T_CLAVES() As GTC_T_CLAVESRow()
            If (Me.Table.ChildRelations("GTC_T_DOMINIO_SINOGTC_T_CLAVES") Is Nothing) Then
                Return New GTC_T_CLAVESRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("GTC_T_DOMINIO_SINOGTC_T_CLAVES")),GTC_T_CLAVESRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class GTC_T_DOMINIO_CONFIDENCIALIDADRow
        Inherits Global.System.Data.DataRow
        
        Private tableGTC_T_DOMINIO_CONFIDENCIALIDAD As GTC_T_DOMINIO_CONFIDENCIALIDADDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGTC_T_DOMINIO_CONFIDENCIALIDAD = CType(Me.Table,GTC_T_DOMINIO_CONFIDENCIALIDADDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_CONFIDENCIALIDAD() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_DOMINIO_CONFIDENCIALIDAD.COD_CONFIDENCIALIDADColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_DOMINIO_CONFIDENCIALIDAD.COD_CONFIDENCIALIDADColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TEXTO() As String
            Get
                Return CType(Me(Me.tableGTC_T_DOMINIO_CONFIDENCIALIDAD.TEXTOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_DOMINIO_CONFIDENCIALIDAD.TEXTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GetGTC_T_CLAVESRows() As GTC_T_CLAVESRow()
            If (Me.Table.ChildRelations("GTC_T_DOMINIO_CONFIDENCIALIDADGTC_T_CLAVES") Is Nothing) Then
                Return New GTC_T_CLAVESRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("GTC_T_DOMINIO_CONFIDENCIALIDADGTC_T_CLAVES")),GTC_T_CLAVESRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class GTC_T_DOMINIO_TIPOS_CLAVERow
        Inherits Global.System.Data.DataRow
        
        Private tableGTC_T_DOMINIO_TIPOS_CLAVE As GTC_T_DOMINIO_TIPOS_CLAVEDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGTC_T_DOMINIO_TIPOS_CLAVE = CType(Me.Table,GTC_T_DOMINIO_TIPOS_CLAVEDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_TIPO_CLAVE() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_DOMINIO_TIPOS_CLAVE.COD_TIPO_CLAVEColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_DOMINIO_TIPOS_CLAVE.COD_TIPO_CLAVEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TEXTO() As String
            Get
                Return CType(Me(Me.tableGTC_T_DOMINIO_TIPOS_CLAVE.TEXTOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_DOMINIO_TIPOS_CLAVE.TEXTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GetGTC_T_CLAVESRows() As GTC_T_CLAVESRow()
            If (Me.Table.ChildRelations("GTC_T_DOMINIO_TIPOS_CLAVEGTC_T_CLAVES") Is Nothing) Then
                Return New GTC_T_CLAVESRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("GTC_T_DOMINIO_TIPOS_CLAVEGTC_T_CLAVES")),GTC_T_CLAVESRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class GTC_T_DOMINIO_AGREGADOSRow
        Inherits Global.System.Data.DataRow
        
        Private tableGTC_T_DOMINIO_AGREGADOS As GTC_T_DOMINIO_AGREGADOSDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGTC_T_DOMINIO_AGREGADOS = CType(Me.Table,GTC_T_DOMINIO_AGREGADOSDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_AGREGADO() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_DOMINIO_AGREGADOS.COD_AGREGADOColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_DOMINIO_AGREGADOS.COD_AGREGADOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TEXTO() As String
            Get
                Return CType(Me(Me.tableGTC_T_DOMINIO_AGREGADOS.TEXTOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_DOMINIO_AGREGADOS.TEXTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function GetGTC_T_CLAVESRows() As GTC_T_CLAVESRow()
            If (Me.Table.ChildRelations("GTC_T_DOMINIO_AGREGADOSGTC_T_CLAVES") Is Nothing) Then
                Return New GTC_T_CLAVESRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("GTC_T_DOMINIO_AGREGADOSGTC_T_CLAVES")),GTC_T_CLAVESRow())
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_PLAN_CONTABLE() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.COD_PLAN_CONTABLEColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.COD_PLAN_CONTABLEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_TIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.COD_TIPO_CUESTIONARIOColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.COD_TIPO_CUESTIONARIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_CLAVE() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.COD_CLAVEColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.COD_CLAVEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_EJERCICIO() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.COD_EJERCICIOColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.COD_EJERCICIOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property EJERCICIO_BAJA() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_CLAVES.EJERCICIO_BAJAColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'EJERCICIO_BAJA' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.EJERCICIO_BAJAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DESCRIPCION() As String
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.DESCRIPCIONColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.DESCRIPCIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ETIQUETA_XBRL() As String
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_CLAVES.ETIQUETA_XBRLColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'ETIQUETA_XBRL' de la tabla 'GTC_T_CLAVES' es DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.ETIQUETA_XBRLColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property AYUDA() As String
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_CLAVES.AYUDAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'AYUDA' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.AYUDAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_CLAVE_ANTERIOR() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_CLAVES.COD_CLAVE_ANTERIORColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'COD_CLAVE_ANTERIOR' de la tabla 'GTC_T_CLAVES' es"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.COD_CLAVE_ANTERIORColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_CONFIDENCIALIDAD() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.COD_CONFIDENCIALIDADColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.COD_CONFIDENCIALIDADColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property EXTERNA() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.EXTERNAColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.EXTERNAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TEMPORAL() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.TEMPORALColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.TEMPORALColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_TIPO_CLAVE() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.COD_TIPO_CLAVEColumn),Decimal)
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.COD_TIPO_CLAVEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DECIMALES() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_CLAVES.DECIMALESColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'DECIMALES' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.DECIMALESColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property MINIMO() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_CLAVES.MINIMOColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'MINIMO' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.MINIMOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property MAXIMO() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_CLAVES.MAXIMOColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'MAXIMO' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.MAXIMOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property IMPORTE() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_CLAVES.IMPORTEColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'IMPORTE' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.IMPORTEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property VALOR_ABSOLUTO() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_CLAVES.VALOR_ABSOLUTOColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'VALOR_ABSOLUTO' de la tabla 'GTC_T_CLAVES' es DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.VALOR_ABSOLUTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_AGREGADO() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_CLAVES.COD_AGREGADOColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'COD_AGREGADO' de la tabla 'GTC_T_CLAVES' es DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.COD_AGREGADOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_CLAVE_PONDERADORA() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_CLAVES.COD_CLAVE_PONDERADORAColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'COD_CLAVE_PONDERADORA' de la tabla 'GTC_T_CLAVES' "& _ 
                            "es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.COD_CLAVE_PONDERADORAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ACUMULABLE() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_CLAVES.ACUMULABLEColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'ACUMULABLE' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.ACUMULABLEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property LONG_MAX() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_CLAVES.LONG_MAXColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'LONG_MAX' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.LONG_MAXColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property LONG_EXACTA() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_CLAVES.LONG_EXACTAColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'LONG_EXACTA' de la tabla 'GTC_T_CLAVES' es DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.LONG_EXACTAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GUARDAR_CEROS() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_CLAVES.GUARDAR_CEROSColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'GUARDAR_CEROS' de la tabla 'GTC_T_CLAVES' es DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.GUARDAR_CEROSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property COD_CLAVE_COMPENSAR() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableGTC_T_CLAVES.COD_CLAVE_COMPENSARColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'COD_CLAVE_COMPENSAR' de la tabla 'GTC_T_CLAVES' es "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.COD_CLAVE_COMPENSARColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FECHA_MODIFICACION() As Date
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.FECHA_MODIFICACIONColumn),Date)
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.FECHA_MODIFICACIONColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property USU_MODIFICACION() As String
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.USU_MODIFICACIONColumn),String)
            End Get
            Set
                Me(Me.tableGTC_T_CLAVES.USU_MODIFICACIONColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
