' Lets the user choose between two import sources, diskette or backup copy, and opens the matching
' import dialog for the questionnaire instance given to the constructor. On Load the two
' checkboxes are hooked to one shared handler and Accept is disabled. The handler keeps at most
' one box checked and enables Accept only while one is. Accept opens the chosen child dialog and
' closes this form with OK only if that dialog returned OK. FormClosed unhooks the handlers.
Imports Cyrania.CDRom.Cuestionarios.Controles
Imports Cyrania.CDRom.Comunes.Controles
Imports Galvelor.GARRATRA.Controles.TextBoxes
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Depuracion.Interfaz

Public Class frmImportaciones

#Region " Campos "
    ''' <summary>
    ''' Questionnaire instance passed on to whichever import dialog is opened.
    ''' </summary>
    Private _idcuest As IDInstCuest
    ''' <summary>
    ''' Filled in Inicializa; used to keep the boxes exclusive and to detach their handlers on
    ''' close.
    ''' </summary>
    Private _listaCasillas As New List(Of TextoCheckBox)
#End Region

#Region " Constructores "

    Public Sub New(ByVal idCuest As IDInstCuest)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        _idcuest = idCuest

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
    End Sub

#End Region

#Region " Métodos privados "

    Private Sub Inicializa()

        Me.Text = My.Resources.Textos.frmPrincipal_Text & " " & clsDatosGlobales.CifEmpresa
        Me.AcceptButton = Me.btnAceptar

        Me._listaCasillas.Add(chkDisquete)
        Me._listaCasillas.Add(chkCopiaSeguridad)

        For Each casilla As TextoCheckBox In _listaCasillas
            AddHandler casilla.CheckedChanged, AddressOf Me.Casillas_CheckedChanged
            casilla.CampoObligatorio = TextoBase.TipoCampoObligatorio.Si
        Next

        ' Only Casillas_CheckedChanged turns Accept back on, once a box is checked.
        Me.btnAceptar.Enabled = False

    End Sub

    Private Sub Aceptar()

        Dim importacionOK As Boolean = False

        Dim zona As String = String.Empty
        Dim orden As String = String.Empty

        Try

            ' Diskette is tested first, so it would win if both were checked, though the handler
            ' prevents that.
            If chkDisquete.Checked = CheckState.Checked Then

                importacionOK = ImportarDisquete()

            ElseIf Me.chkCopiaSeguridad.Checked = CheckState.Checked Then

                importacionOK = ImportarCopiaSeguridad()

            End If

            ' If the child dialog was cancelled, importacionOK stays False and this form stays
            ' open so the user can choose again.
            If importacionOK Then
                DialogResult = DialogResult.OK
                Me.Close()
            End If

        Catch ex As System.Exception
            ' Errors from either child dialog are shown here and the form remains open.
            clsMensajes.MostrarMensajeError(ex, Me)
        End Try

    End Sub

    Private Sub Cancelar()

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

#End Region

#Region " Métodos Llamadores "

#Region "Interacción con la dll Importacion"

    Private Function ImportarDisquete() As Boolean

        ' Using disposes the child form once ShowDialog returns; any result other than OK counts
        ' as failure.
        Using imp As New frmImportacionDisquete(_idcuest, False)

            If imp.ShowDialog() = DialogResult.OK Then
                Return True
            Else
                Return False
            End If
        End Using
    End Function

    Private Function ImportarCopiaSeguridad() As Boolean

        Using imp As New frmRecuperacionCopiaSeguridad(_idcuest)

            If imp.ShowDialog() = DialogResult.OK Then
                Return True
            Else
                Return False
            End If
        End Using

    End Function

#End Region

#End Region

#Region " Eventos del Formulario "

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Me.Aceptar()
    End Sub
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Cancelar()
    End Sub

    Private Sub frmImportaciones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Inicializa()
    End Sub
    ''' <summary>
    ''' Removes the handlers added in Inicializa for every box in the list.
    ''' </summary>
    Private Sub frmImportaciones_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        For Each casilla As TextoCheckBox In _listaCasillas
            RemoveHandler casilla.CheckedChanged, AddressOf Me.Casillas_CheckedChanged
        Next
    End Sub

#End Region

#Region " Eventos de los controles"

    Private Sub Casillas_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim chk As TextoCheckBox = CType(sender, TextoCheckBox)

        If chk.Checked = CheckState.Checked Then
            For Each casilla As TextoCheckBox In _listaCasillas
                If casilla IsNot chk Then casilla.Checked = CheckState.Unchecked
            Next
            Me.btnAceptar.Enabled = True
        Else
            Me.btnAceptar.Enabled = False
        End If

    End Sub

#End Region

End Class
