

''' <summary>
''' Dialog that lists the rows of the CLAVES_NO_IMPORTADAS table in a grid with Spanish headers; the
''' shared MostrarClavesNoCargadas builds it, shows it modally and disposes it.
''' </summary>
Friend Class FrmClavesNoCargadas
    Public Sub New()
        ' 
        ' Requerido por el Diseñador de Windows Forms
        ' 
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Public Shared Sub MostrarClavesNoCargadas(ByVal ds As DSTClavesNoImportadas)

        Dim frm As New FrmClavesNoCargadas

        frm.DataGridView1.DataSource = ds
        ' The columns looked up by name below are the ones the grid creates from this binding.
        frm.DataGridView1.DataMember = ds.CLAVES_NO_IMPORTADAS.TableName

        frm.DataGridView1.Columns(ds.CLAVES_NO_IMPORTADAS.CODIGOColumn.ColumnName).HeaderText = "Código"
        frm.DataGridView1.Columns(ds.CLAVES_NO_IMPORTADAS.VALORColumn.ColumnName).HeaderText = "Valor"
        frm.DataGridView1.Columns(ds.CLAVES_NO_IMPORTADAS.DESCRIPCIONColumn.ColumnName).HeaderText = "Descripción"
        frm.DataGridView1.Columns(ds.CLAVES_NO_IMPORTADAS.DESCRIPCIONColumn.ColumnName).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        frm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' the dialog returns.
        frm.Dispose()
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        Me.Close()
    End Sub
End Class
