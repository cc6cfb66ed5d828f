Imports System.Globalization
Imports System.Threading
Imports Galvelor.GARRATRA.Controles
Imports Galvelor.GARRATRA.Controles.TextBoxes
Imports Xunit

''' <summary>
''' xUnit creates a new instance for each test, so New and Dispose wrap every test with a freshly
''' shown form and the es-ES culture.
''' </summary>
Public Class TextosTests
    Implements IDisposable

    ''' <summary>
    ''' Field initializers run before the body of New changes the culture, so this field holds the
    ''' culture that Dispose restores.
    ''' </summary>
    Private ReadOnly mCultura As CultureInfo = Thread.CurrentThread.CurrentCulture
    Private ReadOnly frm As New Form
    Private ReadOnly txtNombre As New TextoCadena With {.NombreCampo = "Nombre", .CampoObligatorio = TextoBase.TipoCampoObligatorio.Obligatorio}
    Private ReadOnly txtImporte As New TextoNumerico With {.NombreCampo = "Importe", .NumeroDecimales = 2}
    Private ReadOnly txtFecha As New TextoFecha With {.NombreCampo = "Fecha", .FormatoAño = TextoFecha.EnumFormatoAño.Cuatro}
    Private ReadOnly chkActivo As New TextoCheckBox With {.NombreCampo = "Activo"}

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Dim y As Integer = 0
        For Each t As TextoBase In New TextoBase() {txtNombre, txtImporte, txtFecha, chkActivo}
            ' Controls are stacked 45 pixels apart, at tops 0, 45, 90 and 135.
            t.Top = y : y += 45
            frm.Controls.Add(t)
        Next
        frm.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Close()
        Thread.CurrentThread.CurrentCulture = mCultura
    End Sub

    <Fact>
    Public Sub LosValoresPasanDeLaFilaAlControlYVuelven()
        Dim tabla As New DataTable
        tabla.Columns.Add("Nombre", GetType(String))
        tabla.Columns.Add("Importe", GetType(Decimal))
        tabla.Columns.Add("Fecha", GetType(Date))
        tabla.Columns.Add("Activo", GetType(Short))
        Dim fila As DataRow = tabla.Rows.Add("Ana", 1234.5D, New Date(2024, 12, 31), -1)

        ' frm.Controls holds only the four TextoBase controls added in New, so the cast made by
        ' For Each succeeds for every item.
        For Each t As TextoBase In frm.Controls
            t.EditableEnModificacion = True
            t.Estado = Estados.Modificacion
            t.LlenarControl(fila, t.NombreCampo)
        Next
        Assert.Equal("Ana", txtNombre.Text)
        ' es-ES groups thousands with a dot and separates decimals with a comma, so 1234.5 with
        ' two decimals shows as 1.234,50.
        Assert.Equal("1.234,50", txtImporte.Text)
        Assert.Equal("31/12/2024", txtFecha.Text)
        Assert.Equal("-1", chkActivo.Text)

        txtNombre.Text = "Eva"
        txtImporte.Text = "7,25"
        txtFecha.Text = "01/02/2025"
        ' The texts are read back in es-ES: 7,25 becomes 7.25 and the date is read day first.
        chkActivo.Text = "0"
        For Each t As TextoBase In frm.Controls
            t.LlenarFila(fila, t.NombreCampo)
        Next
        Assert.Equal("Eva", fila("Nombre"))
        Assert.Equal(7.25D, fila("Importe"))
        Assert.Equal(New Date(2025, 2, 1), fila("Fecha"))
        ' The check box writes back a Short, the type of the Activo column, and Assert.Equal
        ' compares it as a boxed value.
        Assert.Equal(0S, fila("Activo"))
    End Sub

    <Fact>
    Public Sub LaValidacionRechazaVaciosNumerosYFechasMalos()
        Dim mensaje As String = ""
        txtNombre.Text = "  "
        Assert.False(txtNombre.ValidarCampo(mensaje))
        Assert.Contains("Nombre", mensaje)
        txtNombre.Text = "Ana"
        Assert.True(txtNombre.ValidarCampo(mensaje))

        txtImporte.Text = "1234,567"
        ' Assigning Text reformats at once: 1234,567 is rounded to two decimals and gains the
        ' thousands dot.
        Assert.Equal("1.234,57", txtImporte.Text)
        txtImporte.Text = "12,3a"
        Assert.False(txtImporte.ValidarCampo(mensaje))
        txtImporte.Text = "12,34"
        Assert.True(txtImporte.ValidarCampo(mensaje))

        txtFecha.Text = "31/02/2024"
        ' An impossible date leaves the control empty rather than holding invalid text; the next
        ' date is valid because that year is a leap year.
        Assert.True(txtFecha.EstaVacio)
        txtFecha.Text = "29/02/2024"
        Assert.True(txtFecha.ValidarCampo(mensaje))
        ' Assert.Throws requires exactly the Exception type, not a subclass.
        Assert.Throws(Of Exception)(Sub() chkActivo.Text = "quizá")

        ' NIE: la Y vale 1 delante del número (11234567 da X), la X vale 0.
        txtNombre.ExpresionRegular = TextoBase.TipoExpresionRegular.NIE
        txtNombre.Text = "Y1234567X"
        Assert.True(txtNombre.ValidarCampo(mensaje))
        ' With X as 0, 1234567 mod 23 is 19, which gives the check letter L.
        txtNombre.Text = "X1234567L"
        Assert.True(txtNombre.ValidarCampo(mensaje))
        txtNombre.Text = "Y1234567L"
        ' The letter that belongs to the X form fails with Y, so the prefix takes part in the
        ' check.
        Assert.False(txtNombre.ValidarCampo(mensaje))
    End Sub

    <Fact>
    Public Sub ElComboSinSeleccionDaTextoVacioYGuardaElAnchoDelSelector()
        Dim categorias As New DataTable
        categorias.Columns.Add("Id", GetType(Integer))
        categorias.Columns.Add("Nombre", GetType(String))
        categorias.Rows.Add(1, "Facturas")
        categorias.Rows.Add(2, "Contratos")
        Dim cbCategoria As New TextoComboBox With {.NombreCampo = "Categoria", .Top = 200}
        frm.Controls.Add(cbCategoria)
        cbCategoria.DataSource = categorias
        cbCategoria.ValueMember = "Id"
        cbCategoria.DisplayMember = "Nombre"
        cbCategoria.SelectedIndex = 1
        Assert.Equal("Contratos", cbCategoria.DisplayedText)
        cbCategoria.Filtro = "Id = 3"
        ' Id = 3 matches neither category, and DisplayedText is then the empty string instead of
        ' the last selection.
        Assert.Equal("", cbCategoria.DisplayedText)

        Dim combo = CType(cbCategoria.Controls.Find("Combo", True)(0), ComboBox)
        cbCategoria.AnchoSelector = combo.Width
        cbCategoria.AnchoSelector = 400
        combo.Focus()
        ' The last width set, 400, is the one DropDownWidth must show once the combo has focus.
        Assert.Equal(400, combo.DropDownWidth)
    End Sub
End Class
