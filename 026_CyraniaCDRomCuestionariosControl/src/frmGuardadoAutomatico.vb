''' <summary>
''' Dialog that edits an auto-save on/off flag and a minute count: the caller sets both properties
''' before showing it, Load copies them into the controls, and only Accept copies the controls back,
''' so after Cancel the properties keep the values the caller set.
''' </summary>
Public Class frmGuardadoAutomatico
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    Private _guardadoAutomatico As Boolean
    Private _minutos As Integer

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Me._guardadoAutomatico = False
        Me._minutos = 1
    End Sub

    Public Property GuardadoAutomatico() As Boolean
        Get
            Return _guardadoAutomatico
        End Get
        Set(ByVal Value As Boolean)
            _guardadoAutomatico = Value
        End Set
    End Property

    Public Property Minutos() As Integer
        Get
            Return _minutos
        End Get
        Set(ByVal Value As Integer)
            _minutos = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs when the form loads, so values set through the properties before showing, or the
    ''' constructor defaults False and 1, reach the controls.
    ''' </summary>
    Private Sub frmGuardadoAutomatico_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If _guardadoAutomatico Then
            chkGuardar.Checked = CheckState.Checked
        Else
            chkGuardar.Checked = CheckState.Unchecked
        End If

        minutosUpDown.Value = _minutos
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Me.DialogResult = DialogResult.OK
        ' The first equals sign assigns and the second compares, so the field becomes True only
        ' when the box is checked.
        Me._guardadoAutomatico = chkGuardar.Checked = CheckState.Checked
        Me._minutos = minutosUpDown.Value
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
