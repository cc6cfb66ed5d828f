' Wizard step that collects the new form's name, CIF and description and checks them before the
' wizard moves on. The parent wizard calls Mostrar with the existing form names, which are kept
' for the duplicate check. Mostrar also sets the wizard buttons and puts focus on the name box.
' Validar tests the fields in a fixed order and shows only the first failing message. The CIF box
' recolours on every edit using the same CIF check, and the wizard reads the entered values
' through the three read-only properties.
Imports Galvelor.GARRATRA.Controles

Namespace CreacionCuest
Public Class usrCompletarDatos

#Region "Constantes"

    ' Caracteres que no está permitido utilizar para un directorio.
    Private Const CaracteresNoPermitidos As String = "\/:*?""<>|"

#End Region

#Region "Vars. miembro"

    ''' <summary>
    ''' Starts empty, so Validar reports no duplicates until Mostrar replaces it with the caller's
    ''' list, which is kept by reference rather than copied.
    ''' </summary>
    Private _listaFormularios As New List(Of String)

#End Region

#Region "P. Privadas"

    Private ReadOnly Property Formulario() As frmWizardCreacionFormulario
        Get
            ' The control must sit on a frmWizardCreacionFormulario, because any other parent form
            ' makes this cast throw.
            Return CType(Me.ParentForm, frmWizardCreacionFormulario)
        End Get
    End Property

#End Region

#Region "M. Públicos"

    Public Sub Mostrar(listaFormularios As List(Of String))

        'mosntramos lista formularios 
        _listaFormularios = listaFormularios
        Formulario.btnAyuda.Visible = False
        Formulario.btnAnterior.Enabled = True
        Formulario.btnSiguiente.Visible = True
        Formulario.btnFinalizar.Visible = False

        txtNombre.Focus()
        txtNombre.Select()

        BringToFront()

    End Sub

    Public Function Validar() As Boolean

        Dim nombreUp As String = txtNombre.Text.ToUpper

        Dim mensaje As String

        ' The checks run in order and the first hit wins: an empty CIF reports missing data even
        ' if the name also holds '/'. Text made only of spaces does not count as empty here.
        If Nombre = "" Or CIF = "" Or Descripcion = "" Then
            mensaje = "Se deben completar todos los datos del formulario."
        ElseIf Not Galvelor.GARRATRA.Utiles.NIF.Comprobar_CIF_NIF_NIE(txtCIF.Text) Then
            mensaje = "El CIF no es válido."
        ElseIf ContieneCaracteresNoPermitidos(nombreUp) Then
            mensaje = "El nombre " + "'" + nombreUp + "'"
            mensaje += " contiene carácteres no permitidos." + vbCrLf
            mensaje += DameCaracteresNoPermitidos
        ElseIf _listaFormularios.Contains(nombreUp) Then
            mensaje = "El formulario con el nombre " + "'" + nombreUp + "' ya existe."
        Else
            mensaje = ""
        End If

        If mensaje <> "" Then
            GestorMensajes.Mensaje.MostrarExclamacion(mensaje, "Atención", Me)
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Devuelve el nombre introducido por el usuario.
    ''' </summary>
    Public ReadOnly Property Nombre() As String
        Get
            Nombre = txtNombre.Text
        End Get
    End Property

    ''' <summary>
    ''' Devuelve el CIF introducido por el usuario.
    ''' </summary>
    Public ReadOnly Property CIF() As String
        Get
            Return txtCIF.Text
        End Get
    End Property

    ''' <summary>
    ''' Devuelve la descripcion introducida por el usuario.
    ''' </summary>
    Public ReadOnly Property Descripcion() As String
        Get
            Return txtDescripcion.Text
        End Get
    End Property

#End Region

#Region "M. Privados"

    Private Sub txtCIF_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCIF.TextChanged

        ' Comprobamos si el NIF es válido. Si no cumple los requisitos de Validacion se remarcara el cuadro de texto
        If txtCIF.Text = "" Then
            txtCIF.ColorFondoControlActivo = txtNombre.ColorFondoControlActivo
            txtCIF.ColorFondoControl = txtNombre.ColorFondoControl
        ElseIf Galvelor.GARRATRA.Utiles.NIF.Comprobar_CIF_NIF_NIE(txtCIF.Text) Then
            txtCIF.ColorFondoControlActivo = Color.PaleGreen
            txtCIF.ColorFondoControl = Color.PaleGreen
        Else
            txtCIF.ColorFondoControlActivo = Color.LightSalmon
            txtCIF.ColorFondoControl = Color.LightSalmon
        End If

    End Sub

    ''' <summary>
    ''' Puts a space after each forbidden character, trailing space included, so the start "\/:"
    ''' becomes "\ / : ".
    ''' </summary>
    Private Function DameCaracteresNoPermitidos() As String

        Dim noPermitidosConEspacios As String = ""
        Dim c As Char

        For Each c In CaracteresNoPermitidos
            noPermitidosConEspacios += CStr(c) + " "
        Next

        Return noPermitidosConEspacios

    End Function

    ''' <summary>
    ''' Returns on the first forbidden character found; "A/B" stops at '/'. Uppercasing the input
    ''' beforehand does not change any of these characters.
    ''' </summary>
    Private Function ContieneCaracteresNoPermitidos(cadena As String) As Boolean

        For Each c As Char In CaracteresNoPermitidos

            If cadena.Contains(CStr(c)) Then
                Return True
            End If

        Next

        Return False

    End Function

#End Region

End Class
End Namespace
