Option Strict Off
Option Explicit On

Namespace Metadatos
Partial Public Class DSTClaves
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "DSTClaves"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/DSTClaves.xsd"
        Me.Locale = New Global.System.Globalization.CultureInfo("es-ES")
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableGTC_T_DOMINIO_SINO = New GTC_T_DOMINIO_SINODataTable()
        MyBase.Tables.Add(Me.tableGTC_T_DOMINIO_SINO)
        Me.tableGTC_T_DOMINIO_CONFIDENCIALIDAD = New GTC_T_DOMINIO_CONFIDENCIALIDADDataTable()
        MyBase.Tables.Add(Me.tableGTC_T_DOMINIO_CONFIDENCIALIDAD)
        Me.tableGTC_T_DOMINIO_TIPOS_CLAVE = New GTC_T_DOMINIO_TIPOS_CLAVEDataTable()
        MyBase.Tables.Add(Me.tableGTC_T_DOMINIO_TIPOS_CLAVE)
        Me.tableGTC_T_DOMINIO_AGREGADOS = New GTC_T_DOMINIO_AGREGADOSDataTable()
        MyBase.Tables.Add(Me.tableGTC_T_DOMINIO_AGREGADOS)
        Me.tableGTC_T_CLAVES = New GTC_T_CLAVESDataTable()
        MyBase.Tables.Add(Me.tableGTC_T_CLAVES)
        Me.tableGTC_T_SUBTIPOS_CUESTIONARIO = New GTC_T_SUBTIPOS_CUESTIONARIODataTable()
        MyBase.Tables.Add(Me.tableGTC_T_SUBTIPOS_CUESTIONARIO)
        Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST = New GTC_T_CLAVES_SUBTIPOS_CUESTDataTable()
        MyBase.Tables.Add(Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST)
        Me.tableGTC_T_DOMINIO_TIPOS_COMPENSA = New GTC_T_DOMINIO_TIPOS_COMPENSADataTable()
        MyBase.Tables.Add(Me.tableGTC_T_DOMINIO_TIPOS_COMPENSA)
        Dim fkc As Global.System.Data.ForeignKeyConstraint
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_GTC_T_DOMINIO_SINO_GTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.EXPORTABLE_DREColumn})
        Me.tableGTC_T_CLAVES.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_CONFIDENCIALIDADGTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_CONFIDENCIALIDAD.COD_CONFIDENCIALIDADColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.COD_CONFIDENCIALIDADColumn})
        Me.tableGTC_T_CLAVES.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_SINOGTC_T_CLAVES6", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.GUARDAR_CEROSColumn})
        Me.tableGTC_T_CLAVES.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_SINOGTC_T_CLAVES5", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.ACUMULABLEColumn})
        Me.tableGTC_T_CLAVES.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_SINOGTC_T_CLAVES1", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.EXTERNAColumn})
        Me.tableGTC_T_CLAVES.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_SINOGTC_T_CLAVES4", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.TEMPORALColumn})
        Me.tableGTC_T_CLAVES.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_SINOGTC_T_CLAVES3", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.IMPORTEColumn})
        Me.tableGTC_T_CLAVES.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_SINOGTC_T_CLAVES2", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.VALOR_ABSOLUTOColumn})
        Me.tableGTC_T_CLAVES.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_SINOGTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.LONG_EXACTAColumn})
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
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_DOMINIO_TIPOS_COMPENSAGTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_TIPOS_COMPENSA.COD_TIPO_COMPENSACIONColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.COD_TIPO_COMPENSACIONColumn})
        Me.tableGTC_T_CLAVES.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_SUBTIPOS_CUESTIONARIOGTC_T_CLAVES_SUBTIPOS_CUEST", New Global.System.Data.DataColumn() {Me.tableGTC_T_SUBTIPOS_CUESTIONARIO.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_SUBTIPOS_CUESTIONARIO.COD_SUBTIPO_CUESTIONARIOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.COD_SUBTIPO_CUESTIONARIOColumn})
        Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("GTC_T_CLAVESGTC_T_CLAVES_SUBTIPOS_CUEST", New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_CLAVES.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_CLAVES.COD_CLAVEColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.COD_CLAVEColumn})
        Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        Me.relationFK_GTC_T_DOMINIO_SINO_GTC_T_CLAVES = New Global.System.Data.DataRelation("FK_GTC_T_DOMINIO_SINO_GTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.EXPORTABLE_DREColumn}, false)
        Me.Relations.Add(Me.relationFK_GTC_T_DOMINIO_SINO_GTC_T_CLAVES)
        Me.relationGTC_T_DOMINIO_CONFIDENCIALIDADGTC_T_CLAVES = New Global.System.Data.DataRelation("GTC_T_DOMINIO_CONFIDENCIALIDADGTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_CONFIDENCIALIDAD.COD_CONFIDENCIALIDADColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.COD_CONFIDENCIALIDADColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_CONFIDENCIALIDADGTC_T_CLAVES)
        Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES6 = New Global.System.Data.DataRelation("GTC_T_DOMINIO_SINOGTC_T_CLAVES6", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.GUARDAR_CEROSColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES6)
        Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES5 = New Global.System.Data.DataRelation("GTC_T_DOMINIO_SINOGTC_T_CLAVES5", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.ACUMULABLEColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES5)
        Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES1 = New Global.System.Data.DataRelation("GTC_T_DOMINIO_SINOGTC_T_CLAVES1", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.EXTERNAColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES1)
        Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES4 = New Global.System.Data.DataRelation("GTC_T_DOMINIO_SINOGTC_T_CLAVES4", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.TEMPORALColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES4)
        Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES3 = New Global.System.Data.DataRelation("GTC_T_DOMINIO_SINOGTC_T_CLAVES3", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.IMPORTEColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES3)
        Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES2 = New Global.System.Data.DataRelation("GTC_T_DOMINIO_SINOGTC_T_CLAVES2", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.VALOR_ABSOLUTOColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES2)
        Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES = New Global.System.Data.DataRelation("GTC_T_DOMINIO_SINOGTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_SINO.COD_SINOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.LONG_EXACTAColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_SINOGTC_T_CLAVES)
        Me.relationGTC_T_DOMINIO_TIPOS_CLAVEGTC_T_CLAVES = New Global.System.Data.DataRelation("GTC_T_DOMINIO_TIPOS_CLAVEGTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_TIPOS_CLAVE.COD_TIPO_CLAVEColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.COD_TIPO_CLAVEColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_TIPOS_CLAVEGTC_T_CLAVES)
        Me.relationGTC_T_DOMINIO_AGREGADOSGTC_T_CLAVES = New Global.System.Data.DataRelation("GTC_T_DOMINIO_AGREGADOSGTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_AGREGADOS.COD_AGREGADOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.COD_AGREGADOColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_AGREGADOSGTC_T_CLAVES)
        Me.relationGTC_T_DOMINIO_TIPOS_COMPENSAGTC_T_CLAVES = New Global.System.Data.DataRelation("GTC_T_DOMINIO_TIPOS_COMPENSAGTC_T_CLAVES", New Global.System.Data.DataColumn() {Me.tableGTC_T_DOMINIO_TIPOS_COMPENSA.COD_TIPO_COMPENSACIONColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.COD_TIPO_COMPENSACIONColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_DOMINIO_TIPOS_COMPENSAGTC_T_CLAVES)
        Me.relationGTC_T_SUBTIPOS_CUESTIONARIOGTC_T_CLAVES_SUBTIPOS_CUEST = New Global.System.Data.DataRelation("GTC_T_SUBTIPOS_CUESTIONARIOGTC_T_CLAVES_SUBTIPOS_CUEST", New Global.System.Data.DataColumn() {Me.tableGTC_T_SUBTIPOS_CUESTIONARIO.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_SUBTIPOS_CUESTIONARIO.COD_SUBTIPO_CUESTIONARIOColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.COD_SUBTIPO_CUESTIONARIOColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_SUBTIPOS_CUESTIONARIOGTC_T_CLAVES_SUBTIPOS_CUEST)
        Me.relationGTC_T_CLAVESGTC_T_CLAVES_SUBTIPOS_CUEST = New Global.System.Data.DataRelation("GTC_T_CLAVESGTC_T_CLAVES_SUBTIPOS_CUEST", New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_CLAVES.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_CLAVES.COD_CLAVEColumn}, New Global.System.Data.DataColumn() {Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.COD_PLAN_CONTABLEColumn, Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.COD_TIPO_CUESTIONARIOColumn, Me.tableGTC_T_CLAVES_SUBTIPOS_CUEST.COD_CLAVEColumn}, false)
        Me.Relations.Add(Me.relationGTC_T_CLAVESGTC_T_CLAVES_SUBTIPOS_CUEST)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGTC_T_DOMINIO_SINO() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGTC_T_DOMINIO_CONFIDENCIALIDAD() As Boolean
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
    Private Function ShouldSerializeGTC_T_CLAVES() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGTC_T_SUBTIPOS_CUESTIONARIO() As Boolean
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
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As DSTClaves = New DSTClaves()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        xs.Add(dsSchema)
        Return type
    End Function

    <System.ObsoleteAttribute("Llamar a la función New sin parámetros. Ahora siempre se cargan los dominios.", False)>  _
    Public Sub New(ByVal dominios As Boolean)
        Me.New
    End Sub

    Public Shared Shadows Function CrearDS(ByVal info As String) As DSTClaves
        If (info(0) = "<") Then
            Dim ds As New DSTClaves()
            Utils.Deserializa(info, ds)
            Return ds
        Else
            Return CType(Utils.CrearDS(info),DSTClaves)
        End If
    End Function

    Public Shared Shadows Function CrearDS(ByVal info As Byte()) As DSTClaves
        Return CType(Utils.CrearDS(info),DSTClaves)
    End Function

    Public Shadows Function Serializa() As String
        Return Utils.Serializa(Me)
    End Function

    Public Shadows Function SerializaBinByteArray() As Byte()
        Return Utils.SerializaBinByteArray(Me)
    End Function

    Public Shadows Function SerializaBinSTR() As String
        Return Utils.SerializaBinSTR(Me)
    End Function

    Public Shadows Function SerializaXML() As String
        Return Utils.SerializaXML(Me)
    End Function

    Private Sub InicializarDS(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Initialized

        '
        '   Primero todas las tablas del Data Set
        '
        Me.InicializarDS()
        '
        '   Luego establecer las propiedades de las columnas
        '   importantes
        '
        Me.EstablecerPropiedadesColumnas()
        '
        '   Rellenar las tablas de dominios
        '
        Me.LlenarTablasDominios()
    End Sub

    Public Overloads Function ObtenerCambios() As DSTClaves

        If Not Me.HasChanges() Then
            Return Nothing
        Else
            Dim tmp As New DSTClaves
            tmp.Merge(Me.GetChanges(), True, Global.System.Data.MissingSchemaAction.Ignore)
            Return tmp

        End If
    End Function

End Class
End Namespace
