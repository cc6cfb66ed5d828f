Imports Galvelor.GARRATRA.Controles
Imports BradeTo.D2.Utiles

Namespace CreacionCuest
''' <summary>
''' Página de datos del depósito nuevo del asistente de creación: nombre (carpeta del depósito), CIF,
''' ejercicio y descripción.
''' </summary>
Public Class usrCompletarDatos

    ' Caracteres que no está permitido utilizar para un directorio.
    Private Const CaracteresNoPermitidos As String = "\/:*?""<>|"

    ''' <summary>
    ''' The proposed year is the application year, and Validar accepts that year or the next one.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Se propone el ejercicio de la aplicación.
        txtEjercicio.Text = Constantes.EjercicioAplicacion.ToString
    End Sub

    ''' <summary>
    ''' Mostrar needs this page to be hosted in frmWizardCreacionDeposito. CType throws if the
    ''' parent form is of another type.
    ''' </summary>
    Private ReadOnly Property Formulario() As frmWizardCreacionDeposito
        Get
            Return CType(Me.ParentForm, frmWizardCreacionDeposito)
        End Get
    End Property

    ''' <summary>
    ''' The Back button is enabled, Next is shown and Finish is hidden, so this page is never the
    ''' wizard's last step. BringToFront puts this page above the sibling pages on the same wizard
    ''' surface.
    ''' </summary>
    Public Sub Mostrar()
        Formulario.btnAnterior.Enabled = True
        Formulario.btnSiguiente.Visible = True
        Formulario.btnFinalizar.Visible = False

        txtNombre.Focus()
        txtNombre.Select()

        BringToFront()
    End Sub

    ''' <summary>
    ''' Sólo se muestra el primer error encontrado. El ejercicio admitido es el de la aplicación o el siguiente.
    ''' </summary>
    Public Function Validar() As Boolean
        Dim mensaje As String = ""
        Dim ejercicio As Integer

        ' The checks run in order and only the first failing one sets the message. The fields are
        ' not trimmed, so a name made only of spaces passes the empty check.
        If Nombre = "" Or CIF = "" Or Descripcion = "" Or txtEjercicio.Text = "" Then
            mensaje = "Se deben completar todos los datos del depósito."
        ElseIf Not Galvelor.GARRATRA.Utiles.NIF.Comprobar_CIF_NIF_NIE(txtCIF.Text) Then
            mensaje = "El CIF no es válido."
        ElseIf Not Integer.TryParse(txtEjercicio.Text, ejercicio) OrElse
               (ejercicio <> Constantes.EjercicioAplicacion AndAlso ejercicio <> Constantes.EjercicioAplicacion + 1) Then
            ' If the application year is Y, only Y and Y+1 pass. For example, Y+2 fails, and so
            ' does non-numeric text, because TryParse returns False for it.
            mensaje = "El ejercicio del depósito debe ser " & Constantes.EjercicioAplicacion & " o " & (Constantes.EjercicioAplicacion + 1) & "."
        ElseIf ContieneCaracteresNoPermitidos(Nombre) Then
            ' The message lists the forbidden characters, separated by spaces.
            mensaje = "El nombre '" & Nombre & "' contiene carácteres no permitidos." & vbCrLf & DameCaracteresNoPermitidos()
        ElseIf GestorDepositos.ExisteDeposito(Nombre) Then
            ' The existence check runs last, so it only sees names that already passed the
            ' character check.
            mensaje = "El depósito con el nombre '" & Nombre & "' ya existe."
        End If

        ' At most one message is shown, and False leaves the wizard on this page.
        If mensaje <> "" Then
            GestorMensajes.Mensaje.MostrarExclamacion(mensaje, "Atención", Me)
            Return False
        End If
        Return True
    End Function

    Public ReadOnly Property Nombre() As String
        Get
            Return txtNombre.Text
        End Get
    End Property

    Public ReadOnly Property CIF() As String
        Get
            Return txtCIF.Text
        End Get
    End Property

    ''' <summary>
    ''' The year is returned as raw text. Callers that need a number must parse it after Validar has
    ''' accepted it.
    ''' </summary>
    Public ReadOnly Property Ejercicio() As String
        Get
            Return txtEjercicio.Text
        End Get
    End Property

    Public ReadOnly Property Descripcion() As String
        Get
            Return txtDescripcion.Text
        End Get
    End Property

    ''' <summary>
    ''' Each of the nine forbidden characters is followed by a space, so the result also ends with a
    ''' space.
    ''' </summary>
    Private Function DameCaracteresNoPermitidos() As String
        Dim noPermitidos As String = ""
        For Each c As Char In CaracteresNoPermitidos
            noPermitidos &= c & " "
        Next
        Return noPermitidos
    End Function

    ''' <summary>
    ''' The search stops at the first forbidden character found. An empty string returns False, but
    ''' Validar has already rejected empty names before this call.
    ''' </summary>
    Private Function ContieneCaracteresNoPermitidos(ByVal cadena As String) As Boolean
        For Each c As Char In CaracteresNoPermitidos
            If cadena.Contains(c) Then Return True
        Next
        Return False
    End Function

End Class
End Namespace
