' Final step of the type-change wizard, shown inside a FrmCambioTipo. Mostrar enables Back, swaps
' Next for Finish and writes a sentence naming the old and new deposit types read from that form.
Imports BradeTo.D2.Comunes.DataSets

Namespace CambioTipo
Public Class usrConfirmacion
    Inherits System.Windows.Forms.UserControl

    Public Sub New()

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub
    ''' <summary>
    ''' ParentForm is converted to FrmCambioTipo, so this control only works when hosted on that
    ''' form.
    ''' </summary>
    Private ReadOnly Property Formulario() As FrmCambioTipo
        Get
            Return Me.ParentForm
        End Get
    End Property


    Public Sub Mostrar()

        Formulario.btnAnterior.Enabled = True
        Formulario.btnSiguiente.Visible = False
        Formulario.btnFinalizar.Visible = True

        Me.lblInfo.Text = "Se va a proceder a cambiar el tipo del depósito (de :ANTIGUO a :NUEVO). "

        ' Each placeholder becomes the lowercased SubtipoCuest.NombreLargo of the type plus " con
        ' memoria" or " sin memoria", depending on the form's memory flag for that side.
        Me.lblInfo.Text = Me.lblInfo.Text.Replace(":ANTIGUO", SubtipoCuest.NombreLargo( _
            Formulario.TipoAntiguo).ToLower() + _
            If(Formulario.MemoriaAntiguo, " con memoria", " sin memoria"))

        Me.lblInfo.Text = Me.lblInfo.Text.Replace(":NUEVO", SubtipoCuest.NombreLargo( _
            Formulario.TipoNuevo).ToLower() + If(Formulario.MemoriaNuevo, " con memoria", " sin memoria"))

        Me.BringToFront()

    End Sub

End Class
End Namespace
