Namespace TextBoxes
<System.ComponentModel.ToolboxItem(True)> _
Partial Public Class TextoCadenaRich
    Inherits TextoBase

    Private mTransformarChr13Multilinea As Boolean

#Region " Constructor "
    ''' <summary>
    ''' Inicializa una nueva instancia de la clase TextoCadenaRich.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Must stay equal to the DefaultValue(True) on the property, or the designer will
        ' serialize it on every form.
        mTransformarChr13Multilinea = True

        ' The menu icons are stored as icon resources and converted because ToolStripItem.Image
        ' takes an Image.
        CambiarColorToolStripMenuItem.Image = My.Resources.DialogoColor.ToBitmap
        CambiarFuenteToolStripMenuItem.Image = My.Resources.DialogoFuente.ToBitmap

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().


    End Sub
#End Region

#Region " Propiedades comunes "
    ''' <summary>
    ''' Obtiene o establece el texto asociado a este control.
    ''' </summary>
    ''' <value>
    ''' Óbvio
    ''' </value>
    ''' <remarks>
    ''' El texto del control se almacena como formato RTF, de esta manera se puede aportar información
    ''' adicional del texto (cambios de color, tipos de fuente, etc). Estos cambios de formato pueden
    ''' ser modificados mediante el menu contextual del control.
    ''' <seealso cref="TextoSinRTF"/>
    ''' </remarks>
    <System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Overrides Property Text() As String
        Get
            ' The getter returns the RTF markup, not the visible characters, so lengths and
            ' character checks made on Text include the formatting codes.
            Return ctlTexto.Rtf
        End Get
        Set(ByVal value As String)
            ' Only text starting with this exact RTF header is loaded as RTF; anything else,
            ' including RTF with another header, is shown literally as plain text. A Nothing value
            ' throws here because StartsWith is called on it.
            If value.StartsWith("{\rtf1\ansi\") Then
                ctlTexto.Rtf = value
            Else
                ctlTexto.Text = value
                ' Plain text is reset to the default font and black across the whole content, so
                ' formatting from the previous value does not carry over. The whole text stays
                ' selected afterwards.
                ctlTexto.SelectAll()
                ctlTexto.SelectionFont = DefaultFont
                ctlTexto.SelectionColor = Color.Black
            End If
        End Set
    End Property

    ''' <summary>
    ''' Obtiene el texto sin formato RTF
    ''' </summary>
    ''' <value>Óbvio</value>
    ''' <remarks>
    ''' Si no obtenemos el texto del control usando esta propiedad, estaremos obteniendo el texto RTF
    ''' no formateado que internamente almacena este control.
    ''' En el resto de los casos (campo origen de una tabla/vista, campo auxiliar, propiedad Text)
    ''' debemos trabajar con el valor con formato RTF.
    ''' </remarks>
    ReadOnly Property TextoSinRTF() As String
        Get
            ' Use this for the visible characters only. Data binding and Text keep working with
            ' the RTF so the formatting is not lost.
            Return ctlTexto.Text
        End Get
    End Property

    ''' <summary>
    ''' Indica si se debe transformar el retorno de carro en el caso de que se trate de un control multilinea.
    ''' </summary>
    ''' <value>True=Si, False=No</value>
    <System.ComponentModel.DefaultValue(True)> _
    Public Property TransformarChr13Multilinea() As Boolean
        Get
            Return mTransformarChr13Multilinea
        End Get
        Set(ByVal value As Boolean)
            mTransformarChr13Multilinea = value
        End Set
    End Property

    ''' <summary>
    ''' Hereda y redefine una propiedad que especifca si el control puede usarse solo para consultar
    ''' </summary>
    ''' <remarks>
    ''' Cuando se usa esta propiedad, el color de fondo del control cambia al color de menú de Windows.
    ''' </remarks>
    <System.ComponentModel.DefaultValue(False), _
    System.ComponentModel.Description("Describe si el control sólo se puede consultar")> _
    Public Overrides Property [ReadOnly]() As Boolean
        Get
            Return MyBase.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            ' Read-only uses the system Control colour; otherwise the configured background is
            ' restored.
            If value Then
                ctlTexto.BackColor = Color.FromKnownColor(KnownColor.Control)
            Else
                ctlTexto.BackColor = ColorFondoControl
            End If
            MyBase.ReadOnly = value
            ' GotFocus and LostFocus test the inner control's ReadOnly, so both flags must change
            ' together.
            ctlTexto.ReadOnly = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el número máximo de caracteres que puede contener el control.
    ''' </summary>
    ''' <value>Número de caracteres</value>
    ''' <remarks>
    ''' Este valor también dependerá de la longitud máxima del campo que se indique como origen, si
    ''' existe.
    ''' </remarks>
    <System.ComponentModel.DefaultValue(32767), _
    System.ComponentModel.Description("Describe el número máximo de caracteres que puede contener el control")> _
    Public Property LongitudMaxima() As Integer
        Get
            ' This is the inner control's MaxLength, so it limits typing. When a source table is
            ' assigned, EstablecePropiedadesSource overwrites it with the column length.
            Return ctlTexto.MaxLength
        End Get
        Set(ByVal value As Integer)
            ctlTexto.MaxLength = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece un valor que indica si el control ajusta automáticamente las palabras a la
    ''' siguiente línea cuando es necesario en un control de varias líneas.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property WordWrap() As Boolean
        Get
            Return ctlTexto.WordWrap
        End Get
        Set(ByVal value As Boolean)
            ctlTexto.WordWrap = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el borde del control.
    ''' </summary>
    ''' <value>Uno de los valores de System.Windows.Forms.BorderStyle. El valor predeterminado es Fixed3D.</value>
    <System.ComponentModel.DefaultValue(GetType(System.Windows.Forms.BorderStyle), "Fixed3D")> _
    Public Property BorderStyle() As System.Windows.Forms.BorderStyle
        Get
            Return ctlTexto.BorderStyle
        End Get
        Set(ByVal value As System.Windows.Forms.BorderStyle)
            ctlTexto.BorderStyle = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el punto de inicio de la selección de texto actual.
    ''' </summary>
    ''' <value>Un valor entero que representa la posición del primer carácter de la selección.</value>
    <System.ComponentModel.DefaultValue(0), _
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Overridable Property SelectionStart() As Integer
        Get
            Return ctlTexto.SelectionStart
        End Get
        Set(ByVal value As Integer)
            ctlTexto.SelectionStart = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el número de caracteres seleccionados en el control.
    ''' </summary>
    ''' <value>El número de caracteres seleccionados.</value>
    <System.ComponentModel.DefaultValue(0), _
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Overridable Property SelectionLength() As Integer
        Get
            Return ctlTexto.SelectionLength
        End Get
        Set(ByVal value As Integer)
            ctlTexto.SelectionLength = value
        End Set
    End Property

#Region " Colores y fuentes "
    ''' <summary>
    ''' Indica el color de fondo del control.
    ''' </summary>
    <System.ComponentModel.DefaultValue(GetType(Color), "Window")> _
    Overrides Property ColorFondoControl() As Color
        Get
            Return MyBase.ColorFondoControl
        End Get
        Set(ByVal value As Color)
            MyBase.ColorFondoControl = value
            ' The inner control is what is painted, so its background must follow this value.
            ' While focused it shows ColorFondoControlActivo instead.
            ctlTexto.BackColor = value
        End Set
    End Property


    ''' <summary>
    ''' Redefine la propiedad Color
    ''' </summary>
    <System.ComponentModel.DefaultValue(GetType(Color), "WindowText")> _
    Overrides Property ColorTextoControl() As Color
        Get
            Return ctlTexto.ForeColor
        End Get
        Set(ByVal value As Color)
            ctlTexto.ForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece la fuente usada por este control para mostrar el texto.
    ''' </summary>
    <System.ComponentModel.Localizable(True), _
    System.ComponentModel.AmbientValue(GetType(Font), Nothing)> _
    Overrides Property FuenteTextoControl() As Font
        Get
            Return ctlTexto.Font
        End Get
        Set(ByVal value As Font)
            ctlTexto.Font = value
        End Set
    End Property

    ''' <summary>
    ''' This compares references, so a font equal to Font but held in another instance is still
    ''' serialized.
    ''' </summary>
    Private Function ShouldSerializeFuenteTextoControl() As Boolean
        Return Not (FuenteTextoControl Is Font)
    End Function

    Private Sub ResetFuenteTextoControl()
        FuenteTextoControl = Font
    End Sub
#End Region

#End Region

#Region " Gestión de eventos "
    Private Sub ctlTexto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlTexto.GotFocus
        ' A read-only control keeps its fixed background when it gets focus.
        If Not ctlTexto.ReadOnly Then ctlTexto.BackColor = ColorFondoControlActivo
        MyBase.OnGotFocus(e)
    End Sub

    Private Sub ctlTexto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlTexto.LostFocus
        If Not ctlTexto.ReadOnly Then
            ' After the reset, the configured background is applied again, so on losing focus the
            ' control always shows ColorFondoControl.
            ctlTexto.ResetBackColor()

            If Not ctlTexto.BackColor.Equals(ColorFondoControl) Then
                ctlTexto.BackColor = ColorFondoControl
            End If
        End If

        MyBase.OnLostFocus(e)
    End Sub

    ''' <summary>
    ''' The inner control's key and text events are raised again as this control's own, so handlers
    ''' attached to this control see them.
    ''' </summary>
    Private Sub ctlTexto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ctlTexto.KeyDown
        MyBase.OnKeyDown(e)
    End Sub

    Private Sub ctlTexto_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ctlTexto.KeyUp
        MyBase.OnKeyUp(e)
    End Sub

    Private Sub ctlTexto_KeyPressed(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ctlTexto.KeyPress
        MyBase.OnKeyPress(e)
    End Sub

    Private Sub ctlTexto_TextoChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlTexto.TextChanged
        MyBase.OnTextChanged(e)
    End Sub

    Private Sub TextoCadena_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Setting Height here raises SizeChanged again, but the second time the condition is
        ' false, so there is no loop.
        If Me.Height < AlturaTitulo Then Me.Height = AlturaTitulo
    End Sub

    Private Sub ctlTexto_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlTexto.MouseHover
        ' An empty ToolTipTexto shows no tooltip on hover.
        If ToolTipTexto <> String.Empty Then
            Me.ToolTip1.Show(ToolTipTexto, Me.ctlTexto)
        End If
    End Sub
#End Region

#Region " Añadidos para asignar la propiedad DataSource "
    Friend Overrides Sub EstablecePropiedadesSource(ByVal tabla As System.Data.DataTable)
        MyBase.EstablecePropiedadesSource(tabla)

        ' A missing column or a non-string column leaves LongitudMaxima unchanged.
        If tabla.Columns.Contains(NombreColumna) Then
            Dim col As System.Data.DataColumn = tabla.Columns(NombreColumna)
            If col.DataType.Name = "String" Then
                ' DataColumn.MaxLength is -1 when no length is set. That case throws unless the
                ' control is in EDIT_BROWSER_TRANSITION, where the current limit is kept.
                If col.MaxLength > 0 Then
                    Me.LongitudMaxima = col.MaxLength
                ElseIf Me.Estado <> Estados.EDIT_BROWSER_TRANSITION Then
                    Throw New System.ApplicationException(String.Format(My.Resources.ErrorTextoBaseLongitudNoDefinida, NombreColumna))
                End If
            End If
        End If
    End Sub
#End Region

#Region " Validación "
    ''' <summary>
    ''' Valida el dato introducido en el control a nivel de datos.
    ''' </summary>
    ''' <param name="mensaje">Mensaje de error que se mostrará en caso de que se encuentre un error.</param>
    ''' <returns>True si el dato ha pasado la validación o False en caso contrario.</returns>
    ''' <remarks>
    ''' <para>Se validad 1) el array de validaciones, 2) si el texto posee más caracteres de los permitidos
    ''' 3) si éste posee caracteres extraños.</para>
    ''' </remarks>
    Public Overrides Function ValidarCampo(ByRef mensaje As String) As Boolean
        ' Base validation runs first and has already filled in the message when it fails.
        If Not MyBase.ValidarCampo(mensaje) Then
            Return False  'El error ya lo indica ValidarCampo
        End If

        ' A limit of 0 skips this check. Text is the RTF here, so with a limit of 50, ten visible
        ' characters wrapped in 200 characters of RTF still fail.
        If Me.LongitudMaxima > 0 AndAlso Me.Text.Length > Me.LongitudMaxima Then
            mensaje = String.Format(My.Resources.ErrorTextoBaseLongitudMaxima, NombreCampo, LongitudMaxima.ToString, Me.Text.Length.ToString)
            Return False
        End If

        If TextoBase.HayCaracteresRaros(Me.Text) Then
            mensaje = String.Format(My.Resources.ErrorTextoBaseCaracteresNoValidos, NombreCampo)
            Return False
        End If

        Return True
    End Function
#End Region

#Region " Control de menu contextual "
    Private Sub CambiarColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CambiarColorToolStripMenuItem.Click
        Using dialogo As New System.Windows.Forms.ColorDialog
        dialogo.Color = ctlTexto.SelectionColor

        If dialogo.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Accepting the dialog without changing the colour leaves the selection untouched.
            If Not dialogo.Color.Equals(ctlTexto.SelectionColor) Then
                ctlTexto.SelectionColor = dialogo.Color
            End If
        End If
        End Using

    End Sub

    Private Sub CambiarFuenteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CambiarFuenteToolStripMenuItem.Click
        Using dialogo As New System.Windows.Forms.FontDialog
        dialogo.Font = ctlTexto.SelectionFont

        If dialogo.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Accepting the dialog without changing the font leaves the selection untouched.
            If Not dialogo.Font.Equals(ctlTexto.SelectionFont) Then
                ctlTexto.SelectionFont = dialogo.Font
            End If
        End If
        End Using
    End Sub
#End Region

End Class
End Namespace
