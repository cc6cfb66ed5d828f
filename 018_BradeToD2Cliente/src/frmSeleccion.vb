Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports BradeTo.D2.Utiles

''' <summary>
''' Selección del depósito con el que se trabaja: los de la carpeta de trabajo, uno nuevo o uno
''' importado de un XML/ZIP. Al aceptar deja el depósito elegido en Globales.DepositoActual.
''' </summary>
Public Class frmSeleccion

    ''' <summary>
    ''' Set only by Seleccionar, so it stays Nothing when the dialog is cancelled or closed in any
    ''' other way.
    ''' </summary>
    Private mDepositoSeleccionado As Deposito
    ''' <summary>
    ''' True only for a deposit that comes from the import dialog. Opening an existing deposit or
    ''' creating one leaves it False.
    ''' </summary>
    Private mEsImportacion As Boolean

    Public Sub New()
        InitializeComponent()
        Me.Icon = My.Resources.D2
        Me.Text = "Depósito digital " & Constantes.EjercicioAplicacion & " - Selección de depósito"
        ' The list is filled before the form is shown, so the first deposit is already selected
        ' when the user first sees it.
        CargarLista()
    End Sub

    Public ReadOnly Property DepositoSeleccionado() As Deposito
        Get
            Return mDepositoSeleccionado
        End Get
    End Property

    ''' <summary>
    ''' El depósito elegido se acaba de importar (hay que validarlo).
    ''' </summary>
    Public ReadOnly Property EsImportacion() As Boolean
        Get
            Return mEsImportacion
        End Get
    End Property

    ''' <summary>
    ''' Each item's Text is the deposit name. btnAbrir_Click and btnBorrar_Click use that name as
    ''' the key to find the deposit folder under the working directory, so the name must stay in the
    ''' first column.
    ''' </summary>
    Private Sub CargarLista()
        lblCarpeta.Text = "Carpeta de trabajo: " & PathTrabajo.DameDirectorioTrabajoActual()
        lvDepositos.Items.Clear()
        For Each dep As Deposito In GestorDepositos.DameDepositos()
            Dim item As New ListViewItem(dep.Nombre)
            item.SubItems.Add(dep.CIF)
            item.SubItems.Add(dep.Descripcion)
            item.SubItems.Add(dep.EjercicioDeposito.ToString)
            item.SubItems.Add(Comunes.DataSets.SubtipoCuest.NombreLargo(dep.SubTipo))
            lvDepositos.Items.Add(item)
        Next
        ' Selecting the first row lets Abrir work without a click. When the list is empty nothing
        ' is selected, and Abrir shows its warning.
        If lvDepositos.Items.Count > 0 Then lvDepositos.Items(0).Selected = True
    End Sub

    ''' <summary>
    ''' Every accepting path closes through here. The fields and Globales.DepositoActual are set
    ''' before Close, so a caller that reads the properties after ShowDialog returns OK sees the
    ''' chosen deposit.
    ''' </summary>
    Private Sub Seleccionar(ByVal dep As Deposito, ByVal importado As Boolean)
        mDepositoSeleccionado = dep
        mEsImportacion = importado
        Globales.DepositoActual = dep
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' This handler also runs on a double-click in the list. The same selection check therefore
    ''' applies to both.
    ''' </summary>
    Private Sub btnAbrir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAbrir.Click, lvDepositos.DoubleClick
        If lvDepositos.SelectedItems.Count = 0 Then
            Mensaje.MostrarExclamacion("Debe seleccionar un depósito.", "Atención", Me)
            Return
        End If
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim dep As Deposito = GestorDepositos.DameDeposito(PathTrabajo.DameDirectorioDepositoActual(lvDepositos.SelectedItems(0).Text))
            ' Formula values and new SR keys are loaded before the deposit is handed over. If any
            ' step throws, the error is shown and the dialog stays open without selecting
            ' anything.
            dep.CargarFormulValor(False, Nothing)
            dep.RellenaNuevasClavesSR()
            Seleccionar(dep, False)
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        Finally
            ' The Finally block restores the cursor even when loading fails.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnNuevo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNuevo.Click
        Using frm As New CreacionCuest.frmWizardCreacionDeposito()
            ' If the wizard is cancelled, this dialog stays open on the same list.
            If frm.ShowDialog(Me) = DialogResult.OK Then Seleccionar(frm.DepositoCreado, False)
        End Using
    End Sub

    Private Sub btnImportar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImportar.Click
        Using frm As New ImportacionCuest.FrmImportarDatos(False)
            If frm.ShowDialog(Me) = DialogResult.OK Then Seleccionar(frm.DepositoCreado, True)
        End Using
    End Sub

    Private Sub btnBorrar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBorrar.Click
        If lvDepositos.SelectedItems.Count = 0 Then Return
        Dim nombre As String = lvDepositos.SelectedItems(0).Text
        ' The question defaults to No, so only an explicit Yes deletes the deposit folder and its
        ' documents.
        If Mensaje.MostrarPregunta("¿Desea borrar el depósito '" & nombre & "' y todos sus documentos?", "Atención", Mensaje.Respuesta.No, False, Me) = Mensaje.Respuesta.Si Then
            Try
                GestorDepositos.EliminaDeposito(PathTrabajo.DameDirectorioTrabajoActual(), nombre)
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
            ' The list is reloaded even when deletion threw, so it reflects what GestorDepositos
            ' reports after the attempt.
            CargarLista()
        End If
    End Sub

    Private Sub btnCarpeta_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCarpeta.Click
        Using dlg As New FolderBrowserDialog
            dlg.SelectedPath = PathTrabajo.DameDirectorioTrabajoActual()
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                PathTrabajo.AñadirDirectorioTrabajo(dlg.SelectedPath)
                ' After the folder is added, the label and items are rebuilt from the working
                ' directory as it now stands.
                CargarLista()
            End If
        End Using
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelar.Click
        ' Cancelling leaves DepositoSeleccionado as Nothing and does not touch
        ' Globales.DepositoActual.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
