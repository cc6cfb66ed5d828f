Option Strict Off
Option Explicit On


Namespace Depuracion
    Partial Public Class DSTInstCuestCDRom
        Inherits Global.System.Data.DataSet

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Private Sub InitClass()
            Me.DataSetName = "DSTInstCuestCDRom"
            Me.Prefix = ""
            Me.Namespace = "http://tempuri.org/DSTInstCuestCDRom.xsd"
            Me.Locale = New Global.System.Globalization.CultureInfo("es-ES")
            Me.EnforceConstraints = True
            Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
            Me.tableCDROM_INST_CLAVES = New CDROM_INST_CLAVESDataTable()
            MyBase.Tables.Add(Me.tableCDROM_INST_CLAVES)
            Me.tableCDROM_RESULTADO_REGRELS = New CDROM_RESULTADO_REGRELSDataTable()
            MyBase.Tables.Add(Me.tableCDROM_RESULTADO_REGRELS)
            Me.tableCDROM_RESULTADO_CONJUNTOS = New CDROM_RESULTADO_CONJUNTOSDataTable()
            MyBase.Tables.Add(Me.tableCDROM_RESULTADO_CONJUNTOS)
            Me.tableCDROM_EXPLICACION_RELACIONES = New CDROM_EXPLICACION_RELACIONESDataTable()
            MyBase.Tables.Add(Me.tableCDROM_EXPLICACION_RELACIONES)
            Me.tableCDROM_INST_CUESTIONARIOS = New CDROM_INST_CUESTIONARIOSDataTable()
            MyBase.Tables.Add(Me.tableCDROM_INST_CUESTIONARIOS)
            Dim fkc As Global.System.Data.ForeignKeyConstraint
            fkc = New Global.System.Data.ForeignKeyConstraint("FK_CDROM_INST_CUESTIONARIOS_CDROM_INST_CLAVES", New Global.System.Data.DataColumn() {Me.tableCDROM_INST_CUESTIONARIOS.COD_ID_EMPRESAColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_TIPO_CUESTIONARIOColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_PLAN_CONTABLEColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_EJERCICIOColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_TRIMESTREColumn}, New Global.System.Data.DataColumn() {Me.tableCDROM_INST_CLAVES.COD_ID_EMPRESAColumn, Me.tableCDROM_INST_CLAVES.COD_TIPO_CUESTIONARIOColumn, Me.tableCDROM_INST_CLAVES.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableCDROM_INST_CLAVES.COD_PLAN_CONTABLEColumn, Me.tableCDROM_INST_CLAVES.COD_EJERCICIOColumn, Me.tableCDROM_INST_CLAVES.COD_TRIMESTREColumn})
            Me.tableCDROM_INST_CLAVES.Constraints.Add(fkc)
            fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
            fkc.DeleteRule = Global.System.Data.Rule.Cascade
            fkc.UpdateRule = Global.System.Data.Rule.Cascade
            fkc = New Global.System.Data.ForeignKeyConstraint("FK_CDROM_RESULTADO_CONJUNTOS_CDROM_RESULTADO_REGRELS", New Global.System.Data.DataColumn() {Me.tableCDROM_RESULTADO_CONJUNTOS.COD_ID_EMPRESAColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.COD_PLAN_CONTABLEColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.COD_EJERCICIOColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.COD_TRIMESTREColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.ID_CONJUNTOColumn}, New Global.System.Data.DataColumn() {Me.tableCDROM_RESULTADO_REGRELS.COD_ID_EMPRESAColumn, Me.tableCDROM_RESULTADO_REGRELS.COD_TIPO_CUESTIONARIOColumn, Me.tableCDROM_RESULTADO_REGRELS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableCDROM_RESULTADO_REGRELS.COD_PLAN_CONTABLEColumn, Me.tableCDROM_RESULTADO_REGRELS.COD_EJERCICIOColumn, Me.tableCDROM_RESULTADO_REGRELS.COD_TRIMESTREColumn, Me.tableCDROM_RESULTADO_REGRELS.ID_CONJUNTOColumn})
            Me.tableCDROM_RESULTADO_REGRELS.Constraints.Add(fkc)
            fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
            fkc.DeleteRule = Global.System.Data.Rule.Cascade
            fkc.UpdateRule = Global.System.Data.Rule.Cascade
            fkc = New Global.System.Data.ForeignKeyConstraint("FK_CDROM_INST_CUESTIONARIOS_CDROM_RESULTADO_CONJUNTOS", New Global.System.Data.DataColumn() {Me.tableCDROM_INST_CUESTIONARIOS.COD_ID_EMPRESAColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_TIPO_CUESTIONARIOColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_PLAN_CONTABLEColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_EJERCICIOColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_TRIMESTREColumn}, New Global.System.Data.DataColumn() {Me.tableCDROM_RESULTADO_CONJUNTOS.COD_ID_EMPRESAColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.COD_PLAN_CONTABLEColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.COD_EJERCICIOColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.COD_TRIMESTREColumn})
            Me.tableCDROM_RESULTADO_CONJUNTOS.Constraints.Add(fkc)
            fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
            fkc.DeleteRule = Global.System.Data.Rule.Cascade
            fkc.UpdateRule = Global.System.Data.Rule.Cascade
            fkc = New Global.System.Data.ForeignKeyConstraint("FK_CDROM_INST_CUESTIONARIOS_CDROM_EXPLICACION_RELACIONES", New Global.System.Data.DataColumn() {Me.tableCDROM_INST_CUESTIONARIOS.COD_ID_EMPRESAColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_TIPO_CUESTIONARIOColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_PLAN_CONTABLEColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_EJERCICIOColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_TRIMESTREColumn}, New Global.System.Data.DataColumn() {Me.tableCDROM_EXPLICACION_RELACIONES.COD_ID_EMPRESAColumn, Me.tableCDROM_EXPLICACION_RELACIONES.COD_TIPO_CUESTIONARIOColumn, Me.tableCDROM_EXPLICACION_RELACIONES.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableCDROM_EXPLICACION_RELACIONES.COD_PLAN_CONTABLEColumn, Me.tableCDROM_EXPLICACION_RELACIONES.COD_EJERCICIOColumn, Me.tableCDROM_EXPLICACION_RELACIONES.COD_TRIMESTREColumn})
            Me.tableCDROM_EXPLICACION_RELACIONES.Constraints.Add(fkc)
            fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
            fkc.DeleteRule = Global.System.Data.Rule.Cascade
            fkc.UpdateRule = Global.System.Data.Rule.Cascade
            Me.relationFK_CDROM_INST_CUESTIONARIOS_CDROM_INST_CLAVES = New Global.System.Data.DataRelation("FK_CDROM_INST_CUESTIONARIOS_CDROM_INST_CLAVES", New Global.System.Data.DataColumn() {Me.tableCDROM_INST_CUESTIONARIOS.COD_ID_EMPRESAColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_TIPO_CUESTIONARIOColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_PLAN_CONTABLEColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_EJERCICIOColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_TRIMESTREColumn}, New Global.System.Data.DataColumn() {Me.tableCDROM_INST_CLAVES.COD_ID_EMPRESAColumn, Me.tableCDROM_INST_CLAVES.COD_TIPO_CUESTIONARIOColumn, Me.tableCDROM_INST_CLAVES.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableCDROM_INST_CLAVES.COD_PLAN_CONTABLEColumn, Me.tableCDROM_INST_CLAVES.COD_EJERCICIOColumn, Me.tableCDROM_INST_CLAVES.COD_TRIMESTREColumn}, False)
            Me.Relations.Add(Me.relationFK_CDROM_INST_CUESTIONARIOS_CDROM_INST_CLAVES)
            Me.relationFK_CDROM_RESULTADO_CONJUNTOS_CDROM_RESULTADO_REGRELS = New Global.System.Data.DataRelation("FK_CDROM_RESULTADO_CONJUNTOS_CDROM_RESULTADO_REGRELS", New Global.System.Data.DataColumn() {Me.tableCDROM_RESULTADO_CONJUNTOS.COD_ID_EMPRESAColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.COD_PLAN_CONTABLEColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.COD_EJERCICIOColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.COD_TRIMESTREColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.ID_CONJUNTOColumn}, New Global.System.Data.DataColumn() {Me.tableCDROM_RESULTADO_REGRELS.COD_ID_EMPRESAColumn, Me.tableCDROM_RESULTADO_REGRELS.COD_TIPO_CUESTIONARIOColumn, Me.tableCDROM_RESULTADO_REGRELS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableCDROM_RESULTADO_REGRELS.COD_PLAN_CONTABLEColumn, Me.tableCDROM_RESULTADO_REGRELS.COD_EJERCICIOColumn, Me.tableCDROM_RESULTADO_REGRELS.COD_TRIMESTREColumn, Me.tableCDROM_RESULTADO_REGRELS.ID_CONJUNTOColumn}, False)
            Me.Relations.Add(Me.relationFK_CDROM_RESULTADO_CONJUNTOS_CDROM_RESULTADO_REGRELS)
            Me.relationFK_CDROM_INST_CUESTIONARIOS_CDROM_RESULTADO_CONJUNTOS = New Global.System.Data.DataRelation("FK_CDROM_INST_CUESTIONARIOS_CDROM_RESULTADO_CONJUNTOS", New Global.System.Data.DataColumn() {Me.tableCDROM_INST_CUESTIONARIOS.COD_ID_EMPRESAColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_TIPO_CUESTIONARIOColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_PLAN_CONTABLEColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_EJERCICIOColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_TRIMESTREColumn}, New Global.System.Data.DataColumn() {Me.tableCDROM_RESULTADO_CONJUNTOS.COD_ID_EMPRESAColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.COD_TIPO_CUESTIONARIOColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.COD_PLAN_CONTABLEColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.COD_EJERCICIOColumn, Me.tableCDROM_RESULTADO_CONJUNTOS.COD_TRIMESTREColumn}, False)
            Me.Relations.Add(Me.relationFK_CDROM_INST_CUESTIONARIOS_CDROM_RESULTADO_CONJUNTOS)
            Me.relationFK_CDROM_INST_CUESTIONARIOS_CDROM_EXPLICACION_RELACIONES = New Global.System.Data.DataRelation("FK_CDROM_INST_CUESTIONARIOS_CDROM_EXPLICACION_RELACIONES", New Global.System.Data.DataColumn() {Me.tableCDROM_INST_CUESTIONARIOS.COD_ID_EMPRESAColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_TIPO_CUESTIONARIOColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_PLAN_CONTABLEColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_EJERCICIOColumn, Me.tableCDROM_INST_CUESTIONARIOS.COD_TRIMESTREColumn}, New Global.System.Data.DataColumn() {Me.tableCDROM_EXPLICACION_RELACIONES.COD_ID_EMPRESAColumn, Me.tableCDROM_EXPLICACION_RELACIONES.COD_TIPO_CUESTIONARIOColumn, Me.tableCDROM_EXPLICACION_RELACIONES.COD_SUBTIPO_CUESTIONARIOColumn, Me.tableCDROM_EXPLICACION_RELACIONES.COD_PLAN_CONTABLEColumn, Me.tableCDROM_EXPLICACION_RELACIONES.COD_EJERCICIOColumn, Me.tableCDROM_EXPLICACION_RELACIONES.COD_TRIMESTREColumn}, False)
            Me.Relations.Add(Me.relationFK_CDROM_INST_CUESTIONARIOS_CDROM_EXPLICACION_RELACIONES)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Private Function ShouldSerializeCDROM_INST_CLAVES() As Boolean
            Return False
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Private Function ShouldSerializeCDROM_RESULTADO_REGRELS() As Boolean
            Return False
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Private Function ShouldSerializeCDROM_RESULTADO_CONJUNTOS() As Boolean
            Return False
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Private Function ShouldSerializeCDROM_EXPLICACION_RELACIONES() As Boolean
            Return False
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Private Function ShouldSerializeCDROM_INST_CUESTIONARIOS() As Boolean
            Return False
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
            If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
                Me.InitVars()
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim ds As DSTInstCuestCDRom = New DSTInstCuestCDRom()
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
                        schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0

                            Do While ((s1.Position <> s1.Length) _
                                        AndAlso (s1.ReadByte = s2.ReadByte))


                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If

                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close()
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close()
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function

        '''<summary>
        '''Represents the strongly named DataTable class.
        '''</summary>
        <Global.System.Serializable(), _
         Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")> _
        Partial Public Class CDROM_INST_CLAVESDataTable
            Inherits Global.System.Data.TypedTableBase(Of CDROM_INST_CLAVESRow)

            Private columnCOD_ID_EMPRESA As Global.System.Data.DataColumn

            Private columnCOD_TIPO_CUESTIONARIO As Global.System.Data.DataColumn

            Private columnCOD_SUBTIPO_CUESTIONARIO As Global.System.Data.DataColumn

            Private columnCOD_PLAN_CONTABLE As Global.System.Data.DataColumn

            Private columnCOD_EJERCICIO As Global.System.Data.DataColumn

            Private columnCOD_TRIMESTRE As Global.System.Data.DataColumn

            Private columnCOD_CLAVE As Global.System.Data.DataColumn

            Private columnVALOR As Global.System.Data.DataColumn

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Sub New()
                MyBase.New()
                Me.TableName = "CDROM_INST_CLAVES"
                Me.BeginInit()
                Me.InitClass()
                Me.EndInit()
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Friend Sub New(ByVal table As Global.System.Data.DataTable)
                MyBase.New()
                Me.TableName = table.TableName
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

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
                MyBase.New(info, context)
                Me.InitVars()
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property COD_ID_EMPRESAColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnCOD_ID_EMPRESA
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property COD_TIPO_CUESTIONARIOColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnCOD_TIPO_CUESTIONARIO
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property COD_SUBTIPO_CUESTIONARIOColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnCOD_SUBTIPO_CUESTIONARIO
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property COD_PLAN_CONTABLEColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnCOD_PLAN_CONTABLE
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property COD_EJERCICIOColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnCOD_EJERCICIO
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property COD_TRIMESTREColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnCOD_TRIMESTRE
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property COD_CLAVEColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnCOD_CLAVE
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property VALORColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnVALOR
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
             Global.System.ComponentModel.Browsable(False)> _
            Public ReadOnly Property Count() As Integer
                Get
                    Return Me.Rows.Count
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Default Public ReadOnly Property Item(ByVal index As Integer) As CDROM_INST_CLAVESRow
                Get
                    Return CType(Me.Rows(index), CDROM_INST_CLAVESRow)
                End Get
            End Property

            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Event CDROM_INST_CLAVESRowChanging As CDROM_INST_CLAVESRowChangeEventHandler

            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Event CDROM_INST_CLAVESRowChanged As CDROM_INST_CLAVESRowChangeEventHandler

        End Class

    End Class
End Namespace
