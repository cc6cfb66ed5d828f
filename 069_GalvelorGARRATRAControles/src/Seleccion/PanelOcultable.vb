' A user control that stacks a fixed upper panel over a collapsible lower panel, separated by a
' splitter. Collapsing shrinks the lower panel to the title bar height, and expanding restores a
' remembered height. Double-clicking the title or clicking the button toggles Activado. The
' SizeChanged handler keeps the remembered height current while the panel is expanded. The
' IPersistente members save and restore that height under the XML key "pnInferiorHeight".
Option Strict On
Option Explicit On 

Imports Galvelor.GARRATRA.Controles.Seleccion
Imports Galvelor.GARRATRA.Controles.Persistencia
Imports Galvelor.GARRATRA.Controles.Persistencia.ConfiguracionXML

Namespace Seleccion
    <System.ComponentModel.ToolboxItem(True)> _
    Partial Public Class PanelOcultable
        Implements IPersistente

#Region "Constantes privadas"

        ''' <summary>
        ''' The splitter is 2 high when the panels draw a border, and 4 when it must draw its own.
        ''' </summary>
        Private Const prmAlturaSplitterConBorde As Integer = 2
        Private Const prmAlturaSplitterSinBorde As Integer = 4
        ''' <summary>
        ''' Glyphs for the Marlett button: "2" is shown while collapsed and "0" while expanded.
        ''' </summary>
        Private Const chrMaximizar As Char = "2"c
        Private Const chrMinimizar As Char = "0"c

#End Region

#Region "Variables privadas"

        Private mPersistente As clsPersistente
        ''' <summary>
        ''' Last expanded height of the lower panel. A collapsed height is never stored here,
        ''' because every update requires a height above the title's.
        ''' </summary>
        Private iAlturaPanel As Integer
#End Region

        Public Sub New()
            MyBase.New()
            'El Diseñador de Windows Forms requiere esta llamada.
            InitializeComponent()
            'Agregue cualquier inicialización después de la llamada a InitializeComponent()
            iAlturaPanel = pnInferior.Height
            btCerrar.Text = chrMinimizar
        End Sub

#Region "Funciones públicas gestión de error"

        <System.ComponentModel.DefaultValue(GetType(System.Windows.Forms.BorderStyle), "FixedSingle")> _
        Public Property BordeControl() As System.Windows.Forms.BorderStyle
            Get
                BordeControl = pnInferior.BorderStyle
            End Get
            Set(ByVal Value As System.Windows.Forms.BorderStyle)
                pnInferior.BorderStyle = Value
                pnSuperior.BorderStyle = Value
                ' The splitter's border is the opposite of the panels' border, except Fixed3D.
                ' With None, the splitter supplies a single border and the taller height.
                Select Case Value
                    Case Windows.Forms.BorderStyle.Fixed3D
                        spUnica.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
                        spUnica.Height = prmAlturaSplitterConBorde
                    Case Windows.Forms.BorderStyle.FixedSingle
                        spUnica.BorderStyle = Windows.Forms.BorderStyle.None
                        spUnica.Height = prmAlturaSplitterConBorde
                    Case Windows.Forms.BorderStyle.None
                        spUnica.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                        spUnica.Height = prmAlturaSplitterSinBorde
                End Select
            End Set

        End Property

        <System.ComponentModel.DefaultValue(True)> _
        Public Property Activado() As Boolean
            Get
                ' Collapsed means the height equals the title height. A hidden lower panel always
                ' reads as not activated.
                Activado = PanelInferiorVisible AndAlso pnInferior.Height > pnTitulo.Height
            End Get
            Set(ByVal Value As Boolean)
                ' While the lower panel is hidden, setting this changes nothing, not even the
                ' glyph.
                If (PanelInferiorVisible) Then
                    If Value Then
                        pnInferior.Height = iAlturaPanel
                        btCerrar.Text = chrMinimizar
                    Else
                        ' Saved before shrinking so the next expand returns to exactly this
                        ' height.
                        iAlturaPanel = pnInferior.Height
                        pnInferior.Height = pnTitulo.Height
                        btCerrar.Text = chrMaximizar
                    End If
                    ' Disabling the splitter stops the user from dragging a collapsed panel open.
                    spUnica.Enabled = Value
                End If
            End Set
        End Property

        <System.ComponentModel.DefaultValue(True)> _
        Public Property PanelInferiorVisible() As Boolean
            Get
                PanelInferiorVisible = pnInferior.Visible
            End Get
            Set(ByVal Value As Boolean)
                pnInferior.Visible = Value
                spUnica.Visible = Value
            End Set
        End Property

        <System.ComponentModel.DefaultValue("")> _
        Public Property Titulo() As String
            Get
                Titulo = lbTitulo.Text
            End Get
            Set(ByVal Value As String)
                lbTitulo.Text = Value
            End Set
        End Property

        Public Sub CargaControles(ByVal ctlPanelSuperior As System.Windows.Forms.Control, ByVal ctlPanelInferior As System.Windows.Forms.Control)
            ctlPanelSuperior.Dock = System.Windows.Forms.DockStyle.Fill
            ctlPanelInferior.Dock = System.Windows.Forms.DockStyle.Fill
            pnSuperior.Controls.Add(ctlPanelSuperior)
            pnInferior.Controls.Add(ctlPanelInferior)
            ' Docking follows z-order, so the front-most Fill control takes whatever space the
            ' panel's other docked children leave.
            ctlPanelInferior.BringToFront()
        End Sub

#End Region

#Region "Funciones privadas gestión de error"

        Private Sub CambiarTamañoClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbTitulo.DoubleClick, btCerrar.Click
            Activado = Not Activado
        End Sub

        Private Sub btCerrar_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btCerrar.FontChanged
            ' Any font change is replaced with Marlett 6.5pt, charset 2, so the characters render
            ' as symbols. The family-name check stops the assignment from looping, since it raises
            ' FontChanged again.
            If btCerrar.Font.FontFamily.Name <> "Marlett" Then btCerrar.Font = New System.Drawing.Font(New System.Drawing.FontFamily("Marlett"), 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        End Sub

        Private Sub pnInferior_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnInferior.SizeChanged
            If pnInferior.Height > pnTitulo.Height Then iAlturaPanel = pnInferior.Height
        End Sub

#End Region

#Region "Funciones IPersistente"

        Public ReadOnly Property Persistencia() As clsPersistente Implements IPersistente.Persistencia
            Get
                If mPersistente Is Nothing Then
                    ' Created lazily on first access and then reused.
                    mPersistente = New clsPersistente(Me)
                End If
                Return mPersistente
            End Get
        End Property

        Public Sub AplicarConfig(ByVal config As System.Xml.XmlDocument) Implements IPersistente.AplicarConfig
            If Not config Is Nothing Then
                Dim oXMLConfig As XMLConfig = New XMLConfig(config)
                ' Half the control height is passed as the fallback. CInt rounds to even, so a
                ' height of 301 gives 150 and a height of 303 gives 152.
                iAlturaPanel = CInt(oXMLConfig.Buscar("pnInferiorHeight", CInt(Me.Height / 2).ToString))
                ' A collapsed panel stays collapsed and picks up the loaded height on its next
                ' expand.
                If (pnInferior.Height > pnTitulo.Height) Then pnInferior.Height = iAlturaPanel
            End If
        End Sub

        Public Function Modificado(ByVal config As System.Xml.XmlDocument) As Boolean Implements IPersistente.Modificado
            Dim oXMLConfig As XMLConfig = New XMLConfig(config)
            ' Compares the stored entry with the current remembered height.
            If oXMLConfig.Modificado("pnInferiorHeight", iAlturaPanel.ToString) Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function ObtenerConfig() As System.Xml.XmlDocument Implements IPersistente.ObtenerConfig
            Dim oXMLConfig As XMLConfig = New XMLConfig
            ' The remembered height is saved even while collapsed, so the collapsed state itself
            ' is not persisted.
            oXMLConfig.Insertar("pnInferiorHeight", CStr(iAlturaPanel))
            Return oXMLConfig.DocumentoXML
        End Function

#End Region

    End Class
End Namespace
