Imports System.ComponentModel

Namespace TextBoxes
  ''' <summary>
  ''' Proporciona las características necesarias para el manejo de campos tipo checkbox
  ''' </summary>
  ''' <remarks></remarks>
  <ToolboxItem(True)> _
  Partial Public Class TextoCheckBox
    Inherits TextoBase

    Private mValorCierto As String = "-1"
    Private mValorFalso As String = "0"
    Public Event CheckedChanged As System.EventHandler

    Public Sub New()
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

      'Add any initialization after the InitializeComponent() call
      CheckBx.ThreeState = True
      MostrarTitulo = False
    End Sub

    ''' <summary>
    ''' Determina si se muestra o no el Título del campo
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.DefaultValue(False)> _
    Public Overrides Property MostrarTitulo() As Boolean
      Get
        ' The caption is shown by labelCheck, so the base title is always hidden and the setter
        ' ignores its value.
        Return False
      End Get
      Set(ByVal value As Boolean)

      End Set
    End Property

    ''' <summary>
    ''' Valor del campo según el estado del CheckBox
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overrides Property Text() As String
      Get
        ' Indeterminate reads back as "" even when ThreeState is off, so an unknown state is
        ' stored as empty.
        Select Case CheckBx.CheckState
          Case CheckState.Checked
            Return mValorCierto
          Case CheckState.Unchecked
            Return mValorFalso
          Case CheckState.Indeterminate
            Return ""
          Case Else
            Return ""
        End Select
      End Get
      Set(ByVal Value As String)
        ' Values are matched against the current true and false strings first, then the empty
        ' string. Because VB string comparison treats Nothing as "", a null value also gives
        ' Indeterminate. Any other text goes through CBool, so "True" still checks the box when
        ' the stored values are "-1"/"0". Text that CBool rejects raises the resource error with
        ' that value.
        Select Case Value
          Case mValorCierto
            CheckBx.CheckState = CheckState.Checked
          Case mValorFalso
            CheckBx.CheckState = CheckState.Unchecked
          Case ""
            CheckBx.CheckState = CheckState.Indeterminate
          Case Else
            Try
              If CBool(Value) Then
                CheckBx.CheckState = CheckState.Checked
              Else
                CheckBx.CheckState = CheckState.Unchecked
              End If
            Catch ex As Exception
              Throw New Exception(String.Format(My.Resources.ErrorTextoBaseValorNoAceptadoCheckBox, Value))
            End Try
        End Select
      End Set
    End Property

    ''' <summary>
    ''' Determina si el campo es sólo de lectura o no. Cuando es sólo de lectura no permite la interacción
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.DefaultValue(False), System.ComponentModel.Description("Describe si el control sólo se puede consultar")> _
    Public Overrides Property [ReadOnly]() As Boolean
      Get
        Return MyBase.ReadOnly
      End Get
      Set(ByVal Value As Boolean)
        MyBase.ReadOnly = Value
        ' Disabling the box stops clicks and keyboard changes on it.
        CheckBx.Enabled = Not Value
      End Set
    End Property

    ''' <summary>
    ''' Determina si el campo es obligatorio. Cuando es TRUE el campo admite el valor nulo
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Property CampoObligatorio() As TextoBase.TipoCampoObligatorio
      Get
        Return MyBase.CampoObligatorio
      End Get
      Set(ByVal value As TextoBase.TipoCampoObligatorio)
        MyBase.CampoObligatorio = value
        ' Keeps the three-state mode in step with the new required setting.
        CheckBx.ThreeState = PermiteNulos()
      End Set
    End Property

    ''' <summary>
    ''' Determina el color de la fuente usada por el control
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Property ColorTextoControl() As System.Drawing.Color
      Get
        Return CheckBx.ForeColor
      End Get
      Set(ByVal Value As System.Drawing.Color)
        CheckBx.ForeColor = Value
      End Set
    End Property

    ''' <summary>
    ''' Determina la fuente usada por el control
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Localizable(True), AmbientValue(GetType(System.Drawing.Font), Nothing)> _
    Public Overrides Property FuenteTextoControl() As System.Drawing.Font
      Get
        Return CheckBx.Font
      End Get
      Set(ByVal Value As System.Drawing.Font)
        CheckBx.Font = Value
      End Set
    End Property

#Region " Rutinas para controlar el ambientValue de la Fuente "
    ' Esta rutina indica si el valor de la propiedad Font es diferente que el mostrado en el control.
    ' Devuelve true o false => serializa o no como Xml
    Private Function ShouldSerializeFuenteTextoControl() As Boolean
      ' This is a reference comparison, so any font object other than the control's own Font is
      ' serialized, even an equal one.
      Return Not (FuenteTextoControl Is Font)
    End Function

    ' Esta rutina establece la propiedad Font al valor del diseñador por defecto
    Private Sub ResetFuenteTextoControl()
      FuenteTextoControl = Font
    End Sub

#End Region

    ''' <summary>
    ''' Determina la fuente utilizada para el Título del campo
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Localizable(True), AmbientValue(GetType(System.Drawing.Font), Nothing)> _
    Public Overrides Property FuenteTextoTitulo() As System.Drawing.Font
      Get
        Return labelCheck.Font
      End Get
      Set(ByVal Value As System.Drawing.Font)
        labelCheck.Font = Value
      End Set
    End Property

#Region " Rutinas para controlar el ambientValue de la Fuente Título "
    ' Esta rutina indica si el valor de la propiedad Font es diferente que el mostrado en el control.
    ' Devolverá true o false en función de serializar o no como Xml
    Private Function ShouldSerializeFuenteTextoTitulo() As Boolean
      Return Not (FuenteTextoTitulo Is Font)
    End Function

    ' Esta rutina establece la propiedad Font al valor del diseñador por defecto
    Private Sub ResetFuenteTextoTitulo()
      FuenteTextoTitulo = Font
    End Sub

#End Region

    ''' <summary>
    ''' Determina el color usado para la fuente del Título
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Property ColorTextoTitulo() As System.Drawing.Color
      Get
        Return labelCheck.ForeColor
      End Get
      Set(ByVal Value As System.Drawing.Color)
        labelCheck.ForeColor = Value
        ' The base colour is kept in step with the label colour.
        MyBase.ColorTextoTitulo = Value
      End Set
    End Property

#Region "Propiedades públicas"

    ''' <summary>
    ''' Determina el estado del CheckBox que representa el campo
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(True)> _
    <DefaultValue(GetType(CheckState), "Indeterminate")> _
    Public Property Checked() As CheckState
      Get
        ' This returns the full three-way CheckState, not a Boolean.
        Return CheckBx.CheckState
      End Get
      Set(ByVal value As CheckState)
        CheckBx.CheckState = value
      End Set
    End Property

    ''' <summary>
    ''' Determina el tipo del CheckBx que representa el campo
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(True)> _
    <DefaultValue(False)> _
    Public Property FlatStyle() As Boolean
      Get
        ' Only Flat reads as True, and setting False always writes Standard.
        Return (CheckBx.FlatStyle = System.Windows.Forms.FlatStyle.Flat)
      End Get
      Set(ByVal value As Boolean)
        If value Then
          CheckBx.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Else
          CheckBx.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        End If
      End Set
    End Property

#End Region

    Private Sub CheckBx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBx.CheckStateChanged
      ' This handles CheckStateChanged rather than CheckedChanged, because Checked is True for
      ' both Checked and Indeterminate. Moves to and from Indeterminate would otherwise raise no
      ' event.
      RaiseEvent CheckedChanged(Me, e)
    End Sub

    ''' <summary>
    ''' Rutina que actualiza el valor del control cuando sobre el Label se hace click con el botón.
    ''' No se utiliza la propiedad Click del label porque es a este al que le cambiamos el aspecto
    ''' para intentar ponerle focus e identificarlo en pantalla como el control al que va asociado
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub labelCheck_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles labelCheck.MouseUp
      ' The label is not disabled in read-only mode, so clicks on it are blocked here.
      If Not [ReadOnly] Then
        ' A label click cycles Checked to Indeterminate (or to Unchecked when two-state),
        ' Unchecked to Checked, and Indeterminate to Unchecked.
        If CheckBx.CheckState = CheckState.Checked Then
          If CheckBx.ThreeState Then
            CheckBx.CheckState = CheckState.Indeterminate
          Else
            CheckBx.CheckState = CheckState.Unchecked
          End If
        Else
          If CheckBx.CheckState = CheckState.Unchecked Then
            CheckBx.CheckState = CheckState.Checked
          Else
            CheckBx.CheckState = CheckState.Unchecked
          End If
        End If
        ' Focus moves to the box so the label repaints with its focus rectangle.
        CheckBx.Focus()
      End If
    End Sub

    Private Sub CheckBx_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBx.GotFocus
      ' Repaints the label so the dotted focus rectangle is drawn or removed.
      labelCheck.Invalidate()
      MyBase.OnGotFocus(e)
    End Sub

    Private Sub CheckBx_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBx.LostFocus
      labelCheck.Invalidate()
      MyBase.OnLostFocus(e)
    End Sub

    Private Sub labelCheck_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles labelCheck.Paint
      If CheckBx.Focused Then
        Dim miPen As New Pen(Color.Black)
        Dim miSizeF As SizeF
        miPen.DashStyle = Drawing2D.DashStyle.Dot
        miSizeF = New SizeF(labelCheck.Width, labelCheck.Height)
        miSizeF = e.Graphics.MeasureString(labelCheck.Text, labelCheck.Font, miSizeF)
        ' The rectangle is centred on the text height. For example, a 20-pixel label with 13-pixel
        ' text starts at y = 3.5.
        e.Graphics.DrawRectangle(miPen, 0, (labelCheck.Height - miSizeF.Height) / 2, miSizeF.Width, miSizeF.Height)
        miPen.Dispose()
      End If
    End Sub

    Private Sub CheckBx_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBx.MouseHover
      ' An empty tooltip text shows nothing.
      If ToolTipTexto <> "" Then
        ToolTip1.Show(ToolTipTexto, CheckBx)
      End If
    End Sub

    Friend Overrides Sub EstablecePropiedadesSource(ByVal tabla As System.Data.DataTable)
      MyBase.EstablecePropiedadesSource(tabla)
      ' A field that does not allow nulls becomes two-state, so a click can never leave it
      ' unknown.
      CheckBx.ThreeState = PermiteNulos()
      ' If the column is missing, the true and false strings from before are kept. A Boolean
      ' column stores "True"/"False", and any other type stores "-1"/"0".
      If tabla.Columns.Contains(NombreColumna) Then
        If tabla.Columns(NombreColumna).DataType.Name = "Boolean" Then
          mValorCierto = "True"
          mValorFalso = "False"
        Else
          mValorCierto = "-1"
          mValorFalso = "0"
        End If
      End If
    End Sub

    ''' <summary>
    ''' Rutina que actualiza en el control el valor del Título que se le pasa. Se utiliza cuando se cambia el modo Obligatorio / No Obligatorio del control
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ActualizaTextoTitulo()
      MyBase.ActualizaTextoTitulo()
      Dim auxTitulo As String = Titulo
      ' Adds the required mark only when marking is on and nulls are not allowed. For example,
      ' "Activo" becomes "*Activo".
      If MostrarMarcaObligatorio AndAlso Not PermiteNulos() Then auxTitulo = "*" & auxTitulo
      ' Text is only assigned when it changes, so the label is not repainted needlessly.
      If auxTitulo <> labelCheck.Text Then
        labelCheck.Text = auxTitulo
      End If
    End Sub

  End Class
End Namespace
