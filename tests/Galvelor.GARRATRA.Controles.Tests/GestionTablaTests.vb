Imports System.Globalization
Imports System.Threading
Imports Galvelor.GARRATRA.Controles
Imports Xunit

Public Class GestionTablaTests

    <Fact>
    Public Sub ElDetalleFiltraLasLineasPorUnaClaveInt16YDecimal()
        ' Saves the thread culture and switches to es-ES, whose decimal separator is a comma, so
        ' the Decimal key is handled under a non-invariant culture; Finally restores it even when
        ' an assertion fails.
        Dim cultura As CultureInfo = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Try
            Dim ds As New DataSet
            Dim ped As DataTable = ds.Tables.Add("Pedidos")
            ped.Columns.Add("Serie", GetType(Short)) : ped.Columns.Add("Numero", GetType(Decimal)) : ped.Columns.Add("Cliente", GetType(String))
            ' Orders are keyed on Serie and Numero together, and the relation below joins Lineas
            ' on the same two columns in the same order.
            ped.PrimaryKey = New DataColumn() {ped.Columns("Serie"), ped.Columns("Numero")}
            Dim lin As DataTable = ds.Tables.Add("Lineas")
            lin.Columns.Add("Serie", GetType(Short)) : lin.Columns.Add("Numero", GetType(Decimal)) : lin.Columns.Add("Articulo", GetType(String))
            ds.Relations.Add("PedidoLineas", New DataColumn() {ped.Columns("Serie"), ped.Columns("Numero")}, New DataColumn() {lin.Columns("Serie"), lin.Columns("Numero")})
            ' Both orders have Serie 1 and differ only in the Decimal Numero, 1.5 against 2, so
            ' only a filter on both columns with the exact decimal value separates their lines.
            ped.Rows.Add(1S, 1.5D, "Ana") : ped.Rows.Add(1S, 2D, "Luis")
            lin.Rows.Add(1S, 1.5D, "Lápiz") : lin.Rows.Add(1S, 1.5D, "Goma") : lin.Rows.Add(1S, 2D, "Papel")

            ' Un error al filtrar sale en un Mensaje, que se acepta para que la prueba siga.
            Using aviso = MensajeTests.Pulsar("cmdAceptar"), frm As New Form With {.ClientSize = New Size(900, 700)}
                Dim rgPedidos As New RejillaDetalle.RejillaGrupo With {.Dock = DockStyle.Fill}
                Dim rgLineas As New RejillaDetalle.RejillaGrupo With {.Dock = DockStyle.Fill, .RelacionPadre = "PedidoLineas"}
                rgPedidos.pnDetalle.Controls.Add(rgLineas)
                frm.Controls.Add(rgPedidos)
                ' The child grid is bound before the parent; the expected result shows the
                ' parent's current row is the first order, (1, 1.5), which owns two of the three
                ' lines.
                rgLineas.DataSource = ds : rgLineas.DataMember = "Lineas"
                rgPedidos.DataSource = ds : rgPedidos.DataMember = "Pedidos"
                frm.Show()
                Dim lineas = CType(rgLineas.Controls.Find("dtGrid", True)(0), DataGridView)
                Dim articulos As New List(Of String)
                For Each fila As DataGridViewRow In lineas.Rows
                    articulos.Add(CStr(fila.Cells("Articulo").Value))
                Next
                ' Assert.Equal compares the arrays in order, so the two lines must also appear in
                ' the order they were added.
                Assert.Equal(New String() {"Lápiz", "Goma"}, articulos)
            End Using
        Finally
            Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub
End Class
