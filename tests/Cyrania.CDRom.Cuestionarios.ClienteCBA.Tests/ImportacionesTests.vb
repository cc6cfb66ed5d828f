Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Cyrania.CDRom.Cuestionarios.ClienteCBA
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Galvelor.GARRATRA.Controles.TextBoxes
Imports Xunit

Public Class ImportacionesTests

    ' Importar ▸ fichero de Central de Balances: el de otro ejercicio se rechaza; el pregrabado pregunta si
    ' sobrescribe y qué ejercicio importa, y deja sus valores guardados en el cuestionario.
    <Fact>
    Public Sub FicheroRecibidoPregrabado()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            Dim anterior = InicioTests.Intercambio(Path.Combine(p.Carpeta, "2024.CYRANIA"), True,
                                                   "2=" & InicioTests.Cif, "CODIGO=" & InicioTests.Codigo, "EJERCICIO=2024", "SUBTIPO=N")
            Dim actual = InicioTests.Intercambio(Path.Combine(p.Carpeta, "2025.CYRANIA"), True,
                                                 "2=" & InicioTests.Cif, "CODIGO=" & InicioTests.Codigo, "EJERCICIO=2025", "SUBTIPO=N", "500=300")
            InicioTests.Entrar(p, Sub(f) Programa.Pulsar(f, "btnImportar"))
            p.Paso("frmImportaciones", Sub(f)
                                           Programa.Control(Of TextoCheckBox)(f, "chkDisquete").Checked = CheckState.Checked
                                           Programa.Pulsar(f, "btnAceptar")
                                       End Sub)
            p.Paso("frmImportacionDisquete", Sub(f)
                                                 Programa.Control(Of Control)(f, "txtFicheroDestino").Text = anterior
                                                 Programa.Pulsar(f, "btnAceptar")
                                             End Sub)
            p.Paso("frmErrores", Sub(f) f.Close())
            p.Paso("frmImportacionDisquete", Sub(f)
                                                 Programa.Control(Of Control)(f, "txtFicheroDestino").Text = actual
                                                 Programa.Pulsar(f, "btnAceptar")
                                             End Sub)
            p.Paso("frmTipoImportacionPregrabado", Sub(f) Programa.Pulsar(f, "btnAceptar"))
            p.Paso("frmTipoImportacion", Sub(f) Programa.Pulsar(f, "btnAceptar"))
            p.Mensaje("importado correctamente", DialogResult.OK)
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSalir"))
            p.Mensaje("¿Desea salir")
            p.Ejecutar(Sub() Application.Run(New frmInicial))

            Assert.Equal("300", clsCuestionario.DameValorClave(clsDatosGlobales.IdCuest, "C500"))
            Assert.Equal("2", clsCuestionario.DameValorClave(clsDatosGlobales.IdCuest, clsDatosGlobales.ClaveCbaImportacionProcedenciaCB))
            clsCuestionario.DescargaCuestionariosEmpresa(InicioTests.Cif)
        End Using
    End Sub

End Class
