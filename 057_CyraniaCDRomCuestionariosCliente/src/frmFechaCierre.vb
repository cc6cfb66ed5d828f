' Dialog that asks for a closing date, pre-fills it and checks it against a window derived from
' Constantes.cAnyo_PublicacionCD. Load calls Inicializar, and the accept button runs Aceptar,
' which stores the date in _fechaCierre and closes with OK only after both checks pass. Callers
' should therefore read FechaCierre only after an OK result. Cancel closes with Cancel and leaves
' _fechaCierre untouched, and exceptions from either button are shown as error messages rather
' than propagating.
#Region " Importaciones "

Imports System.Globalization.DateTimeFormatInfo
Imports System.Globalization
Imports Galvelor.GARRATRA.Controles
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports Cyrania.CDRom.Comunes.Utils

#End Region

Public Class frmFechaCierre
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    ''' <summary>
    ''' Holds the accepted date; it keeps Date's default value unless Aceptar passes both checks.
    ''' </summary>
    Private _fechaCierre As Date

    Public ReadOnly Property FechaCierre() As Date
        Get
            Return _fechaCierre
        End Get
    End Property

    Private Sub Inicializar()
        Me.Text = My.Resources.Textos.frmFechaCierre_lblFechaCierre_Text
        lblFechaCierre.Text = My.Resources.Textos.frmFechaCierre_lblFechaCierre_Text
        lblFechaCierre2.Text = My.Resources.Textos.frmFechaCierre_lblFechaCierre2_Text
        lblDescripcion.Text = My.Resources.Textos.frmFechaCierre_lblDescripcion_Text

        btnAceptar.ToolTipTexto = My.Resources.Ayudas.frmFechaCierre_btnAceptar_Tooltip

        ' With publication year Y, the default is 31/12/Y+2, which lies inside the window Aceptar
        ' enforces, so accepting it unchanged passes.
        txtFecha.Text = "31/12/" & (Constantes.cAnyo_PublicacionCD + 2).ToString

        txtFecha.Focus()
    End Sub

    Private Sub Aceptar()
        Dim dateTimeInfo As New System.Globalization.DateTimeFormatInfo 'Nos definimos un objeto DateTimeFormatInfo 

        ' Fixes day/month/year order for parsing whatever the machine's culture.
        dateTimeInfo.ShortDatePattern = "dd/MM/yyyy" 'Le asignamos a la propiedad ShortDatePattern el formato deseado de fecha corta

        Dim asCaption As String = My.Resources.Missatges.MsgBox_Caption_ValidacionFecha
        ' The format check runs first; empty or unparsable text keeps the dialog open and
        ' refocuses the field.
        If txtFecha.EstaVacio OrElse Not Date.TryParse(txtFecha.Text, dateTimeInfo, DateTimeStyles.None, Nothing) Then
            Mensaje.MostrarInformacion(My.Resources.Missatges.frmFechaCierre_FechaCierreNoValida, asCaption, Me)
            txtFecha.Focus()
            Return
        End If

        Dim vFechaCierre As Date = Convert.ToDateTime(txtFecha.Text, dateTimeInfo)

        'La fecha de cierre no puede ser menor de 01/07/2 años posterior al cierre del último ejercicio cerrado o
        'posetior al 30/06/3años posterior al cierre del último ejercicio cerrado
        Dim inicioValida As New Date(Constantes.cAnyo_PublicacionCD + 2, 7, 1)
        Dim finValida As New Date(Constantes.cAnyo_PublicacionCD + 3, 6, 30)
        ' The window is inclusive: with Y as the publication year, 01/07/Y+2 through 30/06/Y+3
        ' pass, while 30/06/Y+2 or 01/07/Y+3 are rejected without closing.
        If vFechaCierre < inicioValida OrElse vFechaCierre > finValida Then
            Mensaje.MostrarInformacion(String.Format(My.Resources.Missatges.frmFechaCierre_FechaCierreComprendida, (Constantes.cAnyo_PublicacionCD + 2).ToString, (Constantes.cAnyo_PublicacionCD + 3).ToString), asCaption, Me)
            Return
        End If

        _fechaCierre = vFechaCierre

        ' Setting DialogResult before Close lets a ShowDialog caller see OK.
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancelar()
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub


#Region " Controles del formulario "

    Private Sub frmFechaCierre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inicializar()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Try
            Aceptar()
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex.ToString(), Me)
        End Try
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Try
            Cancelar()
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex.ToString(), Me)
        End Try
    End Sub

#End Region

End Class
