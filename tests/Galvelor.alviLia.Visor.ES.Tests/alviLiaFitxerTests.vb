Imports System.IO
Imports Galvelor.alviLia.Visor.ES
Imports Galvelor.alviLia.Visor.Negocio
Imports Xunit

Public Class alviLiaFitxerTests

    Private _nom As String

    ''' <summary>El diàleg d'obrir del visor: torna el fitxer triat.</summary>
    Private Sub DialegObrir(ByVal source As Object, ByRef e As Base.FileEventArgs)
        e = New Base.FileEventArgs(_nom)
    End Sub

    ''' <summary>
    ''' Els metadades es desen amb l'extensió ".alviLia" (com Visual_CBB_N.alviLia), que el filtre del
    ''' diàleg accepta: el fitxer s'obre i, un cop llegit, no queda bloquejat.
    ''' </summary>
    <Fact>
    Public Sub ObreUnFitxerAmbExtensioEnMajusculesIMinuscules()
        Dim app As New Aplicacion()
        Dim fitxer As New alviLiaFitxer(app)
        _nom = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".alviLia")
        Try
            Using fs = File.Create(_nom)
                FormulariProva.NouFormul().Serialize(fs)
            End Using
            AddHandler app.OnShowFileOpenDialog, AddressOf DialegObrir
            Dim e As Base.FileEventArgs = Nothing
            app.Open(Nothing, e)

            Assert.Equal(1, app.Formularis.Count)
            Assert.Equal(2, app.ActiveFormulario.Pagines.Count)
        Finally
            File.Delete(_nom)
        End Try
    End Sub

End Class
