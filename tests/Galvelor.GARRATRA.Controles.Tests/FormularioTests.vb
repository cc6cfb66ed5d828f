Imports Galvelor.GARRATRA.Controles
Imports Xunit

Public Class FormularioTests

    <Fact>
    Public Sub ElFormularioGuardaAlCerrarYRecuperaSuPosicion()
        ' The same AgenteMemoria serves both forms, so what the first form stores when it closes
        ' is what the second one reads back.
        Dim agente As New AgenteMemoria
        Using f1 As New Formulario.Formulario With {.Name = "frmPrueba"}
            f1.Show()
            f1.Persistencia.Cargar(agente)
            f1.Bounds = New Rectangle(150, 120, 420, 310)
            f1.Close()
        End Using

        Using f3 As New Formulario.Formulario With {.Name = "frmPrueba"}
            ' Cargar runs before Show, so the check below sees the bounds the form opens with.
            f3.Persistencia.Cargar(agente)
            f3.Show()
            Assert.Equal(New Rectangle(150, 120, 420, 310), f3.Bounds)
        End Using
    End Sub
End Class
