' Keeps an in-memory set of nine related tables: imports, keys, import types, key subtypes, and
' several domain lookup tables. It also sets up how those tables are linked, serialized and
' copied. InitClass fills the table collection first, then adds foreign-key constraints with
' cascading rules, and last adds navigation relations that create no constraints of their own.
' Instances are built from a string or byte array, and turned back into one, through Utils. The
' Initialized handler runs three setup steps in a fixed order. ObtenerCambios copies only the
' pending changes into a fresh instance of the same type.
Option Strict Off
Option Explicit On


Namespace Metadatos
Partial Public Class DSTImportaciones
    Inherits Global.System.Data.DataSet
    
    ''' <summary>
    ''' Builds the whole schema in three stages, and the order matters. Tables come first because
    ''' every constraint and relation refers to their column objects. Constraints come next because
    ''' they are what enforce the links. Relations come last, each created with createConstraints
    ''' set to false so that no second constraint is added over the same columns.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        ' The namespace set here is also what GetTypedDataSetSchema later uses for its wildcard
        ' element and for matching schemas already in a set.
        Me.DataSetName = "DSTImportaciones"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/XSDImportaciones.xsd"
        ' The Spanish culture governs string comparison and sorting in the tables' Select, sort
        ' and filter operations, so results can differ from the invariant culture.
        Me.Locale = New Global.System.Globalization.CultureInfo("es-ES")
        ' With enforcement on, every row added or changed is checked against the foreign keys
        ' below immediately. Loading a child row before its parent exists therefore throws, unless
        ' a caller turns enforcement off for the load.
        Me.EnforceConstraints = true
        ' The schema travels with the data whenever the set is serialized, so a reader can rebuild
        ' the tables without knowing this class.
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        ' Tables are added in this order, so their positions in Tables follow it. Each one is also
        ' kept in a field so the constraints below can reach its columns directly.
        Me.tableGTC_T_IMPORTACIONES = New GTC_T_IMPORTACIONESDataTable()
        MyBase.Tables.Add(Me.tableGTC_T_IMPORTACIONES)
        Me.tableGTC_T_CLAVES = New GTC_T_CLAVESDataTable()
        MyBase.Tables.Add(Me.tableGTC_T_CLAVES)
        Me.tableGTC_T_TIPOS_IMPORTACION = New GTC_T_TIPOS_IMPORTACIONDataTable()
        MyBase.Tables.Add(Me.tableGTC_T_TIPOS_IMPORTACION)
        Me.tableGTC_T_DOMINIO_CONFIDENCIALIDAD = New GTC_T_DOMINIO_CONFIDENCIALIDADDataTable()
        MyBase.Tables.Add(Me.tableGTC_T_DOMINIO_CONFIDENCIALIDAD)
        Me.tableGTC_T_DOMINIO_SINO = New GTC_T_DOMINIO_SINODataTable()
        MyBase.Tables.Add(Me.tableGTC_T_DOMINIO_SINO)
        Me.tableGTC_T_DOMINIO_TIPOS_CLAVE = New GTC_T_DOMINIO_TIPOS_CLAVEDataTable()
        MyBase.Tables.Add(Me.tableGTC_T_DOMINIO_TIPOS_CLAVE)
        Me.tableGTC_T_DOMINIO_AGREGADOS = New GTC_T_DOMINIO_AGREGADOSDataTable()
        MyBase.Tables.Add(Me.tableGTC_T_DOMINIO_AGREGADOS)
        Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST = New GTC_T_CLAVES_SUBTIPOS_CUESTDataTable()
        MyBase.Tables.Add(Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST)
        Me.tableGTC_T_DOMINIO_TIPOS_COMPENSA = New GTC_T_DOMINIO_TIPOS_COMPENSADataTable()
        MyBase.Tables.Add(Me.tableGTC_T_DOMINIO_TIPOS_COMPENSA)
        ' Each ForeignKeyConstraint takes the parent columns first and the child columns second,
        ' and it is added to the child table's Constraints. Composite keys must match column by
        ' column: a GTC_T_IMPORTACIONES row must carry a plan, questionnaire and key triple that
        ' exists in GTC_T_CLAVES.
        Dim fkc As Global.System.Data.ForeignKeyConstraint
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_CLAVESGTC_T_IMPORTACIONES_MAESTRA", New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_CLAVES.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_CLAVES.COD_CLAVEColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_IMPORTACIONES.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_IMPORTACIONES.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_IMPORTACIONES.COD_CLAVEColumn})
        Me.tableGTC_T_IMPORTACIONES.Constraints.Add(fkc)
        ' AcceptRejectRule.None means AcceptChanges or RejectChanges on a parent row does not flow
        ' to its children. Cascade on delete and update means that removing a parent row, or
        ' changing its key, deletes or rewrites the matching child rows in this set.
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        ' Import rows have a second parent, matched on four columns including COD_EJERCICIO. A row
        ' must therefore match both a key and an import type for the same plan and questionnaire.
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_TIPOS_IMPORTACIONGTC_T_IMPORTACIONES", New Global.System.Data.DataColumn() {Me.tableGTC_T_TIPOS_IMPORTACION.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_TIPOS_IMPORTACION.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_TIPOS_IMPORTACION.COD_EJERCICIOColumn, Me.tableGTC_T_TIPOS_IMPORTACION.COD_TIPO_IMPORTACIONColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_IMPORTACIONES.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_IMPORTACIONES.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_IMPORTACIONES.COD_EJERCICIOColumn, Me.tableGTC_T_IMPORTACIONES.COD_TIPO_IMPORTACIONColumn})
        Me.tableGTC_T_IMPORTACIONES.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        ' GTC_T_DOMINIO_SINO is the parent of seven GTC_T_CLAVES columns, each through its own
        ' constraint: this one and the six that follow. A null child value is not checked, but any
        ' non-null value must exist in COD_SINO.
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_GTC_T_DOMINIO_SINO_GTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.EXPORTABLE_DREColumn})
        Me.tableGTC_T_CLAVES.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_TIPOS_COMPENSAGTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_TIPOS_COMPENSA.COD_TIPO_COMPENSACIONColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.COD_TIPO_COMPENSACIONColumn})
        Me.tableGTC_T_CLAVES.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_CONFIDENCIALIDADGTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_CONFIDENCIALIDAD.COD_CONFIDENCIALIDADColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.COD_CONFIDENCIALIDADColumn})
        Me.tableGTC_T_CLAVES.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_TIPOS_CLAVEGTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_TIPOS_CLAVE.COD_TIPO_CLAVEColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.COD_TIPO_CLAVEColumn})
        Me.tableGTC_T_CLAVES.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_AGREGADOSGTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_AGREGADOS.COD_AGREGADOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.COD_AGREGADOColumn})
        Me.tableGTC_T_CLAVES.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        ' Example of how far a cascade reaches: deleting one GTC_T_DOMINIO_SINO row deletes every
        ' key row that uses its code in any of the seven columns. Those deletions cascade again to
        ' the keys' import rows and subtype rows.
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_SINOGTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.ACUMULABLEColumn})
        Me.tableGTC_T_CLAVES.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_SINOGTC_T_CLAVES1", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.VALOR_ABSOLUTOColumn})
        Me.tableGTC_T_CLAVES.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_SINOGTC_T_CLAVES2", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.IMPORTEColumn})
        Me.tableGTC_T_CLAVES.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_SINOGTC_T_CLAVES3", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.LONG_EXACTAColumn})
        Me.tableGTC_T_CLAVES.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_SINOGTC_T_CLAVES4", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.EXTERNAColumn})
        Me.tableGTC_T_CLAVES.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_SINOGTC_T_CLAVES5", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.TEMPORALColumn})
        Me.tableGTC_T_CLAVES.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        ' Subtype rows hang off keys through the same plan, questionnaire and key triple that
        ' import rows use. Deleting or renumbering a key therefore reaches both child tables.
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_GTC_T_CLAVES_GTC_T_CLAVES_SUBTIPOS_CUEST", New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_CLAVES.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_CLAVES.COD_CLAVEColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.COD_CLAVEColumn})
        Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        ' The relations mirror the constraints one for one, with the same names, and exist for
        ' navigation such as GetChildRows and GetParentRows. Since createConstraints is false,
        ' they add no checks beyond the constraints above.
        Me.relationGTC_T_CLAVESGTC_T_IMPORTACIONES_MAESTRA = New Global.System.Data.DataRelation("GTC_T_CLAVESGTC_T_IMPORTACIONES_MAESTRA", New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_CLAVES.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_CLAVES.COD_CLAVEColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_IMPORTACIONES.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_IMPORTACIONES.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_IMPORTACIONES.COD_CLAVEColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_CLAVESGTC_T_IMPORTACIONES_MAESTRA)
        Me.relationGTC_T_TIPOS_IMPORTACIONGTC_T_IMPORTACIONES = New Global.System.Data.DataRelation("GTC_T_TIPOS_IMPORTACIONGTC_T_IMPORTACIONES", New Global.System.Data.DataColumn() {Me.tableGTC_T_TIPOS_IMPORTACION.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_TIPOS_IMPORTACION.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_TIPOS_IMPORTACION.COD_EJERCICIOColumn, Me.tableGTC_T_TIPOS_IMPORTACION.COD_TIPO_IMPORTACIONColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_IMPORTACIONES.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_IMPORTACIONES.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_IMPORTACIONES.COD_EJERCICIOColumn, Me.tableGTC_T_IMPORTACIONES.COD_TIPO_IMPORTACIONColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_TIPOS_IMPORTACIONGTC_T_IMPORTACIONES)
        Me.relationFK_GTC_T_DOMINIO_SINO_GTC_T_CLAVES = New Global.System.Data.DataRelation("FK_GTC_T_DOMINIO_SINO_GTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.EXPORTABLE_DREColumn}, false)
        Me.Relations.Add(Me.relationFK_GTC_T_DOMINIO_SINO_GTC_T_CLAVES)
        Me.relationGTC_T_DOMINIO_TIPOS_COMPENSAGTC_T_CLAVES = New Global.System.Data.DataRelation("GTC_T_DOMINIO_TIPOS_COMPENSAGTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_TIPOS_COMPENSA.COD_TIPO_COMPENSACIONColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.COD_TIPO_COMPENSACIONColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_TIPOS_COMPENSAGTC_T_CLAVES)
        Me.relationGTC_T_DOMINIO_CONFIDENCIALIDADGTC_T_CLAVES = New Global.System.Data.DataRelation("GTC_T_DOMINIO_CONFIDENCIALIDADGTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_CONFIDENCIALIDAD.COD_CONFIDENCIALIDADColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.COD_CONFIDENCIALIDADColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_CONFIDENCIALIDADGTC_T_CLAVES)
        Me.relationGTC_T_DOMINIO_TIPOS_CLAVEGTC_T_CLAVES = New Global.System.Data.DataRelation("GTC_T_DOMINIO_TIPOS_CLAVEGTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_TIPOS_CLAVE.COD_TIPO_CLAVEColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.COD_TIPO_CLAVEColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_TIPOS_CLAVEGTC_T_CLAVES)
        Me.relationGTC_T_DOMINIO_AGREGADOSGTC_T_CLAVES = New Global.System.Data.DataRelation("GTC_T_DOMINIO_AGREGADOSGTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_AGREGADOS.COD_AGREGADOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.COD_AGREGADOColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_AGREGADOSGTC_T_CLAVES)
        Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES = New Global.System.Data.DataRelation("GTC_T_DOMINIO_SINOGTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.ACUMULABLEColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES)
        Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES1 = New Global.System.Data.DataRelation("GTC_T_DOMINIO_SINOGTC_T_CLAVES1", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.VALOR_ABSOLUTOColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES1)
        Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES2 = New Global.System.Data.DataRelation("GTC_T_DOMINIO_SINOGTC_T_CLAVES2", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.IMPORTEColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES2)
        Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES3 = New Global.System.Data.DataRelation("GTC_T_DOMINIO_SINOGTC_T_CLAVES3", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.LONG_EXACTAColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES3)
        Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES4 = New Global.System.Data.DataRelation("GTC_T_DOMINIO_SINOGTC_T_CLAVES4", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.EXTERNAColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES4)
        Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES5 = New Global.System.Data.DataRelation("GTC_T_DOMINIO_SINOGTC_T_CLAVES5", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.TEMPORALColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES5)
        ' This relation and the next one both point at GTC_T_CLAVES_SUBTIPOS_CUEST on the same
        ' three columns, but with different parent tables.
        Me.relationFK_GTC_T_CLAVES_GTC_T_CLAVES_SUBTIPOS_CUEST = New Global.System.Data.DataRelation("FK_GTC_T_CLAVES_GTC_T_CLAVES_SUBTIPOS_CUEST", New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_CLAVES.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_CLAVES.COD_CLAVEColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.COD_CLAVEColumn}, false)
        Me.Relations.Add(Me.relationFK_GTC_T_CLAVES_GTC_T_CLAVES_SUBTIPOS_CUEST)
        ' No ForeignKeyConstraint is built for this pair, so the link is navigation only. A
        ' subtype row needs no matching import row, and deleting an import row leaves its subtypes
        ' untouched.
        Me.relationFK_GTC_T_IMPORTACIONES_GTC_T_CLAVES_SUBTIPOS_CUEST = New Global.System.Data.DataRelation("FK_GTC_T_IMPORTACIONES_GTC_T_CLAVES_SUBTIPOS_CUEST", New Global.System.Data.DataColumn() {Me.tableGTC_T_IMPORTACIONES.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_IMPORTACIONES.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_IMPORTACIONES.COD_CLAVEColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.COD_CLAVEColumn}, false)
        Me.Relations.Add(Me.relationFK_GTC_T_IMPORTACIONES_GTC_T_CLAVES_SUBTIPOS_CUEST)
    End Sub
    
    ''' <summary>
    ''' Each ShouldSerialize function returns false. Property-based serializers that consult these
    ''' functions therefore skip the table properties, and the tables are persisted only as part of
    ''' the set's own data and schema.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGTC_T_IMPORTACIONES() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGTC_T_CLAVES() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGTC_T_TIPOS_IMPORTACION() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGTC_T_DOMINIO_CONFIDENCIALIDAD() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGTC_T_DOMINIO_SINO() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGTC_T_DOMINIO_TIPOS_CLAVE() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGTC_T_DOMINIO_AGREGADOS() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGTC_T_CLAVES_SUBTIPOS_CUEST() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGTC_T_DOMINIO_TIPOS_COMPENSA() As Boolean
        Return false
    End Function
    
    ''' <summary>
    ''' Only removals trigger the call to InitVars; additions to the watched collection are ignored
    ''' here.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    ''' <summary>
    ''' Returns a complex type whose only content is a wildcard in this set's namespace. As a side
    ''' effect, it adds this set's schema to xs unless a schema that is byte-for-byte identical is
    ''' already registered under the same target namespace. Calling it twice with the same xs
    ''' therefore adds the schema only once.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As DSTImportaciones = New DSTImportaciones()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        ' A new instance is created only to read its namespace and schema; its data is never used.
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                ' The own schema is written once to s1, and each candidate is rewritten into s2,
                ' which is cleared first, so the two streams can be compared.
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Streams of different lengths cannot match, so only equal-length candidates
                    ' are compared byte by byte.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        ' The loop stops at the first differing byte or at the end of s1. Reaching
                        ' the end means all bytes matched. For example, two 900-byte schemas that
                        ' differ at byte 400 leave the position at 400, and the search moves on to
                        ' the next candidate.
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                ' The Finally block closes both streams on every path, including the early Return
                ' on a match.
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        ' Reached when xs has no schema for the target namespace or none of them matches exactly.
        xs.Add(dsSchema)
        Return type
    End Function

    ''' <summary>
    ''' The flag is ignored and construction goes to the parameterless constructor, so passing True
    ''' or False gives the same result.
    ''' </summary>
    <Obsolete("Llamar a la función New sin parámetros. Ahora siempre se cargan los dominios.")>
    Public Sub New(ByVal dominios As Boolean)
        Me.New()
    End Sub

    ''' <summary>
    ''' Chooses the reader by the first character. Text starting with "&lt;" is deserialized by
    ''' Utils.Deserializa into a new instance; anything else is handed to Utils.CrearDS and cast. An
    ''' empty string fails at info(0) with an index error, and Nothing fails with a null reference.
    ''' The cast throws if Utils.CrearDS returns a set of another type.
    ''' </summary>
    Public Shared Function CrearDS(ByVal info As String) As DSTImportaciones
        If info(0) = "<"c Then
            Dim salida As New DSTImportaciones
            Utils.Deserializa(info, salida)
            Return salida
        End If

        Return CType(Utils.CrearDS(info), DSTImportaciones)
    End Function

    ''' <summary>
    ''' The byte-array overload has no "&lt;" check; every input goes to Utils.CrearDS and is cast,
    ''' with the same failure if the result is of another type.
    ''' </summary>
    Public Shared Function CrearDS(ByVal info As Byte()) As DSTImportaciones
        Return CType(Utils.CrearDS(info), DSTImportaciones)
    End Function

    ''' <summary>
    ''' This and the three functions below pass the whole set, including unchanged rows, to the
    ''' matching Utils function and return its result unchanged.
    ''' </summary>
    Public Function Serializa() As String
        Return Utils.Serializa(Me)
    End Function

    Public Function SerializaBinByteArray() As Byte()
        Return Utils.SerializaBinByteArray(Me)
    End Function

    Public Function SerializaBinSTR() As String
        Return Utils.SerializaBinSTR(Me)
    End Function

    Public Function SerializaXML() As String
        Return Utils.SerializaXML(Me)
    End Function

    ''' <summary>
    ''' Runs when the set raises Initialized, calling the parameterless InicializarDS overload, then
    ''' EstablecerPropiedadesColumnas, then LlenarTablasDominios. The domain tables are parents of
    ''' GTC_T_CLAVES and constraints are enforced. So key rows whose domain columns are not null can
    ''' be added only once matching domain rows exist.
    ''' </summary>
    Private Sub InicializarDS(sender As Object, e As EventArgs) Handles Me.Initialized
        Me.InicializarDS()
        EstablecerPropiedadesColumnas()
        LlenarTablasDominios()
    End Sub

    ''' <summary>
    ''' Realiza la comprobación de si existen cambios en el Dataset.
    ''' </summary>  
    ''' <returns>Devuelve el conjunto de cambios realizados
    ''' en el Dataset. En caso de que no haya cambios devuelve Nothing.</returns>
    Public Function ObtenerCambios() As DSTImportaciones
        ' Callers must handle Nothing, which means there are no pending changes.
        Dim dst As DSTImportaciones

        If Not Me.HasChanges Then
            Return Nothing
        Else
            dst = New DSTImportaciones
            ' GetChanges takes only the added, modified and deleted rows, and Merge copies them
            ' with their row states. Passing True keeps any current values already in dst.
            ' MissingSchemaAction.Ignore drops any columns or tables that this schema does not
            ' define.
            dst.Merge(Me.GetChanges, True, MissingSchemaAction.Ignore)
            Return dst
        End If

    End Function


End Class


End Namespace
