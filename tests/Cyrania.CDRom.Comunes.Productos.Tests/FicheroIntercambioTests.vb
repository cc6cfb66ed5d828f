Imports System.IO
Imports System.Security.Cryptography
Imports Cyrania.CDRom.Comunes.Datos.DataSets.Bd
Imports Cyrania.CDRom.Comunes.Productos
Imports Xunit

Public Class FicheroIntercambioTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own folder, created in the
    ''' constructor and removed with its contents in Dispose.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "fichint_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub FicheroDeUnaEmpresaSeLeeConSuCifYCodigoYNoConOtroCodigo()
        Dim ds As New DSTClaveValor
        ds.CLAVE_VALOR.AddCLAVE_VALORRow("100", "1234,50")
        Dim pdf As Byte() = Text.Encoding.ASCII.GetBytes("%PDF-1.4 estudio")
        ' One product of each kind: the key-value dataset turned into a product, and raw PDF bytes
        ' as an encrypted study.
        Dim productos As New List(Of datosProducto) From {
            FicheroIntercambio.DsClaveValor2Producto(ds, False),
            New datosProducto(eTipoProducto.EstudioCifrado, pdf)}

        Dim ruta As String = Path.Combine(dir, "intercambio.zip")
        ' The CIF and company code given here must match the ones passed to RecuperaContenido.
        File.WriteAllBytes(ruta, FicheroIntercambio.GeneraContenidoMem(productos, "B12345678", "0815"))

        Dim leidos As List(Of datosProducto) = FicheroIntercambio.RecuperaContenido(ruta, "B12345678", "0815")
        Assert.Equal(2, leidos.Count)
        ' The dataset product comes back as type Duplicado and converts back to the same key
        ' values.
        Dim duplicado As datosProducto = leidos.Single(Function(p) p.tipoProducto = eTipoProducto.Duplicado)
        Assert.Equal("1234,50", FicheroIntercambio.Producto2DsClaveValor(duplicado).CLAVE_VALOR.FindByCLAVE("100").VALOR)
        Assert.Equal(pdf, leidos.Single(Function(p) p.tipoProducto = eTipoProducto.EstudioCifrado).contenido)

        ' Un estudio no se convierte en claves; otro código no descifra; sin fichero, su propio mensaje.
        Assert.Throws(Of Exception)(Function() FicheroIntercambio.Producto2DsClaveValor(leidos.Single(Function(p) p.tipoProducto = eTipoProducto.EstudioCifrado)))
        ' A wrong code, 0816 instead of 0815, fails with a cryptographic exception.
        Assert.ThrowsAny(Of CryptographicException)(Function() FicheroIntercambio.RecuperaContenido(ruta, "B12345678", "0816"))
        ' A missing file throws a plain Exception whose message names the file.
        Dim ex As Exception = Assert.Throws(Of Exception)(Function() FicheroIntercambio.RecuperaContenido(Path.Combine(dir, "no.zip"), "B12345678", "0815"))
        Assert.Contains("no.zip", ex.Message)
    End Sub

End Class
