' Shows a modal dialog that asks the user to pick one import source and then opens the matching
' import dialog for the same questionnaire. On Load, Inicializa registers the five check boxes,
' attaches one shared CheckedChanged handler to all of them, loads the CNAE list for the
' questionnaire and disables Aceptar. The handler keeps at most one box ticked and enables Aceptar
' only while one is ticked. Aceptar opens the chosen dialog with the same questionnaire id and
' closes this form with OK only when that dialog returns OK. Closing the form detaches the
' handlers.
Imports Cyrania.CDRom.Comunes.Controles
Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Galvelor.GARRATRA.Controles
Imports Cyrania.CDRom.Depuracion.Interfaz

Public Class frmImportaciones

    #Region " Variables de Formulario "

    ''' <summary>
    ''' Set in the constructor, so it is available before Load, and passed unchanged to
    ''' CargarListaCnaes and to every import dialog.
    ''' </summary>
    Private _idcuest As IDInstCuest
    ''' <summary>
    ''' Shared by Inicializa, Casillas_CheckedChanged and the FormClosed handler. A box left out of
    ''' this list would not be mutually exclusive with the others.
    ''' </summary>
    Private _listaCasillas As New List(Of TextBoxes.TextoCheckBox)

    #End Region

    #Region " Constructores "

    Public Sub New(ByVal idCuest As IDInstCuest)

        'Llamada al método que da soporte al diseñador. No modificar.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        _idcuest = idCuest

    End Sub

    #End Region

    #Region " Métodos Formulario "

    Private Sub Inicializa()

        ' The window caption is the main form's resource text, a space, and the company tax id.
        Me.Text = My.Resources.Textos.frmPrincipal_Text & " " & clsDatosGlobales.CifEmpresa
        Me.AcceptButton = Me.btnAceptar
        _listaCasillas.Add(Me.chkCuestionarioAnterior)
        _listaCasillas.Add(Me.chkDisquete)
        _listaCasillas.Add(Me.chkXBRL)
        _listaCasillas.Add(Me.chkD2)
        _listaCasillas.Add(Me.chkCopiaSeguridad)
        ' The handler is attached in code rather than with Handles so one method serves all five
        ' boxes. It is removed again in FormClosed.
        For Each casilla As TextBoxes.TextoCheckBox In _listaCasillas
            AddHandler casilla.CheckedChanged, AddressOf Me.Casillas_CheckedChanged
            casilla.CampoObligatorio = TextBoxes.TextoBase.TipoCampoObligatorio.Si
        Next
        ' Runs during Load, before the user can open any import dialog.
        Call clsCnaes.CargarListaCnaes(_idcuest)
        ' Starts disabled because no box is ticked yet. Only Casillas_CheckedChanged turns it on.
        Me.btnAceptar.Enabled = False

    End Sub

    Private Sub Aceptar()

        Dim importacionOK As Boolean = False
        Dim tipo As String = String.Empty
        Dim ruta As String = String.Empty

        Try

            ' The ElseIf order only matters if several boxes are ticked. Casillas_CheckedChanged
            ' keeps at most one ticked. With none ticked, importacionOK stays False and the dialog stays
            ' open.
            If Me.chkCuestionarioAnterior.Checked = CheckState.Checked Then
                'Cuestionario anterior
                importacionOK = ImportarAnterior()
            ElseIf Me.chkDisquete.Checked = CheckState.Checked Then
                'Importador de Disquete
                importacionOK = ImportarDisquete()
            ElseIf Me.chkXBRL.Checked = CheckState.Checked Then
                'Importador de XBRL
                importacionOK = ImportarXBRL()
            ElseIf Me.chkD2.Checked = CheckState.Checked Then
                'Importador de D2
                importacionOK = ImportarD2()
            ElseIf Me.chkCopiaSeguridad.Checked = CheckState.Checked Then
                'Importador de Copia de seguridad
                importacionOK = ImportarCopiaSeguridad()
            End If

            If importacionOK Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If

        Catch ex As Exception
            ' An exception thrown by any import dialog is shown here. This form stays open with
            ' its DialogResult unchanged.
            clsMensajes.MostrarMensajeError(ex, Me)
        End Try

    End Sub

    Private Sub Cancelar()

        ' Lets the caller tell a user cancel apart from a successful import.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Importa datos del cuestionario anterior del CBA
    ''' </summary>
    ''' <remarks></remarks>
    Private Function ImportarAnterior() As Boolean

        ' Using disposes the child form even though Return leaves from inside the block. A Cancel
        ' or any result other than OK yields False.
        Using f As New frmImportacionAnterior(_idcuest, False)
        If f.ShowDialog() = DialogResult.OK Then
            Return True
        Else
            Return False
        End If
        End Using

    End Function

    ''' <summary>
    ''' Importa datos desde disquete
    ''' </summary>
    ''' <remarks></remarks>
    Private Function ImportarDisquete() As Boolean

        ' Same pattern as ImportarAnterior: True only when the child dialog closes with OK.
        Using f As New frmImportacionDisquete(_idcuest, False, False)
        If f.ShowDialog() = DialogResult.OK Then
            Return True
        Else
            Return False
        End If
        End Using

    End Function

    ''' <summary>
    ''' Importa datos desde un fichero XBRL
    ''' </summary>
    ''' <remarks></remarks>
    Private Function ImportarXBRL() As Boolean

        Using f As New frmImportacionXBRL(_idcuest, False)
        If f.ShowDialog() = DialogResult.OK Then
            Return True
        Else
            Return False
        End If
        End Using

    End Function

    ''' <summary>
    ''' Importa datos desde un fichero D2
    ''' </summary>
    ''' <remarks></remarks>
    Private Function ImportarD2() As Boolean

        Using f As New frmImportacionD2(_idcuest, False)
        If f.ShowDialog() = DialogResult.OK Then
            Return True
        Else
            Return False
        End If
        End Using

    End Function

    ''' <summary>
    ''' Recupera datos desde una copia de seguridad
    ''' </summary>
    ''' <remarks></remarks>
    Private Function ImportarCopiaSeguridad() As Boolean

        ' Unlike the other four dialogs, this one receives only the questionnaire id.
        Using f As New Cuestionarios.Controles.frmRecuperacionCopiaSeguridad(_idcuest)
        If f.ShowDialog() = DialogResult.OK Then
            Return True
        Else
            Return False
        End If
        End Using

    End Function

    #End Region

    #Region " Manejadores de eventos "

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAceptar.Click

        Call Aceptar()

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click

        Call Cancelar()

    End Sub

    Private Sub frmImportaciones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call Inicializa()

    End Sub

    ''' <summary>
    ''' Only the handlers added in Inicializa are removed. The Handles-based ones are left alone.
    ''' </summary>
    Private Sub frmImportaciones_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        'Quitamos los manejadores de las casillas
        For Each casilla As TextBoxes.TextoCheckBox In _listaCasillas
            RemoveHandler casilla.CheckedChanged, AddressOf Me.Casillas_CheckedChanged
        Next

    End Sub

    ''' <summary>
    ''' Makes the five boxes behave like radio buttons that can also all be cleared.
    ''' </summary>
    Private Sub Casillas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim casillaPresionada As TextBoxes.TextoCheckBox = CType(sender, TextBoxes.TextoCheckBox)
        If casillaPresionada.Checked = CheckState.Checked Then
            For Each casilla As TextBoxes.TextoCheckBox In _listaCasillas
                If casilla IsNot casillaPresionada Then
                    casilla.Checked = CheckState.Unchecked
                End If
            Next
            Me.btnAceptar.Enabled = True
        Else
            ' Reached when the user unticks the only ticked box, or when another box is being
            ' unticked by the loop above.
            Me.btnAceptar.Enabled = False
        End If

    End Sub

    #End Region

End Class
