Imports Galvelor.AlviLia
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class NetTramitNetTests

    ''' <summary>
    ''' fv is passed on ByRef, so the caller keeps whatever form values NouFormul assigns and can
    ''' read back what the control stores.
    ''' </summary>
    Private Shared Function Obre(ByVal ctl As NetTramitNet, ByRef fv As FormulValor) As Form
        Dim frm As New Form With {.Width = 1000, .Height = 750}
        ctl.Dock = DockStyle.Fill
        ctl.Formulario = FormulariProva.NouFormul(fv)
        frm.Controls.Add(ctl)
        frm.Show()
        ' DoEvents lets the load and page events raised by Show run before the test asserts on
        ' them.
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>El quadre de text de l'editor del camp actiu.</summary>
    Private Shared Function EditorActiu(ByVal ctl As Control) As TextBox
        ' The search goes through nested controls and takes the first visible editor. First throws
        ' if none is visible.
        Return CType(ctl.Controls.Find("txtEdicio", True).First(Function(c) c.Visible), TextBox)
    End Function

    <Fact>
    Public Sub ObreElFormulariISituaPaginesICamps()
        Dim fv As FormulValor = Nothing
        Dim ctl As New NetTramitNet()
        Dim canvis As New List(Of String), carregat As Boolean
        ' Each page change is recorded as "current/total", so the last entry shows the latest
        ' position.
        AddHandler ctl.PaginaCambiada, Sub(actual, total) canvis.Add(actual & "/" & total)
        AddHandler ctl.LoadCompleto, Sub() carregat = True
        Using frm As Form = Obre(ctl, fv)
            Assert.True(carregat)
            Assert.Equal(1, ctl.ObtenerPaginaActual())
            Assert.Equal("1/2", canvis.Last())
            Assert.Equal("Epígraf 1", ctl.ObtenerEpigrafeActual())
            Dim id As IIdFormul = Nothing, codi As String = Nothing
            ctl.ObtenerCampoActivo(id, codi)
            Assert.Equal("C1", codi)
            ' The editor shows the value with a comma, while ValStr later holds a period: "7,25"
            ' is typed and "7.25" is stored.
            Assert.Equal("1,5", EditorActiu(ctl).Text)

            ctl.PaginaSiguiente()
            Assert.Equal(2, ctl.ObtenerPaginaActual())
            Assert.Equal("2/2", canvis.Last())
            ctl.PaginaAnterior()
            Assert.Equal(1, ctl.ObtenerPaginaActual())

            ' Placing C4 moves the control to page 2, where that field lives.
            ctl.SituarCampo(id, "C4")
            Assert.Equal(2, ctl.ObtenerPaginaActual())
            ctl.ObtenerCampoActivo(id, codi)
            Assert.Equal("C4", codi)
        End Using
    End Sub

    <Fact>
    Public Sub ElValorEscritArribaAlsValorsIElsErronisOCancelatsNo()
        Dim fv As FormulValor = Nothing
        Dim ctl As New NetTramitNet()
        Dim cancel As Boolean, inici As String = Nothing, fi As String = Nothing
        ' The Inicio handler copies the test flag into the ByRef argument, so setting cancel stops
        ' the store.
        AddHandler ctl.CampoCambiadoInicio, Sub(codi As String, valor As String, ByRef c As Boolean)
                                                inici = codi & "|" & valor
                                                c = cancel
                                            End Sub
        AddHandler ctl.CampoCambiadoFin, Sub(codi As String, valor As String, ByRef canviar As Boolean) fi = codi & "|" & valor
        Using frm As Form = Obre(ctl, fv)
            EditorActiu(ctl).Text = "7,25"
            Assert.True(ctl.GuardaValorCampoActivo(True))
            Assert.Equal("7.25", fv.GetCamp("C1").ValStr)
            Assert.Equal("C1|7,25", inici)
            Assert.Equal("C1|7,25", fi)

            EditorActiu(ctl).Text = "abc"
            ' Text that is not a number makes the save return False and leaves C1 at 7.25.
            Assert.False(ctl.GuardaValorCampoActivo(False))
            Assert.Equal("7.25", fv.GetCamp("C1").ValStr)

            cancel = True
            EditorActiu(ctl).Text = "8"
            ctl.GuardaValorCampoActivo(True)
            ' Inicio still fires with the new text, but the cancelled value never reaches the
            ' form.
            Assert.Equal("C1|8", inici)
            Assert.Equal("7.25", fv.GetCamp("C1").ValStr)
        End Using
    End Sub
End Class
