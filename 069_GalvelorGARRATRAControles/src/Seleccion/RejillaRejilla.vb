' A user control pairs two grids: the upper one shows the rows of a DataSet, and the lower one
' collects chosen rows in a second DataSet. That second DataSet starts as a row-less clone of the
' first. Rows reach the lower grid through the select button, a double-click or a drag from the
' upper grid. They leave it through the remove button, a double-click or a drag back. Each
' selection works on a copy of the lower DataSet, skips rows whose values already appear there,
' and then rebinds that copy. Only the lower panel's height is saved and restored through the XML
' configuration interface.
Imports System.ComponentModel.Design
Imports System.Data.SqlClient
Imports System.Xml
Imports Galvelor.GARRATRA.Controles.Persistencia


Namespace Seleccion

    <System.ComponentModel.ToolboxItem(True)> _
    Partial Public NotInheritable Class RejillaRejilla
        Inherits System.Windows.Forms.UserControl
        Implements Galvelor.GARRATRA.Controles.Persistencia.IPersistente

#Region " Windows Form Designer generated code "

        ''' <summary>
        ''' Both grids must exist before their Refrescar permission can be turned off, so this
        ''' follows InitializeComponent.
        ''' </summary>
        Public Sub New()
            MyBase.New()

            'El Diseñador de Windows Forms requiere esta llamada.
            InitializeComponent()

            'Agregar cualquier inicialización después de la llamada a InitializeComponent()
            reInferior.Propiedades.Permisos(Galvelor.GARRATRA.Controles.Rejilla.Permisos.EnumPermisos.Refrescar) = False
            reSuperior.Propiedades.Permisos(Galvelor.GARRATRA.Controles.Rejilla.Permisos.EnumPermisos.Refrescar) = False
        End Sub

#End Region

        ''' <summary>
        ''' Nothing is ignored, so this property cannot unbind the upper grid. The lower grid gets a
        ''' schema-only clone only while it has no source. Later assignments change the upper grid
        ''' and leave the current selection and its schema in place.
        ''' </summary>
        <System.ComponentModel.DefaultValue(GetType(System.Data.DataSet), Nothing)> _
        Public Property DataSource() As System.Data.DataSet
            Get
                Return Me.reSuperior.DataSource
            End Get
            Set(ByVal Value As System.Data.DataSet)
                If Not Value Is Nothing Then
                    Me.reSuperior.DataSource = Value
                    If Me.reInferior.DataSource Is Nothing Then
                        Me.reInferior.DataSource = Value.Clone()
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Both grids share one member name, because SeleccionarUnElemento looks up the lower table
        ''' by it.
        ''' </summary>
        <System.ComponentModel.DefaultValue("")> _
        Public Property DataMember() As String
            Get
                Return Me.reSuperior.DataMember
            End Get
            Set(ByVal Value As String)
                Me.reSuperior.DataMember = Value
                Me.reInferior.DataMember = Value
            End Set
        End Property


        <System.ComponentModel.DefaultValue("")> _
        Public Property TituloSuperior() As String
            Get
                Return Me.reSuperior.Propiedades.TituloRejilla
            End Get
            Set(ByVal Value As String)
                Me.reSuperior.Propiedades.TituloRejilla = Value
            End Set
        End Property


        <System.ComponentModel.DefaultValue("")> _
        Public Property TituloInferior() As String
            Get
                Return Me.reInferior.Propiedades.TituloRejilla
            End Get
            Set(ByVal Value As String)
                Me.reInferior.Propiedades.TituloRejilla = Value
            End Set
        End Property


        ''' <summary>
        ''' Returns the lower grid's DataSet as bound, not a copy, and Nothing after VaciarRejilla.
        ''' </summary>
        Public ReadOnly Property ElementosSeleccionados() As System.Data.DataSet
            Get
                Return Me.reInferior.DataSource
            End Get
        End Property


        ''' <summary>
        ''' A linear scan skips rows already present, so adding n rows to a table of m rows costs
        ''' about n·m comparisons. Otherwise a new row is built from the target table's schema and
        ''' filled by Util.CopiarFila.
        ''' </summary>
        Private Sub SeleccionarUnElemento(ByVal fila As DataRow, ByVal dsRejilla As DataSet)

            Dim flFila As DataRow

            For Each flFila In dsRejilla.Tables(Me.reInferior.DataMember).Rows
                If FilasIguales(flFila, fila) Then
                    Exit Sub
                End If
            Next

            flFila = dsRejilla.Tables(Me.reInferior.DataMember).NewRow()

            Util.CopiarFila(fila, flFila)

            dsRejilla.Tables(Me.reInferior.DataMember).Rows.Add(flFila)
        End Sub

        ' Devuelve si dos filas son iguales
        Private Shared Function FilasIguales(ByVal flFila1 As DataRow, ByVal flFila2 As DataRow) As Boolean
            Dim dcColumna As DataColumn
            If flFila1.Table.Columns.Count <> flFila2.Table.Columns.Count Then
                Return False
            End If

            For Each dcColumna In flFila1.Table.Columns
                If Util.ESN(flFila1(dcColumna.ColumnName), "").ToString <> Util.ESN(flFila2(dcColumna.ColumnName), "").ToString Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' Rows are added to a copy, so the grid is rebound only once. DataMember is set again
        ''' after the rebind. The lower DataSource must not be Nothing, so after VaciarRejilla the
        ''' DataSource property must be assigned again first. With no rows passed, the grid is still
        ''' rebound to an identical copy.
        ''' </summary>
        Public Sub SeleccionarElementos(ByVal ParamArray filas() As DataRow)
            Dim fila As DataRow
            Dim dsElemtns As DataSet

            dsElemtns = Me.reInferior.DataSource.Copy()

            For Each fila In filas
                Me.SeleccionarUnElemento(fila, dsElemtns)
            Next

            Me.reInferior.DataSource = dsElemtns
            Me.reInferior.DataMember = Me.DataMember
        End Sub

        ''' <summary>
        ''' Assigning DataSource later rebuilds an empty clone, because the setter clones only when
        ''' this is Nothing.
        ''' </summary>
        Public Sub VaciarRejilla()
            Me.reInferior.DataSource = Nothing
        End Sub

        ''' <summary>
        ''' Created on first read of Persistencia and kept for the control's lifetime.
        ''' </summary>
        Private mPersistente As Galvelor.GARRATRA.Controles.Persistencia.clsPersistente
        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Persistencia() As Galvelor.GARRATRA.Controles.Persistencia.clsPersistente Implements Galvelor.GARRATRA.Controles.Persistencia.IPersistente.Persistencia
            Get
                If Me.mPersistente Is Nothing Then Me.mPersistente = New Galvelor.GARRATRA.Controles.Persistencia.clsPersistente(Me)
                Return Me.mPersistente
            End Get
        End Property

        ''' <summary>
        ''' Reads the stored panel height, using 150 when the key is absent; CInt raises an error if
        ''' the stored text is not numeric. The key must match Modificado and ObtenerConfig.
        ''' </summary>
        Public Sub AplicarConfig(ByVal config As System.Xml.XmlDocument) Implements Galvelor.GARRATRA.Controles.Persistencia.IPersistente.AplicarConfig
            Dim oXML As New ConfiguracionXML.XMLConfig(config)
            Me.pnInferior.Height = CInt(oXML.Buscar("pnInferior", "150"))
        End Sub

        ''' <summary>
        ''' Compares the stored value with the current height as text, so both sides must use the
        ''' same number format.
        ''' </summary>
        Public Function Modificado(ByVal config As System.Xml.XmlDocument) As Boolean Implements Galvelor.GARRATRA.Controles.Persistencia.IPersistente.Modificado
            Dim oXML As New ConfiguracionXML.XMLConfig(config)
            Return oXML.Modificado("pnInferior", Me.pnInferior.Height.ToString)
        End Function

        ''' <summary>
        ''' Builds a fresh document holding only the lower panel's height.
        ''' </summary>
        Public Function ObtenerConfig() As System.Xml.XmlDocument Implements Galvelor.GARRATRA.Controles.Persistencia.IPersistente.ObtenerConfig
            Dim oXML As New ConfiguracionXML.XMLConfig()
            oXML.Insertar("pnInferior", Me.pnInferior.Height.ToString)
            Return oXML.DocumentoXML
        End Function

#Region " Manejadores de eventos "

        ''' <summary>
        ''' Errors are shown to the user instead of propagating out of the click handler.
        ''' </summary>
        Private Sub btSeleccionar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSeleccionar.Click
            Try
                Dim filas As DataRow() = Me.reSuperior.FilasSeleccionadas()
                If filas.Length > 0 Then
                    Me.SeleccionarElementos(filas)
                End If
            Catch ex As Exception
                GestorMensajes.Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

        ''' <summary>
        ''' The rows are taken from the original DataSet before the swap. The grid shows a copy
        ''' while those rows are deleted from the original, and is then rebound to the original.
        ''' This keeps the grid off the table that is being changed. If a Delete fails, the grid
        ''' stays on the copy.
        ''' </summary>
        Private Sub btQuitar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btQuitar.Click
            Dim filas As DataRow() = Me.reInferior.FilasSeleccionadas()
            If filas.Length > 0 Then
                Dim dsPrincipal As DataSet
                Dim dsTemporal As DataSet

                dsPrincipal = Me.reInferior.DataSource
                dsTemporal = dsPrincipal.Copy()

                Me.reInferior.DataSource = dsTemporal
                Me.reInferior.DataMember = Me.DataMember

                Try
                    For Each oFila As DataRow In filas
                        oFila.Delete()
                    Next
                    Me.reInferior.DataSource = dsPrincipal
                    Me.reInferior.DataMember = Me.DataMember
                Catch ex As Exception
                    GestorMensajes.Mensaje.MostrarError(ex, Me)
                End Try
            End If
        End Sub


        ''' <summary>
        ''' Adds just the clicked row, with the same duplicate check as the button.
        ''' </summary>
        Private Sub reSuperior_DoubleClick(ByVal sender As Object, ByVal e As Galvelor.GARRATRA.Controles.Rejilla.Rejilla.DobleClickEventArgs) Handles reSuperior.DoubleClick
            If Not e.FilaSeleccionada Is Nothing Then
                Me.SeleccionarElementos(e.FilaSeleccionada)
            End If
        End Sub

        ''' <summary>
        ''' Deletes directly from the bound DataSet, without the copy-and-rebind step the remove
        ''' button uses.
        ''' </summary>
        Private Sub reInferior_DoubleClick(ByVal sender As Object, ByVal e As Galvelor.GARRATRA.Controles.Rejilla.Rejilla.DobleClickEventArgs) Handles reInferior.DoubleClick
            If Not e.FilaSeleccionada Is Nothing Then
                e.FilaSeleccionada.Delete()
            End If
        End Sub

        ''' <summary>
        ''' One handler serves both grids. The dragged rows are used only to see which DataSet they
        ''' came from, and only the first row is checked. The action then reuses the button
        ''' handlers, so it works on each grid's current selection. For example, rows dragged from
        ''' the upper grid and dropped on the lower one trigger a selection. A drop onto the grid
        ''' the rows came from does nothing.
        ''' </summary>
        Private Sub rejilla_DragDropRejilla(ByVal sender As Object, ByVal e As Galvelor.GARRATRA.Controles.Rejilla.Rejilla.DragRejillaEventArgs) Handles reSuperior.DragDropRejilla, reInferior.DragDropRejilla
            Dim arrFilas As DataRow() = CType(e.Data.GetData(e.TipoDatos), DataRow())
            If arrFilas.Length > 0 Then
                If sender Is Me.reInferior Then
                    If arrFilas(0).Table.DataSet Is Me.reSuperior.DataSource Then
                        btSeleccionar_Click(btSeleccionar, New System.EventArgs)
                    End If
                ElseIf sender Is Me.reSuperior Then
                    If arrFilas(0).Table.DataSet Is Me.reInferior.DataSource Then
                        btQuitar_Click(btQuitar, New System.EventArgs)
                    End If
                End If
            End If
        End Sub

#End Region

    End Class

End Namespace
