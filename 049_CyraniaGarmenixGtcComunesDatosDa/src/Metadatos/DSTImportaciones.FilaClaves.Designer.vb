Namespace Metadatos
Partial Public Class DSTImportaciones
    Inherits Global.System.Data.DataSet

    Partial Public Class GTC_T_CLAVESRow
        Inherits Global.System.Data.DataRow

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property COD_PLAN_CONTABLE() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.COD_PLAN_CONTABLEColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.COD_PLAN_CONTABLEColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property COD_TIPO_CUESTIONARIO() As String
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.COD_TIPO_CUESTIONARIOColumn), String)
            End Get
            Set(value As String)
                Me(Me.tableGTC_T_CLAVES.COD_TIPO_CUESTIONARIOColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property COD_CLAVE() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.COD_CLAVEColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.COD_CLAVEColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property COD_EJERCICIO() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.COD_EJERCICIOColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.COD_EJERCICIOColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property EJERCICIO_BAJA() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableGTC_T_CLAVES.EJERCICIO_BAJAColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'EJERCICIO_BAJA' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.EJERCICIO_BAJAColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property DESCRIPCION() As String
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.DESCRIPCIONColumn), String)
            End Get
            Set(value As String)
                Me(Me.tableGTC_T_CLAVES.DESCRIPCIONColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ETIQUETA_XBRL() As String
            Get
                Try
                    Return CType(Me(Me.tableGTC_T_CLAVES.ETIQUETA_XBRLColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'ETIQUETA_XBRL' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tableGTC_T_CLAVES.ETIQUETA_XBRLColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property AYUDA() As String
            Get
                Try
                    Return CType(Me(Me.tableGTC_T_CLAVES.AYUDAColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'AYUDA' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tableGTC_T_CLAVES.AYUDAColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property COD_CLAVE_ANTERIOR() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableGTC_T_CLAVES.COD_CLAVE_ANTERIORColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'COD_CLAVE_ANTERIOR' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.COD_CLAVE_ANTERIORColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property COD_CONFIDENCIALIDAD() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.COD_CONFIDENCIALIDADColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.COD_CONFIDENCIALIDADColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property EXTERNA() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.EXTERNAColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.EXTERNAColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property TEMPORAL() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.TEMPORALColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.TEMPORALColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property COD_TIPO_CLAVE() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.COD_TIPO_CLAVEColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.COD_TIPO_CLAVEColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property DECIMALES() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableGTC_T_CLAVES.DECIMALESColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'DECIMALES' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.DECIMALESColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property MINIMO() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableGTC_T_CLAVES.MINIMOColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'MINIMO' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.MINIMOColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property MAXIMO() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableGTC_T_CLAVES.MAXIMOColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'MAXIMO' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.MAXIMOColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property IMPORTE() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableGTC_T_CLAVES.IMPORTEColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'IMPORTE' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.IMPORTEColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property VALOR_ABSOLUTO() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableGTC_T_CLAVES.VALOR_ABSOLUTOColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'VALOR_ABSOLUTO' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.VALOR_ABSOLUTOColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property COD_AGREGADO() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableGTC_T_CLAVES.COD_AGREGADOColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'COD_AGREGADO' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.COD_AGREGADOColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property COD_CLAVE_PONDERADORA() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableGTC_T_CLAVES.COD_CLAVE_PONDERADORAColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'COD_CLAVE_PONDERADORA' de la tabla 'GTC_T_CLAVES' es " & _
                            "DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.COD_CLAVE_PONDERADORAColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ACUMULABLE() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableGTC_T_CLAVES.ACUMULABLEColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'ACUMULABLE' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.ACUMULABLEColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property LONG_MAX() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableGTC_T_CLAVES.LONG_MAXColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'LONG_MAX' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.LONG_MAXColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property LONG_EXACTA() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableGTC_T_CLAVES.LONG_EXACTAColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'LONG_EXACTA' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.LONG_EXACTAColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property GUARDAR_CEROS() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableGTC_T_CLAVES.GUARDAR_CEROSColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'GUARDAR_CEROS' de la tabla 'GTC_T_CLAVES' es DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.GUARDAR_CEROSColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property COD_CLAVE_COMPENSAR() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableGTC_T_CLAVES.COD_CLAVE_COMPENSARColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'COD_CLAVE_COMPENSAR' de la tabla 'GTC_T_CLAVES' es DBNull" & _
                            ".", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.COD_CLAVE_COMPENSARColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property FECHA_MODIFICACION() As Date
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.FECHA_MODIFICACIONColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.tableGTC_T_CLAVES.FECHA_MODIFICACIONColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property USU_MODIFICACION() As String
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.USU_MODIFICACIONColumn), String)
            End Get
            Set(value As String)
                Me(Me.tableGTC_T_CLAVES.USU_MODIFICACIONColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property COD_TIPO_COMPENSACION() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableGTC_T_CLAVES.COD_TIPO_COMPENSACIONColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'COD_TIPO_COMPENSACION' de la tabla 'GTC_T_CLAVES' es DBNu" & _
                            "ll.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.COD_TIPO_COMPENSACIONColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property COD_CLAVE_COMP_DESGLOSE() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableGTC_T_CLAVES.COD_CLAVE_COMP_DESGLOSEColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'COD_CLAVE_COMP_DESGLOSE' de la tabla 'GTC_T_CLAVES' es DB" & _
                            "Null.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.COD_CLAVE_COMP_DESGLOSEColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property EXPORTABLE_DRE() As Decimal
            Get
                Return CType(Me(Me.tableGTC_T_CLAVES.EXPORTABLE_DREColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.tableGTC_T_CLAVES.EXPORTABLE_DREColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property GTC_T_DOMINIO_SINORowByFK_GTC_T_DOMINIO_SINO_GTC_T_CLAVES() As GTC_T_DOMINIO_SINORow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_GTC_T_DOMINIO_SINO_GTC_T_CLAVES")), GTC_T_DOMINIO_SINORow)
            End Get
            Set(value As GTC_T_DOMINIO_SINORow)
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_GTC_T_DOMINIO_SINO_GTC_T_CLAVES"))
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property GTC_T_DOMINIO_TIPOS_COMPENSARow() As GTC_T_DOMINIO_TIPOS_COMPENSARow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("GTC_T_DOMINIO_TIPOS_COMPENSAGTC_T_CLAVES")), GTC_T_DOMINIO_TIPOS_COMPENSARow)
            End Get
            Set(value As GTC_T_DOMINIO_TIPOS_COMPENSARow)
                Me.SetParentRow(value, Me.Table.ParentRelations("GTC_T_DOMINIO_TIPOS_COMPENSAGTC_T_CLAVES"))
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property GTC_T_DOMINIO_CONFIDENCIALIDADRow() As GTC_T_DOMINIO_CONFIDENCIALIDADRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("GTC_T_DOMINIO_CONFIDENCIALIDADGTC_T_CLAVES")), GTC_T_DOMINIO_CONFIDENCIALIDADRow)
            End Get
            Set(value As GTC_T_DOMINIO_CONFIDENCIALIDADRow)
                Me.SetParentRow(value, Me.Table.ParentRelations("GTC_T_DOMINIO_CONFIDENCIALIDADGTC_T_CLAVES"))
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property GTC_T_DOMINIO_TIPOS_CLAVERow() As GTC_T_DOMINIO_TIPOS_CLAVERow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("GTC_T_DOMINIO_TIPOS_CLAVEGTC_T_CLAVES")), GTC_T_DOMINIO_TIPOS_CLAVERow)
            End Get
            Set(value As GTC_T_DOMINIO_TIPOS_CLAVERow)
                Me.SetParentRow(value, Me.Table.ParentRelations("GTC_T_DOMINIO_TIPOS_CLAVEGTC_T_CLAVES"))
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property GTC_T_DOMINIO_AGREGADOSRow() As GTC_T_DOMINIO_AGREGADOSRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("GTC_T_DOMINIO_AGREGADOSGTC_T_CLAVES")), GTC_T_DOMINIO_AGREGADOSRow)
            End Get
            Set(value As GTC_T_DOMINIO_AGREGADOSRow)
                Me.SetParentRow(value, Me.Table.ParentRelations("GTC_T_DOMINIO_AGREGADOSGTC_T_CLAVES"))
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property GTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES() As GTC_T_DOMINIO_SINORow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("GTC_T_DOMINIO_SINOGTC_T_CLAVES")), GTC_T_DOMINIO_SINORow)
            End Get
            Set(value As GTC_T_DOMINIO_SINORow)
                Me.SetParentRow(value, Me.Table.ParentRelations("GTC_T_DOMINIO_SINOGTC_T_CLAVES"))
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property GTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES1() As GTC_T_DOMINIO_SINORow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("GTC_T_DOMINIO_SINOGTC_T_CLAVES1")), GTC_T_DOMINIO_SINORow)
            End Get
            Set(value As GTC_T_DOMINIO_SINORow)
                Me.SetParentRow(value, Me.Table.ParentRelations("GTC_T_DOMINIO_SINOGTC_T_CLAVES1"))
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property GTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES2() As GTC_T_DOMINIO_SINORow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("GTC_T_DOMINIO_SINOGTC_T_CLAVES2")), GTC_T_DOMINIO_SINORow)
            End Get
            Set(value As GTC_T_DOMINIO_SINORow)
                Me.SetParentRow(value, Me.Table.ParentRelations("GTC_T_DOMINIO_SINOGTC_T_CLAVES2"))
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property GTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES3() As GTC_T_DOMINIO_SINORow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("GTC_T_DOMINIO_SINOGTC_T_CLAVES3")), GTC_T_DOMINIO_SINORow)
            End Get
            Set(value As GTC_T_DOMINIO_SINORow)
                Me.SetParentRow(value, Me.Table.ParentRelations("GTC_T_DOMINIO_SINOGTC_T_CLAVES3"))
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property GTC_T_DOMINIO_SINORowByGTC_T_DOMINIO_SINOGTC_T_CLAVES4() As GTC_T_DOMINIO_SINORow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("GTC_T_DOMINIO_SINOGTC_T_CLAVES4")), GTC_T_DOMINIO_SINORow)
            End Get
            Set(value As GTC_T_DOMINIO_SINORow)
                Me.SetParentRow(value, Me.Table.ParentRelations("GTC_T_DOMINIO_SINOGTC_T_CLAVES4"))
            End Set
        End Property

    End Class

End Class
End Namespace
