Imports System.IO
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Xunit

''' <summary>
''' Tests of the global start-up data for each questionnaire type and of company management:
''' configuration, login classification of CIFs and changes of code and CIF.
''' </summary>
Public Class InicioYEmpresasTests

    <Fact>
    Public Sub InicioGlobalDelCbaYDelCbt()
        ' Each Using block sets up one type, and the values read inside it belong to that type:
        ' CBA has year 2025, CNAE key C601 and an empty quarter key; CBT has subtype T, year 2026,
        ' quarter key C910 and no CNAE keys.
        Using New Entorno(enumTipoCuestionario.CBA, False)
            Assert.Equal("CBA", clsDatosGlobales.IdCuest.COD_TIPO_CUESTIONARIO)
            Assert.Equal(2025, clsDatosGlobales.Ejercicio)
            Assert.Contains(clsDatosGlobales.CategoriasDocumentosAdjuntos, Function(c) c.codigo = clsDatosGlobales.CategoriaSugerencias)
            Assert.Equal({"C601"}, clsDatosGlobales.ListaClavesCnae.ToArray())
            Assert.Equal("CODIGO", clsDatosGlobales.ClaveCodigoSecreto)
            Assert.Equal("", clsDatosGlobales.ClaveActivarTrimestre)
            ' La jerarquía CNAE del CBA sale de los metadatos.
            Assert.True(clsDatosGlobales.Cnaes.GEM_JERARQUIA_AAEE.Count > 0)
        End Using
        Using New Entorno(enumTipoCuestionario.CBT, False)
            Assert.Equal("CBT", clsDatosGlobales.IdCuest.COD_TIPO_CUESTIONARIO)
            Assert.Equal("T", clsDatosGlobales.IdCuest.COD_SUBTIPO_CUESTIONARIO)
            Assert.Equal(2026, clsDatosGlobales.Ejercicio)
            Assert.Equal({"CODIGO", "CIF", "TRIMESTRE"}, clsDatosGlobales.ListaClavesEspeciales.ToArray())
            Assert.Equal("C910", clsDatosGlobales.ClaveActivarTrimestre)
            Assert.Empty(clsDatosGlobales.ListaClavesCnae)
        End Using
    End Sub

    <Fact>
    Public Sub EmpresaLoginYCambiosTutelados()
        Using New Entorno(enumTipoCuestionario.CBT)
            ' Empresa creada con su código; una segunda alta del mismo CIF se rechaza.
            Assert.Throws(Of Exception)(Sub() clsConfigurador.CreaEmpresa(enumTipoCuestionario.CBT, Entorno.Cif, "1"))
            ' Setting a CBT company to the CBT subtype succeeds, but asking for Normal throws.
            Assert.True(clsConfigurador.ActualizaSubTipoCuestionario(enumTipoCuestionario.CBT, Entorno.Cif, enumSubTipoCuestionario.CBT))
            Assert.Throws(Of Exception)(Function() clsConfigurador.ActualizaSubTipoCuestionario(enumTipoCuestionario.CBT, Entorno.Cif, enumSubTipoCuestionario.Normal))
            ' The four quarter dates are stored and then read back through ByRef arguments in the
            ' same order.
            Dim f1 = #10/31/2025#, f2 = #1/31/2026#, f3 = #4/30/2026#, f4 = #7/31/2026#
            clsConfigurador.ActualizaFechasTrimestres(Entorno.Cif, f1, f2, f3, f4)
            Dim g1, g2, g3, g4 As Date
            clsConfigurador.DameFechasTrimestres(Entorno.Cif, g1, g2, g3, g4)
            Assert.Equal({f1, f2, f3, f4}, {g1, g2, g3, g4})
            clsConfigurador.ActualizaTrimestreActual(Entorno.Cif, 3)
            Assert.Equal(3, clsConfigurador.DameTrimestreActual(Entorno.Cif))

            ' Login: nuevo, conocido con código, conocido sin código, CIF mal formado.
            Dim codigo As String = Nothing
            ' ValidarCIF classifies a CIF against a configuration dataset and, when a code is
            ' stored for it, returns that code through the ByRef codigo.
            Dim ds = clsConfigurador.DameConfiguracion(enumTipoCuestionario.CBT)
            Assert.Equal(clsLogin.enumValidacionCIF.CIFNuevo, clsLogin.ValidarCIF("A58818501", ds, codigo))
            Assert.Equal(clsLogin.enumValidacionCIF.CIFConocidoConCodigo, clsLogin.ValidarCIF(Entorno.Cif, ds, codigo))
            Assert.Equal(Entorno.Codigo, codigo)
            clsConfigurador.ActualizaCodigo(enumTipoCuestionario.CBT, Entorno.Cif, "")
            ' A freshly read configuration is passed so the emptied code is seen.
            Assert.Equal(clsLogin.enumValidacionCIF.CIFConocidoSinCodigo, clsLogin.ValidarCIF(Entorno.Cif, clsConfigurador.DameConfiguracion(enumTipoCuestionario.CBT), codigo))
            ' B12345675 is classified as malformed, while A58818501 counts as a new CIF.
            Assert.Equal(clsLogin.enumValidacionCIF.CIFIncorrecto, clsLogin.ValidarCIF("B12345675", ds, codigo))

            ' Cambios tutelados: código y CIF; los datos de la empresa pasan a su nueva carpeta.
            clsCambiosTutelados.CambiaCodigo("9876")
            ' CambiaCodigo updates both the global access code and the company's stored row.
            Assert.Equal("9876", clsDatosGlobales.CodigoAcceso)
            Assert.Equal("9876", clsConfigurador.DameConfiguracion(enumTipoCuestionario.CBT).DATOS_EMPRESA.FindByCIF(Entorno.Cif).CODIGO)
            ' C100 is set before the CIF change so its value can be checked under the new company.
            clsCuestionario.CambiaValorClave(clsDatosGlobales.IdCuest, "C100", "1500")
            clsCambiosTutelados.CambiaCif(clsDatosGlobales.IdCuest, "A58818501")
            Assert.Equal("A58818501", clsDatosGlobales.CifEmpresa)
            Assert.NotNull(clsConfigurador.DameConfiguracion(enumTipoCuestionario.CBT).DATOS_EMPRESA.FindByCIF("A58818501"))
            Assert.Equal("1500", clsCuestionario.DameValorClave(clsDatosGlobales.IdCuest, "C100"))
            ' The data folder computed for the id holds files once the change is done.
            Assert.NotEmpty(Directory.GetFiles(clsComunesAlviLia.ObtenerRutaDatos(clsDatosGlobales.IdCuest)))
        End Using
    End Sub

    <Fact>
    Public Sub DepuracionSeGuardaParaEmpresaSinFilaDeDepuracion()
        Using New Entorno(enumTipoCuestionario.CBA)
            ' Configuración en la que la empresa aún no tiene fila de depuración.
            Dim ds = clsConfigurador.DameConfiguracion(enumTipoCuestionario.CBA)
            ' ToArray takes a snapshot, so deleting rows does not disturb the loop over the table.
            For Each f In ds.DEPURACION_CBA.ToArray()
                f.Delete()
            Next
            clsConfigurador.GuardaConfiguracion(enumTipoCuestionario.CBA, ds)

            ' The six counts go in and come back in the same order, 5, 1, 0, 3, 0, 2, even though
            ' the company had no depuration row before.
            clsConfigurador.ActualizaDepuracionCBA(Entorno.Cif, True, 5, 1, 0, 3, 0, 2)
            Dim depurado As Boolean
            Dim bc, be, bi, cc, ce, ci As Integer
            clsConfigurador.DameDepuracionCBA(Entorno.Cif, depurado, bc, be, bi, cc, ce, ci)
            Assert.True(depurado)
            Assert.Equal({5, 1, 0, 3, 0, 2}, {bc, be, bi, cc, ce, ci})
        End Using
    End Sub

End Class
