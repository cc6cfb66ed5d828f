' Provides the first wizard step, where the user chooses between XML and ZIP; the import form
' calls Validar before Next advances and reads the choice when importing.
Imports Galvelor.GARRATRA.Controles
Imports Galvelor.GARRATRA.Controles.Botones
Imports Galvelor.GARRATRA.Controles.Wizard


Namespace ImportacionCuest
Public Class UsrTipoFichero
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub


#Region "Propiedades Privadas"

    Private ReadOnly Property Formulario() As FrmImportarDatos
        Get
            ' Assumes the control sits on a FrmImportarDatos; the cast fails on any other parent
            ' form.
            Return CType(Me.ParentForm, FrmImportarDatos)
        End Get
    End Property

#End Region

#Region "Métodos Públicos"

    ''' <summary>
    ''' Only Next is shown on this step, and BringToFront makes it the form's current step.
    ''' </summary>
    Public Sub Mostrar()
        Me.Formulario.btnAnterior.Visible = False
        Me.Formulario.btnSiguiente.Visible = True
        Me.Formulario.btnFinalizar.Visible = False
        Me.BringToFront()

    End Sub

    Public Function EsZip() As Boolean
        Return Me.rbZIP.Checked
    End Function

    Public Function EsXML() As Boolean
        Return Me.rbXML.Checked
    End Function


    Public Function Validar() As Boolean
        If Me.rbXML.Checked Or Me.rbZIP.Checked Then
            Return True
        Else
            GestorMensajes.Mensaje.MostrarExclamacion("Se debe seleccionar una opción.", "Atención", Me)
            Return False
        End If
    End Function
#End Region

End Class
End Namespace
