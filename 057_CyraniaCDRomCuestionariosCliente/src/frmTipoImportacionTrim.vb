' Lets the user choose which quarters, numbered 1 to 4, to import, offering only the ones the
' caller allows. The caller first passes the available quarters to
' EstablecerTrimestresSeleccionables, which shows and pre-checks the matching checkboxes and hides
' and unchecks the rest, and then shows the form as a dialog. Accept closes with OK only when at
' least one quarter is checked and the confirmation is not answered No. Otherwise the form closes
' with Cancel. After OK, ObtenerTrimestresSeleccionados reads back the checked quarters in
' ascending order.
Imports Galvelor.GARRATRA.Controles.GestorMensajes

Public Class frmTipoImportacionTrim

#Region "Constructores"
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Inicializar()


    End Sub

#End Region

#Region "Métodos privados"

    ''' <summary>
    ''' Loads every caption, including the checkbox titles, from resources. The constructor calls it
    ''' right after InitializeComponent, once the controls exist.
    ''' </summary>
    Private Sub Inicializar()
        Me.Text = My.Resources.Textos.frmTipoImportacionTrim_Text
        btnAceptar.Text = My.Resources.Textos.frmTipoImportacionTrim_btnAceptar_Text
        btnCancelar.Text = My.Resources.Textos.frmTipoImportacionTrim_btnCancelar_Text
        chkPrimero.Titulo = My.Resources.Textos.frmTipoImportacionTrim_chkPrimero_Text
        chkSegundo.Titulo = My.Resources.Textos.frmTipoImportacionTrim_chkSegundo_Text
        chkTercero.Titulo = My.Resources.Textos.frmTipoImportacionTrim_chkTercero_Text
        chkCuarto.Titulo = My.Resources.Textos.frmTipoImportacionTrim_chkCuarto_Text
        lblInformacion.Text = My.Resources.Textos.frmTipoImportacionTrim_lblInformacion_Text
    End Sub

#End Region

#Region "Metodos públicos"
    Public Sub EstablecerTrimestresSeleccionables(ByVal listaTrimestres As List(Of Integer))

        Dim mostrarPrimero, mostrarSegundo, mostrarTercero, mostrarCuarto As Boolean
        mostrarPrimero = False
        mostrarSegundo = False
        mostrarTercero = False
        mostrarCuarto = False

        ' Values outside 1 to 4 are ignored, and a duplicate only sets the same flag again. For
        ' example, {2, 4, 4, 7} shows and checks only the second and fourth quarters. An empty
        ' list hides every checkbox, so Accept can then only show the warning.
        For Each item As Integer In listaTrimestres
            Select Case item
                Case 1 : mostrarPrimero = True
                Case 2 : mostrarSegundo = True
                Case 3 : mostrarTercero = True
                Case 4 : mostrarCuarto = True
            End Select
        Next

        'Ahora configuramos los checkboxes según las opciones seleccionadas.
        chkPrimero.Visible = mostrarPrimero
        ' Offered quarters start checked, and hidden ones are forced unchecked, so a quarter that
        ' was not offered cannot come back from ObtenerTrimestresSeleccionados.
        If mostrarPrimero = True Then
            chkPrimero.Checked = CheckState.Checked
        Else
            chkPrimero.Checked = CheckState.Unchecked
        End If

        chkSegundo.Visible = mostrarSegundo
        If mostrarSegundo = True Then
            chkSegundo.Checked = CheckState.Checked
        Else
            chkSegundo.Checked = CheckState.Unchecked
        End If

        chkTercero.Visible = mostrarTercero
        If mostrarTercero = True Then
            chkTercero.Checked = CheckState.Checked
        Else
            chkTercero.Checked = CheckState.Unchecked
        End If

        chkCuarto.Visible = mostrarCuarto
        If mostrarCuarto = True Then
            chkCuarto.Checked = CheckState.Checked
        Else
            chkCuarto.Checked = CheckState.Unchecked
        End If

    End Sub

    Public Function ObtenerTrimestresSeleccionados() As List(Of Integer)

        Dim lista As New List(Of Integer)

        ' The fixed order of checks makes the list ascending: with the first and third checked it
        ' returns {1, 3}, and with nothing checked it returns an empty list.
        If chkPrimero.Checked = CheckState.Checked Then lista.Add(1)
        If chkSegundo.Checked = CheckState.Checked Then lista.Add(2)
        If chkTercero.Checked = CheckState.Checked Then lista.Add(3)
        If chkCuarto.Checked = CheckState.Checked Then lista.Add(4)

        Return lista

    End Function
#End Region

#Region "Eventos"

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Dim msg, titulo As String

        'Comprobamos que al menos ha marcado un trimestre.
        If Me.ObtenerTrimestresSeleccionados.Count = 0 Then
            titulo = My.Resources.Missatges.MsgBox_Caption_ImportacionDisquete
            ' The warning leaves the form open with no DialogResult set, so the user can still
            ' change the selection.
            Mensaje.MostrarExclamacion(My.Resources.Missatges.frmTipoImportacionTrim_DebeSeleccionarTrimestre, titulo, Me)
            Exit Sub
        End If

        'Pedimos confirmación.
        msg = My.Resources.Missatges.frmTipoImportacionTrim_EstaSeguroImportarDatos
        titulo = My.Resources.Missatges.MsgBox_Caption_TipoImportacionTrim

        Dim respuesta As Mensaje.Respuesta
        respuesta = Mensaje.MostrarPregunta(msg, titulo, Mensaje.Respuesta.Si, False, Me)

        ' Only an explicit No cancels; any other answer counts as confirmation and closes with OK.
        If respuesta = Mensaje.Respuesta.No Then
            'El usuario no confirma el borrado de los datos.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        'Si el usuario confirma, cerramos la ventana.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

End Class
