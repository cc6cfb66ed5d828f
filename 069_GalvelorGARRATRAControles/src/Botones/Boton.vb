' Wraps an inner button, btnBoton, in a transparent user control that paints a gradient behind it
' according to the button's push state, and forwards text, image, tooltip, border, alignment and
' drop-down settings to it. Choosing TipoBoton fills in a resource text and icon for the main
' button kinds and turns off validation for Cancelar. EstableceTexto and EstableceImagen recompute
' what the inner button shows whenever text, type, image or alignment change. A click on the inner
' button becomes this control's Click only through HacerClick, which shows a wait cursor on the
' parent form and reports handler exceptions; the control's own OnClick is emptied. With AutoSize
' on, Resituar fits the control around the inner button plus Padding on every resize.
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports Microsoft.VisualBasic.ControlChars

Namespace Botones

    <ToolboxItem(True), DefaultEvent("Click")> Public Class Boton
    Inherits UserControl
        ''' <summary>
        ''' Text given by the caller; when empty, EstableceTexto and DameTextoBoton fall back to the
        ''' resource text of TipoBoton.
        ''' </summary>
        Private mTexto As String = ""
        ''' <summary>
        ''' Set True in the constructor and not changed in this class; while False, the Visible
        ''' setter forces the control hidden.
        ''' </summary>
        Private mPermitirVisibilidad As Boolean
        ''' <summary>
        ''' Visibility requested through Visible; Boton_Invalidated sets the base visibility back to
        ''' this value when the two differ.
        ''' </summary>
        Private mVisibilidad As Boolean
        Private iImagen As Image
        Private iImageList As ImageList
        Private iImageIndex As Integer = 0
        ''' <summary>
        ''' Image last put on the inner button while TipoBoton was not SinTipo; EstableceImagen
        ''' disposes it on its next run unless it is still the one shown.
        ''' </summary>
        Private mImagenTipo As Image

        Private bMostrarTexto As Boolean
        Private bDibujarElipse As Boolean

        ''' <summary>
        ''' Start colours of the background gradient for the normal, pressed and hover states; the
        ''' matching ...Fin fields are the end colours, used only while bAplicarGradiente is True.
        ''' </summary>
        Private mColorFondo As Color
        Private mColorFondoPressed As Color
        Private mColorFondoOver As Color
        Private mColorFondoFin As Color
        Private mColorFondoPressedFin As Color
        Private mColorFondoOverFin As Color


        'Degradado    
        Private mModoGradiente As LinearGradientMode
        ''' <summary>
        ''' When False, OnPaintBackground builds each brush with the same start and end colour,
        ''' which gives a flat fill.
        ''' </summary>
        Private bAplicarGradiente As Boolean
#Region "Constructor"
        Public Sub New()
            MyBase.New()
            ' Assigned to the field, not the property, so neither text nor image is resolved here;
            ' Boton_Load calls EstableceImagen later.
            mTipoBoton = TipologiaBoton.SinTipo
            mPermitirVisibilidad = True
            mVisibilidad = True
            bMostrarTexto = True
            bDibujarElipse = False
            ' The shared font is the default: ShouldSerializeFont only writes out a font that
            ' differs from it.
            Me.Font = Util.Fuente
            ' Llamada necesaria para el diseñador.
            InitializeComponent()

            mModoGradiente = LinearGradientMode.ForwardDiagonal
            bAplicarGradiente = True
            ' Goes through the overridden BackColor, which stores Transparent whatever value it is
            ' given.
            Me.BackColor = Color.Transparent

            ' These defaults must stay equal to ResetColoresFondo and to the DefaultValue
            ' attributes of the colour properties.
            mColorFondo = Color.FromKnownColor(KnownColor.Control)
            mColorFondoFin = Color.WhiteSmoke
            mColorFondoOver = Color.Lavender
            mColorFondoOverFin = Color.LightSteelBlue
            mColorFondoPressed = Color.LightBlue
            mColorFondoPressedFin = Color.LightSteelBlue
        End Sub

#End Region

       
#Region "ToolTip"

        <DefaultValue("")> <Localizable(True)> _
        Public Property ToolTipTexto() As String
            Get
                ' Tooltip text is registered for the inner button, and btnBoton_MouseHover reads
                ' it back from there to show it.
                Return btnBoton.ToolTip1.GetToolTip(btnBoton)
            End Get

            Set(ByVal value As String)
                btnBoton.ToolTip1.SetToolTip(btnBoton, value)
            End Set
        End Property
        <DefaultValue("")> <Localizable(True)> _
        Public Property ToolTipTitulo() As String
            Get
                ' Title and icon belong to the ToolTip1 component as a whole, so they apply to any
                ' tip it shows.
                Return btnBoton.ToolTip1.ToolTipTitle
            End Get

            Set(ByVal value As String)
                btnBoton.ToolTip1.ToolTipTitle = value
            End Set
        End Property
        <DefaultValue(GetType(ToolTipIcon), "None")> _
        Public Property ToolTipIcon() As ToolTipIcon
            Get
                Return btnBoton.ToolTip1.ToolTipIcon
            End Get
            Set(ByVal value As ToolTipIcon)
                btnBoton.ToolTip1.ToolTipIcon = value
            End Set
        End Property
#End Region

#Region "Propiedades públicas"

        Public ReadOnly Property DameTextoBoton() As String
            Get
                ' With text shown, the inner button already holds the resolved label; otherwise it
                ' is rebuilt the way EstableceTexto would, so callers get a label even for an
                ' icon-only button. Example: MostrarTexto False, Text empty and TipoBoton Aceptar
                ' give the btnTextAceptar resource.
                If Me.MostrarTexto Then Return btnBoton.Text
                If mTexto <> "" Then Return mTexto
                Return DameTextoTipado()

            End Get
        End Property

        <DefaultValue(GetType(Color), "Transparent"), Browsable(False)> _
    Overrides Property BackColor() As Color
            Get
                Return MyBase.BackColor
            End Get

            Set(ByVal Value As Color)
                ' Any value is replaced by Transparent; the visible background comes from
                ' OnPaintBackground.
                MyBase.BackColor = Color.Transparent
            End Set
        End Property

        <DefaultValue(False)> _
        Public Overrides Property AutoSize() As Boolean
            Get
                Return btnBoton.AutoSize
            End Get
            Set(ByVal value As Boolean)
                ' Undocking lets the inner button size itself to its content, and Resituar then
                ' fits this control around it; turning AutoSize off docks it to Fill again.
                If value Then
                    btnBoton.Dock = DockStyle.None
                Else
                    btnBoton.Dock = DockStyle.Fill
                End If
                btnBoton.AutoSize = value
            End Set
        End Property
        <DefaultValue(GetType(Boolean), "True")> _
        Public Overloads Property Visible() As Boolean
            Get
                Return mVisibilidad
            End Get
            Set(ByVal Value As Boolean)
                ' Visible is redeclared with Overloads, so a call through a Control reference
                ' reaches the base property instead; Boton_Invalidated puts it back to
                ' mVisibilidad on the next invalidation.
                If mPermitirVisibilidad Then
                    mVisibilidad = Value
                Else
                    mVisibilidad = False
                End If
                MyBase.Visible = mVisibilidad
            End Set
        End Property

#Region "Tipo Boton"
        ''' <summary>
        ''' Values from Grande to Desasociar have no case in EstableceImagen or DameTextoTipado and
        ''' fall to Case Else like SinTipo, yet they still differ from SinTipo when EstableceImagen
        ''' decides what to track in mImagenTipo.
        ''' </summary>
        Public Enum TipologiaBoton
            Aceptar
            Cancelar
            Siguiente
            Insertar
            Modificar
            Eliminar
            Buscar
            Importar
            Duplicar
            Consultar
            Ayuda
            Cerrar
            Aplicar
            SinTipo
            ' Estilos y acciones sin icono ni texto propios: se pintan como SinTipo.
            Grande
            Gris
            Verde
            Normal
            Candidato
            AccionUsuario
            Principal
            Secundario
            Primario
            Neutro
            Menor
            Estandar
            Simple
            Desplegable
            Actualizar
            Comprobar
            Desasociar
            ' Otros nombres de los tipos de arriba.
            Nuevo = Insertar
            Anadir = Insertar
            Borrar = Eliminar
            Editar = Modificar
            Ver = Consultar
            Salir = Cerrar
            Volver = Cancelar
            CancelaSalir = Cancelar
            Cancelar_16x16 = Cancelar
            btnCancel = Cancelar
            btnSave = Aceptar
            Grabar = Aceptar
            Confirmar = Aceptar
            Ejecutar = Aceptar
            Aptacion = Aceptar
            AceptarConDesplegable = Aceptar
            Lupa = Buscar
            BotonBuscar = Buscar
            Seleccionar = Buscar
            Browse = Buscar
            BuscarArchivo = Buscar
            BuscarFichero = Buscar
            BuscarCarpeta = Buscar
            Examinar = Buscar
            ExaminarArchivo = Buscar
            ExaminarFichero = Buscar
            Examinar_Carpeta_16x16 = Buscar
            ElegirCarpeta = Buscar
            BotonCarpeta = Buscar
            CarpetaAsociada = Buscar
            AbrirDocumento = Buscar
        End Enum
        Private mTipoBoton As TipologiaBoton
        <DefaultValue(GetType(TipologiaBoton), "SinTipo")> _
        Public Property TipoBoton() As TipologiaBoton
            Get
                Return mTipoBoton
            End Get
            Set(ByVal Value As TipologiaBoton)
                mTipoBoton = Value
                ' Only Cancelar and its aliases, such as Volver or btnCancel, skip validation, so
                ' moving focus to them does not validate the control that loses focus.
                Me.btnBoton.CausesValidation = (mTipoBoton <> TipologiaBoton.Cancelar)
                Me.CausesValidation = Me.btnBoton.CausesValidation
                ' Text first, then image; EstableceTexto also sets ImageAlign from whether the
                ' resulting text is empty.
                EstableceTexto()
                EstableceImagen()
            End Set
        End Property
#End Region

       
#Region "Imagenes"

        <DefaultValue("")> <Browsable(True), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
        Overrides Property Text() As String
            Get
                ' Returns what the caller set, not the displayed label, which may come from
                ' TipoBoton or be blank when MostrarTexto is False; DameTextoBoton gives the
                ' label.
                Return mTexto

            End Get
            Set(ByVal Value As String)
                mTexto = Value
                Me.EstableceTexto()
            End Set
        End Property
        <DefaultValue(GetType(Image), Nothing)> _
        Public Property Imagen() As Image
            Get
                Return iImagen
            End Get
            Set(ByVal value As Image)
                ' Used only when TipoBoton falls to Case Else in EstableceImagen; typed buttons
                ' keep their resource icon.
                iImagen = value
                EstableceImagen()
            End Set
        End Property

        <DefaultValue(0)> _
        Public Property ImageIndex() As Integer
            Get
                Return iImageIndex
            End Get

            Set(ByVal value As Integer)
                ' Read together with ImageList only when Imagen is Nothing.
                iImageIndex = value
                EstableceImagen()
            End Set
        End Property

        <DefaultValue(GetType(ImageList), Nothing)> _
         Public Property ImageList() As ImageList
            Get
                Return iImageList
            End Get
            Set(ByVal value As ImageList)
                iImageList = value
                EstableceImagen()
            End Set
        End Property
#End Region

       
#Region "Fondo-Borde-Colores"
        '--------------------------- Fondo-Borde-FlatAppearance
        <DefaultValue(True)> _
        Public Property AplicarGradiente() As Boolean
            Get
                Return bAplicarGradiente
            End Get
            Set(ByVal value As Boolean)
                ' Neither this setter nor the colour setters below request a repaint; the change
                ' shows on the next paint.
                bAplicarGradiente = value
            End Set
        End Property

        <DefaultValue(GetType(LinearGradientMode), "ForwardDiagonal")> _
         Public Property ModoGradiente() As Drawing2D.LinearGradientMode
            Get
                Return mModoGradiente
            End Get
            Set(ByVal value As Drawing2D.LinearGradientMode)
                mModoGradiente = value
            End Set
        End Property

        <DefaultValue(GetType(Color), "Black")> _
        Public Property ColorBorde() As Color
            Get
                ' FlatAppearance settings take effect only while the inner button's FlatStyle is
                ' Flat, that is while EstiloFlat is True.
                Return btnBoton.FlatAppearance.BorderColor
            End Get
            Set(ByVal value As Color)
                btnBoton.FlatAppearance.BorderColor = value
            End Set
        End Property

        <DefaultValue(1)> _
        Public Property AnchoBorde() As Integer
            Get
                Return btnBoton.FlatAppearance.BorderSize
            End Get
            Set(ByVal value As Integer)
                btnBoton.FlatAppearance.BorderSize = value
            End Set
        End Property
        <DefaultValue(GetType(Color), "Control")> _
        Public Property ColorFondo() As Color
            Get
                Return mColorFondo
            End Get
            Set(ByVal value As Color)
                mColorFondo = value
            End Set
        End Property


        <DefaultValue(GetType(Color), "Lavender")> _
        Public Property ColorFondoOver() As Color
            Get
                Return mColorFondoOver
            End Get
            Set(ByVal value As Color)
                mColorFondoOver = value
            End Set
        End Property

        <DefaultValue(GetType(Color), "LightBlue")> _
        Public Property ColorFondoPressed() As Color
            Get
                Return mColorFondoPressed
            End Get
            Set(ByVal value As Color)
                mColorFondoPressed = value
            End Set
        End Property

       
        <DefaultValue(GetType(Color), "WhiteSmoke")> _
       Public Property ColorFondoFin() As Color
            Get
                Return mColorFondoFin
            End Get
            Set(ByVal value As Color)
                mColorFondoFin = value
            End Set
        End Property
        <DefaultValue(GetType(Color), "LightSteelBlue")> _
        Public Property ColorFondoOverFin() As Color
            Get
                Return mColorFondoOverFin
            End Get
            Set(ByVal value As Color)
                mColorFondoOverFin = value
            End Set
        End Property

        <DefaultValue(GetType(Color), "LightSteelBlue")> _
        Public Property ColorFondoPressedFin() As Color
            Get
                Return mColorFondoPressedFin
            End Get
            Set(ByVal value As Color)
                mColorFondoPressedFin = value
            End Set
        End Property

#End Region

#Region "Colores"

        <DefaultValue(GetType(Color), "ControlText")> _
    Overloads Overrides Property ForeColor() As Color
            Get
                Return MyBase.ForeColor
            End Get
            Set(ByVal Value As Color)
                ' Copied to the inner button so its text colour follows; BotonCheck swaps this
                ' colour on each toggle.
                MyBase.ForeColor = Value
                btnBoton.ForeColor = Value
            End Set
        End Property

#End Region


        '----------------------  TextAlign-ImageAlign  
        <DefaultValue(GetType(ContentAlignment), "MiddleLeft")> _
        Public Property Alineacion() As System.Drawing.ContentAlignment
            Get
                Return btnBoton.TextAlign
            End Get
            Set(ByVal value As ContentAlignment)
                btnBoton.TextAlign = value
                EstableceImagen()
            End Set
        End Property

        <DefaultValue(GetType(TextImageRelation), "ImageBeforeText")> _
       Public Property RelacionTextoImagen() As System.Windows.Forms.TextImageRelation
            Get
                Return btnBoton.TextImageRelation
            End Get
            Set(ByVal value As System.Windows.Forms.TextImageRelation)
                btnBoton.TextImageRelation = value
            End Set
        End Property

        <Localizable(True), AmbientValue(GetType(Font), Nothing)> Overrides Property [Font]() As System.Drawing.Font
            Get
                Return MyBase.Font
            End Get
            Set(ByVal value As System.Drawing.Font)
                MyBase.Font = value
            End Set
        End Property

        Private Function ShouldSerializeFont() As Boolean

            ' Designer serialization hook found by its name: the font is written to designer code
            ' only when it differs from Util.Fuente, the one the constructor assigns.
            If Util.FuentesIguales(Me.Font, Util.Fuente) Then
                Return False
            Else
                Return True
            End If
        End Function
        '------------------------  FlatAppearance
        <DefaultValue(True)> _
          Public Property EstiloFlat() As Boolean
            Get
                ' Any FlatStyle other than Flat, such as Popup or System set on the inner button
                ' directly, reads as False; setting False always gives Standard.
                Return btnBoton.FlatStyle = Windows.Forms.FlatStyle.Flat
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    btnBoton.FlatStyle = FlatStyle.Flat
                Else
                    btnBoton.FlatStyle = FlatStyle.Standard
                End If
            End Set
        End Property
        <DefaultValue(False)> _
        Public Property DibujarElipse() As Boolean
            Get
                Return bDibujarElipse
            End Get
            Set(ByVal value As Boolean)
                bDibujarElipse = value
            End Set
        End Property
        <DefaultValue(True)> _
            Public Property MostrarTexto() As Boolean
            Get
                Return bMostrarTexto
            End Get
            Set(ByVal value As Boolean)
                bMostrarTexto = value
                EstableceTexto()
            End Set
        End Property
#End Region
        ''' <summary>
        ''' Gives code in the same assembly direct access to the wrapped button, bypassing the
        ''' properties above.
        ''' </summary>
        Friend ReadOnly Property BotonInterno() As Button
            Get
                Return btnBoton
            End Get
        End Property
#Region "Propiedades No Browsables"
        ''' <summary>
        ''' Hidden from the property grid and not serialized by the designer.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Overloads Property AutoSizeMode() As System.Windows.Forms.AutoSizeMode
            Get
                Return MyBase.AutoSizeMode
            End Get
            Set(ByVal value As System.Windows.Forms.AutoSizeMode)
                MyBase.AutoSizeMode = value
            End Set
        End Property
        <DefaultValue(False)> _
        Public Property MostrarBotonDesplegable() As Boolean
            Get
                Return Me.btnBoton.MostrarBotonDesplegable
            End Get
            Set(ByVal value As Boolean)
                btnBoton.MostrarBotonDesplegable = value
            End Set
        End Property
        <DefaultValue(GetType(ContextMenuStrip), "Nothing")> _
              Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
            Get
                ' The inner button's drop-down menu stands in for this control's own context menu,
                ' so a menu assigned here is not attached to the user control itself.
                Return btnBoton.MenuDesplegable
            End Get
            Set(ByVal value As System.Windows.Forms.ContextMenuStrip)
                btnBoton.MenuDesplegable = value
            End Set
        End Property
        <DefaultValue(True)> _
       Public Property MostrarLineaSeparadora() As Boolean
            Get
                Return btnBoton.MostrarLineaSeparadora
            End Get
            Set(ByVal value As Boolean)
                btnBoton.MostrarLineaSeparadora = value
            End Set
        End Property

        Public Overloads Sub PerformClick()
            ' Goes straight to HacerClick, skipping the focus check in btnBoton_Click.
            Me.HacerClick()
        End Sub
#End Region

#Region "Metodos"


        Private Sub HacerClick()
            ' Default in case there is no parent form; the Finally block restores a cursor only
            ' when a form exists.
            Dim old As Cursor = Cursors.Default

            Try
                If Not (Me.ParentForm Is Nothing) Then
                    old = Me.ParentForm.Cursor
                    Me.ParentForm.Cursor = Cursors.WaitCursor
                End If
                ' Raises Click through the base class directly, because the OnClick override below
                ' does nothing.
                MyBase.OnClick(New EventArgs)
            Catch ex As Exception
                ' An exception from any Click handler is shown to the user instead of propagating,
                ' and the cursor is still restored in Finally.
                GestorMensajes.Mensaje.MostrarError(ex, Me.ParentForm)
            Finally
                If Not (Me.ParentForm Is Nothing) Then Me.ParentForm.Cursor = old
            End Try
        End Sub
        Private Sub EstableceImagen()
            ' The image previously assigned for a type is kept so it can be disposed once
            ' replaced, because each ToBitmap call below creates a new Bitmap.
            Dim anterior As Image = mImagenTipo
            mImagenTipo = Nothing
            Try
            Select Case mTipoBoton
                Case TipologiaBoton.Aceptar
                    btnBoton.Image = My.Resources.BotonAceptar.ToBitmap
                Case TipologiaBoton.Siguiente
                    btnBoton.Image = My.Resources.BotonSiguiente.ToBitmap
                Case TipologiaBoton.Buscar
                    btnBoton.Image = My.Resources.BotonBuscar.ToBitmap
                Case TipologiaBoton.Cancelar
                    btnBoton.Image = My.Resources.BotonCancelar.ToBitmap
                Case TipologiaBoton.Eliminar
                    btnBoton.Image = My.Resources.BotonEliminar.ToBitmap
                Case TipologiaBoton.Importar
                    btnBoton.Image = My.Resources.BotonImportar.ToBitmap
                Case TipologiaBoton.Duplicar
                    btnBoton.Image = My.Resources.BotonDuplicar.ToBitmap
                Case TipologiaBoton.Insertar
                    btnBoton.Image = My.Resources.BotonInsertar.ToBitmap
                Case TipologiaBoton.Modificar
                    btnBoton.Image = My.Resources.BotonModificar.ToBitmap
                Case TipologiaBoton.Consultar
                    btnBoton.Image = My.Resources.BotonConsultar.ToBitmap
                Case TipologiaBoton.Ayuda
                    btnBoton.Image = My.Resources.BotonAyuda.ToBitmap
                Case TipologiaBoton.Aplicar
                    btnBoton.Image = My.Resources.BotonAplicar.ToBitmap
                Case TipologiaBoton.Cerrar
                    btnBoton.Image = My.Resources.BotonCerrar.ToBitmap
                ' Untyped buttons take Imagen first, then the ImageList entry at ImageIndex, and
                ' otherwise no image; the Exit Sub lines still run the Finally block.
                Case Else
                    If Not Me.Imagen Is Nothing Then
                        btnBoton.Image = Me.Imagen
                        Exit Sub
                    End If
                    ' Guards against an index past the end: with 3 images and ImageIndex 3 the
                    ' test fails and the image is cleared.
                    If Not Me.ImageList Is Nothing AndAlso Me.ImageList.Images.Count > Me.ImageIndex Then
                        btnBoton.Image = Me.ImageList.Images(ImageIndex)
                        Exit Sub
                    End If
                    btnBoton.Image = Nothing
            End Select
            Finally
                ' Only non-SinTipo types are tracked, so a caller's Imagen or ImageList image on a
                ' SinTipo button is never disposed here; on the style values after SinTipo, a
                ' caller's image is tracked and is disposed on the next change.
                If mTipoBoton <> TipologiaBoton.SinTipo Then mImagenTipo = btnBoton.Image
                ' Skipped when the new image is the same object, so the image currently shown is
                ' never disposed.
                If anterior IsNot Nothing AndAlso anterior IsNot btnBoton.Image Then anterior.Dispose()
            End Try
        End Sub


        ''' <summary>
        ''' Resource label for the main types; every other type, including SinTipo and the style
        ''' values, returns mTexto, which can be empty.
        ''' </summary>
        Private Function DameTextoTipado() As String
            Select Case mTipoBoton
                Case TipologiaBoton.Aceptar
                    Return My.Resources.btnTextAceptar
                Case TipologiaBoton.Siguiente
                    Return My.Resources.btnTextSiguiente
                Case TipologiaBoton.Cancelar
                    Return My.Resources.btnTextCancelar
                Case TipologiaBoton.Eliminar
                    Return My.Resources.btnTextEliminar
                Case TipologiaBoton.Insertar
                    Return My.Resources.btnTextInsertar
                Case TipologiaBoton.Modificar
                    Return My.Resources.btnTextModificar
                Case TipologiaBoton.Buscar
                    Return My.Resources.btnTextBuscar
                Case TipologiaBoton.Importar
                    Return My.Resources.btnTextImportar
                Case TipologiaBoton.Duplicar
                    Return My.Resources.btnTextDuplicar
                Case TipologiaBoton.Consultar
                    Return My.Resources.btnTextConsultar
                Case TipologiaBoton.Ayuda
                    Return My.Resources.btnTextAyuda
                Case TipologiaBoton.Cerrar
                    Return My.Resources.btnTextCerrar
                Case TipologiaBoton.Aplicar
                    Return My.Resources.btnTextAplicar
                Case Else
                    Return mTexto
            End Select

        End Function
        Private Sub EstableceTexto()

            ' Text set by the caller wins over the type's resource text; MostrarTexto False blanks
            ' the label without losing either.
            If Me.MostrarTexto Then

                If mTexto <> "" Then
                    btnBoton.Text = mTexto
                Else
                    Me.btnBoton.Text = DameTextoTipado()
                End If

            Else
                btnBoton.Text = ""
            End If
            ' Icon-only buttons centre the image, and with text the image goes to the left.
            ' Example: Aceptar with MostrarTexto False has empty text, so its icon is centred.
            If Me.btnBoton.Text = "" Then
                btnBoton.ImageAlign = ContentAlignment.MiddleCenter
            Else
                btnBoton.ImageAlign = ContentAlignment.MiddleLeft
            End If

        End Sub


        Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
            ' The base call paints the transparent background first; the fill for the inner
            ' button's current state then covers its bounds.
            MyBase.OnPaintBackground(e)
            Dim estado As System.Windows.Forms.VisualStyles.PushButtonState = btnBoton.State
            Select Case estado
                ' Disabled gets a flat Control fill, with no gradient and no ellipse.
                Case VisualStyles.PushButtonState.Disabled
                    Using brush = New SolidBrush(Color.FromKnownColor(KnownColor.Control))
                    e.Graphics.FillRectangle(brush, btnBoton.Bounds)
                    End Using
                Case VisualStyles.PushButtonState.Default, VisualStyles.PushButtonState.Normal
                    ' With AplicarGradiente False the start and end colours are equal, so the
                    ' brush draws a solid fill. The normal state always fills a rectangle;
                    ' DibujarElipse only affects hover and pressed.
                    Using brush = New LinearGradientBrush(btnBoton.Bounds, ColorFondo, If(AplicarGradiente, ColorFondoFin, ColorFondo), ModoGradiente)
                    e.Graphics.FillRectangle(brush, btnBoton.Bounds)
                    End Using
                Case VisualStyles.PushButtonState.Hot
                    Using brush = New LinearGradientBrush(btnBoton.Bounds, ColorFondoOver, If(AplicarGradiente, ColorFondoOverFin, ColorFondoOver), ModoGradiente)
                    ' An ellipse leaves the corners of the bounds unpainted, so the transparent
                    ' background shows there.
                    If DibujarElipse Then
                        e.Graphics.FillEllipse(brush, btnBoton.Bounds)
                    Else
                        e.Graphics.FillRectangle(brush, btnBoton.Bounds)
                    End If
                    End Using
                Case VisualStyles.PushButtonState.Pressed
                    Using brush = New LinearGradientBrush(btnBoton.Bounds, ColorFondoPressed, If(AplicarGradiente, ColorFondoPressedFin, ColorFondoPressed), ModoGradiente)
                    If DibujarElipse Then
                        e.Graphics.FillEllipse(brush, btnBoton.Bounds)
                    Else
                        e.Graphics.FillRectangle(brush, btnBoton.Bounds)
                    End If
                    End Using
            End Select
        End Sub

#End Region
#Region "Procedimientos Manejadores de Eventos"
        Private Sub Boton_Invalidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles Me.Invalidated
            ' Reapplies the requested visibility whenever the control is invalidated, in case the
            ' base Visible was changed without going through the Visible property above.
            If MyBase.Visible <> mVisibilidad Then
                Me.Visible = mVisibilidad
            End If
        End Sub


        Private Sub Boton_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            EstableceImagen()
        End Sub

        Private Sub btnBoton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBoton.Click
            ' Click is passed on only when the inner button holds focus within this control, or
            ' when Alt is held as for an access-key press; a click that left focus elsewhere is
            ' dropped.
            If Me.ActiveControl Is btnBoton OrElse My.Computer.Keyboard.AltKeyDown Then
                HacerClick()
            End If
        End Sub
        ''' <summary>
        ''' Left empty so that only HacerClick, through MyBase.OnClick, raises Click; clicks on the
        ''' control surface outside the inner button raise nothing.
        ''' </summary>
        Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
            'Para que nada externo pueda hacerlo
        End Sub

       

        Private Sub btnBoton_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBoton.MouseHover
            Dim textoAyuda As String = btnBoton.ToolTip1.GetToolTip(btnBoton)
            If textoAyuda <> "" Then
                ' Placed 20 pixels below the pointer, measured in this control's client
                ' coordinates.
                Dim ubicacion As Point = Me.PointToClient(Control.MousePosition)
                ubicacion.Offset(0, 20)
                btnBoton.ToolTip1.Show(textoAyuda, btnBoton, ubicacion)
            End If
        End Sub

        Private Sub btnBoton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBoton.MouseLeave
            ' Hides the manually shown tip as soon as the pointer leaves the inner button.
            btnBoton.ToolTip1.Hide(btnBoton)
        End Sub

        Private Sub btnBoton_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBoton.Resize
            Resituar()
        End Sub

        Private Sub Boton_PaddingChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PaddingChanged
            Resituar()
        End Sub

        Private Sub Boton_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
            Resituar()
        End Sub

        ''' <summary>
        ''' Runs when either control resizes or Padding changes, and acts only with AutoSize on.
        ''' </summary>
        Private Sub Resituar()
            If Me.AutoSize Then
                ' Sólo las medidas que no fija el acoplamiento: si no, acoplamiento y tamaño se disputan el control.
                Dim medida As New Size(btnBoton.Size.Width + Me.Padding.Left + Me.Padding.Right, btnBoton.Size.Height + Me.Padding.Top + Me.Padding.Bottom)
                ' Example: an inner button of 75x23 with Padding 4 on each side gives 83x31;
                ' docked Left only the width becomes 83, and docked Fill nothing changes. Setting
                ' the size raises Resize and comes back here, where the same size is computed
                ' again, so the cycle ends.
                If Me.Dock = DockStyle.Fill Then
                ElseIf Me.Dock = DockStyle.Left Or Me.Dock = DockStyle.Right Then
                    Me.Width = medida.Width
                ElseIf Me.Dock = DockStyle.Top Or Me.Dock = DockStyle.Bottom Then
                    Me.Height = medida.Height
                Else
                    Me.Size = medida
                End If
                ' Offsetting the inner button by the top-left padding leaves the padding around
                ' it.
                btnBoton.Location = New Point(Me.Padding.Left, Me.Padding.Top)
            End If
        End Sub

        ''' <summary>
        ''' Same values as the constructor, assigned through the properties.
        ''' </summary>
        Friend Sub ResetColoresFondo()
            ColorFondo = Color.FromKnownColor(KnownColor.Control)
            ColorFondoFin = Color.WhiteSmoke
            ColorFondoOver = Color.Lavender
            ColorFondoOverFin = Color.LightSteelBlue
            ColorFondoPressed = Color.LightBlue
            ColorFondoPressedFin = Color.LightSteelBlue
        End Sub
#End Region

    End Class
End Namespace
