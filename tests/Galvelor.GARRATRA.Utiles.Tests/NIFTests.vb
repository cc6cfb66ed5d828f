Imports Galvelor.GARRATRA.Utiles
Imports Xunit

Public Class NIFTests

    <Fact>
    Public Sub IdentificadoresValidosSeReconocenPorTipo()
        Assert.True(NIF.Comprobar_NIF("12345678Z"))
        ' Both share the digits 1234567: the even places sum to 12, the odd places doubled with
        ' their digits added sum to 14, the total is 26, so the control is 10 − 6 = 4, written as
        ' 4 or as D, the fifth letter of JABCDEFGHI.
        Assert.True(NIF.Comprobar_CIF("B12345674"))
        Assert.True(NIF.Comprobar_CIF("Q1234567D"))
        Assert.True(NIF.Comprobar_NIE("X1234567L"))
        Assert.True(NIF.Comprobar_CIF_NIF_NIE("x1234567l"))
        ' A NIF with its correct letter is still not a CIF.
        Assert.False(NIF.Comprobar_CIF("12345678Z"))
    End Sub

    <Fact>
    Public Sub DigitoDeControlErroneoSeRechaza()
        Assert.False(NIF.Comprobar_CIF_NIF_NIE("12345678A"))
        Assert.False(NIF.Comprobar_CIF_NIF_NIE("B12345675"))
        Assert.False(NIF.Comprobar_CIF_NIF_NIE("Q1234567E"))
        Assert.False(NIF.Comprobar_CIF_NIF_NIE("X1234567M"))
    End Sub

    <Fact>
    Public Sub VacioOFormaDesconocidaNoEsIdentificador()
        Assert.False(NIF.Comprobar_CIF_NIF_NIE(""))
        Assert.False(NIF.Comprobar_CIF_NIF_NIE("1234"))
        Assert.False(NIF.Comprobar_CIF_NIF_NIE("T12345678"))
    End Sub

End Class
