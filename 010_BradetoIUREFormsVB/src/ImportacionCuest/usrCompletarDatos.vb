' Wizard step that collects the new form's name and description and checks them before the wizard
' moves on. Mostrar stores the list of existing names, sets the host wizard's buttons for a middle
' step and brings the control to the front. Validar then tests, in order, for empty fields,
' forbidden file-name characters and a duplicate name, and shows only the first problem found.
' FrmImportarDatos reads Nombre and Descripcion as typed when it finishes.
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports Galvelor.GARRATRA.Controles


Namespace ImportacionCuest
Friend Class usrCompletarDatos

#Region "Declaraciones"

    ''' <summary>
    ''' Nine characters; inside a VB string, "" stands for one double quote.
    ''' </summary>
    Private Const CaracteresNoPermitidos As String = "\/:*?""<>|"
    ''' <summary>
    ''' Stays empty until Mostrar replaces it, so Validar called before Mostrar finds no duplicates.
    ''' </summary>
    Private _listaFormularios As List(Of String) = New List(Of String)
#End Region

#Region "Constructor"

    Public Sub New()

        ' Llamada necesaria para diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

#End Region

#Region "Métodos privados"

#Region "Control de propiedades del formulario"

    ''' <summary>
    ''' Only valid while the control sits inside a FrmImportarDatos; CType throws on any other
    ''' parent form.
    ''' </summary>
    Private ReadOnly Property Formulario() As FrmImportarDatos
        Get
            Return CType(Me.ParentForm, FrmImportarDatos)
        End Get
    End Property

    Public ReadOnly Property Nombre As String
        Get
            Return txtNombre.Text
        End Get
    End Property


    Public ReadOnly Property Descripcion As String
        Get
            Return txtDescripcion.Text
        End Get
    End Property

#End Region


#End Region

#Region "Métodos públicos"

    Public Sub Mostrar(ByVal listaFormularios As List(Of String))
        _listaFormularios = listaFormularios
        Formulario.btnAnterior.Visible = True
        Formulario.btnSiguiente.Visible = True
        Formulario.btnFinalizar.Visible = False
        Me.txtNombre.Focus()
        ' Moves this control to index 0 of its parent's Controls, which is how FrmImportarDatos
        ' tells which step is current.
        Me.BringToFront()
    End Sub

    Public Function Validar() As Boolean

        Dim cMensaje As String
        Dim nombreMayusculas As String
        ' The name is upper-cased for both checks. Contains is case-sensitive, so typing "abc" is
        ' tested as "ABC" and only matches list entries stored in upper case.
        nombreMayusculas = txtNombre.Text.ToUpper

        ' The checks stop at the first failure. For example, an empty description is reported even
        ' when the name also holds forbidden characters.
        If Nombre = "" Or Descripcion = "" Then
            cMensaje = "Se deben completar todos los datos del formulario."
        ElseIf Me.ContieneCaracteresNoPermitidos(nombreMayusculas) Then
            cMensaje = "El nombre '" & nombreMayusculas & "' contiene carácteres no permitidos." & vbCrLf _
                     & Me.DameCaracteresNoPermitidos()
        ElseIf Me._listaFormularios.Contains(nombreMayusculas) Then
            cMensaje = "El formulario con el nombre '" & nombreMayusculas & "' ya existe."
        Else
            cMensaje = ""
        End If

        If cMensaje <> "" Then
            GestorMensajes.Mensaje.MostrarExclamacion(cMensaje, "Atención", Me)
            Return False
        End If
        Return True

    End Function

    Public ReadOnly Property DatosCompletados() As Boolean
        Get
            ' Same test as Validar's first check, but without showing a message.
            Return Nombre <> "" AndAlso Descripcion <> ""
        End Get
    End Property

    ''' <summary>
    ''' Puts a space after each character, giving "\ / : * ? " &lt; &gt; | " with a trailing space.
    ''' </summary>
    Private Function DameCaracteresNoPermitidos() As String
        Dim caracteres As String = ""
        For Each c As Char In CaracteresNoPermitidos
            caracteres &= c & " "
        Next

        Return caracteres
    End Function

    ''' <summary>
    ''' Returns True at the first forbidden character found; an empty string returns False.
    ''' </summary>
    Private Function ContieneCaracteresNoPermitidos(ByVal cadena As String) As Boolean
        For Each c As Char In CaracteresNoPermitidos
            If cadena.Contains(c) Then
                Return True
            End If
        Next

        Return False
    End Function

#End Region

End Class
End Namespace
