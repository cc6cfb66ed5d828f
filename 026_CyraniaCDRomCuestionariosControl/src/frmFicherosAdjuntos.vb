' Hosts the ficherosAdjuntos control in a dialog. The caller passes an instance id and its
' documents through InicializaAdjuntos. The control's exit event closes the form, and closing
' records whether any attachments changed.
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Galvelor.GARRATRA.Controles

Public Class frmFicherosAdjuntos
    Inherits Formulario.Formulario

    Private _adjuntosModificados As Boolean

    Public ReadOnly Property AdjuntosModificados() As Boolean
        Get
            Return _adjuntosModificados
        End Get
    End Property

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Inicializa()

        _adjuntosModificados = False

    End Sub

    Public Sub InicializaAdjuntos(ByVal idCuest As Cyrania.CDRom.Depuracion.Interfaz.IDInstCuest, ByVal documentos As Negocio.clsDocumentosCuestionario)
        Me.ficherosAdjuntos.InicializaAdjuntos(idCuest, documentos)
    End Sub

    Private Sub ficherosAdjuntos_SalirClick() Handles ficherosAdjuntos.SalirClick
        Me.Close()
    End Sub

    Private Sub frmFicherosAdjuntos_Cerrando(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Cerrando
        ' The flag is only refreshed here, so AdjuntosModificados stays False until the form has
        ' closed; callers should read it after the dialog returns.
        _adjuntosModificados = Me.ficherosAdjuntos.HayFicherosAdjuntosModificados()

        If _adjuntosModificados Then
            GestorMensajes.Mensaje.MostrarInformacion(My.Resources.Missatges.FicherosAdjuntosModificadosSalvar, Me)
        End If

    End Sub

    Private Sub Inicializa()

        ' The icon follows the global instance's type, not the idCuest passed later to
        ' InicializaAdjuntos.
        If clsDatosGlobales.IdCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
            Me.Icon = My.Resources.Resources.CBA
        Else
            Me.Icon = My.Resources.Resources.CBT
        End If

        Me.Text = My.Resources.Textos.frmFicherosAdjuntos_Caption


    End Sub


End Class
