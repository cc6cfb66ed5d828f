' A ComboBox that autocompletes from its own items and can swallow mouse-wheel messages, plus a
' key message with a zero LParam, while PermitirEventoMouseWheel is False. SelectedIndexChanged
' reaches listeners only when the text differs from mUltimoValor, and
' EventoSelectedItemChangedHabilitado can silence it while mUltimoValor is still tracked. Pressing
' Delete clears the selection through EstablecerNulo.
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.ComponentModel


Namespace Seleccion
#Region " ComboBox "

Friend Class ListaDesplegable
    Inherits System.Windows.Forms.ComboBox

#Region "declaraciones"

    Private bPermitirEventoMouseWheel As Boolean = True
    Private bHabilitarWaitCursor As Boolean = True
    Private bEventoSelectedItemChangedHabilitado As Boolean = True
    ''' <summary>
    ''' The text at the last accepted selection change; ActualizaUltimoValor re-syncs it, so a later
    ''' selection with the same text raises nothing.
    ''' </summary>
    Private mUltimoValor As String = ""

#End Region

#Region "contructores"
    Friend Sub New()
        MyBase.New()
        AutoCompleteSource = AutoCompleteSource.ListItems
        Me.AutoCompleteMode = AutoCompleteMode.SuggestAppend
    End Sub
#End Region

#Region "propiedades"

    <DefaultValue("")> Friend ReadOnly Property UltimoValor() As String
        Get
            Return mUltimoValor
        End Get
    End Property
    <DefaultValue(True)> Friend Property PermitirEventoMouseWheel() As Boolean
        Get
            Return bPermitirEventoMouseWheel
        End Get
        Set(ByVal Value As Boolean)
            bPermitirEventoMouseWheel = Value
        End Set
    End Property
    <DefaultValue(True)> Friend Property HabilitarWaitCursor() As Boolean
        Get
            Return bHabilitarWaitCursor
        End Get
        Set(ByVal Value As Boolean)
            bHabilitarWaitCursor = Value
        End Set
    End Property
    <DefaultValue(True)> Public Property EventoSelectedItemChangedHabilitado() As Boolean
        Get
            Return bEventoSelectedItemChangedHabilitado
        End Get
        Set(ByVal Value As Boolean)
            bEventoSelectedItemChangedHabilitado = Value
        End Set
    End Property


#End Region

#Region "eventos"

    Protected Overrides Sub RefreshItem(ByVal index As Integer)
        MyBase.RefreshItem(index)
    End Sub

    Protected Overrides Sub SetItemsCore(ByVal items As System.Collections.IList)
        MyBase.SetItemsCore(items)
    End Sub
    ''' <summary>
    ''' Impido el scroll del mouse
    ''' </summary>
    Public Overrides Function PreProcessMessage(ByRef msg As System.Windows.Forms.Message) As Boolean
        ' Message &H100 with a zero LParam is reported as handled and goes no further when the
        ' wheel is disallowed.
        If msg.Msg = &H100 Then
            If msg.LParam.ToInt32 = 0 Then
                If PermitirEventoMouseWheel = False Then
                    Return True
                End If
            End If
        End If
        Return MyBase.PreProcessMessage(msg)
    End Function
    ''' <summary>
    ''' impido el scroll de mouse, antes de llegar al onmousewheel
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' &H20A is WM_MOUSEWHEEL; it is swallowed here when PermitirEventoMouseWheel is False.
        If m.Msg = &H20A Then
            If PermitirEventoMouseWheel = False Then
                Exit Sub
            End If
        End If
        MyBase.WndProc(m)
    End Sub
    ''' <summary>
    ''' confirmo que el el no haya cambiado el valor
    ''' </summary>
    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As System.EventArgs)
        Try
            ' mUltimoValor is updated even while the event is disabled, so turning it back on does
            ' not replay a change made in the meantime.
            If mUltimoValor <> Me.Text Then
                If EventoSelectedItemChangedHabilitado Then
                    MyBase.OnSelectedIndexChanged(e)
                End If
                mUltimoValor = Me.Text
            End If
        Catch ex As Exception
            ' Errors from the base call and its handlers go to GestorMensajes.Mensaje.MostrarError
            ' instead of propagating.
            GestorMensajes.Mensaje.MostrarError(ex, Nothing)
        End Try
    End Sub
#End Region

#Region "Metodos"

    ''' <summary>
    ''' Closes an open dropdown first, then clears the index, the text and the bound value, which is
    ''' set to DBNull.Value rather than Nothing.
    ''' </summary>
    Friend Sub EstablecerNulo()
        If DroppedDown Then
            DroppedDown = False
        End If
        SelectedIndex = -1
        Text = ""
        SelectedValue = DBNull.Value
    End Sub
    Friend Sub ActualizaUltimoValor()
        mUltimoValor = Me.Text
    End Sub

#End Region

    Private Sub ListaDesplegable_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Delete Then
            EstablecerNulo()
        End If
    End Sub
End Class
#End Region
End Namespace
