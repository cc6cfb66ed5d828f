Imports BradeTo.D2.Depuracion.Controles
Namespace CreacionCuest
''' <summary>
''' Last wizard screen. It is read-only, hides Siguiente and shows Finalizar, so the wizard can only
''' finish from here.
''' </summary>
Public Class usrConfirmacion

#Region " Declaraciones "
    ''' <summary>
    ''' Es el formulario Wizard al que pertenece el usuario control
    ''' </summary>
    Private ReadOnly Property Formulario() As frmWizardCreacionDeposito
        Get
            ' Throws InvalidCastException if the control is hosted in any other form type. It
            ' returns Nothing until the control is placed inside a form.
            Return CType(Me.ParentForm, frmWizardCreacionDeposito)
        End Get
    End Property
#End Region

    Public Sub New()
        MyBase.New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent()

        Me.imagenOK.Image = My.Resources.OK.ToBitmap

    End Sub

#Region " Funciones para activar y desactivar la pantalla "

    ''' <summary>
    ''' Muestra el contenido del usuarioControl
    ''' </summary>
    Public Sub Mostrar()
        ''Activar/desactivar los botones de Ayuda, Anterior, Siguiente y Finalizar
        Me.Formulario.btnAyuda.Visible = False
        Me.Formulario.btnAnterior.Enabled = True
        Me.Formulario.btnSiguiente.Visible = False
        Me.Formulario.btnFinalizar.Visible = True

        ''rellenar los datos de la pantalla, traerlos del formulario padre.
        Dim strTextoInfo As String
        ' The summary is rebuilt on every Mostrar, so changes made after going back appear here.
        strTextoInfo = DameInformacionFinal()
        Me.lblInfo.Text = strTextoInfo

        ' Moves this control to index 0 of pnlPantallas, which the wizard reads as the current
        ' screen.
        Me.BringToFront()

    End Sub

    Public Function Validar() As Boolean
        Return True
    End Function
#End Region

#Region " Métodos de carga de datos "
    ''' <summary>
    ''' The last line, such as "Memoria normalizada: Si", has no trailing newline.
    ''' </summary>
    Private Function DameInformacionFinal() As String
        Dim cadena As String
        cadena = "Tipo de cuestionario: " & Me.Formulario.UsrSeleccionTipoDeposito1.TipoCuestionario.ToString & Environment.NewLine
        cadena = cadena & "Nombre: " & Me.Formulario.UsrCompletarDatos1.Nombre & Environment.NewLine
        cadena = cadena & "CIF: " & Me.Formulario.UsrCompletarDatos1.CIF & Environment.NewLine
        cadena = cadena & "Ejercicio: " & Me.Formulario.UsrCompletarDatos1.Ejercicio & Environment.NewLine
        cadena = cadena & "Descripción: " & Me.Formulario.UsrCompletarDatos1.Descripcion & Environment.NewLine
        cadena = cadena & "Memoria normalizada: "
        If Me.Formulario.UsrSeleccionTipoDeposito1.MemoriaNormalizada = True Then
            cadena = cadena & "Si"
        Else
            cadena = cadena & "No"
        End If
        Return cadena
    End Function
#End Region

End Class
End Namespace
