Imports BradeTo.D2.Depuracion.Controles
Namespace CreacionCuest
Public Class usrIntroduccion

#Region " Declaraciones "
    ''' <summary>
    ''' Es el formulario Wizard al que pertenece el usuario control
    ''' </summary>
    Private ReadOnly Property Formulario() As frmWizardCreacionDeposito
        Get
            Return CType(Me.ParentForm, frmWizardCreacionDeposito)
        End Get
    End Property
#End Region

    Public Sub New()
        MyBase.New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent()

    End Sub


#Region " Funciones para activar y desactivar la pantalla "

    ''' <summary>
    ''' Muestra el contenido del usuarioControl
    ''' </summary>
    Public Sub Mostrar()
        ''Activar/desactivar los botones de Ayuda, Anterior, Siguiente y Finalizar
        Me.Formulario.btnAyuda.Visible = False
        ' Anterior is disabled because the wizard throws if asked to go back from this screen.
        Me.Formulario.btnAnterior.Enabled = False
        Me.Formulario.btnSiguiente.Visible = True
        Me.Formulario.btnFinalizar.Visible = False

        ' Index 0 in the parent panel marks this as the current screen for navigation.
        Me.BringToFront()

    End Sub

    Public Function Validar() As Boolean
        Return True
    End Function


#End Region

End Class
End Namespace
