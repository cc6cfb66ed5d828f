' Presents a field as a tick box that draws a blue cross when set and converts between that on/off
' state and the field's string value. The state lives in _activat, read from the field value at
' construction and whenever the field raises OnChange, and changed by left click, Space, X, 1 or
' 0. Each user change goes through ValidarValorRecalcularActivables, which either asks the active
' page to recalculate its activatable visuals or flips the state back when validation reports a
' modification. The OnChange subscription made in the constructor is released in the Disposed
' handler.
Imports Galvelor.alviLia.Visor.Negocio
Public Class ControlEdicioCreu
    Inherits ControlBase

#Region "Variables d'instancia"

    ''' <summary>
    ''' True while the cross is shown; ValorEditat turns it into "1".
    ''' </summary>
    Private _activat As Boolean

#End Region

#Region "Constructor"

    Public Sub New(ByVal app As Aplicacion, ByVal c As Camp, ByVal rect As Rectangle, ByVal zoom As Double)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        m_aplicacio = app
        m_camp = c
        ' Keeps _activat in step when the field value changes elsewhere.
        AddHandler c.OnChange, AddressOf Camp_OnChange
        ' Afegit menú ajuda
        If m_camp.DescripcioAjuda <> String.Empty Then 'Afegir item menú ajuda
            Dim itemMenuAjuda As New ToolStripMenuItem(My.Resources.Strings.ControlEdicioTexte_ContextMenuStrip_MenuAjuda, Nothing, AddressOf Me.cmdAjuda_Click)
            Me.ContextMenuStrip.Items.Add(itemMenuAjuda)
        End If
        CanviaLocalitzacio(rect, zoom)
        ' Any value other than empty, "0" or "NO" counts as checked: "1" or "X" gives True, "NO"
        ' gives False.
        _activat = (m_camp.Valor <> String.Empty AndAlso m_camp.Valor <> "0" AndAlso m_camp.Valor <> "NO")
        ' A field already marked Clicked starts toggled, and that toggle is validated like a user
        ' change.
        If m_camp.Clicked Then
            _activat = Not _activat
            Me.ValidarValorRecalcularActivables()
        End If
    End Sub

#End Region

#Region "Canvi tamany o escala"

    Public Overrides Sub CanviaLocalitzacio(ByVal rect As Rectangle, ByVal zoom As Double)
        MyBase.CanviaLocalitzacio(rect, zoom)
        Me.SuspendLayout()
        Me.Size = New Size(rect.Width, rect.Height)
        Me.Location = rect.Location
        Me.ResumeLayout()
        Me.Invalidate()
        ' Takes focus after each resize or move, so key presses go to this control.
        Me.Focus()
    End Sub

#End Region

#Region "Pintar"

    Private Sub ControlEdicioCreu_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        If _activat Then
            Dim g As Graphics
            g = e.Graphics
            Using p As New Pen(Color.Blue, 3)
                g.DrawLine(p, 0, 0, Me.Width, Me.Height)
                g.DrawLine(p, 0, Me.Height - 2, Me.Width - 2, 0)
            End Using
        End If
    End Sub

#End Region

    Public Overrides ReadOnly Property ValorEditat() As String
        Get
            If _activat Then Return "1"
            ' Unchecked maps to an empty string when the field's NullSiZero is set, and to "0"
            ' otherwise.
            If Camp.NullSiZero Then Return String.Empty
            Return "0"
        End Get
    End Property

#Region "Ops. clipboard"

    Public Overrides Sub CopiarContingut()
    End Sub

    Public Overrides Sub EnganxarContingut()
    End Sub

    Public Overrides Sub TallarContingut()
    End Sub

#End Region

#Region "Validació"

    Private Sub ValidarValorRecalcularActivables()
        Dim modificat As Boolean = False
        ' Nothing happens when ValidarValor fails; on success without modificat the active page
        ' recalculates, and with modificat the toggle is undone and repainted.
        If ValidarValor(True, modificat) Then
            'Recalcular visuals activables
            If Not modificat AndAlso Not m_aplicacio.ActivePagina Is Nothing Then
                m_aplicacio.ActivePagina.RecalcularVisualsActivables()
            End If
            If modificat Then
                _activat = Not _activat
                Me.Invalidate()
            End If
        End If
    End Sub

#End Region

#Region "Pressions de tecles"

    Private Sub ControlEdicioCreu_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown
        Select Case e.KeyData
            ' X and 1 set the cross, 0 clears it and Space toggles it; each path validates and
            ' repaints, and any other key goes to field navigation.
            Case Keys.X
                _activat = True
                ValidarValorRecalcularActivables()
                Me.Invalidate()
            Case Keys.D1
                _activat = True
                ValidarValorRecalcularActivables()
                Me.Invalidate()
            Case Keys.D0
                _activat = False
                ValidarValorRecalcularActivables()
                Me.Invalidate()
            Case Keys.Space
                _activat = Not _activat
                ValidarValorRecalcularActivables()
                Me.Invalidate()
            Case Else
                Me.TractaMovimentCamps(e.KeyData)
        End Select
    End Sub

#End Region

    Private Sub cmdAjuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.MostrarAjuda()
    End Sub

    Private Sub ControlEdicioCreu_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If Not m_camp Is Nothing Then
            ' Detaching OnChange stops the field from calling into a disposed control.
            RemoveHandler m_camp.OnChange, AddressOf Camp_OnChange
        End If
    End Sub

    Private Sub Camp_OnChange(ByVal sender As Object, ByVal e As System.EventArgs)
        _activat = (m_camp.Valor <> String.Empty AndAlso m_camp.Valor <> "0" AndAlso m_camp.Valor <> "NO")
        Me.Invalidate()
    End Sub

    Private Sub ControlEdicioCreu_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        ' Only the left button toggles; other buttons leave the state unchanged.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            _activat = Not _activat
            ValidarValorRecalcularActivables()
            Me.Invalidate()
        End If
    End Sub
End Class
