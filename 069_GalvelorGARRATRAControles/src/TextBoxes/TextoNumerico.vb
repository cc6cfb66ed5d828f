' Numeric-only text box built on TextoCadena. Keystrokes are filtered as they are typed. The value
' is reformatted to the configured decimal count whenever Text is assigned, and again when focus
' leaves. ValidarCampo enforces the integer-digit and decimal-digit limits. Those limits come
' either from the designer properties or, through EstablecePropiedadesSource, from the bound
' DataTable column's type and its "Enteros" and "Decimales" extended properties.
Namespace TextBoxes
''' <summary>
''' Control de texto que permite únicamente la introducción de números.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Public Class TextoNumerico
    Inherits TextoCadena

    ''' <summary>
    ''' Maximum number of integer digits; 0 means ValidarCampo applies no integer limit.
    ''' </summary>
    Private mNumeroEnteros As Integer
    ''' <summary>
    ''' Decimal count used both when formatting Text and as the maximum that ValidarCampo accepts.
    ''' </summary>
    Private mNumeroDecimales As Integer
    Private bSeparadorMiles As Boolean

    ''' <summary>
    ''' Defaults are right alignment, no integer limit, zero decimals and thousands grouping on.
    ''' </summary>
    Public Sub New()
        MyBase.Alineacion = HorizontalAlignment.Right
        mNumeroEnteros = 0
        mNumeroDecimales = 0
        bSeparadorMiles = True
    End Sub

    ''' <summary>
    ''' Overridden only to declare Right as the designer default, matching the constructor, so right
    ''' alignment is not serialized.
    ''' </summary>
    <System.ComponentModel.Description("Define la alineación del texto dentro del control"), _
    System.ComponentModel.DefaultValue(GetType(HorizontalAlignment), "Right")> _
    Public Overrides Property Alineacion() As System.Windows.Forms.HorizontalAlignment
        Get
            Return MyBase.Alineacion
        End Get
        Set(ByVal value As System.Windows.Forms.HorizontalAlignment)
            MyBase.Alineacion = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Public Property NumeroEnteros() As Integer
        Get
            Return mNumeroEnteros
        End Get
        Set(ByVal value As Integer)
            mNumeroEnteros = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Public Property NumeroDecimales() As Integer
        Get
            Return mNumeroDecimales
        End Get
        Set(ByVal value As Integer)
            mNumeroDecimales = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True)> _
    Public Property SeparadorMiles() As Boolean
        Get
            Return bSeparadorMiles
        End Get
        Set(ByVal value As Boolean)
            bSeparadorMiles = value
        End Set
    End Property

    ''' <summary>
    ''' These attributes keep Text visible in the property grid and serialized by the designer.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute( _
   System.ComponentModel.DesignerSerializationVisibility.Visible), _
   System.ComponentModel.Browsable(True) _
   > _
    Public Overrides Property Text() As String
        Get
            Return ctlTexto.Text
        End Get
        Set(ByVal value As String)
            ' Empty input clears the box without formatting, and non-numeric input is kept as
            ' typed so that ValidarCampo can reject it later.
            If value = "" Then
                ctlTexto.Text = ""
                Exit Property
            End If
            ' Numeric values go through FormatNumber: with NumeroDecimales 2 and SeparadorMiles
            ' on, 1234.5 gets two decimals and the current culture's group separators.
            If Not IsNumeric(value) Then
                ctlTexto.Text = value
                Exit Property
            End If

            'Asegurarse que el número tiene siempre el número de decimales indicados

            ctlTexto.Text = FormatNumber(value, NumeroDecimales, , , IIf(SeparadorMiles = True, TriState.True, TriState.False))


        End Set
    End Property
    ''' <summary>
    ''' Runs after the base binding setup and does nothing if the column is absent. Integer column
    ''' types force zero decimals and read only "Enteros". Floating types read both "Enteros" and
    ''' "Decimales". Any other type throws with a resource-formatted message naming the column and
    ''' its type.
    ''' </summary>
    Friend Overrides Sub EstablecePropiedadesSource(ByVal tabla As System.Data.DataTable)
        Dim columna As DataColumn
        MyBase.EstablecePropiedadesSource(tabla)
        If tabla.Columns.Contains(Me.NombreColumna) = True Then
            columna = tabla.Columns.Item(Me.NombreColumna)
            Select Case columna.DataType.Name
                Case "Int16", "Int32", "Int64", "Integer", "Long", "Short"
                    Me.NumeroDecimales = 0
                    If columna.ExtendedProperties.ContainsKey("Enteros") = True Then
                        Me.NumeroEnteros = columna.ExtendedProperties.Item("Enteros")
                    End If
                Case "Double", "Single", "Decimal"
                    If columna.ExtendedProperties.ContainsKey("Enteros") = True Then
                        Me.NumeroEnteros = columna.ExtendedProperties.Item("Enteros")
                    End If
                    If columna.ExtendedProperties.ContainsKey("Decimales") = True Then
                        Me.NumeroDecimales = columna.ExtendedProperties.Item("Decimales")
                    End If
                Case Else
                    Throw New System.Exception( _
                        String.Format(My.Resources.ErrorTextoBaseTipoNoNumerico, NombreColumna, columna.DataType.ToString))
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Base validation runs first. For non-empty text the method then checks that it is numeric,
    ''' compares the integer digit count with NumeroEnteros, and compares the characters after the
    ''' first comma with NumeroDecimales.
    ''' </summary>
    Public Overrides Function ValidarCampo(ByRef mensaje As String) As Boolean
        If MyBase.ValidarCampo(mensaje) = False Then Return False

        If Not EstaVacio() Then
            If Not IsNumeric(Me.Text) Then
                mensaje = String.Format(My.Resources.ErrorTextoBaseCaracteresNoValidos, Me.NombreCampo)
                Return False
            End If

            If Me.NumeroEnteros > 0 Then
                If Me.CifrasEnteras(Me.Text) > Me.NumeroEnteros Then
                    mensaje = String.Format(My.Resources.ErrorTextoNumericoMaximoEnteros, Me.NombreCampo, Me.NumeroEnteros.ToString)
                    Return False
                End If
            End If

            ' IndexOf > 0 ignores a comma in the first position. Example: "12,345" with
            ' NumeroDecimales 2 gives 6 - 2 - 1 = 3 decimals, so it fails.
            If Me.Text.IndexOf(",") > 0 Then
                If Me.Text.Length - Me.Text.IndexOf(",") - 1 > Me.NumeroDecimales Then
                    mensaje = String.Format(My.Resources.ErrorTextoNumericoMaximoDecimales, Me.NombreCampo, Me.NumeroDecimales.ToString)
                    Return False
                End If
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Counts integer digits by dividing by 10 until the magnitude drops below 1: 1234.5 → 123.45 →
    ''' 12.345 → 1.2345 → 0.12345 gives 4. Values below 1 give 0, and Abs ignores the sign. Text
    ''' reaches it through implicit string-to-Decimal conversion.
    ''' </summary>
    Private Function CifrasEnteras(ByVal numero As Decimal) As Integer
        Dim resultado As Integer = 0
        While Math.Abs(numero) >= Decimal.One
            resultado += 1
            numero = numero / 10
        End While
        Return resultado

    End Function
    ''' <summary>
    ''' Rejects any key other than digits, '.', ',', '-' and backspace, and rejects a second ',' or
    ''' '-' when the text already holds one; where the '-' is placed is not checked.
    ''' </summary>
    Private Sub TextoNumerico_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Not Char.IsNumber(e.KeyChar) And _
            e.KeyChar <> "." And _
            e.KeyChar <> vbBack And _
            e.KeyChar <> "," And _
            e.KeyChar <> "-" And _
            e.KeyChar <> "." Then
            e.Handled = True
        ElseIf Me.Text.Contains(",") = True AndAlso e.KeyChar = "," Then
            e.Handled = True
        ElseIf Me.Text.Contains("-") = True AndAlso e.KeyChar = "-" Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Reassigning Text runs the setter again, so typed input is reformatted on leaving; this is
    ''' skipped while read-only.
    ''' </summary>
    Private Sub TextoNumerico_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        If Me.ReadOnly = True Then Exit Sub
        Me.Text = Me.Text

    End Sub
End Class
End Namespace
