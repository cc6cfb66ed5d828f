Imports BradeTo.D2.Cliente
Imports BradeTo.D2.Comunes.DataSets
Imports Xunit

Public Class SubtiposTests

    ' Depósito nuevo de un subtipo distinto de Normal y Consolidado (Abreviado): el asistente lo crea y la ventana
    ' principal lo abre con sus claves.
    <Fact>
    Public Sub DepositoNuevoAbreviado()
        Using g As New Guion()
            ArranqueTests.NuevoDeposito(g, "1")
            g.Paso("frmPrincipal", Sub(f)
                                       Assert.Equal(SubtipoCuest.Subtipos.Abreviado, Globales.DepositoActual.SubTipo)
                                       Globales.DepositoActual("C1020") = "EMPRESA ABREVIADA SL"
                                       Assert.Equal("EMPRESA ABREVIADA SL", Globales.DepositoActual("C1020"))
                                       Guion.Menu(f, "Salir").PerformClick()
                                   End Sub)
            g.Mensaje("¿Desea guardar los cambios?", DialogResult.No)
            g.Ejecutar(60)
        End Using
    End Sub

End Class
