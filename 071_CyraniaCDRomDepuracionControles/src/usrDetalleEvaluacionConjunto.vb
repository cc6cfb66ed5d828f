#Region "Imports"

Imports Cyrania.CDRom.Depuracion.Formularios.GestorVisualizacion

Imports System.ComponentModel

#End Region

''' <summary>
''' One row per rule group: failed-rule counts before and after a check, plus rules not
''' evaluated.
''' </summary>
Friend NotInheritable Class usrDetalleEvaluacionConjunto

    ' Variables
    Private iResultadoAnterior As Integer
    Private iResultadoActual As Integer
    ' Tarea 756: pasar reglas no evaluadas al lateral
    Private iNoEvaluadas As Integer

    ' FIN VARIABLES

    ' CONSTRUCTORES ----------------------------------------------------------------
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ' FIN CONSTRUCTORES ------------------------------------------------------------

    ' PROPIEDADES DEL CONTROL ------------------------------------------------------
    <DefaultValue("")> _
    Public Property NombreConjunto() As String
        Get
            Return sNombreConjunto
        End Get
        Set(ByVal Value As String)
            sNombreConjunto = Value
        End Set
    End Property

    ''' <summary>
    ''' Only stored; the label shows DescripcionConjunto instead.
    ''' </summary>
    Private sNombreConjunto As String

    <DefaultValue("")> _
    Public Property DescripcionConjunto() As String
        Get
            Return Me.lblConjunto.Text
        End Get
        Set(ByVal Value As String)
            Me.lblConjunto.Text = Value
        End Set
    End Property

    Public WriteOnly Property ResultadoAnterior() As Integer
        Set(ByVal Value As Integer)
            Me.iResultadoAnterior = Value
            'Establecer valores de los cuadros de texto de valores
            Me.EstablecerTextos()
        End Set
    End Property

    ''' <summary>
    ''' Both setters redraw both boxes, so the first one set is compared with the other's
    ''' previous value (0 until assigned). The colour is only right once both are set.
    ''' </summary>
    Public WriteOnly Property ResultadoActual() As Integer
        Set(ByVal Value As Integer)
            Me.iResultadoActual = Value
            'Establecer valores de los cuadros de texto de valores y color
            Me.EstablecerTextos()
        End Set
    End Property

    ' Tarea 756: pasar reglas no evaluadas al lateral
    Public WriteOnly Property NoEvaluadas() As Integer
        Set(ByVal Value As Integer)
            Me.iNoEvaluadas = Value
            ' Shown as given and never coloured or compared with the other counts.
            Me.txtNoEvaluadas.Text = Me.iNoEvaluadas.ToString
        End Set
    End Property
    ' FIN PROPIEDADES DEL CONTROL

    ' METODOS ----------------------------------------------------------------------
    Public Sub EstablecerTextos()
        Me.txtResultadoAnterior.Text = Me.iResultadoAnterior.ToString
        Me.txtResultadoActual.Text = Me.iResultadoActual.ToString
        ' Equal counts restore the system Window colour, not the designer's White. Fewer
        ' failures turn green and more turn red: 5 before and 3 now is green, 3 before and 5
        ' now is red.
        If Me.iResultadoAnterior = Me.iResultadoActual Then
            Me.txtResultadoActual.BackColor = _
                Color.FromKnownColor(System.Drawing.KnownColor.Window)
        ElseIf Me.iResultadoAnterior > Me.iResultadoActual Then
            Me.txtResultadoActual.BackColor = Color.LawnGreen
        Else
            Me.txtResultadoActual.BackColor = Color.Red
        End If
    End Sub

    ' FIN METODOS ------------------------------------------------------------------

#Region " Control de eventos de cambio de valor en el control "

    Private Sub txtNoEvaluadas_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Height = txtNoEvaluadas.Height
    End Sub

#End Region


End Class
