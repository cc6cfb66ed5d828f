' Dialog that asks for a destination CSV file and writes a data sheet into it. On load, all
' captions come from the localized resources. The text box's button opens a save dialog with a
' suggested name. Accept checks that a path was given, generates the sheet from the questionnaire
' id and key list held in Negocio.clsDatosGlobales, and closes with OK only if generation
' succeeds. Cancel closes with Cancel.
Imports Galvelor.GARRATRA.Controles

Public Class frmHojaCalculo
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    Private _idCuest As Depuracion.Interfaz.IDInstCuest

#Region "Inicializaciones"

    ''' <summary>
    ''' Runs from the Load handler, so the captions set in the designer are replaced before the form
    ''' is shown.
    ''' </summary>
    Private Sub Inicializar()

        Me.Text = My.Resources.Textos.frmHojaCalculo_Text
        Me.Etiqueta1.Text = My.Resources.Textos.frmHojaCalculo_Etiqueta1_Text
        Me.lblInfo.Text = My.Resources.Textos.frmHojaCalculo_lblInfo_Text
        Me.btnAceptar.Text = My.Resources.Textos.frmHojaCalculo_btnAceptar_Text
        Me.btnCancelar.Text = My.Resources.Textos.frmHojaCalculo_btnCancelar_Text

    End Sub

#End Region

#Region " Controles "

    Private Sub EstablecerFichero()
        dlgFichero.Title = My.Resources.Textos.frmHojaCalculo_dlgFichero_Title
        dlgFichero.Filter = My.Resources.Textos.frmHojaCalculo_dlgFichero_Filter
        ' The suggested name adds 2 to the publication-year constant; a constant of 10 would give
        ' "Cbt12.csv".
        dlgFichero.FileName = "Cbt" & (Comunes.Utils.Constantes.cAnyo_PublicacionCD + 2).ToString & ".csv"
        ' The chosen path is copied only when the user confirms, so cancelling keeps any earlier
        ' path.
        If dlgFichero.ShowDialog(Me) = DialogResult.OK Then txtFicheroDestino.Text = dlgFichero.FileName
    End Sub

#End Region

#Region " Eventos "

    Private Sub Aceptar()
        Dim sCaption As String = My.Resources.Missatges.MsgBox_Caption_HojaDeCalculo

        Dim sFichero As String = txtFicheroDestino.Text
        ' Only a completely empty path is rejected; a path of just spaces passes this check and
        ' reaches the generator.
        If sFichero = String.Empty Then
            GestorMensajes.Mensaje.MostrarExclamacion(My.Resources.Missatges.FicheroNoEspecificado, sCaption, Me)
            txtFicheroDestino.Focus()
            Exit Sub
        End If


        ' A generation failure shows its own message and leaves the form open, so the user can
        ' pick another file and retry.
        Try

            Negocio.clsHojaDatos.GeneraHojaDatos(Negocio.clsDatosGlobales.IdCuest, _
                                                  Negocio.clsDatosGlobales.ListaClavesCbtNoHojaDatos, _
                                                  sFichero)

            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarInformacion(My.Resources.Missatges.frmHojaDatos_DatosGeneradosCorrectamente, sCaption, Me)

            ' Setting DialogResult lets the caller that opened this form as a dialog see that the
            ' sheet was written.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(My.Resources.Missatges.ErrorAlGeneralHojaDatos, ex, sCaption, Me)
        End Try
    End Sub

    Private Sub Cancelar()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region "Constructores"

    Public Sub New(ByVal idCuest As Depuracion.Interfaz.IDInstCuest)
        MyBase.New()

        'Llamada necesaria para el diseñador.
        InitializeComponent()

        _idCuest = idCuest
    End Sub

#End Region

#Region " Eventos de formulario "

    Private Sub frmHojaCalculo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Inicialitzem el Formulari...
        Inicializar()
    End Sub

    Private Sub txtFicheroDestino_BotonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFicheroDestino.BotonClick
        Try
            EstablecerFichero()
        Catch ex As Exception
            ' Any unexpected exception from the save dialog is shown in full with ex.ToString
            ' instead of ending the program.
            GestorMensajes.Mensaje.MostrarError(ex.ToString, Me)
        End Try

    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Try
            Aceptar()
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex.ToString, Me)
        End Try
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Try
            Cancelar()
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex.ToString, Me)
        End Try
    End Sub

#End Region

End Class
