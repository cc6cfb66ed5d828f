Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Windows.Forms
Imports Galvelor.alviLia.Visor.ES
Imports Galvelor.alviLia.Visor.Negocio
Imports Xunit

Public Class ImpressioExportacioTests

    ''' <summary>
    ''' Obre la vista prèvia com el menú del visor i, des de la finestra oberta, torna a imprimir el
    ''' seu document cap a un PreviewPrintController per veure les pàgines que en surten.
    ''' </summary>
    Private Shared Function PaginesVistaPrevia(app As Aplicacion, e As Negocio.PrintEventArgs) As List(Of Bitmap)
        Dim pagines As New List(Of Bitmap)
        Dim h As EventHandler = Sub()
                                    For Each f As Form In Application.OpenForms
                                        Dim dlg = TryCast(f, PrintPreviewDialog)
                                        If dlg Is Nothing Then Continue For
                                        Dim ctrl As New PreviewPrintController
                                        dlg.Document.PrintController = ctrl
                                        dlg.Document.Print()
                                        For Each p As PreviewPageInfo In ctrl.GetPreviewPageInfo()
                                            pagines.Add(New Bitmap(p.Image))
                                        Next
                                        dlg.Close()
                                        Exit For
                                    Next
                                End Sub
        AddHandler Application.Idle, h
        app.Print(Nothing, e)
        RemoveHandler Application.Idle, h
        Return pagines
    End Function

    <Fact>
    Public Sub ImprimeixEnVistaPreviaIEnBlanc()
        Dim app As New Aplicacion()
        Dim memoria As New alviLiaMemoria(app)
        Dim impressio As New Impressio(app)
        app.Create(Nothing, New NewEventArgs(FormulariProva.NouFormul()))

        Dim pagines = PaginesVistaPrevia(app, New Negocio.PrintEventArgs(eTipusImpressio.VistaPrevia))
        Assert.Equal(2, pagines.Count)
        ' El text de C1 (a 1/100 de polzada: 100 px a 150 ppp = 66) es veu a la pàgina impresa
        Dim zonaC1 = New Rectangle(0, 0, pagines(0).Width / 2, pagines(0).Height / 6)
        Assert.True(TeTinta(pagines(0), zonaC1))

        Dim enBlanc = PaginesVistaPrevia(app, New Negocio.PrintEventArgs(eTipusImpressio.VistaPrevia, False))
        Assert.False(TeTinta(enBlanc(0), zonaC1))
        Dim nomesSegona = PaginesVistaPrevia(app, New Negocio.PrintEventArgs(eTipusImpressio.VistaPrevia, "", 0, 0, True, New List(Of Integer) From {2}))
        Assert.Single(nomesSegona)
    End Sub

    <Fact>
    Public Sub ExportaATiffIAMemoria()
        Dim app As New Aplicacion()
        Dim memoria As New alviLiaMemoria(app)
        Dim exportacio As New Exportacio(app)
        app.Create(Nothing, New NewEventArgs(FormulariProva.NouFormul()))

        Dim fitxer = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".tif")
        Try
            app.SaveAs(Nothing, New FileSaveEventArgs(fitxer, eTipusExportacio.Tiff, 100))
            Using img = Image.FromFile(fitxer)
                Assert.Equal(2, img.GetFrameCount(Imaging.FrameDimension.Page))
                Assert.Equal(827, img.Width)
            End Using
        Finally
            File.Delete(fitxer)
        End Try

        Dim imgs = app.SaveMem(Nothing, New MemSaveEventArgs(eTipusExportacio.TiffDithering, 100))
        Assert.Equal({"PG1", "PG2"}, imgs.ConvertAll(Function(i) i.nombre))
        Using bmp As New Bitmap(New MemoryStream(imgs(1).contenido))
            Assert.All(Enumerable.Range(0, 100), Sub(x) Assert.Contains(bmp.GetPixel(66 + x, 80).R, {0, 255}))
            Assert.True(TeTinta(bmp, New Rectangle(66, 66, 266, 27)))   ' C3 = "Girona"
        End Using
    End Sub

    ''' <summary>
    ''' Teclea en el control amb el focus: per cada tecla, els missatges de tecla avall i amunt a la cua,
    ''' com els del servidor X; el bucle de missatges en treu el caràcter.
    ''' </summary>
    Private Shared Sub Teclejar(ctrl As Control, texte As String)
        Dim tipus = GetType(Control).Assembly.GetType("System.Windows.Forms.Msg")
        Dim encuar = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static, Nothing, {GetType(IntPtr), tipus, GetType(IntPtr), GetType(IntPtr)}, Nothing)
        For Each lletra In texte
            For Each missatge In {&H100, &H101}
                encuar.Invoke(Nothing, {ctrl.Handle, [Enum].ToObject(tipus, missatge), New IntPtr(AscW(lletra)), IntPtr.Zero})
            Next
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' Un número de pàgina amb més xifres de les que caben en un Integer es rebutja amb l'avís d'intervals
    ''' no vàlids, i la finestra no es tanca.
    ''' </summary>
    <Fact>
    Public Sub IntervalAmbMassaXifresEsRebutjaAmbAvis()
        Using frm As New frmSeleccioIntervalsImpressio
            frm.NumPagines = 3
            frm.Show()
            Application.DoEvents()
            Dim txt = frm.Controls.Find("txtIntervals", True)(0)
            txt.Focus()
            Application.DoEvents()
            Teclejar(txt, "99999999999")
            Assert.Equal("99999999999", txt.Text)

            Dim avisos As Integer = 0
            Dim h As EventHandler = Sub()
                                        For Each f As Form In Application.OpenForms
                                            If f.GetType().Name = "MessageBoxForm" Then
                                                avisos += 1
                                                f.DialogResult = DialogResult.OK
                                                Exit For
                                            End If
                                        Next
                                    End Sub
            AddHandler Application.Idle, h
            Try
                CType(frm.Controls.Find("btnAcceptar", True)(0), Button).PerformClick()
            Finally
                RemoveHandler Application.Idle, h
            End Try
            Assert.Equal(1, avisos)
            Assert.NotEqual(DialogResult.OK, frm.DialogResult)
            Assert.True(frm.Visible)
        End Using
    End Sub

End Class
