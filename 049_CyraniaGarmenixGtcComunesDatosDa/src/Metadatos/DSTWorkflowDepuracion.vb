' Sets up this typed DataSet and adds helpers around it. InitClass registers seven tables, links
' them with composite-key foreign keys and matching navigation relations, and fixes culture, XML
' namespace and constraint enforcement. The CrearDS overloads load data, choosing XML
' deserialization or a decoder in Utils, and the Serializa* wrappers write it out, all through
' Utils. When the DataSet raises Initialized, a handler runs its own initialization, column setup
' and domain-table loading in that order. ObtenerCambios copies pending edits into a fresh
' instance of the same type, and GetTypedDataSetSchema adds the schema to an XmlSchemaSet unless
' an identical copy is already there.
Option Strict Off
Option Explicit On

Namespace Metadatos
Partial Public Class DSTWorkflowDepuracion
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        ' DataSetName, Prefix and Namespace shape the root element and namespace used when the
        ' DataSet is written as XML or schema; GetTypedDataSetSchema reads Namespace back to scope
        ' its xs:any particle.
        Me.DataSetName = "DSTWorkflowDepuracion"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/XSDWorkflowDepuracion.xsd"
        ' Tables inherit this Locale, and it governs culture-sensitive string comparison in
        ' sorting, filtering, Select and unique-key checks, so changing it can change which keys
        ' count as equal.
        Me.Locale = New Global.System.Globalization.CultureInfo("es-ES")
        ' With EnforceConstraints on, a row change that breaks one of the foreign keys added
        ' below, or a unique key they rely on, throws a ConstraintException immediately instead of
        ' waiting until enforcement is switched back on.
        Me.EnforceConstraints = true
        ' IncludeSchema writes the full schema along with the data when the DataSet is serialized,
        ' so the reader can rebuild the tables from the stream itself.
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        ' All seven tables must be in this DataSet's Tables collection before the constraints and
        ' relations below are built, because ADO.NET rejects a foreign key or relation whose
        ' tables do not belong to the same DataSet.
        Me.tableGTC_T_WORKFLOWS = New GTC_T_WORKFLOWSDataTable()
        MyBase.Tables.Add(Me.tableGTC_T_WORKFLOWS)
        Me.tableGTC_T_WORKFLOW_CONJUNTOS = New GTC_T_WORKFLOW_CONJUNTOSDataTable()
        MyBase.Tables.Add(Me.tableGTC_T_WORKFLOW_CONJUNTOS)
        Me.tableGTC_T_CONJUNTOS = New GTC_T_CONJUNTOSDataTable()
        MyBase.Tables.Add(Me.tableGTC_T_CONJUNTOS)
        ' GTC_T_CONDICIONES gets no constraint or relation in this method, so nothing here ties
        ' its rows to the other tables.
        Me.tableGTC_T_CONDICIONES = New GTC_T_CONDICIONESDataTable()
        MyBase.Tables.Add(Me.tableGTC_T_CONDICIONES)
        Me.tableGTC_T_REGLASRELACIONES = New GTC_T_REGLASRELACIONESDataTable()
        MyBase.Tables.Add(Me.tableGTC_T_REGLASRELACIONES)
        Me.tableGTC_T_EXPRESIONCONJUNTOS = New GTC_T_EXPRESIONCONJUNTOSDataTable()
        MyBase.Tables.Add(Me.tableGTC_T_EXPRESIONCONJUNTOS)
        Me.tableGTC_T_ACCESOS_CONJUNTOS = New GTC_T_ACCESOS_CONJUNTOSDataTable()
        MyBase.Tables.Add(Me.tableGTC_T_ACCESOS_CONJUNTOS)
        ' One variable is reused for all five foreign keys; each one is added to its child table
        ' before its rules are set, and the rules still apply after the Add.
        Dim fkc As Global.System.Data.ForeignKeyConstraint
        ' The child must match the parent on all seven columns, paired by array position. Adding
        ' the constraint to the child table also makes ADO.NET create a unique constraint on the
        ' parent columns if none exists, so two GTC_T_CONJUNTOS rows with the same seven values
        ' then throw.
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_CONJUNTOSGTC_T_WORKFLOW_CONJUNTOS", New Global.System.Data.DataColumn() {Me.tableGTC_T_CONJUNTOS.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_CONJUNTOS.COD_EJERCICIOColumn, Me.tableGTC_T_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableGTC_T_CONJUNTOS.COD_VERSIONColumn, Me.tableGTC_T_CONJUNTOS.ES_DE_REGLASColumn, Me.tableGTC_T_CONJUNTOS.COD_CONJUNTOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_EJERCICIOColumn, Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_VERSIONColumn, Me.tableGTC_T_WORKFLOW_CONJUNTOS.ES_DE_REGLASColumn, Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_CONJUNTOColumn})
        Me.tableGTC_T_WORKFLOW_CONJUNTOS.Constraints.Add(fkc)
        ' AcceptRejectRule.None keeps AcceptChanges and RejectChanges on a parent row from
        ' spreading to its children. The Cascade rules mean that deleting a CONJUNTOS row whose
        ' seven key values are, say, plan P, type T, year Y, subtype S, version V, flag F and set
        ' 7 also deletes every WORKFLOW_CONJUNTOS row with those values. Editing one of those key
        ' columns rewrites it in the matching child rows.
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        ' The workflow key has only five columns and omits COD_VERSION and ES_DE_REGLAS, so a
        ' WORKFLOW_CONJUNTOS row has two parents, one for each constraint, and must satisfy both
        ' while constraints are enforced.
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_WORKFLOWSGTC_T_WORKFLOW_CONJUNTOS", New Global.System.Data.DataColumn() {Me.tableGTC_T_WORKFLOWS.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_WORKFLOWS.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_WORKFLOWS.COD_EJERCICIOColumn, Me.tableGTC_T_WORKFLOWS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableGTC_T_WORKFLOWS.COD_WORKFLOWColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_EJERCICIOColumn, Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_WORKFLOWColumn})
        Me.tableGTC_T_WORKFLOW_CONJUNTOS.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        ' The parent's flag column is ES_REGLA and the child's is ES_DE_REGLAS; columns are paired
        ' by position, not by name, so both arrays must keep the same order.
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_REGLASRELACIONESGTC_T_EXPRESIONCONJUNTOS", New Global.System.Data.DataColumn() {Me.tableGTC_T_REGLASRELACIONES.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_REGLASRELACIONES.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_REGLASRELACIONES.COD_EJERCICIOColumn, Me.tableGTC_T_REGLASRELACIONES.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableGTC_T_REGLASRELACIONES.COD_VERSIONColumn, Me.tableGTC_T_REGLASRELACIONES.ES_REGLAColumn, Me.tableGTC_T_REGLASRELACIONES.COD_REGLARELACIONColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_EJERCICIOColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_VERSIONColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.ES_DE_REGLASColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_REGLARELACIONColumn})
        Me.tableGTC_T_EXPRESIONCONJUNTOS.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        ' With this second key, an EXPRESIONCONJUNTOS row has two parents: a REGLASRELACIONES row
        ' through COD_REGLARELACION and a CONJUNTOS row through COD_CONJUNTO, sharing the first
        ' six columns; deleting either parent cascades to it.
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_CONJUNTOSGTC_T_EXPRESIONCONJUNTOS", New Global.System.Data.DataColumn() {Me.tableGTC_T_CONJUNTOS.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_CONJUNTOS.COD_EJERCICIOColumn, Me.tableGTC_T_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableGTC_T_CONJUNTOS.COD_VERSIONColumn, Me.tableGTC_T_CONJUNTOS.ES_DE_REGLASColumn, Me.tableGTC_T_CONJUNTOS.COD_CONJUNTOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_EJERCICIOColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_VERSIONColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.ES_DE_REGLASColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_CONJUNTOColumn})
        Me.tableGTC_T_EXPRESIONCONJUNTOS.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        ' The same seven-column key now links CONJUNTOS to ACCESOS_CONJUNTOS, so one CONJUNTOS row
        ' cascades deletes and key edits into three child tables.
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_CONJUNTOSGTC_T_ACCESOS_CONJUNTOS", New Global.System.Data.DataColumn() {Me.tableGTC_T_CONJUNTOS.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_CONJUNTOS.COD_EJERCICIOColumn, Me.tableGTC_T_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableGTC_T_CONJUNTOS.COD_VERSIONColumn, Me.tableGTC_T_CONJUNTOS.ES_DE_REGLASColumn, Me.tableGTC_T_CONJUNTOS.COD_CONJUNTOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_EJERCICIOColumn, Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_VERSIONColumn, Me.tableGTC_T_ACCESOS_CONJUNTOS.ES_DE_REGLASColumn, Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_CONJUNTOColumn})
        Me.tableGTC_T_ACCESOS_CONJUNTOS.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        ' Each relation repeats a constraint's column pairs to allow GetChildRows and GetParentRow
        ' navigation; passing False stops the relation from creating constraints of its own, so
        ' the rules set above stay the ones in force.
        Me.relationGTC_T_CONJUNTOSGTC_T_WORKFLOW_CONJUNTOS = New Global.System.Data.DataRelation("GTC_T_CONJUNTOSGTC_T_WORKFLOW_CONJUNTOS", New Global.System.Data.DataColumn() {Me.tableGTC_T_CONJUNTOS.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_CONJUNTOS.COD_EJERCICIOColumn, Me.tableGTC_T_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableGTC_T_CONJUNTOS.COD_VERSIONColumn, Me.tableGTC_T_CONJUNTOS.ES_DE_REGLASColumn, Me.tableGTC_T_CONJUNTOS.COD_CONJUNTOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_EJERCICIOColumn, Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_VERSIONColumn, Me.tableGTC_T_WORKFLOW_CONJUNTOS.ES_DE_REGLASColumn, Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_CONJUNTOColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_CONJUNTOSGTC_T_WORKFLOW_CONJUNTOS)
        Me.relationGTC_T_WORKFLOWSGTC_T_WORKFLOW_CONJUNTOS = New Global.System.Data.DataRelation("GTC_T_WORKFLOWSGTC_T_WORKFLOW_CONJUNTOS", New Global.System.Data.DataColumn() {Me.tableGTC_T_WORKFLOWS.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_WORKFLOWS.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_WORKFLOWS.COD_EJERCICIOColumn, Me.tableGTC_T_WORKFLOWS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableGTC_T_WORKFLOWS.COD_WORKFLOWColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_EJERCICIOColumn, Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableGTC_T_WORKFLOW_CONJUNTOS.COD_WORKFLOWColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_WORKFLOWSGTC_T_WORKFLOW_CONJUNTOS)
        Me.relationGTC_T_REGLASRELACIONESGTC_T_EXPRESIONCONJUNTOS = New Global.System.Data.DataRelation("GTC_T_REGLASRELACIONESGTC_T_EXPRESIONCONJUNTOS", New Global.System.Data.DataColumn() {Me.tableGTC_T_REGLASRELACIONES.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_REGLASRELACIONES.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_REGLASRELACIONES.COD_EJERCICIOColumn, Me.tableGTC_T_REGLASRELACIONES.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableGTC_T_REGLASRELACIONES.COD_VERSIONColumn, Me.tableGTC_T_REGLASRELACIONES.ES_REGLAColumn, Me.tableGTC_T_REGLASRELACIONES.COD_REGLARELACIONColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_EJERCICIOColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_VERSIONColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.ES_DE_REGLASColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_REGLARELACIONColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_REGLASRELACIONESGTC_T_EXPRESIONCONJUNTOS)
        Me.relationGTC_T_CONJUNTOSGTC_T_EXPRESIONCONJUNTOS = New Global.System.Data.DataRelation("GTC_T_CONJUNTOSGTC_T_EXPRESIONCONJUNTOS", New Global.System.Data.DataColumn() {Me.tableGTC_T_CONJUNTOS.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_CONJUNTOS.COD_EJERCICIOColumn, Me.tableGTC_T_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableGTC_T_CONJUNTOS.COD_VERSIONColumn, Me.tableGTC_T_CONJUNTOS.ES_DE_REGLASColumn, Me.tableGTC_T_CONJUNTOS.COD_CONJUNTOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_EJERCICIOColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_VERSIONColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.ES_DE_REGLASColumn, Me.tableGTC_T_EXPRESIONCONJUNTOS.COD_CONJUNTOColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_CONJUNTOSGTC_T_EXPRESIONCONJUNTOS)
        Me.relationGTC_T_CONJUNTOSGTC_T_ACCESOS_CONJUNTOS = New Global.System.Data.DataRelation("GTC_T_CONJUNTOSGTC_T_ACCESOS_CONJUNTOS", New Global.System.Data.DataColumn() {Me.tableGTC_T_CONJUNTOS.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_CONJUNTOS.COD_EJERCICIOColumn, Me.tableGTC_T_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableGTC_T_CONJUNTOS.COD_VERSIONColumn, Me.tableGTC_T_CONJUNTOS.ES_DE_REGLASColumn, Me.tableGTC_T_CONJUNTOS.COD_CONJUNTOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_EJERCICIOColumn, Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_VERSIONColumn, Me.tableGTC_T_ACCESOS_CONJUNTOS.ES_DE_REGLASColumn, Me.tableGTC_T_ACCESOS_CONJUNTOS.COD_CONJUNTOColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_CONJUNTOSGTC_T_ACCESOS_CONJUNTOS)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGTC_T_WORKFLOWS() As Boolean
        ' A False result tells component-model serialization to skip this table property; the same
        ' pattern repeats for each of the seven tables below.
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGTC_T_WORKFLOW_CONJUNTOS() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGTC_T_CONJUNTOS() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGTC_T_CONDICIONES() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGTC_T_REGLASRELACIONES() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGTC_T_EXPRESIONCONJUNTOS() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGTC_T_ACCESOS_CONJUNTOS() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals trigger InitVars; adding a table or relation goes through this handler
        ' without doing anything.
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        ' A fresh instance supplies the namespace and the serializable schema; its data is never
        ' used.
        Dim ds As DSTWorkflowDepuracion = New DSTWorkflowDepuracion()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        ' The returned complex type holds a single xs:any in the DataSet's namespace, so the full
        ' table definitions live in the schema added to xs rather than inline.
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' Schemas already registered under the same target namespace are compared with this one,
        ' so the same schema is not added to xs twice.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    ' s2 is reused for each candidate, so it is truncated before the next schema
                    ' is written into it.
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' A length mismatch rules out a match without reading bytes; for example, 900
                    ' bytes against 1200 skips straight to the next candidate.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        ' Both streams advance one byte per step, and the loop ends at the first
                        ' differing byte or when s1 runs out.
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        ' Reaching the end of s1 counts as an identical schema, and the method
                        ' returns before xs.Add, leaving the set unchanged.
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                ' The Finally block closes both streams on every exit path, including the early
                ' Return inside the loop.
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        ' This point is reached when xs has no schema for the namespace or none of its schemas
        ' matched byte for byte.
        xs.Add(dsSchema)
        Return type
    End Function
    
    <Global.System.ObsoleteAttribute("Llamar a la función New sin parámetros. Ahora siempre se cargan los dominios.")>  _
    Public Sub New(ByVal dominios As Boolean)
        ' The dominios argument is ignored; every instance goes through the parameterless
        ' constructor.
        MyClass.New
    End Sub

    ''' <summary>
    ''' Crea un dataset de este tipo a partir de la información pasada por parámetro
    ''' </summary>
    ''' <param name="info">Cadena con la información del dataset (creada a partir del método Serializa() o byte)</param>
    ''' <returns>DataSet creado a partir de los datos pasados</returns>
    Public Shared Function CrearDS(ByVal info As String) As DSTWorkflowDepuracion
        ' info must hold at least one character, since an empty string makes info(0) throw. A
        ' leading '<' selects the XML path, which fills a new typed instance in place.
        If info(0) = "<"c Then
            Dim ds As New DSTWorkflowDepuracion
            Utils.Deserializa(info, ds)
            Return ds
        End If

        ' Any other text goes to Utils.CrearDS; CType throws InvalidCastException if that returns
        ' a different DataSet type.
        Return CType(Utils.CrearDS(info), DSTWorkflowDepuracion)
    End Function
    ''' <summary>
    ''' Crea un dataset de este tipo a partir de la información pasada por parámetro
    ''' </summary>
    ''' <param name="info">Matriz de byte con la información del dataset (creada a partir del método Serializa() en bin)</param>
    ''' <returns>DataSet creado a partir de los datos pasados</returns>
    Public Shared Function CrearDS(ByVal info() As Byte) As DSTWorkflowDepuracion
        ' The binary form always goes to Utils.CrearDS, and the cast has the same type requirement
        ' as the string overload.
        Return CType(Utils.CrearDS(info), DSTWorkflowDepuracion)
    End Function


    ''' <summary>
    ''' Serializa el dataset en xml
    ''' </summary>
    Public Function Serializa() As String
        ' Each serializer passes this instance to the matching Utils routine; CrearDS sends text
        ' starting with '<' to Utils.Deserializa and any other string to Utils.CrearDS.
        Return Utils.Serializa(Me)
    End Function
    ''' <summary>
    ''' Serializa el dataset en binario
    ''' </summary>
    Public Function SerializaBinByteArray() As Byte()
        Return Utils.SerializaBinByteArray(Me)
    End Function
    ''' <summary>
    ''' Serializa el dataset en binario
    ''' </summary>
    Public Function SerializaBinSTR() As String
        Return Utils.SerializaBinSTR(Me)
    End Function
    ''' <summary>
    ''' Serializa el dataset en xml
    ''' </summary>
    Public Function SerializaXML() As String
        Return Utils.SerializaXML(Me)
    End Function

#Region " Métodos privados para cargar los dominios automáticamente "
    ''' <summary>
    ''' The DataSet raises Initialized when initialization ends with EndInit. This handler calls the
    ''' parameterless InicializarDS overload, then sets column properties, then fills domain tables,
    ''' in that order.
    ''' </summary>
    Private Sub InicializarDS(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Initialized
        InicializarDS()
        EstablecerPropiedadesColumnas()
        LlenarTablasDominios()
    End Sub
#End Region

    ''' <summary>
    ''' Los cambios que ha tenido el DataSet desde que se creó o lanzó AcceptChanges
    ''' </summary>
    ''' <returns>Nothing si no hay cambios o no tenía cambios previos o un DataSet de los cambios</returns>
    Public Function ObtenerCambios() As DSTWorkflowDepuracion
        ' Without pending changes the result is Nothing, not an empty DataSet, so callers must
        ' check for Nothing.
        If Not HasChanges() Then
            Return Nothing
        Else
            Dim res As New DSTWorkflowDepuracion
            ' GetChanges keeps only added, modified and deleted rows with their row states.
            ' Merging with preserveChanges True and MissingSchemaAction.Ignore drops any table or
            ' column not in this type's schema. For example, one edited CONJUNTOS row arrives in
            ' res with RowState Modified.
            res.Merge(GetChanges, True, MissingSchemaAction.Ignore)
            Return res
        End If
    End Function

End Class
End Namespace
