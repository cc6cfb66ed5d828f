''' <summary>
''' A dialog for choosing the base working directory, either from a drop-down list or by browsing
''' for a folder. The state given to the constructor sets the wording in Inicializar and, in Load,
''' how the default directory for the current questionnaire type is added or preselected. On accept,
''' a folder that already holds the annual or the quarterly configuration file is rejected. In
''' modification mode the user must also confirm the change. Closing without an OK result asks for
''' confirmation unless the form is in modification mode. DirectoriosTrabajo and
''' DirectorioBaseTrabajo expose the list and the chosen entry.
''' </summary>
Public Class frmSeleccionDirectorioTrabajo
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    Private _idCuest As Depuracion.Interfaz.IDInstCuest
    Private _estado As clsDirectorioTrabajo.eEstadoDirectorioTrabajo

#Region " Propiedades públicas "

    Public Sub New(ByVal estado As clsDirectorioTrabajo.eEstadoDirectorioTrabajo)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' The state must be stored before Inicializar runs, because Inicializar picks the label
        ' and title texts from it; Load reads it again later.
        _estado = estado

        ' Añade cualquier inicialización después de la llamada a InitializeComponent().
        Inicializar()
    End Sub
    ''' <summary>
    ''' The getter builds a new list by copying the combo items in order. The setter replaces every
    ''' item, and Nothing simply leaves the list empty. Items set before the form is shown can still
    ''' be changed by Load, depending on the state.
    ''' </summary>
    Public Property DirectoriosTrabajo() As List(Of String)
        Get
            Dim listaDirectorios As New List(Of String)
            For Each dir As String In txtDirectorioBaseTrabajo.Items
                listaDirectorios.Add(dir)
            Next
            Return listaDirectorios
        End Get
        Set(value As List(Of String))
            txtDirectorioBaseTrabajo.Items.Clear()
            If value IsNot Nothing Then
                txtDirectorioBaseTrabajo.Items.AddRange(value.ToArray)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Returns the text of the selected item, or an empty string when the list is empty or nothing
    ''' is selected. The setter uses the case-insensitive lookup, so a path that is not listed
    ''' yields -1 and clears the selection.
    ''' </summary>
    Public Property DirectorioBaseTrabajo() As String
        Get
            If txtDirectorioBaseTrabajo.Items.Count > 0 AndAlso txtDirectorioBaseTrabajo.SelectedIndex >= 0 Then
                Return txtDirectorioBaseTrabajo.Items(txtDirectorioBaseTrabajo.SelectedIndex).ToString()
            Else
                Return String.Empty
            End If
        End Get
        Set(value As String)
            txtDirectorioBaseTrabajo.SelectedIndex = IndiceDirectorioEnLista(value)
        End Set
    End Property

#End Region

#Region " Métodos privados "

    Private Sub Aceptar()

        ' Answering No returns without setting DialogResult, so the dialog stays open for another
        ' choice.
        If _estado = clsDirectorioTrabajo.eEstadoDirectorioTrabajo.ModificacionDirectorio Then
            ' Si se está cambiando el directorio, se pide confirmación
            If Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarPregunta(My.Resources.Missatges.frmSeleccionDirectorioTrabajo_Modificacion, Me) = Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta.No Then Exit Sub
        End If

        ' Se comprueba que no exista ya una configuración en el directorio elegido.
        If IO.Directory.Exists(DirectorioBaseTrabajo) Then
            Dim nombreFichero As String

            ' These checks run only when the folder already exists; a path that does not exist
            ' goes straight to OK. Both the annual and the quarterly file names are checked
            ' whatever the current type is, and the first one found is named in the warning.
            nombreFichero = Comunes.AccesoRecursos.ConfiguradorCuestionarios.DameNombreFichero(Comunes.Utils.Enumeraciones.enumTipoCuestionario.Anual)
            If IO.File.Exists(IO.Path.Combine(DirectorioBaseTrabajo, nombreFichero)) Then
                Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarExclamacion(String.Format(My.Resources.Missatges.DirectorioTrabajoContieneConfiguracion, nombreFichero), Me)
                Exit Sub
            End If

            nombreFichero = Comunes.AccesoRecursos.ConfiguradorCuestionarios.DameNombreFichero(Comunes.Utils.Enumeraciones.enumTipoCuestionario.Trimestral)
            If IO.File.Exists(IO.Path.Combine(DirectorioBaseTrabajo, nombreFichero)) Then
                Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarExclamacion(String.Format(My.Resources.Missatges.DirectorioTrabajoContieneConfiguracion, nombreFichero), Me)
                Exit Sub
            End If

        End If

        ' DialogResult is set to OK before Close so that ComprobarSalir lets the form close
        ' without asking.
        Me.DialogResult = DialogResult.OK

        Me.Close()
    End Sub

    Private Function ComprobarSalir() As Boolean
        ' Closing is allowed with no question in modification mode or after a successful accept.
        ' Otherwise the user is asked, and only the answer Si lets the form close.
        If _estado = clsDirectorioTrabajo.eEstadoDirectorioTrabajo.ModificacionDirectorio OrElse _
           Me.DialogResult = DialogResult.OK OrElse _
           Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarPregunta(My.Resources.Missatges.frmSeleccionDirectorioTrabajo_Salir, Me) = Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta.Si Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub Inicializar()
        If Negocio.clsDatosGlobales.TipoCuestionario = Comunes.Utils.Enumeraciones.enumTipoCuestionario.Anual Then
            Me.Text = My.Resources.Textos.frmSeleccionDirectorioTrabajo_Anual_Text
        Else
            Me.Text = My.Resources.Textos.frmSeleccionDirectorioTrabajo_Trimestral_Text
        End If
        ' The current exercise for the active questionnaire type is appended to the title chosen
        ' above.
        Me.Text &= Comunes.Utils.Constantes.EjercicioActualCuestionario(Negocio.clsDatosGlobales.TipoCuestionario)

        Etiqueta1.Text = My.Resources.Textos.frmSeleccionDirectorioTrabajo_Etiqueta1_Text

        ' Each of the four states sets its own info text and combo title; any other value keeps
        ' the designer texts.
        Select Case _estado
            Case clsDirectorioTrabajo.eEstadoDirectorioTrabajo.FicheroConfigAppNoCreado
                lblInfo.Text = My.Resources.Textos.frmSeleccionDirectorioTrabajo_lblInfo_Caso1_Text
                txtDirectorioBaseTrabajo.Titulo = My.Resources.Textos.frmSeleccionDirectorioTrabajo_txtDirectorioBaseTrabajo_Caso1_Text

            Case clsDirectorioTrabajo.eEstadoDirectorioTrabajo.RutaBaseTrabajoNoDefinida
                lblInfo.Text = My.Resources.Textos.frmSeleccionDirectorioTrabajo_lblInfo_Caso2_Text
                txtDirectorioBaseTrabajo.Titulo = My.Resources.Textos.frmSeleccionDirectorioTrabajo_txtDirectorioBaseTrabajo_Caso2_Text

            Case clsDirectorioTrabajo.eEstadoDirectorioTrabajo.FicheroConfigCuestionarioNoLocalizado
                lblInfo.Text = My.Resources.Textos.frmSeleccionDirectorioTrabajo_lblInfo_Caso3_Text
                txtDirectorioBaseTrabajo.Titulo = My.Resources.Textos.frmSeleccionDirectorioTrabajo_txtDirectorioBaseTrabajo_Caso3_Text

            Case clsDirectorioTrabajo.eEstadoDirectorioTrabajo.ModificacionDirectorio
                lblInfo.Text = My.Resources.Textos.frmSeleccionDirectorioTrabajo_lblInfo_Caso4_Text
                txtDirectorioBaseTrabajo.Titulo = My.Resources.Textos.frmSeleccionDirectorioTrabajo_txtDirectorioBaseTrabajo_Caso4_Text
        End Select

        btnAceptar.Text = My.Resources.Textos.frmSeleccionDirectorioTrabajo_btnAceptar_Text
        btnCancelar.Text = My.Resources.Textos.frmSeleccionDirectorioTrabajo_btnCancelar_Text
    End Sub

    Private Sub BuscarDirectorio()
        dlgFolder.Description = My.Resources.Textos.frmSeleccionDirectorioTrabajo_dlgFolder_Description

        If dlgFolder.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Paths beginning with \\ are network shares, which are refused so that the user picks
            ' a physical or mapped drive; the message reuses the backup-destination caption.
            If dlgFolder.SelectedPath.Substring(0, 2) = "\\" Then
                Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarExclamacion(My.Resources.Missatges.DebeSeleccionarUnidadFisicaOMapeada, My.Resources.Missatges.MsgBox_Caption_DestinoCopiaSeguridad, Me)
                Exit Sub
            End If

            ' The chosen folder goes to the top of the list and is selected, even if the same path
            ' is already listed further down.
            txtDirectorioBaseTrabajo.Items.Insert(0, dlgFolder.SelectedPath)
            txtDirectorioBaseTrabajo.SelectedIndex = 0
        End If
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Try
            ' Any exception from accepting, such as an I/O error, is shown with support details,
            ' and the form stays open.
            Aceptar()

        Catch ex As Exception
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(My.Resources.Missatges.frmSeleccionDirectorioTrabajo_Excepcion & vbCrLf & vbCrLf & My.Resources.Missatges.DatosSoporteTecnico, ex, Me)
        End Try
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Try
            ' Cancel still passes through the closing handler. Outside modification mode the user
            ' is asked to confirm, and answering No keeps the form open.
            Me.DialogResult = DialogResult.Cancel

            Me.Close()

        Catch ex As Exception
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(My.Resources.Missatges.frmSeleccionDirectorioTrabajo_Excepcion & vbCrLf & vbCrLf & My.Resources.Missatges.DatosSoporteTecnico, ex, Me)
        End Try
    End Sub

    Private Sub btnBuscarDirectorio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuscarDirectorio.Click
        Try
            BuscarDirectorio()

        Catch ex As Exception
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(My.Resources.Missatges.frmSeleccionDirectorioTrabajo_Excepcion & vbCrLf & vbCrLf & My.Resources.Missatges.DatosSoporteTecnico, ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Cancelling the event is what keeps the form open when the exit confirmation is declined.
    ''' </summary>
    Private Sub frmSeleccionDirectorioTrabajo_Cerrando(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.Cerrando
        If Not ComprobarSalir() Then
            e.Cancel = True
        End If
    End Sub

    Private Sub frmSeleccionDirectorioTrabajo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The default directory depends on the questionnaire type that is globally active.
        Dim DirectorioTrabajoBaseDefecto As String = Comunes.AccesoRecursos.DirectoriosCuestionarios.DirectorioTrabajoBaseDefecto(Negocio.clsDatosGlobales.TipoCuestionario)
        Select Case _estado
            Case clsDirectorioTrabajo.eEstadoDirectorioTrabajo.FicheroConfigAppNoCreado
                ' With no application configuration yet, the list is reduced to just the default
                ' directory, which is selected.
                txtDirectorioBaseTrabajo.Items.Clear()
                txtDirectorioBaseTrabajo.Items.Add(DirectorioTrabajoBaseDefecto)
                txtDirectorioBaseTrabajo.SelectedIndex = 0

            Case clsDirectorioTrabajo.eEstadoDirectorioTrabajo.RutaBaseTrabajoNoDefinida
                ' When no base path is defined, an existing entry matching the default is
                ' selected. Otherwise the default is inserted at the top and selected.
                Dim indice As Integer = IndiceDirectorioEnLista(DirectorioTrabajoBaseDefecto)
                If indice >= 0 Then
                    txtDirectorioBaseTrabajo.SelectedIndex = indice
                Else
                    txtDirectorioBaseTrabajo.Items.Insert(0, DirectorioTrabajoBaseDefecto)
                    txtDirectorioBaseTrabajo.SelectedIndex = 0
                End If

            Case clsDirectorioTrabajo.eEstadoDirectorioTrabajo.FicheroConfigCuestionarioNoLocalizado
                ' When the questionnaire configuration is not found, the default is appended at
                ' the end only if it is missing, and the selection is left unchanged.
                If IndiceDirectorioEnLista(DirectorioTrabajoBaseDefecto) < 0 Then
                    txtDirectorioBaseTrabajo.Items.Add(DirectorioTrabajoBaseDefecto)
                End If

            ' In modification mode the list and selection given by the caller are kept as they
            ' are.
            Case clsDirectorioTrabajo.eEstadoDirectorioTrabajo.ModificacionDirectorio
                ' No hace nada
        End Select
    End Sub

    ''' <summary>
    ''' Performs a linear, case-insensitive comparison through ToUpper and returns the first
    ''' matching index, or -1 when there is none. For example, with the list {"C:\Trabajo"},
    ''' "c:\trabajo" gives 0, while "C:\Trabajo\" gives -1 because the paths are compared as plain
    ''' text.
    ''' </summary>
    Private Function IndiceDirectorioEnLista(ByVal dirBuscar As String) As Integer
        Dim indice As Integer = -1

        dirBuscar = dirBuscar.ToUpper()

        For i As Integer = 0 To txtDirectorioBaseTrabajo.Items.Count - 1
            If txtDirectorioBaseTrabajo.Items(i).ToString().ToUpper() = dirBuscar Then
                indice = i
                Exit For
            End If
        Next i

        Return indice
    End Function

#End Region

End Class
