' Lets the user pick signing certificates and returns the choice through shared state in MGeneral.
' On load it clears MGeneral.Tramite.CertificadoFicheros and CertificadoMensaje and sets
' RetornoFormulario.Retorno to False, so a caller sees nothing chosen unless Aceptar succeeds.
' Both combo boxes are filled from cCertificado.ObtenerListaCertificados. When
' ParametrosEntrada.DobleCertificado is off, the second combo is hidden and the single choice goes
' into both properties. Changing a selection refreshes that combo's tooltip with the certificate's
' detailed description.
Imports RalvaRia.Util

Friend Class frmSeleccionCertificados



    ''' <summary>
    ''' One ToolTip serves both combo boxes, and the constructor sets its display duration.
    ''' </summary>
    Private _TT As New ToolTip
    Private Sub frmSeleccionCertificados_Load(sender As Object, e As EventArgs) Handles Me.Load
        MGeneral.RetornoFormulario.Retorno = False

        MGeneral.Tramite.CertificadoFicheros = Nothing
        MGeneral.Tramite.CertificadoMensaje = Nothing

        MGeneral.Idioma.CargarIdiomaControles(Me)

        CargaComboCertificadoFicheros()
        CargaComboCertificadoMensaje()

        ' In single-certificate mode the message combo is hidden and the remaining label and combo
        ' move 20 pixels down.
        If Not MGeneral.Tramite.ParametrosEntrada.DobleCertificado Then
            Me.Text = lblTituloSoloUnCertificado.Text
            lblCertificadoFicheros.Text = lblSoloUnCertificado.Text
            lblCertificadoMensaje.Visible = False
            cboCertificadoMensaje.Visible = False
            ' Point is a structure, so the copy must be changed and assigned back to Location,
            ' because editing point.Y alone moves nothing.
            Dim point As Point = lblCertificadoFicheros.Location
            point.Y += 20
            lblCertificadoFicheros.Location = point
            point = cboCertificadoFicheros.Location
            point.Y += 20
            cboCertificadoFicheros.Location = point
        End If
    End Sub


    Public Sub New()

        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _TT.AutoPopDelay = kMilisegundosDuracionToolTip
    End Sub

    Private Sub CargarHandlers()
    End Sub


    ''' <summary>
    ''' Shows Nombre and uses CN as the value. Clearing SelectedItem after binding leaves the form
    ''' opening with no certificate chosen.
    ''' </summary>
    Private Sub CargaComboCertificadoFicheros()
        Dim oCert As New cCertificado
        Dim LCert As List(Of cCertificado)
        LCert = oCert.ObtenerListaCertificados

        cboCertificadoFicheros.DataSource = LCert
        cboCertificadoFicheros.DisplayMember = "Nombre"
        cboCertificadoFicheros.ValueMember = "CN"
        cboCertificadoFicheros.SelectedItem = Nothing

    End Sub
    ''' <summary>
    ''' Calls ObtenerListaCertificados again instead of reusing the first combo's list. Two combos
    ''' bound to the same list object share one CurrencyManager, which would make their selections
    ''' move together.
    ''' </summary>
    Private Sub CargaComboCertificadoMensaje()
        Dim oCert As New cCertificado
        Dim LCert As List(Of cCertificado)
        LCert = oCert.ObtenerListaCertificados

        cboCertificadoMensaje.DataSource = LCert
        cboCertificadoMensaje.DisplayMember = "Nombre"
        cboCertificadoMensaje.ValueMember = "CN"
        cboCertificadoMensaje.SelectedItem = Nothing

    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        If Comprueba() Then
            MGeneral.Tramite.CertificadoFicheros = CType(cboCertificadoFicheros.SelectedItem, cCertificado)
            ' With one certificate, the file certificate is also stored as the message
            ' certificate, so callers can read both properties either way.
            If MGeneral.Tramite.ParametrosEntrada.DobleCertificado Then
                MGeneral.Tramite.CertificadoMensaje = CType(cboCertificadoMensaje.SelectedItem, cCertificado)
            Else
                MGeneral.Tramite.CertificadoMensaje = CType(cboCertificadoFicheros.SelectedItem, cCertificado)
            End If
            ' Retorno becomes True only here, after the certificates are stored. Closing the form
            ' any other way keeps the False set at load.
            MGeneral.RetornoFormulario.Retorno = True
            Close()
        End If
    End Sub
    ''' <summary>
    ''' Checks each visible combo in order. On the first empty one it shows the mandatory-field
    ''' message, names the field with the text looked up for its label, focuses that combo and
    ''' returns False.
    ''' </summary>
    Private Function Comprueba() As Boolean

        If Formato.ValorNulo(cboCertificadoFicheros.Text) Then
            MGeneral.Idioma.MostrarMensaje(cIdioma.enumMensajes.CampoObligatorio, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, MGeneral.Idioma.ObtenerValor("Formularios", Me.Name, "TextControles", lblCertificadoFicheros.Name, ""), Nothing, Nothing)
            cboCertificadoFicheros.Focus()
            Return False
        End If

        If MGeneral.Tramite.ParametrosEntrada.DobleCertificado Then
            If Formato.ValorNulo(cboCertificadoMensaje.Text) Then
                MGeneral.Idioma.MostrarMensaje(cIdioma.enumMensajes.CampoObligatorio, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, MGeneral.Idioma.ObtenerValor("Formularios", Me.Name, "TextControles", lblCertificadoMensaje.Name, ""), Nothing, Nothing)
                cboCertificadoMensaje.Focus()
                Return False
            End If
        End If
        Return True

    End Function

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Close()
    End Sub

    Private Sub SetToolTipcboCertificadoFicheros()
        ' An empty Texto clears the tooltip when nothing is selected. Any exception is caught, so
        ' a tooltip failure does not interrupt selection.
        Try
            Dim Texto As String = String.Empty
            If cboCertificadoFicheros.SelectedItem IsNot Nothing Then
                Dim c As New cCertificado
                c = CType(cboCertificadoFicheros.SelectedItem, cCertificado)
                Texto = c.DescripcionDetallada
            End If
            _TT.SetToolTip(Me.cboCertificadoFicheros, Texto)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub SetToolTipcboCertificadoMensaje()
        Try
            Dim Texto As String = String.Empty
            If cboCertificadoMensaje.SelectedItem IsNot Nothing Then
                Dim c As New cCertificado
                c = CType(cboCertificadoMensaje.SelectedItem, cCertificado)
                Texto = c.DescripcionDetallada
            End If
            _TT.SetToolTip(Me.cboCertificadoMensaje, Texto)
        Catch ex As Exception

        End Try

    End Sub
    Private Sub cboCertificadoFicheros_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCertificadoFicheros.SelectedIndexChanged
        SetToolTipcboCertificadoFicheros()
    End Sub

    Private Sub cboCertificadoMensaje_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCertificadoMensaje.SelectedIndexChanged
        SetToolTipcboCertificadoMensaje()
    End Sub


End Class
