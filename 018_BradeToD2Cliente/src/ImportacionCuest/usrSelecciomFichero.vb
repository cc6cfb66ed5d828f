' Lets the user pick the file to import in the import wizard, in one of two modes chosen by
' AnyAnterior. In the previous-year mode this step ends the wizard and the file fills the
' prior-year column of the open deposit. Otherwise the wizard continues, and ZIP files show their
' MD5 and SHA256 fingerprints. The accepted extensions and the dialog filter follow the XML or ZIP
' choice made on the host form's UsrTipoFichero1 step.
Imports Galvelor.GARRATRA.Controles.GestorMensajes

Namespace ImportacionCuest
Public Class UsrSelecciomFichero
    ''' <summary>
    ''' Stays False until AnyAnterior is set, so callers must set it before Mostrar to get the
    ''' previous-year mode.
    ''' </summary>
    Private bAnyAnterior As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Public WriteOnly Property AnyAnterior() As Boolean
        Set(ByVal value As Boolean)
            bAnyAnterior = value
        End Set
    End Property
    Private ReadOnly Property Formulario() As FrmImportarDatos
        Get
            Return CType(Me.ParentForm, FrmImportarDatos)
        End Get
    End Property
    Public Sub Mostrar()
        Me.Formulario.btnAnterior.Visible = True
        ' In previous-year mode Finalizar replaces Siguiente because no later step follows.
        If (bAnyAnterior = True) Then
            Me.Formulario.btnSiguiente.Visible = False
            Me.Formulario.btnFinalizar.Visible = True
        Else
            Me.Formulario.btnSiguiente.Visible = True
            Me.Formulario.btnFinalizar.Visible = False
        End If

        'Si el fichero es ZIP le damos a escoger el MD5
        If (Formulario.UsrTipoFichero1.rbZIP.Checked = True) AndAlso (bAnyAnterior = False) Then
            Me.lbMD5.Visible = True
        Else
            Me.lbMD5.Visible = False
        End If

        ' Texts are rewritten only for years after 2008; with EjercicioAplicacion 2010, for
        ' example, the notes name 2009 as the accepted or prior year and 2010 as the open one.
        If (BradeTo.D2.Utiles.Constantes.EjercicioAplicacion > 2008) Then
            If bAnyAnterior = True Then
                Me.Label1.Text = "Seleccione el fichero del cual quiere importar los datos." + vbNewLine +
                             "El fichero debe ser del ejercicio " + (BradeTo.D2.Utiles.Constantes.EjercicioAplicacion - 1).ToString + ", y su CIF debe ser " + Globales.DepositoActual.CIF

                Me.Label2.Text = "Nota: Sólo se admiten depósitos del ejercicio " + (BradeTo.D2.Utiles.Constantes.EjercicioAplicacion - 1).ToString _
                             + ". Se incorporarán los datos del año actual del " + (BradeTo.D2.Utiles.Constantes.EjercicioAplicacion - 1).ToString _
                             + " en la columna del año anterior del " + (BradeTo.D2.Utiles.Constantes.EjercicioAplicacion).ToString + " que tiene abierto. Los CIFs de los dos depósitos deben de coincidir."
            Else
                Me.Label2.Text = "Nota: Se admiten depósitos del ejercicio " + (BradeTo.D2.Utiles.Constantes.EjercicioAplicacion - 1).ToString + " y " _
                            + (BradeTo.D2.Utiles.Constantes.EjercicioAplicacion).ToString + ". En caso de que el depósito sea del " + (BradeTo.D2.Utiles.Constantes.EjercicioAplicacion - 1).ToString _
                            + ", se creará uno del " + (BradeTo.D2.Utiles.Constantes.EjercicioAplicacion).ToString + " pero con la información del ejercicio anterior cumplimentada."
            End If
        End If

        Me.txtFicheroDestino.Focus()
        Me.BringToFront()
    End Sub
    Public Function Fichero() As String
        Return Me.txtFicheroDestino.Text
    End Function
    ''' <summary>
    ''' The extension is lower-cased first, so "DATA.XBRL" passes for XML. Only the extension and a
    ''' non-empty path are checked; whether the file exists is not.
    ''' </summary>
    Public Function Validar() As Boolean
        If (Me.txtFicheroDestino.Text <> "") Then
            Dim sExt As String = System.IO.Path.GetExtension(Fichero()).ToLower
            If Formulario.UsrTipoFichero1.rbXML.Checked = True Then

                If (sExt <> ".xbrl") And (sExt <> ".xml") Then
                    Mensaje.MostrarExclamacion("La extensión del fichero debe ser xml o xbrl.", "Atención", Me)
                    Return False
                End If
            Else
                If (sExt <> ".zip") Then
                    Mensaje.MostrarExclamacion("La extensión del fichero debe ser zip", "Atención", Me)
                    Return False
                End If
            End If

            Return True
        Else
            Mensaje.MostrarExclamacion("Se debe escoger el fichero con los datos del cuestionario.", "Atención", Me)

            Return False
        End If
    End Function
    ''' <summary>
    ''' The dialog result is not inspected; the path field changes only when a file name comes back,
    ''' so cancelling keeps the earlier path.
    ''' </summary>
    Private Sub txtFicheroDestino_BotonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFicheroDestino.BotonClick
        Using ofd As New OpenFileDialog
        ofd.InitialDirectory = Utiles.PathTrabajo.DameDirectorioTrabajoActual

        If Me.Formulario.UsrTipoFichero1.rbXML.Checked = True Then
            ofd.Filter = "Ficheros XBRL (*.xbrl, *.xml)|*.xbrl;*.xml"
        Else
            ofd.Filter = "Ficheros ZIP (*.zip)|*.zip"
        End If

        ofd.ShowDialog()

        If ofd.FileName <> "" Then
            txtFicheroDestino.Text = ofd.FileName
        End If
        End Using

        ' Hashes are computed whenever an existing file is chosen outside previous-year mode,
        ' whatever the file type; Mostrar alone decides whether the label is visible.
        If (Me.txtFicheroDestino.Text <> "") And (System.IO.File.Exists(Me.txtFicheroDestino.Text)) And (bAnyAnterior = False) Then
            lbMD5.Text = "La huella digital (MD5) del depósito es: " + Utiles.CalculoMD5.ObtnerMD5(Me.txtFicheroDestino.Text) + vbCrLf
            lbMD5.Text += "y la (SHA256) es: " + Utiles.CalculoSHA256.ObtnerSHA256Base64(Me.txtFicheroDestino.Text)
        End If

    End Sub

End Class
End Namespace
