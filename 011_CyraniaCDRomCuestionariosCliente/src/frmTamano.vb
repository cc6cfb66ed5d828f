' Collects three yes/no answers on company size and turns them into a questionnaire subtype
' through a two-step accept. The first press of the accept button checks that every question is
' answered, then locks the answers and relabels both buttons. A second accept press computes the
' subtype and closes the form with OK. Cancel either steps back to editing or, before
' confirmation, closes the form with Cancel. Paired CheckedChanged handlers keep each question's
' Si and No boxes from being checked together.
Imports Galvelor.GARRATRA.Controles
Imports Galvelor.GARRATRA.Controles.Formulario
Imports Galvelor.GARRATRA.Controles.Botones
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Cuestionarios.Controles
Imports System.Windows.Forms

Public Class frmTamano

#Region "Variables privadas"

    ''' <summary>
    ''' Tracks the two-step accept: False while answers are editable, True once validation has
    ''' passed and the checkboxes are locked. Both Aceptar and Cancelar branch on it.
    ''' </summary>
    Private esConfirmado As Boolean = False
    ''' <summary>
    ''' Set only when the confirmed accept closes the form with OK. After a cancel it keeps the
    ''' enum's default value, so callers should read SubTipoCuestionario only when DialogResult is
    ''' OK.
    ''' </summary>
    Private _subTipoCuestionario As Enumeraciones.enumSubTipoCuestionario
#End Region

#Region "Propiedades públicas"

    Public ReadOnly Property SubTipoCuestionario As Enumeraciones.enumSubTipoCuestionario
        Get
            Return _subTipoCuestionario
        End Get
    End Property

#End Region

#Region "Métodos privados"

    ''' <summary>
    ''' habilita o deshabilita los controles
    ''' </summary>
    ''' <param name="habilitar"> si es true habilita; false deshabilita</param>
    Private Sub HabilitarControles(ByVal habilitar As Boolean)
        ' Only the six answer checkboxes are toggled, so the buttons and the data-protection link
        ' stay usable while answers are frozen for confirmation.
        chkEmpleadosSi.Enabled = habilitar
        chkTotalActivoSi.Enabled = habilitar
        chkCifraNetaNegociosSi.Enabled = habilitar
        chkEmpleadosNo.Enabled = habilitar
        chkTotalActivoNo.Enabled = habilitar
        chkCifraNetaNegociosNo.Enabled = habilitar
    End Sub

    Private Sub Aceptar()
        Dim titulo As String = My.Resources.Missatges.MsgBox_Caption_Validaciones

        ' First press: each of the three questions must have Si or No checked. The first
        ' unanswered one, in this order, shows its message and leaves the state unchanged.
        If Not esConfirmado Then
            If (chkEmpleadosSi.Checked = False) AndAlso (chkEmpleadosNo.Checked = False) Then
                GestorMensajes.Mensaje.MostrarInformacion(My.Resources.Missatges.frmTamano_InfoEmpleados, titulo, Me)
                Exit Sub
            End If

            If (chkTotalActivoSi.Checked = False) AndAlso (chkTotalActivoNo.Checked = False) Then
                GestorMensajes.Mensaje.MostrarInformacion(My.Resources.Missatges.frmTamano_InfoTotalActivo, titulo, Me)
                Exit Sub
            End If

            If (chkCifraNetaNegociosSi.Checked = False) AndAlso (chkCifraNetaNegociosNo.Checked = False) Then
                GestorMensajes.Mensaje.MostrarInformacion(My.Resources.Missatges.frmTamano_InfoCifraNegocios, titulo, Me)
                Exit Sub
            End If

            GestorMensajes.Mensaje.MostrarInformacion(My.Resources.Missatges.frmTamano_ConfirmacionDatosCorrectos, titulo, Me)

            ' The buttons are relabelled and the answers locked, so the next press of either
            ' button acts on the confirmation rather than on editing.
            Me.btnAceptar.Text = My.Resources.Textos.frmTamano_btnConfirmar_Text
            Me.btnCancelar.Text = My.Resources.Textos.frmTamano_btnNoConfirmar_Text
            Me.HabilitarControles(False)


            esConfirmado = True
        Else

            ' The subtype is computed only now, from the locked answers, so it matches exactly
            ' what the user confirmed.
            Me._subTipoCuestionario = DameSubTipoCuestionario()

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Function DameSubTipoCuestionario() As Enumeraciones.enumSubTipoCuestionario
        Dim subTipo As Enumeraciones.enumSubTipoCuestionario
        ' Any single Si gives Grande, and only three No answers give Mediana. For example,
        ' Empleados No, TotalActivo Si and CifraNeta No yield Grande.
        If chkEmpleadosSi.Checked OrElse chkTotalActivoSi.Checked OrElse chkCifraNetaNegociosSi.Checked Then
            subTipo = Enumeraciones.enumSubTipoCuestionario.Grande
        Else
            subTipo = Enumeraciones.enumSubTipoCuestionario.Mediana
        End If

        Return subTipo
    End Function

    Private Sub Inicializa()

        ' The caption joins the main form title with the company CIF from global data, so that
        ' value must be set before this form loads.
        Me.Text = My.Resources.Textos.frmPrincipal_Text & " " & Negocio.clsDatosGlobales.CifEmpresa
        Me.btnAceptar.ToolTipTexto = My.Resources.Ayudas.frmTamano_btnAceptar_Tooltip
    End Sub

#End Region

#Region "Controladores"

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Aceptar()
    End Sub

    Private Sub Cancelar()
        ' After confirmation, this restores the original captions, re-enables the answers and
        ' clears the flag, leaving the form open. Before confirmation it closes the form with
        ' Cancel.
        If esConfirmado Then
            Me.btnAceptar.Text = My.Resources.Textos.btnAceptar_Text
            Me.btnCancelar.Text = My.Resources.Textos.btnCancelar_Text
            Me.HabilitarControles(True)
            esConfirmado = False
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Cancelar()
    End Sub

    Private Sub frmTamano_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inicializa()
    End Sub

    ''' <summary>
    ''' Each Si/No pair of handlers acts like radio buttons only when a box becomes checked.
    ''' Unchecking leaves both boxes clear, which the validation in Aceptar then catches.
    ''' </summary>
    Private Sub chkCifraNetaNegociosSi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCifraNetaNegociosSi.CheckedChanged
        If chkCifraNetaNegociosSi.Checked Then
            chkCifraNetaNegociosNo.Checked = False
        End If
    End Sub

    Private Sub chkCifraNetaNegociosNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCifraNetaNegociosNo.CheckedChanged
        If chkCifraNetaNegociosNo.Checked Then
            chkCifraNetaNegociosSi.Checked = False
        End If
    End Sub

    Private Sub chkEmpleadosSi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEmpleadosSi.CheckedChanged
        If chkEmpleadosSi.Checked Then
            chkEmpleadosNo.Checked = False
        End If
    End Sub

    Private Sub chkEmpleadosNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEmpleadosNo.CheckedChanged
        If chkEmpleadosNo.Checked Then
            chkEmpleadosSi.Checked = False
        End If
    End Sub

    Private Sub chkTotalActivoSi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTotalActivoSi.CheckedChanged
        If chkTotalActivoSi.Checked Then
            chkTotalActivoNo.Checked = False
        End If
    End Sub

    Private Sub chkTotalActivoNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTotalActivoNo.CheckedChanged
        If chkTotalActivoNo.Checked Then
            chkTotalActivoSi.Checked = False
        End If
    End Sub

    Private Sub lblProteccionDatos_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblProteccionDatos.LinkClicked
        ' The clause form receives this form's caption and is disposed by Using once its modal
        ' display closes.
        Using laCLausula As New frmClausulasRGPG(Me.Text)
            laCLausula.ShowDialog(Me)
        End Using
    End Sub

#End Region
End Class
