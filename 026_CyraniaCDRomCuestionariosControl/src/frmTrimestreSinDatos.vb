' A modal dialog whose caption, labels and button text are built from resource templates around a
' quarter number, and which returns OK or Cancel as its DialogResult. The caller sets
' NumeroTrimestre before showing it, because the Load handler builds the texts from that number.
Imports Galvelor.GARRATRA.Controles



Public Class frmTrimestreSinDatos

#Region "Campos"

    ''' <summary>
    ''' Stays 0 unless NumeroTrimestre is set before Load, in which case the texts show 0 and -1.
    ''' </summary>
    Private _numTrimestre As Integer = 0

#End Region

#Region "Propiedades"

    Public WriteOnly Property NumeroTrimestre() As Integer
        Set(ByVal value As Integer)
            _numTrimestre = value
        End Set
    End Property

#End Region

#Region "Métodos Privados"

    Private Sub Inicializar()

        'Icono
        If Negocio.clsDatosGlobales.IdCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
            Me.Icon = My.Resources.CBA
        Else
            Me.Icon = My.Resources.CBT
        End If

        Me.Text = My.Resources.Textos.frmTrimestreSinDatos_Text
        lblGenerar.Text = String.Format(My.Resources.Textos.frmTrimestreSinDatos_lblGenerar_Text, _numTrimestre)
        ' Refers to the previous quarter, passed twice for two placeholders; for example, quarter
        ' 3 shows 2 in both places.
        lblIntencion.Text = String.Format(My.Resources.Textos.frmTrimestreSinDatos_lblIntencion_Text, _numTrimestre - 1, _numTrimestre - 1)
        btnAceptar.Text = String.Format(My.Resources.Textos.frmTrimestreSinDatos_btnAceptar_Text, _numTrimestre)

    End Sub

    Private Sub Aceptar()

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    Private Sub Cancelar()

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

#End Region

#Region "Eventos"

    Private Sub frmTrimestreSinDatos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Inicializar()

    End Sub

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAceptar.Click

        Try

            Aceptar()

        Catch ex As Exception

            GestorMensajes.Mensaje.MostrarError(ex.ToString, Me)
        End Try

    End Sub
    Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelar.Click

        Try

            Cancelar()

        Catch ex As Exception

            GestorMensajes.Mensaje.MostrarError(ex.ToString, Me)
        End Try

    End Sub

#End Region

End Class
