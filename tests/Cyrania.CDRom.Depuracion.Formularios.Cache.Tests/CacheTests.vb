Imports Cyrania.CDRom.Depuracion.Formularios.Cache
Imports Cyrania.CDRom.Depuracion.Formularios.GestorVisualizacion
Imports Cyrania.CDRom.Metadatos.Negocio
Imports Galvelor.AlviLia
Imports Xunit

''' <summary>
''' Tests of the FormulsGlob cache working over the in-memory CuestionarioPrueba store: loading for
''' reading or editing, saving, unloading and moving a questionnaire to another company.
''' </summary>
Public Class CacheTests

    <Fact>
    Public Sub DaYGuardaLosValoresDelCuestionarioDeLaEmpresa()
        Dim cuest As New CuestionarioPrueba
        Dim id = CuestionarioPrueba.Id("CBA", "N", 2025)
        cuest.Alta(id, "100=60", "200=40")
        Dim fg As New FormulsGlob(cuest)

        ' An id with nothing registered, year 2024 here, gives Nothing.
        Assert.Null(fg.DameFormulValor(CuestionarioPrueba.Id("CBA", "N", 2024), False))
        Dim consulta As FormulValor = fg.DameFormulValor(id, False)
        Assert.Equal(60D, consulta.GetCamp("C100").Valor)
        ' A questionnaire requested with False cannot be edited. It keeps a reference to the cache
        ' it came from.
        Assert.False(consulta.Modificable)
        Assert.Same(fg, consulta.EntornDepuracio)

        ' Pedido para modificar, se vuelve a cargar sobre el mismo FormulValor.
        Dim fv As FormulValor = fg.DameFormulValor(id, True)
        Assert.Same(consulta, fv)
        Assert.True(fv.Modificable)
        ' While the questionnaire is held for editing, the company's consultation dataset lists no
        ' questionnaires.
        Assert.Empty(fg.DameDsCuestionariosConsulta(id.COD_ID_EMPRESA).CDROM_INST_CUESTIONARIOS)

        ' Keys are stored without the C: field C300 is saved as COD_CLAVE 300 with VALOR 100, and
        ' saving clears the modified flag.
        fv.GetCamp("C300").ValStr = "100"
        fg.GuardarCuestModificables(id.COD_ID_EMPRESA)
        Dim guardada = cuest.Guardados(id).CDROM_INST_CLAVES.Single(Function(f) f.COD_CLAVE = "300")
        Assert.Equal("100", guardada.VALOR)
        Assert.False(fv.Modificat)

        fg.DescargarCuestionariosModificables(id.COD_ID_EMPRESA)
        Dim recargado As FormulValor = fg.DameFormulValor(id, True)
        ' Unloading drops the editable object, so the next request builds a new one, which reads
        ' the 100 saved before.
        Assert.NotSame(fv, recargado)
        Assert.Equal(100D, recargado.GetCamp("C300").Valor)
    End Sub

    <Fact>
    Public Sub FormularioDelCuestionarioSegunSuVisualizacion()
        Dim cuest As New CuestionarioPrueba
        Dim id = CuestionarioPrueba.Id("CBA", "N", 2025)
        cuest.Alta(id, "500=1500")
        Dim fg As New FormulsGlob(cuest)
        singletonGestorVisualizacion.Instancia = New GestorVisualizacion.GestorVisualizacion(fg, New clsVisualizacionesDisco(True))

        Dim formul = singletonGestorVisualizacion.Instancia.DameFormul(id, True)
        ' Three sheets are expected. Sheet 1 has four visuals, and sheet 2's first visual shows
        ' C500 as 1500 over a background.
        Assert.Equal({"Identificación", "Balance", "Cuenta de pérdidas y ganancias"},
                     Enumerable.Range(0, formul.NumFulls).Select(Function(i) formul.GetFull(i).NomFull))
        Assert.Equal(4, formul.GetFull(1).NumVisuals)
        Dim cifra = formul.GetFull(2).GetVisual(0)
        Assert.Equal("C500", cifra.NomCamp)
        Assert.Equal("1500", cifra.StringVisu)
        Assert.NotNull(formul.GetFull(2).GetFons())

        ' Lo que se escribe en el formulario llega a los valores de la caché.
        cifra.set_VisuStr("2.000")
        Assert.Equal(2000D, fg.DameFormulValor(id, True).GetCamp("C500").Valor)
        ' The form stays cached per id until DescargarFormulsEmpresa is called for the company.
        Assert.Same(formul, singletonGestorVisualizacion.Instancia.DameFormul(id, True))

        fg.DescargarCuestionariosModificables(id.COD_ID_EMPRESA)
        singletonGestorVisualizacion.Instancia.DescargarFormulsEmpresa(id.COD_ID_EMPRESA)
        Assert.NotSame(formul, singletonGestorVisualizacion.Instancia.DameFormul(id, True))
    End Sub

    <Fact>
    Public Sub LosCuestionariosDeConsultaConservanSuSituacionInicialAlDescargarLosModificables()
        Dim cuest As New CuestionarioPrueba
        Dim anterior = CuestionarioPrueba.Id("CBA", "N", 2024)
        Dim id = CuestionarioPrueba.Id("CBA", "N", 2025)
        cuest.Alta(anterior, "100=50")
        cuest.Alta(id, "100=60")
        ' Situation 2 is set on the stored 2024 row before the cache loads it.
        cuest.Guardados(anterior).CDROM_INST_CUESTIONARIOS(0).SITU = 2
        Dim fg As New FormulsGlob(cuest)
        fg.DameFormulValor(anterior, False)
        fg.DameFormulValor(id, True)

        fg.DescargarCuestionariosModificables(id.COD_ID_EMPRESA)
        ' Unloading the editable questionnaires leaves the read-only 2024 one with its initial
        ' situation of 2.
        Assert.Equal(2, fg.DameSituInicial(anterior))

        ' El cambio de CIF lleva el de consulta, con su situación, a la nueva empresa.
        fg.CambiaIdEmpresa(anterior, "B00000002")
        Dim nuevo = anterior
        nuevo.COD_ID_EMPRESA = "B00000002"
        Assert.Equal(2, fg.DameSituInicial(nuevo))
        Assert.Equal(50D, fg.DameFormulValor(nuevo, False).GetCamp("C100").Valor)
    End Sub

End Class
