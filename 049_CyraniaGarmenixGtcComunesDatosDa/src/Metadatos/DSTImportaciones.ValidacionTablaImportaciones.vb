' Describes the column limits of an import data set, fills its lookup tables and checks pending
' changes before they are saved. EstablecerPropiedadesColumnas writes maximum string lengths,
' default dates and digit-count metadata onto the typed tables' columns. LlenarTablasDominios
' loads the lookup tables through the Dominios helpers. Valida checks that every pending import
' row carries the given user and leaves a text in strMensaje, which MensajeValidacion exposes.
' TiposCuestionario collects the distinct questionnaire codes, deleted rows included. The nested
' GTC_T_IMPORTACIONESDataTable holds the column objects that the other methods reach through its
' Column properties.
Option Strict Off
Option Explicit On

Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Dominios

Namespace Metadatos
Partial Public Class DSTImportaciones
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Sets column constraints table by table. MaxLength is enforced by DataColumn, so a longer
    ''' string makes the assignment fail. The "Enteros"/"Decimales" pairs sit only in
    ''' ExtendedProperties, which ADO.NET does not check, so only code that reads those keys applies
    ''' them. Running the method again just overwrites the same entries, except that each
    ''' FECHA_MODIFICACION default is taken again from the clock.
    ''' </summary>
    Private Sub EstablecerPropiedadesColumnas()

        With GTC_T_IMPORTACIONES
            ' GTC_T_IMPORTACIONES
            .COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Enteros") = 4
            .COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Decimales") = 0

            ' A questionnaire code longer than 10 characters is rejected when assigned. The same
            ' limit is repeated in each table below that has this column.
            .COD_TIPO_CUESTIONARIOColumn.MaxLength = 10

            .COD_EJERCICIOColumn.ExtendedProperties.Item("Enteros") = 4
            .COD_EJERCICIOColumn.ExtendedProperties.Item("Decimales") = 0

            .COD_TIPO_IMPORTACIONColumn.MaxLength = 200

            .COD_CLAVEColumn.ExtendedProperties.Item("Enteros") = 7
            .COD_CLAVEColumn.ExtendedProperties.Item("Decimales") = 0

            .EXPRESIONColumn.MaxLength = 4000

            ' DateTime.Now is read once, when this line runs, so every row added later without an
            ' explicit date gets that same stored instant rather than its own insertion time.
            .FECHA_MODIFICACIONColumn.DefaultValue = DateTime.Now

            .USU_MODIFICACIONColumn.MaxLength = 40

        End With

        ' The key table carries the most columns. Most are numeric with zero decimals, and their
        ' digit counts range from 1 to 18.
        With GTC_T_CLAVES
            ' Eighteen digits for ID, which InicializarDS turns into an auto-increment column, so
            ' generated values are described by the same metadata.
            .IDColumn.ExtendedProperties.Item("Enteros") = 18
            .IDColumn.ExtendedProperties.Item("Decimales") = 0

            .COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Enteros") = 4
            .COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Decimales") = 0

            .COD_TIPO_CUESTIONARIOColumn.MaxLength = 10

            .COD_CLAVEColumn.ExtendedProperties.Item("Enteros") = 7
            .COD_CLAVEColumn.ExtendedProperties.Item("Decimales") = 0

            .COD_EJERCICIOColumn.ExtendedProperties.Item("Enteros") = 4
            .COD_EJERCICIOColumn.ExtendedProperties.Item("Decimales") = 0

            .EJERCICIO_BAJAColumn.ExtendedProperties.Item("Enteros") = 4
            .EJERCICIO_BAJAColumn.ExtendedProperties.Item("Decimales") = 0

            .DESCRIPCIONColumn.MaxLength = 1000

            .ETIQUETA_XBRLColumn.MaxLength = 4000

            .AYUDAColumn.MaxLength = 2000

            .COD_CLAVE_ANTERIORColumn.ExtendedProperties.Item("Enteros") = 7
            .COD_CLAVE_ANTERIORColumn.ExtendedProperties.Item("Decimales") = 0

            .COD_CONFIDENCIALIDADColumn.ExtendedProperties.Item("Enteros") = 2
            .COD_CONFIDENCIALIDADColumn.ExtendedProperties.Item("Decimales") = 0

            .EXTERNAColumn.ExtendedProperties.Item("Enteros") = 1
            .EXTERNAColumn.ExtendedProperties.Item("Decimales") = 0

            .TEMPORALColumn.ExtendedProperties.Item("Enteros") = 1
            .TEMPORALColumn.ExtendedProperties.Item("Decimales") = 0

            .COD_TIPO_CLAVEColumn.ExtendedProperties.Item("Enteros") = 2
            .COD_TIPO_CLAVEColumn.ExtendedProperties.Item("Decimales") = 0

            .DECIMALESColumn.ExtendedProperties.Item("Enteros") = 2
            .DECIMALESColumn.ExtendedProperties.Item("Decimales") = 0

            ' MINIMO and MAXIMO share the 18-digit width of ID, and both are declared with zero
            ' decimals.
            .MINIMOColumn.ExtendedProperties.Item("Enteros") = 18
            .MINIMOColumn.ExtendedProperties.Item("Decimales") = 0

            .MAXIMOColumn.ExtendedProperties.Item("Enteros") = 18
            .MAXIMOColumn.ExtendedProperties.Item("Decimales") = 0

            .IMPORTEColumn.ExtendedProperties.Item("Enteros") = 1
            .IMPORTEColumn.ExtendedProperties.Item("Decimales") = 0

            .VALOR_ABSOLUTOColumn.ExtendedProperties.Item("Enteros") = 1
            .VALOR_ABSOLUTOColumn.ExtendedProperties.Item("Decimales") = 0

            .COD_AGREGADOColumn.ExtendedProperties.Item("Enteros") = 2
            .COD_AGREGADOColumn.ExtendedProperties.Item("Decimales") = 0

            .COD_CLAVE_PONDERADORAColumn.ExtendedProperties.Item("Enteros") = 7
            .COD_CLAVE_PONDERADORAColumn.ExtendedProperties.Item("Decimales") = 0

            .ACUMULABLEColumn.ExtendedProperties.Item("Enteros") = 1
            .ACUMULABLEColumn.ExtendedProperties.Item("Decimales") = 0

            .LONG_MAXColumn.ExtendedProperties.Item("Enteros") = 5
            .LONG_MAXColumn.ExtendedProperties.Item("Decimales") = 0

            .LONG_EXACTAColumn.ExtendedProperties.Item("Enteros") = 1
            .LONG_EXACTAColumn.ExtendedProperties.Item("Decimales") = 0

            .GUARDAR_CEROSColumn.ExtendedProperties.Item("Enteros") = 1
            .GUARDAR_CEROSColumn.ExtendedProperties.Item("Decimales") = 0

            .COD_CLAVE_COMPENSARColumn.ExtendedProperties.Item("Enteros") = 7
            .COD_CLAVE_COMPENSARColumn.ExtendedProperties.Item("Decimales") = 0

            ' Same one-time timestamp rule as in the imports table, evaluated separately here.
            .FECHA_MODIFICACIONColumn.DefaultValue = DateTime.Now

            .USU_MODIFICACIONColumn.MaxLength = 40

            .COD_TIPO_COMPENSACIONColumn.ExtendedProperties.Item("Enteros") = 1
            .COD_TIPO_COMPENSACIONColumn.ExtendedProperties.Item("Decimales") = 0

            .COD_CLAVE_COMP_DESGLOSEColumn.ExtendedProperties.Item("Enteros") = 7
            .COD_CLAVE_COMP_DESGLOSEColumn.ExtendedProperties.Item("Decimales") = 0

            .EXPORTABLE_DREColumn.ExtendedProperties.Item("Enteros") = 1
            .EXPORTABLE_DREColumn.ExtendedProperties.Item("Decimales") = 0

        End With

        ' The import-type table keeps the code lengths of the imports table (10 for questionnaire,
        ' 200 for import type), so a value that fits one also fits the other. It also repeats
        ' those limits for its *_RELACIONAR columns.
        With GTC_T_TIPOS_IMPORTACION
            .COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Enteros") = 4
            .COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Decimales") = 0

            .COD_TIPO_CUESTIONARIOColumn.MaxLength = 10

            .COD_EJERCICIOColumn.ExtendedProperties.Item("Enteros") = 4
            .COD_EJERCICIOColumn.ExtendedProperties.Item("Decimales") = 0

            .COD_TIPO_IMPORTACIONColumn.MaxLength = 200

            .DESCRIPCIONColumn.MaxLength = 400

            .COD_PLAN_CONTABLE_RELACIONARColumn.ExtendedProperties.Item("Enteros") = 4
            .COD_PLAN_CONTABLE_RELACIONARColumn.ExtendedProperties.Item("Decimales") = 0

            .COD_TIPO_CUESTIONARIRELACIONARColumn.MaxLength = 10

            .COD_EJERCICIO_RELACIONARColumn.ExtendedProperties.Item("Enteros") = 4
            .COD_EJERCICIO_RELACIONARColumn.ExtendedProperties.Item("Decimales") = 0

            .FECHA_MODIFICACIONColumn.DefaultValue = DateTime.Now

            .USU_MODIFICACIONColumn.MaxLength = 40

        End With

        ' Each lookup table below follows one pattern: a numeric code with the same digit count as
        ' the matching column in GTC_T_CLAVES, and a TEXTO of up to 200 characters.
        With GTC_T_DOMINIO_CONFIDENCIALIDAD
            .COD_CONFIDENCIALIDADColumn.ExtendedProperties.Item("Enteros") = 2
            .COD_CONFIDENCIALIDADColumn.ExtendedProperties.Item("Decimales") = 0

            .TEXTOColumn.MaxLength = 200

        End With

        With GTC_T_DOMINIO_TIPOS_CLAVE
            .COD_TIPO_CLAVEColumn.ExtendedProperties.Item("Enteros") = 2
            .COD_TIPO_CLAVEColumn.ExtendedProperties.Item("Decimales") = 0

            .TEXTOColumn.MaxLength = 200

        End With

        With GTC_T_DOMINIO_AGREGADOS
            .COD_AGREGADOColumn.ExtendedProperties.Item("Enteros") = 2
            .COD_AGREGADOColumn.ExtendedProperties.Item("Decimales") = 0

            .TEXTOColumn.MaxLength = 200

        End With

        With GTC_T_CLAVES_SUBTIPOS_CUEST
            .COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Enteros") = 4
            .COD_PLAN_CONTABLEColumn.ExtendedProperties.Item("Decimales") = 0

            .COD_TIPO_CUESTIONARIOColumn.MaxLength = 10

            .COD_SUBTIPO_CUESTIONARIOColumn.MaxLength = 10

            .COD_CLAVEColumn.ExtendedProperties.Item("Enteros") = 7
            .COD_CLAVEColumn.ExtendedProperties.Item("Decimales") = 0

            .FECHA_MODIFICACIONColumn.DefaultValue = DateTime.Now

            ' This table allows 120 characters for USU_MODIFICACION, while the other tables here
            ' allow 40, so a user name up to 120 long fits here but fails elsewhere.
            .USU_MODIFICACIONColumn.MaxLength = 120

        End With

        With GTC_T_DOMINIO_TIPOS_COMPENSA
            .COD_TIPO_COMPENSACIONColumn.ExtendedProperties.Item("Enteros") = 1
            .COD_TIPO_COMPENSACIONColumn.ExtendedProperties.Item("Decimales") = 0

            .TEXTOColumn.MaxLength = 200

        End With
    End Sub

    ''' <summary>
    ''' Returns whatever Valida last stored. Valida only writes it on failure, so after a successful
    ''' call this still holds any earlier message.
    ''' </summary>
    Public ReadOnly Property MensajeValidacion() As String
        Get
            Return strMensaje
        End Get
    End Property

    ''' <summary>
    ''' Runs on the DataSet's Initialized event, which fires after EndInit, so the typed tables
    ''' already exist when the ID column is switched to auto-increment.
    ''' </summary>
    Private Sub InicializarDS() Handles Me.Initialized
        GTC_T_CLAVES.IDColumn.AutoIncrement = True
    End Sub
    ''' <summary>
    ''' Hands each lookup table to its matching Dominios helper, which fills the rows. The tables
    ''' are passed as plain DataTable through the shared local.
    ''' </summary>
    Private Sub LlenarTablasDominios()

        Dim tabla As DataTable

        tabla = GTC_T_DOMINIO_SINO
        Dominios.SiNo.LlenaTabla(tabla)

        tabla = GTC_T_DOMINIO_TIPOS_CLAVE
        Dominios.TipoClave.LlenaTabla(tabla)

        tabla = GTC_T_DOMINIO_CONFIDENCIALIDAD
        Dominios.Confidencialidad.LlenaTabla(tabla)

        tabla = GTC_T_DOMINIO_AGREGADOS
        Dominios.Agregados.LlenaTabla(tabla)

        tabla = GTC_T_DOMINIO_TIPOS_COMPENSA
        Dominios.TipoCompensacion.LlenaTabla(tabla)

    End Sub
    ''' <summary>
    ''' Returns False at the first pending import row whose USU_MODIFICACION differs from usuario,
    ''' and True when none differ, including when the table is empty. Only the imports table is
    ''' checked.
    ''' </summary>
    Public Function Valida(ByVal usuario As String) As Boolean

        For Each gtc_filaimportaciones As DSTImportaciones.GTC_T_IMPORTACIONESRow In GTC_T_IMPORTACIONES.Rows
            ' Only Added and Modified rows are checked. Unchanged rows need no saving. Deleted
            ' rows are skipped because reading their current values throws.
            If gtc_filaimportaciones.RowState <> DataRowState.Deleted AndAlso _
            gtc_filaimportaciones.RowState <> DataRowState.Unchanged Then
                ' An exact string comparison. For example, usuario "ana" against a row holding
                ' "ANA" counts as a mismatch under the default binary comparison.
                If usuario <> gtc_filaimportaciones.USU_MODIFICACION Then
                    strMensaje = "Usuario incorrecto"
                    Return False
                End If
            End If
        Next

        Return True

    End Function
    ''' <summary>
    ''' Builds a set of questionnaire codes in which each key is also its own value. For rows
    ''' holding "A", "B", "A" plus a deleted row that had "C", the result holds A, B and C.
    ''' </summary>
    Public Function TiposCuestionario() As Hashtable

        Dim listaTiposCuestionario As New Hashtable
        Dim codTipodeCuestionaro As String

        For Each fila As DSTImportaciones.GTC_T_IMPORTACIONESRow In GTC_T_IMPORTACIONES.Rows
            ' A deleted row has no current version, so the typed property would throw. Its code is
            ' read from the Original version instead, so deletions still count toward the set.
            If fila.RowState <> DataRowState.Deleted Then
                codTipodeCuestionaro = fila.COD_TIPO_CUESTIONARIO

            Else
                With GTC_T_IMPORTACIONES.COD_TIPO_CUESTIONARIOColumn
                    codTipodeCuestionaro = fila.Item(.ColumnName, DataRowVersion.Original).ToString
                End With
            End If

            ' Hashtable.Add throws on a duplicate key, so the check keeps repeated codes from
            ' failing the loop.
            If Not listaTiposCuestionario.Contains(codTipodeCuestionaro) Then
                listaTiposCuestionario.Add(codTipodeCuestionaro, codTipodeCuestionaro)
            End If
        Next

        Return listaTiposCuestionario

    End Function

    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class GTC_T_IMPORTACIONESDataTable
        Inherits Global.System.Data.TypedTableBase(Of GTC_T_IMPORTACIONESRow)

        ''' <summary>
        ''' Backing fields for the Column properties. They are what EstablecerPropiedadesColumnas
        ''' and the other methods reach through those properties.
        ''' </summary>
        Private columnCOD_PLAN_CONTABLE As Global.System.Data.DataColumn

        Private columnCOD_TIPO_CUESTIONARIO As Global.System.Data.DataColumn

        Private columnCOD_EJERCICIO As Global.System.Data.DataColumn

        Private columnCOD_TIPO_IMPORTACION As Global.System.Data.DataColumn

        Private columnCOD_CLAVE As Global.System.Data.DataColumn

        Private columnEXPRESION As Global.System.Data.DataColumn

        Private columnFECHA_MODIFICACION As Global.System.Data.DataColumn

        Private columnUSU_MODIFICACION As Global.System.Data.DataColumn

        ''' <summary>
        ''' Names the table, then runs InitClass between BeginInit and EndInit, so changes made
        ''' during setup are treated as one initialization.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "GTC_T_IMPORTACIONES"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies the settings of an existing table. Because table.DataSet is read, the source must
        ''' belong to a DataSet, or the comparisons fail on Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' CaseSensitive, Locale and Namespace are copied only where the source differs from
            ' its DataSet. Otherwise this table keeps inheriting them from whichever DataSet it
            ' joins.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Used when deserializing: the base restores the columns and rows, then InitVars binds the
        ''' column fields to them.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property COD_PLAN_CONTABLEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_PLAN_CONTABLE
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property COD_TIPO_CUESTIONARIOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_TIPO_CUESTIONARIO
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property COD_EJERCICIOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_EJERCICIO
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property COD_TIPO_IMPORTACIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_TIPO_IMPORTACION
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property COD_CLAVEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOD_CLAVE
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property EXPRESIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEXPRESION
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FECHA_MODIFICACIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFECHA_MODIFICACION
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property USU_MODIFICACIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUSU_MODIFICACION
            End Get
        End Property

        ''' <summary>
        ''' Rows.Count includes rows marked Deleted but not yet accepted, so this can exceed the
        ''' number of rows still in use.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Casts the row at the position to the typed row. An index outside 0 to Count - 1 fails in
        ''' Rows before any cast.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As GTC_T_IMPORTACIONESRow
            Get
                Return CType(Me.Rows(index),GTC_T_IMPORTACIONESRow)
            End Get
        End Property

        ''' <summary>
        ''' Typed change events. Listeners receive the typed row through
        ''' GTC_T_IMPORTACIONESRowChangeEventHandler.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_IMPORTACIONESRowChanging As GTC_T_IMPORTACIONESRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_IMPORTACIONESRowChanged As GTC_T_IMPORTACIONESRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event GTC_T_IMPORTACIONESRowDeleting As GTC_T_IMPORTACIONESRowChangeEventHandler

    End Class

End Class
End Namespace
