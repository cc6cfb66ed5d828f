' Runs an import wizard whose step controls are stacked on the form. Each step's Mostrar brings
' that step to the front, so the navigation handlers read MyBase.Controls(0) to know which step is
' showing. Next validates the current step before moving on, Back moves one step toward the start,
' and Finish runs the chosen clsImportacion import and keeps its created deposit and its keys not
' imported for the caller. In previous-year mode, fixed in the constructor, the wizard stops at
' file selection and the import takes no name or description.
Imports System.Windows.Forms
Imports Galvelor.GARRATRA.Controles
Imports Galvelor.GARRATRA.Controles.Botones
Imports Galvelor.GARRATRA.Controles.Wizard

Namespace ImportacionCuest
Public Class FrmImportarDatos

#Region "Miembros"

    ''' <summary>
    ''' Set only by a successful import in btnFinalizar_Click; stays Nothing if the form is
    ''' cancelled or no import succeeds.
    ''' </summary>
    Private mDepositoCreado As Deposito
    ''' <summary>
    ''' Replaced by the import's own set on success, then checked after the import to decide whether
    ''' the keys that were not loaded are listed.
    ''' </summary>
    Private mClavesNoImportadas As DSTClavesNoImportadas

    ''' <summary>
    ''' Previous-year mode flag, fixed for the form's lifetime; it shortens the wizard and selects
    ''' the _AñoAnterior import methods.
    ''' </summary>
    Private bAnyAnterior As Boolean

#End Region

#Region "Constructor"

    Public Sub New(ByVal bAA As Boolean)
        'Procedimiento requerido por el Diseñador de Windows Forms
        InitializeComponent()
        ' The first step has no previous step, so Back starts hidden; each step's Mostrar then
        ' sets the buttons it needs.
        Me.btnAnterior.Visible = False
        ' Starts as an empty set so ClavesNoImportadas is not Nothing when it is checked after an
        ' import that failed.
        mClavesNoImportadas = New DSTClavesNoImportadas
        Me.bAnyAnterior = bAA
        Me.UsrSeleccionFichero1.AnyAnterior = bAA
        If bAnyAnterior Then
            Me.lblTitulo.Text = Me.lblTitulo.Text + " para el año anterior"
        End If
    End Sub

#End Region

#Region "Propiedades públicas"

    Public ReadOnly Property DepositoCreado() As Deposito
        Get
            Return mDepositoCreado
        End Get
    End Property

    Public ReadOnly Property ClavesNoImportadas() As DSTClavesNoImportadas
        Get
            Return Me.mClavesNoImportadas
        End Get

    End Property
#End Region


#Region "Control"

#Region "Botones Navegación"
    Private Sub btnSiguiente_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSiguiente.Click
        ' Controls(0) is the step at the front, because BringToFront moves a control to the start
        ' of its parent's Controls collection.
        If MyBase.Controls(0) Is UsrTipoFichero1 Then
            If UsrTipoFichero1.Validar() Then
                Me.UsrSeleccionFichero1.Mostrar()
            End If
        ElseIf MyBase.Controls(0) Is UsrSeleccionFichero1 Then
            ' And does not short-circuit, so Validar still runs in previous-year mode, but there
            ' Next never moves past this step and the import is started from Finish.
            If UsrSeleccionFichero1.Validar() And Not (bAnyAnterior) Then
                Me.UsrCompletarDatos1.Mostrar()
            End If
        ElseIf MyBase.Controls(0) Is UsrCompletarDatos1 Then
            If UsrCompletarDatos1.Validar() Then
                Me.UsrConfirmacion1.Mostrar()
            End If
        ElseIf MyBase.Controls(0) Is UsrConfirmacion1 Then

        End If

    End Sub

    Private Sub btnAnterior_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnterior.Click

        ' On the first step Back does nothing; on any other step it shows the step before the
        ' current one.
        If Not MyBase.Controls(0) Is UsrTipoFichero1 Then
            If MyBase.Controls(0) Is UsrSeleccionFichero1 Then
                UsrTipoFichero1.Mostrar()
            ElseIf MyBase.Controls(0) Is UsrCompletarDatos1 Then
                UsrSeleccionFichero1.Mostrar()

            ElseIf MyBase.Controls(0) Is UsrConfirmacion1 And Not (bAnyAnterior) Then
                ' Is binds tighter than And, so confirmation goes back to the data step only
                ' outside previous-year mode, where that step is skipped.
                UsrCompletarDatos1.Mostrar()
            End If
        End If

    End Sub

    Private Sub btnFinalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinalizar.Click
        Try
            ' Previous-year imports take only the file path; the name and description of the data
            ' step are not used.
            If bAnyAnterior Then
                ' If neither option is checked, no import runs and the form stays open.
                If Me.UsrTipoFichero1.rbXML.Checked Then
                    'Importación de XML
                    Dim sFichero As String = Me.UsrSeleccionFichero1.Fichero()
                    Dim oImportacion As clsImportacion = New clsImportacion()

                    ' On success the created deposit and keys not imported are kept for the caller
                    ' and the form closes with OK; on failure MsgError is shown and the form stays
                    ' open for another try or Cancel.
                    If oImportacion.ImportarXML_AñoAnterior(sFichero) Then
                        mDepositoCreado = oImportacion.DepositoCreado
                        mClavesNoImportadas = oImportacion.ClavesNoImportadas
                        If oImportacion.ListaWarnings.Count > 0 Then
                            Dim sMsgWarnings As String = ""
                            ' Warnings are joined one per line into a single message; descriptions
                            ' "A" and "B" give "A", newline, "B", newline, shown once before
                            ' closing.
                            For Each oWar As clsImportacion.clsWarning In oImportacion.ListaWarnings
                                sMsgWarnings += oWar.Descripcion & vbNewLine
                            Next
                            GestorMensajes.Mensaje.MostrarExclamacion(sMsgWarnings, "Atención", Me)
                        End If
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    Else
                        GestorMensajes.Mensaje.MostrarExclamacion(oImportacion.MsgError, "Atención", Me)
                    End If
                ElseIf Me.UsrTipoFichero1.rbZIP.Checked Then
                    'Importación de ZIP
                    Dim sFichero As String = Me.UsrSeleccionFichero1.Fichero()
                    Dim oImportacion As clsImportacion = New clsImportacion()

                    If oImportacion.ImportarZIP_AñoAnterior(sFichero) Then
                        mDepositoCreado = oImportacion.DepositoCreado
                        mClavesNoImportadas = oImportacion.ClavesNoImportadas
                        If oImportacion.ListaWarnings.Count > 0 Then
                            Dim sMsgWarnings As String = ""
                            For Each oWar As clsImportacion.clsWarning In oImportacion.ListaWarnings
                                sMsgWarnings += oWar.Descripcion & vbNewLine
                            Next
                            GestorMensajes.Mensaje.MostrarExclamacion(sMsgWarnings, "Atención", Me)
                        End If
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    Else
                        GestorMensajes.Mensaje.MostrarExclamacion(oImportacion.MsgError, "Atención", Me)
                    End If
                End If
            Else
                If Me.UsrTipoFichero1.rbXML.Checked Then
                    'Importación de XML
                    Dim sFichero As String = Me.UsrSeleccionFichero1.Fichero()
                    ' The normal import also takes the name typed in the data step and that step's
                    ' Descripcion.
                    Dim sNombre As String = Me.UsrCompletarDatos1.txtNombre.Text
                    Dim sDescripcion As String = Me.UsrCompletarDatos1.Descripcion
                    Dim oImportacion As clsImportacion = New clsImportacion()

                    If oImportacion.ImportarXML(sFichero, sNombre, sDescripcion) Then
                        mDepositoCreado = oImportacion.DepositoCreado
                        mClavesNoImportadas = oImportacion.ClavesNoImportadas
                        If oImportacion.ListaWarnings.Count > 0 Then
                            Dim sMsgWarnings As String = ""
                            For Each oWar As clsImportacion.clsWarning In oImportacion.ListaWarnings
                                sMsgWarnings += oWar.Descripcion & vbNewLine
                            Next
                            GestorMensajes.Mensaje.MostrarExclamacion(sMsgWarnings, "Atención", Me)
                        End If
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    Else
                        GestorMensajes.Mensaje.MostrarExclamacion(oImportacion.MsgError, "Atención", Me)
                    End If
                ElseIf Me.UsrTipoFichero1.rbZIP.Checked Then
                    'Importación de ZIP
                    Dim sFichero As String = Me.UsrSeleccionFichero1.Fichero()
                    Dim sNombre As String = Me.UsrCompletarDatos1.txtNombre.Text
                    Dim sDescripcion As String = Me.UsrCompletarDatos1.Descripcion
                    Dim oImportacion As clsImportacion = New clsImportacion()

                    ' Unlike the XML call, the ZIP import also gets True, the current working
                    ' directory from PathTrabajo and False.
                    If oImportacion.ImportarZIP(sFichero, sNombre, sDescripcion, True, BradeTo.D2.Utiles.PathTrabajo.DameDirectorioTrabajoActual(), False) Then
                        mDepositoCreado = oImportacion.DepositoCreado
                        mClavesNoImportadas = oImportacion.ClavesNoImportadas
                        If oImportacion.ListaWarnings.Count > 0 Then
                            Dim sMsgWarnings As String = ""
                            For Each oWar As clsImportacion.clsWarning In oImportacion.ListaWarnings
                                sMsgWarnings += oWar.Descripcion & vbNewLine
                            Next
                            GestorMensajes.Mensaje.MostrarExclamacion(sMsgWarnings, "Atención", Me)
                        End If
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    Else
                        GestorMensajes.Mensaje.MostrarExclamacion(oImportacion.MsgError, "Atención", Me)
                    End If
                End If
            End If

            ' Reached after both success and failure, since the failure branches leave the field
            ' unchanged; only a non-empty set opens the window listing the keys that were not
            ' loaded.
            If ClavesNoImportadas.CLAVES_NO_IMPORTADAS.Count > 0 Then
                FrmClavesNoCargadas.MostrarClavesNoCargadas(ClavesNoImportadas)
            End If


        Catch ex As System.Exception
            ' Any exception from the import or its messages is reported with its text, and the
            ' form stays open.
            GestorMensajes.Mensaje.MostrarError("No se ha podido realizar la importación: " + ex.Message, ex, "Error", Me)
        End Try

    End Sub
    Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Closes with Cancel without running any import.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


#End Region

#End Region

End Class
End Namespace
