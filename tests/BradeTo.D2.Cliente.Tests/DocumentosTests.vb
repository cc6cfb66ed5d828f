Imports System.IO
Imports BradeTo.D2.Cliente
Imports BradeTo.D2.Cliente.Documentos
Imports Xunit

''' <summary>
''' Each test drives frmGestionDocumentos and the frmWizardDocumento wizard through Guion steps.
''' Source files are chosen by writing the label text in UsrSeleccionFichero1, and wizard errors are
''' read from UsrError1.lblError.
''' </summary>
Public Class DocumentosTests

    ''' <summary>
    ''' Depth-first walk of the control tree with an explicit stack, returning the first
    ''' usrDocumento whose NombreDocumento equals nombre exactly. Children are pushed in order and
    ''' popped in reverse, so when two rows match, the later child is found first.
    ''' </summary>
    Private Shared Function Documento(ByVal f As Control, ByVal nombre As String) As usrDocumento
        Dim pendientes As New Stack(Of Control)({f})
        While pendientes.Count > 0
            Dim c = pendientes.Pop()
            If TypeOf c Is usrDocumento AndAlso CType(c, usrDocumento).NombreDocumento = nombre Then Return CType(c, usrDocumento)
            For Each h As Control In c.Controls : pendientes.Push(h) : Next
        End While
        ' Throwing rather than returning Nothing lets the tests use Assert.Throws to check that a
        ' row is gone from the list.
        Throw New ArgumentException("Sin documento " & nombre)
    End Function

    ' Un TIF de 60x60 en gris sin comprimir con su resolución (Mono no la escribe al guardar un Bitmap).
    Private Shared Sub EscribirTif(ByVal fichero As String, ByVal ppp As Integer)
        ' Twelve pairs of entry code and value, read two at a time below. The three offsets follow
        ' from the layout written here: 8 header bytes, a 2-byte count, 12 entries of 12 bytes and
        ' a 4-byte terminator put the first resolution at 8+2+144+4 = 158, the second at 166 and
        ' the pixels at 174.
        Dim etiquetas = {256, 60, 257, 60, 258, 8, 259, 1, 262, 1, 273, 174, 277, 1, 278, 60, 279, 3600, 282, 158, 283, 166, 296, 2}
        Using w As New BinaryWriter(File.Create(fichero))
            ' BinaryWriter writes little-endian. After the four header bytes come the Integer 8,
            ' the offset where the entry list starts right after them, and the Short 12, the entry
            ' count, which must match the number of pairs in etiquetas.
            w.Write(New Byte() {73, 73, 42, 0}) : w.Write(8) : w.Write(CShort(12))
            For i = 0 To etiquetas.Length - 1 Step 2
                ' Each entry is tag and type as two Shorts, then count 1 and the value as two
                ' Integers, 12 bytes in all. Entries 282 and 283 get type 5, 273 and 279 get type
                ' 4 and the rest get type 3; the type 5 entries carry the offsets 158 and 166 as
                ' their value.
                w.Write(CShort(etiquetas(i))) : w.Write(CShort(If(etiquetas(i) >= 282 AndAlso etiquetas(i) <= 283, 5, If(etiquetas(i) = 273 OrElse etiquetas(i) = 279, 4, 3))))
                w.Write(1) : w.Write(etiquetas(i + 1))
            Next
            ' The Integer 0 ends the entry list, then ppp over 1 is written twice, at 158 and at
            ' 166. A call with 600 thus stores 600/1 at both.
            w.Write(0) : w.Write(ppp) : w.Write(1) : w.Write(ppp) : w.Write(1)
            ' 3600 bytes = 60 × 60, one byte per pixel, all 255, starting at offset 174.
            w.Write(Enumerable.Repeat(CByte(255), 3600).ToArray())
        End Using
    End Sub

    Private Shared Sub Marcar(ByVal f As Control, ByVal ruta As String)
        ' Same cast as the inline ones in AdjuntarYQuitarDocumento. The route is a dotted path
        ' such as UsrSeleccionTipoFichero1.rbPDF.
        CType(Guion.Miembro(f, ruta), Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem).Checked = True
    End Sub

    ' Gestión de documentos: adjuntar el informe de auditoría con el asistente (un TIF de más de 300 ppp rechazado,
    ' luego un PDF), quitarlo, adjuntarlo otra vez y cerrar: el depósito anota que lo lleva, y la ventana, abierta de
    ' nuevo, lo muestra aunque su extensión esté en minúsculas.
    <Fact>
    Public Sub AdjuntarYQuitarDocumento()
        Using g As New Guion()
            ' g.Carpeta holds the source files, and what the program stores is compared against
            ' them.
            Dim tif = Path.Combine(g.Carpeta, "auditoria.tif")
            ' 600 ppp is above the 300 that the wizard names in its error text.
            EscribirTif(tif, 600)
            Dim pdf = Path.Combine(g.Carpeta, "auditoria.pdf")
            ' A one-page 200 × 200 PDF written as text. The stored copy is later compared with it
            ' by content.
            File.WriteAllText(pdf, "%PDF-1.4" & vbLf & "1 0 obj<</Type/Catalog/Pages 2 0 R>>endobj" & vbLf & "2 0 obj<</Type/Pages/Kids[3 0 R]/Count 1>>endobj" & vbLf &
                              "3 0 obj<</Type/Page/Parent 2 0 R/MediaBox[0 0 200 200]>>endobj" & vbLf & "trailer<</Root 1 0 R>>" & vbLf & "%%EOF")
            Dim adjunto = ""
            ArranqueTests.NuevoDeposito(g)
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Gestión de documentos").PerformClick())
            ' btnAdjuntar is pressed inside the AUDITORIA row found through Documento, because
            ' each row has its own buttons.
            g.Paso("frmGestionDocumentos", Sub(f) Guion.Pulsar(Documento(f, "AUDITORIA"), "btnAdjuntar"))
            g.Paso("frmWizardDocumento", Sub(f)
                                             CType(Guion.Miembro(f, "UsrSeleccionTipoFichero1.rbTIF"), Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem).Checked = True
                                             Guion.Pulsar(f, "btnSiguiente")
                                             CType(Guion.Miembro(f, "UsrSeleccionFichero1.lblFichero"), Control).Text = tif
                                             Guion.Pulsar(f, "btnSiguiente")
                                             ' The second Siguiente checks the file and rejects
                                             ' the TIF. Two Anterior presses then go back past
                                             ' file selection to the type choice.
                                             Assert.Contains("supera los 300", CType(Guion.Miembro(f, "UsrError1.lblError"), Control).Text)
                                             Guion.Pulsar(f, "btnAnterior")
                                             Guion.Pulsar(f, "btnAnterior")
                                             CType(Guion.Miembro(f, "UsrSeleccionTipoFichero1.rbPDF"), Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem).Checked = True
                                             Guion.Pulsar(f, "btnSiguiente")
                                             CType(Guion.Miembro(f, "UsrSeleccionFichero1.lblFichero"), Control).Text = pdf
                                             Guion.Pulsar(f, "btnSiguiente")
                                             Guion.Pulsar(f, "btnFinalizar")
                                         End Sub)
            g.Paso("frmGestionDocumentos", Sub(f)
                                               ' Captured to check that the file disappears after
                                               ' removal and that attaching again gives back the
                                               ' same path.
                                               adjunto = Documento(f, "AUDITORIA").FicheroAsociado
                                               Assert.Equal(File.ReadAllText(pdf), File.ReadAllText(adjunto))
                                               Guion.Pulsar(Documento(f, "AUDITORIA"), "btnDesasociar")
                                           End Sub)
            g.Mensaje("¿Está seguro de querer quitar el documento asociado?")
            g.Paso("frmGestionDocumentos", Sub(f)
                                               ' After removal the AUDITORIA row stays with an
                                               ' empty path, whereas rows added from the link
                                               ' disappear from the list.
                                               Assert.Equal("", Documento(f, "AUDITORIA").FicheroAsociado)
                                               Assert.False(File.Exists(adjunto))
                                               Guion.Pulsar(Documento(f, "AUDITORIA"), "btnAdjuntar")
                                           End Sub)
            g.Paso("frmWizardDocumento", Sub(f)
                                             Marcar(f, "UsrSeleccionTipoFichero1.rbPDF")
                                             Guion.Pulsar(f, "btnSiguiente")
                                             CType(Guion.Miembro(f, "UsrSeleccionFichero1.lblFichero"), Control).Text = pdf
                                             Guion.Pulsar(f, "btnSiguiente")
                                             Guion.Pulsar(f, "btnFinalizar")
                                         End Sub)
            g.Paso("frmGestionDocumentos", Sub(f) Guion.Pulsar(f, "btnCerrar"))
            g.Paso("frmPrincipal", Sub(f)
                                       ' Closing the window with the document attached leaves
                                       ' C8080817 at 1.
                                       Assert.Equal("1", Globales.DepositoActual("C8080817"))
                                       Guion.Menu(f, "Gestión de documentos").PerformClick()
                                   End Sub)
            g.Paso("frmGestionDocumentos", Sub(f)
                                               ' The path shown after reopening must equal the one
                                               ' captured on the first attach, so attaching again
                                               ' reuses the same stored name.
                                               Assert.Equal(adjunto, Documento(f, "AUDITORIA").FicheroAsociado)
                                               Guion.Pulsar(f, "btnCerrar")
                                           End Sub)
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Salir").PerformClick())
            g.Mensaje("¿Desea guardar los cambios?", DialogResult.No)
            g.Ejecutar(30)
            ' Checked after Ejecutar, since adjunto is only set while the steps run. The stored
            ' name comes from the document, AUDITORIA, and the extension from the PDF.
            Assert.EndsWith("AUDITORIA.pdf", adjunto)
        End Using
    End Sub

    ' Gestión de documentos: el informe de gestión escrito en el editor (TXT) y editado después; en otros
    ' documentos un JPG que no es una imagen rechazado, otro guardado como TIF, visto en el visor y quitado.
    <Fact>
    Public Sub TextoEditadoYImagenVistaYQuitada()
        Using g As New Guion()
            Dim foto = Path.Combine(g.Carpeta, "foto.jpg")
            ' A real 40 × 30 JPEG, which is accepted, and below it a .jpg holding plain text,
            ' which is rejected.
            Using b As New Drawing.Bitmap(40, 30)
                b.Save(foto, Drawing.Imaging.ImageFormat.Jpeg)
            End Using
            Dim mala = Path.Combine(g.Carpeta, "mala.jpg")
            File.WriteAllText(mala, "no es una imagen")
            Dim gestion = ""
            ArranqueTests.NuevoDeposito(g)
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Gestión de documentos").PerformClick())
            g.Paso("frmGestionDocumentos", Sub(f) Guion.Pulsar(Documento(f, "GESTION"), "btnAdjuntar"))
            g.Paso("frmWizardDocumento", Sub(f)
                                             Marcar(f, "UsrSeleccionTipoFichero1.rbTXT")
                                             Guion.Pulsar(f, "btnSiguiente")
                                             ' With rbEditar checked, Siguiente opens
                                             ' frmEditorTexto instead of asking for a file. After
                                             ' Aceptar the wizard comes back for Finalizar.
                                             Marcar(f, "UsrAdjuntarOEditarTexto1.rbEditar")
                                             Guion.Pulsar(f, "btnSiguiente")
                                         End Sub)
            g.Paso("frmEditorTexto", Sub(f)
                                         Guion.Control(Of Control)(f, "txtEditor").Text = "Informe de gestión"
                                         Guion.Pulsar(f, "btnAceptar")
                                     End Sub)
            g.Paso("frmWizardDocumento", Sub(f) Guion.Pulsar(f, "btnFinalizar"))
            g.Paso("frmGestionDocumentos", Sub(f)
                                               gestion = Documento(f, "GESTION").FicheroAsociado
                                               ' btnEditar on a TXT row reopens the editor with the
                                               ' stored text.
                                               Guion.Pulsar(Documento(f, "GESTION"), "btnEditar")
                                           End Sub)
            g.Paso("frmEditorTexto", Sub(f)
                                         Assert.Equal("Informe de gestión", Guion.Control(Of Control)(f, "txtEditor").Text)
                                         Guion.Control(Of Control)(f, "txtEditor").Text = "Informe de gestión revisado"
                                         Guion.Pulsar(f, "btnAceptar")
                                     End Sub)
            g.Paso("frmGestionDocumentos", Sub(f)
                                               Dim enlace = Guion.Control(Of LinkLabel)(f, "lnkLbAgregarDocumento")
                                               ' OnLinkClicked is protected, so it is called by
                                               ' reflection with the first link, as a click on the
                                               ' add-document link would; this opens the wizard for
                                               ' a new document.
                                               GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(enlace, {New LinkLabelLinkClickedEventArgs(enlace.Links(0))})
                                           End Sub)
            g.Paso("frmWizardDocumento", Sub(f)
                                             Marcar(f, "UsrSeleccionTipoFichero1.rbJPG")
                                             Guion.Pulsar(f, "btnSiguiente")
                                             CType(Guion.Miembro(f, "UsrSeleccionFichero1.lblFichero"), Control).Text = mala
                                             Guion.Pulsar(f, "btnSiguiente")
                                             ' The error names the file, and one Anterior goes
                                             ' back to file selection with JPG still chosen.
                                             Assert.Equal("La imagen 'mala.jpg' no tiene un formato correcto.", CType(Guion.Miembro(f, "UsrError1.lblError"), Control).Text)
                                             Guion.Pulsar(f, "btnAnterior")
                                             CType(Guion.Miembro(f, "UsrSeleccionFichero1.lblFichero"), Control).Text = foto
                                             Guion.Pulsar(f, "btnSiguiente")
                                             Guion.Pulsar(f, "btnFinalizar")
                                         End Sub)
            g.Paso("frmGestionDocumentos", Sub(f)
                                               ' The new row is named after the source file, foto,
                                               ' and the JPEG is stored as foto.tif.
                                               Assert.EndsWith("foto.tif", Documento(f, "foto").FicheroAsociado)
                                               Guion.Pulsar(Documento(f, "foto"), "btnEditar")
                                           End Sub)
            g.Paso("frmVisor", Sub(f)
                                   ' The viewer opened by btnEditar must show exactly one page.
                                   Assert.Equal("Página 1 de 1", CType(Guion.Miembro(f, "lblPagina"), ToolStripItem).Text)
                                   f.Close()
                               End Sub)
            g.Paso("frmGestionDocumentos", Sub(f) Guion.Pulsar(Documento(f, "foto"), "btnDesasociar"))
            g.Mensaje("¿Está seguro de querer quitar el documento asociado?")
            g.Paso("frmGestionDocumentos", Sub(f)
                                               ' Removing an added document deletes its file from
                                               ' the other-documents temporary folder, and its row
                                               ' disappears from the list.
                                               Assert.Empty(Directory.GetFiles(Globales.DepositoActual.PathOtrosDocumentosTMP()))
                                               Assert.Throws(Of ArgumentException)(Function() Documento(f, "foto"))
                                               Guion.Pulsar(f, "btnCerrar")
                                           End Sub)
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Salir").PerformClick())
            g.Mensaje("¿Desea guardar los cambios?", DialogResult.No)
            g.Ejecutar(60)
            ' Read after Ejecutar: the file holds the edited text even though the deposit is left
            ' without saving.
            Assert.Equal("Informe de gestión revisado", File.ReadAllText(gestion))
        End Using
    End Sub

    ' Informe de gestión: TXT escrito en el editor, luego, atrás, cambiado por un PDF: se adjunta el PDF elegido,
    ' no el texto del editor.
    <Fact>
    Public Sub TextoEditadoCambiadoPorUnPdf()
        Using g As New Guion()
            Dim pdf = Path.Combine(g.Carpeta, "gestion.pdf")
            File.WriteAllText(pdf, "%PDF-1.4" & vbLf & "1 0 obj<</Type/Catalog/Pages 2 0 R>>endobj" & vbLf & "2 0 obj<</Type/Pages/Kids[3 0 R]/Count 1>>endobj" & vbLf &
                              "3 0 obj<</Type/Page/Parent 2 0 R/MediaBox[0 0 200 200]>>endobj" & vbLf & "trailer<</Root 1 0 R>>" & vbLf & "%%EOF")
            Dim gestion = ""
            ArranqueTests.NuevoDeposito(g)
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Gestión de documentos").PerformClick())
            g.Paso("frmGestionDocumentos", Sub(f) Guion.Pulsar(Documento(f, "GESTION"), "btnAdjuntar"))
            g.Paso("frmWizardDocumento", Sub(f)
                                             Marcar(f, "UsrSeleccionTipoFichero1.rbTXT")
                                             Guion.Pulsar(f, "btnSiguiente")
                                             Marcar(f, "UsrAdjuntarOEditarTexto1.rbEditar")
                                             Guion.Pulsar(f, "btnSiguiente")
                                         End Sub)
            g.Paso("frmEditorTexto", Sub(f)
                                         Guion.Control(Of Control)(f, "txtEditor").Text = "Borrador"
                                         Guion.Pulsar(f, "btnAceptar")
                                     End Sub)
            g.Paso("frmWizardDocumento", Sub(f)
                                             ' Two Anterior presses after the editor return to the
                                             ' type choice. The radio group is then set by writing
                                             ' 3 to its Text rather than by checking an item.
                                             Guion.Pulsar(f, "btnAnterior")
                                             Guion.Pulsar(f, "btnAnterior")
                                             Guion.Control(Of Control)(f, "rbTipoFicheros").Text = "3"
                                             Guion.Pulsar(f, "btnSiguiente")
                                             CType(Guion.Miembro(f, "UsrSeleccionFichero1.lblFichero"), Control).Text = pdf
                                             Guion.Pulsar(f, "btnSiguiente")
                                             ' Finalizar must take the file picked after going
                                             ' back, not the text left in the editor.
                                             Guion.Pulsar(f, "btnFinalizar")
                                         End Sub)
            g.Paso("frmGestionDocumentos", Sub(f)
                                               gestion = Documento(f, "GESTION").FicheroAsociado
                                               Guion.Pulsar(f, "btnCerrar")
                                           End Sub)
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Salir").PerformClick())
            g.Mensaje("¿Desea guardar los cambios?", DialogResult.No)
            g.Ejecutar(60)
            Assert.EndsWith("GESTION.pdf", gestion)
            ' Equal content shows that the PDF was copied and the Borrador text dropped. The
            ' stored name comes from GESTION with the .pdf extension.
            Assert.Equal(File.ReadAllText(pdf), File.ReadAllText(gestion))
        End Using
    End Sub

    ' Otros documentos: un JPG se guarda como TIF con la imagen tal cual; borrado el TIF fuera del programa, quitarlo
    ' lo quita de la lista.
    <Fact>
    Public Sub JpegGuardadoTalCualYQuitadoSinFichero()
        Using g As New Guion()
            Dim foto = Path.Combine(g.Carpeta, "foto.jpg")
            Using b As New Drawing.Bitmap(40, 30)
                b.Save(foto, Drawing.Imaging.ImageFormat.Jpeg)
            End Using
            Dim tif = ""
            ' Filled inside a step by ExtraerJpgs and compared only after Ejecutar.
            Dim jpgs As New List(Of Byte())
            ArranqueTests.NuevoDeposito(g)
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Gestión de documentos").PerformClick())
            g.Paso("frmGestionDocumentos", Sub(f)
                                               Dim enlace = Guion.Control(Of LinkLabel)(f, "lnkLbAgregarDocumento")
                                               GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(enlace, {New LinkLabelLinkClickedEventArgs(enlace.Links(0))})
                                           End Sub)
            g.Paso("frmWizardDocumento", Sub(f)
                                             Marcar(f, "UsrSeleccionTipoFichero1.rbJPG")
                                             Guion.Pulsar(f, "btnSiguiente")
                                             CType(Guion.Miembro(f, "UsrSeleccionFichero1.lblFichero"), Control).Text = foto
                                             Guion.Pulsar(f, "btnSiguiente")
                                             Guion.Pulsar(f, "btnFinalizar")
                                         End Sub)
            g.Paso("frmGestionDocumentos", Sub(f)
                                               tif = Documento(f, "foto").FicheroAsociado
                                               ' The Using closes the stream before File.Delete,
                                               ' since a handle still open could keep the file from
                                               ' being deleted.
                                               Using fs As New FileStream(tif, FileMode.Open, FileAccess.Read)
                                                   Dim lector As New Galvelor.GARRATRA.Tiff.TIFFReader(fs)
                                                   ' The JPEG data found in the stored TIF is collected
                                                   ' into jpgs. The final check expects exactly one
                                                   ' entry, byte-identical to foto.jpg, so the image is
                                                   ' kept without re-encoding.
                                                   lector.Read(False).ExtraerJpgs(jpgs)
                                               End Using
                                               ' The TIF is deleted outside the program before
                                               ' btnDesasociar is pressed, so removal must cope
                                               ' with the missing file and still drop the row.
                                               File.Delete(tif)
                                               Guion.Pulsar(Documento(f, "foto"), "btnDesasociar")
                                           End Sub)
            g.Mensaje("¿Está seguro de querer quitar el documento asociado?")
            g.Paso("frmGestionDocumentos", Sub(f)
                                               Assert.Throws(Of ArgumentException)(Function() Documento(f, "foto"))
                                               Guion.Pulsar(f, "btnCerrar")
                                           End Sub)
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Salir").PerformClick())
            g.Mensaje("¿Desea guardar los cambios?", DialogResult.No)
            g.Ejecutar(60)
            Assert.EndsWith("foto.tif", tif)
            ' Single throws unless exactly one JPEG was extracted.
            Assert.Equal(File.ReadAllBytes(foto), jpgs.Single())
        End Using
    End Sub

    ' Gestión de documentos de un consolidado: el documento ESEF (un ZIP que no se descomprime rechazado, luego
    ' uno bueno, con su huella SHA256) y el ISPXP en XHTML, que se abre.
    <Fact>
    Public Sub DocumentosEsefYIspxpDeUnConsolidado()
        Using g As New Guion()
            Dim malo = Path.Combine(g.Carpeta, "malo.zip")
            File.WriteAllText(malo, "no es un zip")
            Dim esef = Path.Combine(g.Carpeta, "esef.zip")
            ' A valid ZIP with one XHTML entry, whose SHA-256 is later compared with the hash the
            ' form shows.
            Using zip = IO.Compression.ZipFile.Open(esef, IO.Compression.ZipArchiveMode.Create)
                Using w As New StreamWriter(zip.CreateEntry("cuentas.xhtml").Open())
                    w.Write("<html/>")
                End Using
            End Using
            Dim xhtml = Path.Combine(g.Carpeta, "ispxp.xhtml")
            File.WriteAllText(xhtml, "<html xmlns=""http://www.w3.org/1999/xhtml""/>")
            ArranqueTests.NuevoDeposito(g, "4")
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Gestión de documentos").PerformClick())
            g.Paso("frmGestionDocumentos", Sub(f) Guion.Pulsar(Documento(f, "ESEF"), "btnAdjuntar"))
            g.Paso("frmWizardDocumento", Sub(f)
                                             ' No type is marked here, so the first Siguiente goes
                                             ' on with whatever type the wizard starts with.
                                             Guion.Pulsar(f, "btnSiguiente")
                                             CType(Guion.Miembro(f, "UsrSeleccionFichero1.lblFichero"), Control).Text = malo
                                             Guion.Pulsar(f, "btnSiguiente")
                                             ' A file that cannot be unzipped is rejected with its
                                             ' name in the message, and one Anterior returns to
                                             ' file selection.
                                             Assert.Equal("El fichero 'malo.zip' no se ha podido descomprimir.", CType(Guion.Miembro(f, "UsrError1.lblError"), Control).Text)
                                             Guion.Pulsar(f, "btnAnterior")
                                             CType(Guion.Miembro(f, "UsrSeleccionFichero1.lblFichero"), Control).Text = esef
                                             Guion.Pulsar(f, "btnSiguiente")
                                             Guion.Pulsar(f, "btnFinalizar")
                                         End Sub)
            g.Paso("frmGestionDocumentos", Sub(f)
                                               Using sha = Security.Cryptography.SHA256.Create()
                                                   ' txtHuellaESEF must show the Base64 text of the
                                                   ' SHA-256 of the source ZIP's bytes.
                                                   Assert.Equal(Convert.ToBase64String(sha.ComputeHash(File.ReadAllBytes(esef))), Guion.Control(Of Control)(f, "txtHuellaESEF").Text)
                                               End Using
                                               ' Stored under the document name ESEF with the .zip
                                               ' extension.
                                               Assert.EndsWith("ESEF.zip", Documento(f, "ESEF").FicheroAsociado)
                                               Guion.Pulsar(Documento(f, "ISPXP"), "btnAdjuntar")
                                           End Sub)
            g.Paso("frmWizardDocumento", Sub(f)
                                             ' rbHTML is the type chosen for the .xhtml file.
                                             Marcar(f, "UsrSeleccionTipoFichero1.rbHTML")
                                             Guion.Pulsar(f, "btnSiguiente")
                                             CType(Guion.Miembro(f, "UsrSeleccionFichero1.lblFichero"), Control).Text = xhtml
                                             Guion.Pulsar(f, "btnSiguiente")
                                             Guion.Pulsar(f, "btnFinalizar")
                                         End Sub)
            g.Paso("frmGestionDocumentos", Sub(f)
                                               ' btnEditar on the ISPXP row opens the stored file,
                                               ' which the final check looks for in g.Abiertos.
                                               Guion.Pulsar(Documento(f, "ISPXP"), "btnEditar")
                                               Guion.Pulsar(f, "btnCerrar")
                                           End Sub)
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Salir").PerformClick())
            g.Mensaje("¿Desea guardar los cambios?", DialogResult.No)
            g.Ejecutar(60)
            ' Waits half a second before checking. The assertion expects exactly one opened path,
            ' ending in ISPXP.xhtml.
            Threading.Thread.Sleep(500)
            Assert.EndsWith("ISPXP.xhtml", g.Abiertos.Single())
        End Using
    End Sub

End Class
