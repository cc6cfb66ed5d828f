' A panel that binds one child row of a parent DataRow to the text controls and nested child-data
' controls inside it. LlenarControles finds that row through the relation named by RelacionPadre
' and pushes its values down the control tree. Each nested child control is pointed either at the
' shared DataSet (consultation) or at a schema clone that holds copies of the related rows.
' LlenarFila goes the other way in Modificacion state: it writes control values into the child
' row, creating it when none exists, stamps the date and user columns, and merges nested edits
' back into DataSource. Validar walks the same tree to collect errors.
Imports System.Collections.Generic
Imports Galvelor.GARRATRA.Controles.TextBoxes

Namespace RejillaDetalle
Partial Public Class FilaGrupo
    Inherits Panel
    Implements IControlDatosHijo, IDatosTabla, IPadreable


    ''' <summary>
    ''' Re-raised from GestionTabla's own FilaPadreAsignada event with this panel as sender; the
    ''' handler is attached when GestionTabla is first read.
    ''' </summary>
    Public Event FilaPadreAsignada As EventHandler Implements IControlDatosHijo.FilaPadreAsignada
    ''' <summary>
    ''' Raised when a placeholder parent row is built in the cloned DataSet, before a nested control
    ''' takes it as its parent row, so handlers can set its values first.
    ''' </summary>
    Public Event FilaFicticiaCreada As EventHandler(Of FilaEventArgs)

    ''' <summary>
    ''' AgregandoFila fires after key, date and user columns are set but before the row joins its
    ''' table; FilaAgregada fires after the Add but before control values are copied in.
    ''' </summary>
    Public Event AgregandoFila As EventHandler(Of FilaEventArgs)
    Public Event FilaAgregada As EventHandler(Of FilaEventArgs)

    ''' <summary>
    ''' These two events bracket every fill and carry the child row being shown, or Nothing when the
    ''' controls are being emptied.
    ''' </summary>
    Public Event LlenandoControles As EventHandler(Of FilaEventArgs)
    Public Event ControlesLlenados As EventHandler(Of FilaEventArgs)

    Private mDataSource As DataSet = Nothing
    Private mDataMember As String = ""
    ''' <summary>
    ''' Name of the DataRelation from the parent table to this panel's table, used with GetChildRows
    ''' and ChildRelations.
    ''' </summary>
    Private mRelacionPadre As String = ""
    ''' <summary>
    ''' Column names for the modification stamps; an empty string means that stamp is not written.
    ''' </summary>
    Private mCampoFechaModificacion As String = ""
    Private mCampoFechaModificacionCliente As String = ""
    Private mCampoUsuarioModificacion As String = ""
    Private mUsuarioActual As String = ""
    ''' <summary>
    ''' Drives nearly every branch below: Consulta shares data, Insercion and Modificacion work on
    ''' clones, ModificacionMultiple unbinds nested controls.
    ''' </summary>
    Private mEstado As Estados = Estados.Consulta
    Private mGestionTabla As clsGestionTabla
    Private mTipoGestion As IControlDatosHijo.EnumTipoGestion = IControlDatosHijo.EnumTipoGestion.Modificacion
    Private mFiltro As String = ""

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property DataSource() As DataSet Implements IDatosTabla.DataSource
        Get
            Return mDataSource
        End Get
        Set(ByVal value As DataSet)
            mDataSource = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property DataMember() As String Implements IDatosTabla.DataMember
        Get
            Return mDataMember
        End Get
        Set(ByVal value As String)
            mDataMember = value
        End Set
    End Property

    <ComponentModel.DefaultValue("")> _
    Public Property RelacionPadre() As String Implements IDatosTabla.RelacionPadre
        Get
            Return mRelacionPadre
        End Get
        Set(ByVal value As String)
            mRelacionPadre = value
        End Set
    End Property

    <ComponentModel.DefaultValue(GetType(Estados), "Consulta")> _
    Public Property Estado() As Estados
        Get
            Return mEstado
        End Get
        Set(ByVal value As Estados)
            mEstado = value
        End Set
    End Property

    <ComponentModel.DefaultValue("")> _
    Public Property CampoFechaModificacion() As String
        Get
            Return mCampoFechaModificacion
        End Get
        Set(ByVal value As String)
            mCampoFechaModificacion = value
        End Set
    End Property

    <ComponentModel.DefaultValue("")> _
    Public Property CampoFechaModificacionCliente() As String
        Get
            Return mCampoFechaModificacionCliente
        End Get
        Set(ByVal value As String)
            mCampoFechaModificacionCliente = value
        End Set
    End Property

    <ComponentModel.DefaultValue("")> _
    Public Property CampoUsuarioModificacion() As String
        Get
            Return mCampoUsuarioModificacion
        End Get
        Set(ByVal value As String)
            mCampoUsuarioModificacion = value
        End Set
    End Property

    <ComponentModel.DefaultValue("")> _
    Public Property UsuarioActual() As String
        Get
            Return mUsuarioActual
        End Get
        Set(ByVal value As String)
            mUsuarioActual = value
        End Set
    End Property

    Private bPermitirAgregarFila As Boolean = True
    Public Property PermitirAgregarFila() As Boolean
        Get
            Return bPermitirAgregarFila
        End Get
        Set(ByVal value As Boolean)
            bPermitirAgregarFila = value
        End Set
    End Property

    ''' <summary>
    ''' With no parent row, or a parent with zero child rows, every control is emptied. Exactly one
    ''' child row is displayed. Two or more child rows through RelacionPadre raise an exception,
    ''' because the panel shows a single row.
    ''' </summary>
    Friend Sub LlenarControles()
        Dim filaPadre As DataRow = GestionTabla.FilaPadre

        If filaPadre Is Nothing Then
            RaiseEvent LlenandoControles(Me, New FilaEventArgs(Nothing))
            LlenarValorControl(Nothing, Me)
            RaiseEvent ControlesLlenados(Me, New FilaEventArgs(Nothing))
        Else
            Select Case filaPadre.GetChildRows(RelacionPadre).Length
                Case 0
                    RaiseEvent LlenandoControles(Me, New FilaEventArgs(Nothing))
                    LlenarValorControl(Nothing, Me)
                    RaiseEvent ControlesLlenados(Me, New FilaEventArgs(Nothing))
                Case 1
                    Dim filaHija As DataRow = filaPadre.GetChildRows(RelacionPadre)(0)
                    RaiseEvent LlenandoControles(Me, New FilaEventArgs(filaHija))
                    LlenarValorControl(filaHija, Me)
                    RaiseEvent ControlesLlenados(Me, New FilaEventArgs(filaHija))
                Case Else
                    Throw New Exception("Hay mas de una fila hija en el filaGrupo")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Recursive: TextoBase controls are filled or cleared, nested IControlDatosHijo controls are
    ''' rebound, and any other control is descended into. The IsNot Me test matters because this
    ''' panel is itself an IControlDatosHijo. On the first call (ctl = Me) it falls through to the
    ''' loop over its own Controls instead of rebinding itself.
    ''' </summary>
    Private Sub LlenarValorControl(ByVal fila As DataRow, _
                                ByVal ctl As Control)

        If TypeOf ctl Is TextoBase Then
            Dim txt As TextoBase = ctl
            If Not fila Is Nothing Then
                txt.LlenarControl(fila)
            Else
                txt.Vaciar()
            End If
        ElseIf ctl IsNot Me AndAlso TypeOf ctl Is IControlDatosHijo Then
            Dim ctlHijo As IControlDatosHijo = ctl

            ' Nested controls with no main relation are left as they are, and their contents are
            ' not descended into.
            If ctlHijo.GestionTabla.DameRelacionPrincipal <> "" Then

                ' The old parent is cleared before any rebinding; in ModificacionMultiple both the
                ' parent row and the DataSource then stay Nothing.
                ctlHijo.GestionTabla.FilaPadre = Nothing

                If Estado = Estados.ModificacionMultiple Then
                    ctlHijo.GestionTabla.DataSource = Nothing

                ElseIf Estado = Estados.Consulta OrElse ctlHijo.TipoGestion = IControlDatosHijo.EnumTipoGestion.Consulta Then
                    ' In consultation (this panel's state or the child's TipoGestion), the child
                    ' shares this DataSource and filters by the parent key. With no row, the
                    ' filter "1=0" matches nothing, so the child shows empty.
                    ctlHijo.GestionTabla.FilaPadre = fila

                    ' Reassigned only when the instance differs, so an already bound child keeps
                    ' its DataSource.
                    If Me.DataSource IsNot ctlHijo.GestionTabla.DataSource Then
                        ctlHijo.GestionTabla.DataSource = Me.DataSource
                    End If
                    If fila Is Nothing Then
                        ctlHijo.GestionTabla.EstablecerFiltro("1=0")
                    Else
                        ctlHijo.GestionTabla.EstablecerFiltroPK()
                    End If
                Else
                    ' Edit states: the child works on DataSet.Clone, which copies the schema but
                    ' no rows. Its edits stay apart until LlenarFila merges them back. Extended
                    ' properties on the cloned tables are cleared.
                    Dim vDataSource As DataSet = DataSource.Clone
                    For Each tabla As DataTable In vDataSource.Tables
                        tabla.ExtendedProperties.Clear()
                    Next

                    ' Both branches choose the parent row the same way. They differ only in
                    ' copying child rows with AgregarFilasHija (Modificacion) or
                    ' AgregarFilasHijaYPadres (other kinds).
                    If ctlHijo.TipoGestion = IControlDatosHijo.EnumTipoGestion.Modificacion Then
                        ctlHijo.GestionTabla.AgregarTablasPadreHija(Me.DataSource, vDataSource)

                        ' When inserting, or with no current row, a placeholder row from
                        ' CrearFilaFicticia becomes the parent. Otherwise the current row and its
                        ' parents are copied into the clone, and that copy is the parent.
                        If Estado = Estados.Insercion OrElse fila Is Nothing Then
                            Dim FilaFicticia As DataRow = UtilsRjG.CrearFilaFicticia(vDataSource, DataMember)
                            RaiseEvent FilaFicticiaCreada(Me, New FilaEventArgs(FilaFicticia))
                            ctlHijo.GestionTabla.FilaPadre = FilaFicticia
                        Else
                            ctlHijo.GestionTabla.FilaPadre = UtilsRjG.AgregarFilaYPadres(vDataSource, fila)
                        End If

                        ' Child rows are copied only for a real row; a placeholder parent starts
                        ' with no children.
                        If Not fila Is Nothing Then
                            ctlHijo.GestionTabla.AgregarFilasHija(Me.DataSource, vDataSource, fila, ctlHijo.GestionTabla.FilaPadre, True)
                        End If
                    Else
                        If Estado = Estados.Insercion OrElse fila Is Nothing Then
                            Dim FilaFicticia As DataRow = UtilsRjG.CrearFilaFicticia(vDataSource, DataMember)
                            RaiseEvent FilaFicticiaCreada(Me, New FilaEventArgs(FilaFicticia))
                            ctlHijo.GestionTabla.FilaPadre = FilaFicticia
                        Else
                            ctlHijo.GestionTabla.FilaPadre = UtilsRjG.AgregarFilaYPadres(vDataSource, fila)
                        End If

                        If Not fila Is Nothing Then
                            ctlHijo.GestionTabla.AgregarFilasHijaYPadres(Me.DataSource, vDataSource, fila, ctlHijo.GestionTabla.FilaPadre, True)
                        End If
                    End If
                    ' Synchronisation is set up before the clone is handed to the child and
                    ' filtered by the parent key.
                    UtilsRjG.AgregarSincronizacionTablasPadreHija(Me, vDataSource, ctlHijo)

                    ctlHijo.GestionTabla.DataSource = vDataSource
                    ctlHijo.GestionTabla.EstablecerFiltroPK()
                End If
            End If
        Else
            For Each ctlHijo As Control In ctl.Controls
                LlenarValorControl(fila, ctlHijo)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Acts only in Modificacion state. Zero child rows: a new one is created and filled when
    ''' PermitirAgregarFila is True. One: control values are written and stamped, then EndEdit. More
    ''' than one: nothing is written.
    ''' </summary>
    Friend Sub LlenarFila(ByVal filaPadre As DataRow)
        If Estado = Estados.Modificacion Then
            Dim filaHija As DataRow
            Select Case filaPadre.GetChildRows(RelacionPadre).Length
                Case 0
                    If PermitirAgregarFila Then
                        filaHija = AgregarFilaControl(filaPadre)
                    End If
                Case 1
                    filaHija = filaPadre.GetChildRows(RelacionPadre)(0)
                    LlenarFila(filaHija, Me)
                    LlenarFilaFecha(filaHija)
                    LlenarFilaUsuario(filaHija)
                    ' Runs after the stamps, so any pending edit on the row, stamps included, is
                    ' committed together.
                    filaHija.EndEdit()
                Case Else
                    filaHija = Nothing
            End Select
        End If
    End Sub

    ''' <summary>
    ''' TextoBase controls write their value into the row. A nested editable child with a main
    ''' relation first gets its own row filled if it is a FilaGrupo. Its clone's deleted rows, then
    ''' added and modified rows, are then applied to this DataSource. Other containers are entered
    ''' only when they have children.
    ''' </summary>
    Private Sub LlenarFila(ByVal fila As DataRow, _
                            ByVal Control As Control)

        For Each ctl As Control In Control.Controls
            If TypeOf ctl Is TextoBase Then
                Dim txt As TextoBase = ctl
                txt.LlenarFila(fila)
            ElseIf Not Me.Controls Is Me AndAlso TypeOf ctl Is IControlDatosHijo Then
                If Estado = Estados.Modificacion Then
                    Dim ctlHijo As IControlDatosHijo = ctl
                    If ctlHijo.GestionTabla.DameRelacionPrincipal <> "" AndAlso ctlHijo.TipoGestion <> IControlDatosHijo.EnumTipoGestion.Consulta Then
                        If TypeOf ctl Is FilaGrupo Then
                            CType(ctl, FilaGrupo).LlenarFila(fila)
                        End If

                        ' Deletions are applied before additions and modifications; keep this
                        ' order when changing the merge.
                        ctlHijo.GestionTabla.ActualizarFilasHijaDeleted(ctlHijo.GestionTabla.DataSource, Me.DataSource)
                        ctlHijo.GestionTabla.ActualizarFilasHijaAddedModified(ctlHijo.GestionTabla.DataSource, Me.DataSource)
                    End If
                End If

            ElseIf ctl.Controls.Count > 0 Then
                LlenarFila(fila, ctl)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Insercion: the server date column gets Date.MinValue, or, only when that column is unset,
    ''' the client column gets Date.Now. Modification states: only the client column is written, and
    ''' only when no server column is set. The row must also be Modified or Detached. Example:
    ''' CampoFechaModificacion = "" and the client column set, on an Unchanged row, writes nothing.
    ''' </summary>
    Private Sub LlenarFilaFecha(ByVal fila As DataRow)
        If Estado = Estados.Insercion Then
            If CampoFechaModificacion <> "" Then
                fila(CampoFechaModificacion) = Date.MinValue
            ElseIf CampoFechaModificacionCliente <> "" Then
                fila(CampoFechaModificacionCliente) = Date.Now
            End If

        ElseIf Estado = Estados.Modificacion OrElse Estado = Estados.ModificacionMultiple Then
            If CampoFechaModificacion = "" AndAlso CampoFechaModificacionCliente <> "" Then
                If fila.RowState = DataRowState.Modified OrElse fila.RowState = DataRowState.Detached Then
                    fila(CampoFechaModificacionCliente) = Date.Now
                End If
                'Else, si el campoFechaModificacion esta establecido, se actualiza en la base de datos directamente
            End If
        End If
    End Sub

    ''' <summary>
    ''' The user is UsuarioActual, falling back to My.User.Name when it is empty. Inserts are always
    ''' stamped when the column is set; modifications only when the row is Modified or Detached.
    ''' </summary>
    Private Sub LlenarFilaUsuario(ByVal fila As DataRow)
        Select Case Estado
            Case Estados.Insercion
                If CampoUsuarioModificacion <> "" Then
                    If UsuarioActual = "" Then
                        fila(CampoUsuarioModificacion) = My.User.Name
                    Else
                        fila(CampoUsuarioModificacion) = UsuarioActual
                    End If
                End If

            Case Estados.Modificacion, Estados.ModificacionMultiple
                If fila.RowState = DataRowState.Modified OrElse fila.RowState = DataRowState.Detached Then
                    If CampoUsuarioModificacion <> "" Then
                        If UsuarioActual = "" Then
                            fila(CampoUsuarioModificacion) = My.User.Name
                        Else
                            fila(CampoUsuarioModificacion) = UsuarioActual
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The relation is looked up on the parent row's table, but the new row is built in the
    ''' same-named table of this panel's DataSource. Key columns are copied pairwise. Example: a
    ''' relation on (Empresa, Numero) sets both child columns from the parent's values. The row is
    ''' still Detached when stamped, so in Modificacion state the Detached case of the stamp rules
    ''' applies.
    ''' </summary>
    Friend Function AgregarFilaControl(ByVal filaPadre As DataRow) As DataRow
        Dim relation As DataRelation = filaPadre.Table.ChildRelations(RelacionPadre)
        Dim table As DataTable = DataSource.Tables(relation.ChildTable.TableName)
        Dim filaHija As DataRow = table.NewRow()

        For i As Integer = 0 To relation.ChildColumns.Length - 1
            filaHija(relation.ChildColumns(i).ColumnName) = filaPadre(relation.ParentColumns(i).ColumnName)
        Next

        LlenarFilaFecha(filaHija)
        LlenarFilaUsuario(filaHija)

        RaiseEvent AgregandoFila(Me, New FilaEventArgs(filaHija))

        table.Rows.Add(filaHija)

        RaiseEvent FilaAgregada(Me, New FilaEventArgs(filaHija))

        ' Control values are copied only after the row is in the table and FilaAgregada has fired.
        LlenarFila(filaHija, Me)

        Return filaHija
    End Function

    ''' <summary>
    ''' Fills listaErrores with each failing control and its message; it does not throw on
    ''' validation failure.
    ''' </summary>
    Friend Sub Validar(ByVal listaErrores As SortedList(Of Control, String))
        ValidaCamposFormularioControl(Me, listaErrores)
    End Sub

    ''' <summary>
    ''' Only editable TextoBase controls are checked, each with its error reset first. Nested
    ''' FilaGrupo and IControlDatosHijo controls are not descended into.
    ''' </summary>
    Private Sub ValidaCamposFormularioControl(ByVal control As Control, _
                                                ByVal listaErrores As SortedList(Of Control, String))

        For Each ctl As Control In control.Controls
            If TypeOf ctl Is TextoBase Then
                Dim txt As TextoBase = ctl
                If txt.EstaEditable Then
                    txt.ResetError()
                    Dim msgError As String = ""
                    If Not txt.ValidarCampo(msgError) Then
                        listaErrores.Add(ctl, msgError)
                    End If
                End If
            ElseIf Not TypeOf ctl Is FilaGrupo AndAlso Not TypeOf ctl Is IControlDatosHijo AndAlso ctl.Controls.Count > 0 Then
                ValidaCamposFormularioControl(ctl, listaErrores)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Created once, bound to this panel, on first read. Its FilaPadreAsignada handler is attached
    ''' then, so it is attached once.
    ''' </summary>
    Public ReadOnly Property GestionTabla() As clsGestionTabla Implements IControlDatosHijo.GestionTabla
        Get
            If mGestionTabla Is Nothing Then
                mGestionTabla = New clsGestionTabla(Me)
                AddHandler mGestionTabla.FilaPadreAsignada, AddressOf FilaGrupo_FilaPadreAsignada
            End If
            Return mGestionTabla
        End Get
    End Property

    <ComponentModel.DefaultValue(GetType(IControlDatosHijo.EnumTipoGestion), "Modificacion")> _
    Public Property TipoGestion() As IControlDatosHijo.EnumTipoGestion Implements IControlDatosHijo.TipoGestion
        Get
            Return mTipoGestion
        End Get
        Set(ByVal value As IControlDatosHijo.EnumTipoGestion)
            mTipoGestion = value
        End Set
    End Property

    ''' <summary>
    ''' Setting the filter immediately re-runs LlenarControles. That needs GestionTabla's parent row
    ''' and RelacionPadre to be usable at that moment.
    ''' </summary>
    <ComponentModel.DefaultValue("")> _
    Public Property Filtro() As String Implements IDatosTabla.Filtro
        Get
            Return mFiltro
        End Get
        Set(ByVal value As String)
            mFiltro = value
            LlenarControles()
        End Set
    End Property

    Private Sub FilaGrupo_FilaPadreAsignada(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent FilaPadreAsignada(Me, e)
    End Sub

    ''' <summary>
    ''' Lists nested IControlDatosHijo controls, excluding this panel. The search stops at each one
    ''' found, so data controls inside a found control are not listed.
    ''' </summary>
    Public Function DameControlesDatosHijos() As List(Of Controles.IControlDatosHijo) Implements Controles.IPadreable.DameControlesDatosHijos
        Dim lista As New List(Of Controles.IControlDatosHijo)

        DameControlesDatosHijos(Me, lista)

        Return lista
    End Function
    Private Sub DameControlesDatosHijos(ByVal contenedor As System.Windows.Forms.Control, _
                                        ByVal lista As List(Of Controles.IControlDatosHijo))

        For Each ctl As System.Windows.Forms.Control In contenedor.Controls
            If ctl IsNot Me AndAlso TypeOf ctl Is Controles.IControlDatosHijo Then
                lista.Add(DirectCast(ctl, Controles.IControlDatosHijo))
            ElseIf ctl.Controls.Count > 0 Then
                DameControlesDatosHijos(ctl, lista)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Carries the row an event concerns. It may be Nothing when controls are emptied, and handlers
    ''' can replace it through Fila.
    ''' </summary>
    Public Class FilaEventArgs
        Inherits EventArgs

        Private mFila As DataRow

        Public Sub New(ByVal _fila As DataRow)
            mFila = _fila
        End Sub

        Public Property Fila() As DataRow
            Get
                Return mFila
            End Get
            Set(ByVal value As DataRow)
                mFila = value
            End Set
        End Property
    End Class
End Class
End Namespace
