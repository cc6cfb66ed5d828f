Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Cyrania.CDRom.Cuestionarios.ClienteCBT
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Xunit

''' <summary>
''' UI test for generating and restoring a backup of the CBT questionnaire through the program's own
''' file dialogs.
''' </summary>
Public Class CopiaSeguridadTests

    ' El diálogo de ficheros de Mono: el filtro que ofrece, y escribir la ruta en el nombre y aceptar.
    Private Shared Function Elegir(ByVal f As Form, ByVal ruta As String) As String
        ' This is a breadth-first walk. The list grows while it is read by index, so every nested
        ' control of the dialog is collected without recursion; a For Each over a list being
        ' extended would throw.
        Dim todos As New List(Of Control)({f})
        Dim i = 0
        While i < todos.Count
            todos.AddRange(todos(i).Controls.Cast(Of Control))
            i += 1
        End While
        ' The exact type match keeps only plain ComboBox controls and leaves out derived combo
        ' types.
        Dim combos = todos.Where(Function(c) c.GetType() Is GetType(ComboBox)).Cast(Of ComboBox)()
        ' The dialog must hold exactly one DropDownList combo, the filter list, or Single throws.
        ' Its items are joined with "|" into the text that is returned.
        Dim filtro = String.Join("|", combos.Single(Function(c) c.DropDownStyle = ComboBoxStyle.DropDownList).Items.Cast(Of Object))
        ' The one editable combo is the file name box. The path typed there is taken when the
        ' dialog's accept button is clicked.
        combos.Single(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = ruta
        CType(f.AcceptButton, Button).PerformClick()
        Return filtro
    End Function

    ' Copia de seguridad desde el cuestionario: se genera (el nombre sin extensión toma la de las copias), se
    ' cambia un dato y se restaura la copia elegida con el botón de buscar, entre las copias que ofrece el filtro; lo
    ' tecleado después en el cuestionario restaurado activa Guardar y se guarda.
    <Fact>
    Public Sub GenerarYRestaurar()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            ' Typing "copia" without an extension must yield this path; for example <folder>/copia
            ' becomes <folder>/copia.zip.
            Dim copia = Path.Combine(p.Carpeta, "copia.zip")
            InicioTests.Entrar(p, Sub(f) Programa.Pulsar(f, "btnCuestionario"))
            p.Paso("frmDepuracion", Sub(f)
                                        CuestionarioTests.Escribir(f, "C100", "5")
                                        Programa.Menu(f, "Guardar").PerformClick()
                                        Programa.Menu(f, "Generar copia de seguridad").PerformClick()
                                    End Sub)
            ' btnFichero is looked up inside the txtFicheroDestino control, not on the form
            ' itself.
            p.Paso("frmGeneracionCopiaSeguridad", Sub(f) Programa.Pulsar(Programa.Control(Of Control)(f, "txtFicheroDestino"), "btnFichero"))
            p.Paso("DialogForm", Sub(f) Elegir(f, Path.Combine(p.Carpeta, "copia")))
            p.Paso("frmGeneracionCopiaSeguridad", Sub(f)
                                                      Assert.Equal(copia, Programa.Control(Of Control)(f, "txtFicheroDestino").Text)
                                                      Programa.Pulsar(f, "btnAceptar")
                                                  End Sub)
            p.Mensaje("se ha generado correctamente", DialogResult.OK)
            p.Paso("frmDepuracion", Sub(f)
                                        Assert.True(File.Exists(copia))
                                        ' 7 replaces the 5 held in the backup and is saved, so a
                                        ' successful restore can be told apart by the value.
                                        CuestionarioTests.Escribir(f, "C100", "7")
                                        Programa.Menu(f, "Guardar").PerformClick()
                                        Programa.Menu(f, "Recuperar copia de seguridad").PerformClick()
                                    End Sub)
            p.Paso("frmRecuperacionCopiaSeguridad", Sub(f) Programa.Pulsar(Programa.Control(Of Control)(f, "txtFicheroOrigen"), "btnFichero"))
            ' The open dialog's filter must offer zip files, and the same path that was generated
            ' is chosen.
            p.Paso("DialogForm", Sub(f) Assert.Contains("(*.zip)", Elegir(f, copia)))
            p.Paso("frmRecuperacionCopiaSeguridad", Sub(f)
                                                        Assert.Equal(copia, Programa.Control(Of Control)(f, "txtFicheroOrigen").Text)
                                                        Programa.Pulsar(f, "btnAceptar")
                                                    End Sub)
            ' Restoring asks before replacing the current data, and the outcome is reported
            ' afterwards.
            p.Mensaje("¿Desea sustituirlos?")
            p.Mensaje("se ha restaurado correctamente", DialogResult.OK)
            ' C100 is back to 5 after the restore. The stored text is parsed with the invariant
            ' culture rather than the es-ES thread culture.
            p.Paso("frmDepuracion", Sub(f) Assert.Equal(5D, Decimal.Parse(clsCuestionario.DameValorClave(clsDatosGlobales.IdCuest, "C100"), CultureInfo.InvariantCulture)))
            ' Typing 9 and then Tab into C100 of the restored questionnaire must enable Guardar,
            ' which the next step clicks.
            Teclado.Teclear(p, "frmDepuracion", "C100", Keys.D9, Keys.Tab)
            p.Paso("frmDepuracion", Sub(f)
                                        Programa.Menu(f, "Guardar").PerformClick()
                                        f.Close()
                                    End Sub)
            ' The first Close shows this message, answered with OK, and leaves the form open; the
            ' following step closes it.
            p.Mensaje("se ha modificado después de la última depuración", DialogResult.OK)
            p.Paso("frmDepuracion", Sub(f) f.Close())
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSalir"))
            p.Mensaje("No ha generado el fichero de envío", DialogResult.No)
            p.Ejecutar(Sub() Application.Run(New frmInicial), 60)
            ' This runs after the program has ended: the saved file on disk must hold the 9 typed
            ' after the restore.
            Assert.Contains(">9<", File.ReadAllText(Path.Combine(p.Carpeta, "trabajo", "CBT_2026", "B12345674", "20263_1.ET.xml")))
        End Using
    End Sub

End Class
