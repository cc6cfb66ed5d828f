Option Strict Off
Option Explicit On

Imports System.Data

Namespace Metadatos


    Partial Public Class DSTClaves
        Inherits DataSet

        <System.Serializable(), _
         System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")> _
        Partial Public Class GTC_T_DOMINIO_SINODataTable
            Inherits TypedTableBase(Of GTC_T_DOMINIO_SINORow)

            Private columnCOD_SINO As DataColumn

            Private columnTEXTO As DataColumn

            <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public Sub New()
                MyBase.New()
                Me.TableName = "GTC_T_DOMINIO_SINO"
                Me.BeginInit()
                Me.InitClass()
                Me.EndInit()
            End Sub

            <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Friend Sub New(ByVal table As DataTable)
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

            <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
                MyBase.New(info, context)
                Me.InitVars()
            End Sub

            <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public ReadOnly Property COD_SINOColumn() As DataColumn
                Get
                    Return Me.columnCOD_SINO
                End Get
            End Property

            <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public ReadOnly Property TEXTOColumn() As DataColumn
                Get
                    Return Me.columnTEXTO
                End Get
            End Property

            <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
             System.ComponentModel.Browsable(False)> _
            Public ReadOnly Property Count() As Integer
                Get
                    Return Me.Rows.Count
                End Get
            End Property

            <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public Default ReadOnly Property Item(ByVal index As Integer) As GTC_T_DOMINIO_SINORow
                Get
                    Return CType(Me.Rows(index), GTC_T_DOMINIO_SINORow)
                End Get
            End Property

            <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public Event GTC_T_DOMINIO_SINORowChanging As GTC_T_DOMINIO_SINORowChangeEventHandler

            <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public Event GTC_T_DOMINIO_SINORowChanged As GTC_T_DOMINIO_SINORowChangeEventHandler

            <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
            Public Event GTC_T_DOMINIO_SINORowDeleting As GTC_T_DOMINIO_SINORowChangeEventHandler

        End Class

    End Class
End Namespace
