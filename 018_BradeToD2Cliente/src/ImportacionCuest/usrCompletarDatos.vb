' Collects the name and description for a new deposit as one step of the FrmImportarDatos import
' wizard. Mostrar sets up the host form's buttons and brings the step forward, Validar decides
' whether the wizard may leave it, and other steps read the values through Nombre and Descripcion.
Namespace ImportacionCuest
Public Class usrCompletarDatos
    ''' <summary>
    ''' Nine characters rejected in a deposit name; the doubled quote is how VB writes one double
    ''' quote character.
    ''' </summary>
    Private Const CaracteresNoPermitidos As String = "\/:*?""<>|"
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' The cast assumes the control sits on a FrmImportarDatos; hosted elsewhere, any access to the
    ''' wizard's buttons fails.
    ''' </summary>
    Private ReadOnly Property Formulario() As FrmImportarDatos
        Get
            Return CType(Me.ParentForm, FrmImportarDatos)
        End Get
    End Property
    Public ReadOnly Property Nombre() As String
        Get
            Return txtNombre.Text
        End Get
    End Property
    Public ReadOnly Property Descripcion() As String
        Get
            Return txtDescripcion.Text
        End Get
    End Property
    Public Sub Mostrar()
        Me.Formulario.btnAnterior.Enabled = True
        Me.Formulario.btnSiguiente.Visible = True
        Me.Formulario.btnFinalizar.Visible = False

        Me.txtNombre.Focus()
        Me.BringToFront()
    End Sub
    ''' <summary>
    ''' Checks stop at the first failure, so one message is shown. An empty name passes the
    ''' character test and gets the missing-name message, and the existence lookup runs only once
    ''' both fields are filled.
    ''' </summary>
    Public Function Validar() As Boolean
        Dim sMensaje As String = ""

        If ContieneCaracteresNoPermitidos(txtNombre.Text) Then
            sMensaje = "El nombre '" & txtNombre.Text & "' contiene carácteres no permitidos." & vbCrLf &
                DameCaracteresNoPermitidos()
        ElseIf txtNombre.Text = "" Then
            sMensaje = "Se debe especificar un nombre para el depósito."
        ElseIf txtDescripcion.Text = "" Then
            sMensaje = "Se debe especificar la descripción del depósito."
        ElseIf GestorDepositos.ExisteDeposito(Me.txtNombre.Text) Then
            sMensaje = "El depósito con el nombre '" & txtNombre.Text & "' ya existe."
        End If

        If sMensaje = "" Then
            Return True
        Else
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarExclamacion(sMensaje, "Atención", Me)

            Return False
        End If
    End Function
    Public ReadOnly Property DatosCompletados() As Boolean
        Get
            Return Nombre <> "" AndAlso Descripcion <> ""
        End Get
    End Property

    ''' <summary>
    ''' Each character is followed by a space, so the list ends with a trailing space.
    ''' </summary>
    Private Function DameCaracteresNoPermitidos() As String
        Dim sCaracteresNoPermitidos As String = ""

        For Each c As Char In CaracteresNoPermitidos
            sCaracteresNoPermitidos &= c & " "
        Next

        Return sCaracteresNoPermitidos
    End Function
    Private Function ContieneCaracteresNoPermitidos(ByVal cadena As String) As Boolean
        For Each c As Char In CaracteresNoPermitidos
            If cadena.Contains(c) Then
                Return True
            End If
        Next

        Return False
    End Function
End Class
End Namespace
