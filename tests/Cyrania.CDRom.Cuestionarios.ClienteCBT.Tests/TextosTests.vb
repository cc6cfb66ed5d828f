Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Cyrania.CDRom.Cuestionarios.ClienteCBT
Imports Cyrania.CDRom.Cuestionarios.Controles
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Xunit

''' <summary>
''' Scans forms for texts that only repeat control names, and checks, through the full program flow,
''' that the forms show real texts in place of such names.
''' </summary>
Public Class TextosTests

    ' Textos a la vista que son el nombre de un control y no dicen nada al usuario: un nombre por defecto
    ' del diseñador ("Etiqueta1", "Label2", "Group box1", "Rb1"), el nombre entero del control, o, en
    ' etiquetas, marcos, opciones y títulos, el nombre sin su prefijo de tipo ("Info", "Introduzca",
    ' "Descripcion tipo envio"), con o sin "Caso<n>" o ": ..." detrás ("Info Caso1", "Informacion: Texto trimestre1").
    Friend Shared Function Marcadores(ByVal f As Control) As List(Of String)
        Dim hallados As New List(Of String)
        Dim pendientes As New Stack(Of Control)({f})
        While pendientes.Count > 0
            Dim c = pendientes.Pop()
            For Each h As Control In c.Controls : pendientes.Push(h) : Next
            ' Children are queued before the visibility test, so the walk still goes below a
            ' hidden control while skipping that control's own texts.
            If Not c.Visible Then Continue While
            ' Removes the leading run of lowercase letters and stops at the first capital, so
            ' "lblInfoCaso1" becomes "infocaso1".
            Dim sinPrefijo = Regex.Replace(c.Name, "^[a-z]+", "").ToLowerInvariant()
            ' Only controls that declare a String property named Titulo have one, so for all
            ' others the second text is Nothing and is skipped.
            Dim titulo = c.GetType().GetProperty("Titulo", GetType(String))
            For Each texto In {c.Text, If(titulo Is Nothing, Nothing, CStr(titulo.GetValue(c)))}
                If String.IsNullOrEmpty(texto) Then Continue For
                Dim t = texto.Replace(" ", "").ToLowerInvariant()
                ' Comparison without the prefix applies to labels, group boxes and radio buttons,
                ' or when the text came from Titulo. For example, "lblInformacion" with the text
                ' "Informacion: Texto trimestre1" gives t "informacion:textotrimestre1", which
                ' matches "^informacion:". The empty check stops names made only of lowercase
                ' letters from matching any text that starts with ":".
                Dim deNombre = sinPrefijo <> "" AndAlso (TypeOf c Is Label OrElse TypeOf c Is GroupBox OrElse TypeOf c Is RadioButton OrElse texto IsNot c.Text) AndAlso
                    (t = sinPrefijo OrElse Regex.IsMatch(t, "^" & Regex.Escape(sinPrefijo) & "(caso\d+$|:)"))
                ' Spaces are removed before this test, so a text such as "Group box1" becomes
                ' "groupbox1" and matches the designer pattern.
                If Regex.IsMatch(t, "^(label|etiqueta|groupbox|rb|radiobutton|button|textbox|checkbox)\d+$") OrElse t = c.Name.ToLowerInvariant() OrElse deNombre Then
                    ' Each finding records the form name, the control name and the text it shows,
                    ' so the failure message points straight to the offending control.
                    hallados.Add(c.FindForm().Name & "." & c.Name & ": " & texto)
                End If
            Next
        End While
        Return hallados
    End Function

    ' Los formularios de 026 y 057 cuyos textos vienen de los recursos, mostrados como los abre el programa
    ' (los pasos del envío por correo, en su asistente), no enseñan marcadores en lugar de sus textos.
    <Fact>
    Public Sub FormulariosSinMarcadores()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            Dim hallados As New List(Of String)
            ' Findings are gathered from every form and asserted once at the end, so a single run
            ' reports all offending controls, not just the first.
            Dim revisar = Sub(f As Form) hallados.AddRange(Marcadores(f))
            Dim destino = Path.Combine(p.Carpeta, "envio")
            Directory.CreateDirectory(destino)
            InicioTests.Entrar(p, Sub(f) Programa.Pulsar(f, "btnCuestionario"))
            p.Paso("frmDepuracion", Sub(f)
                                        ' Enters and saves a value, so the later send steps have
                                        ' questionnaire data to work with.
                                        CuestionarioTests.Escribir(f, "C100", "5")
                                        Programa.Menu(f, "Guardar").PerformClick()
                                        f.Close()
                                    End Sub)
            ' Closing raises a message containing "antes de salir". Answering OK leaves
            ' frmDepuracion open, which is why a second Close is queued next.
            p.Mensaje("antes de salir", DialogResult.OK)
            p.Paso("frmDepuracion", Sub(f) f.Close())
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnEnvioBE"))
            p.Paso("frmDestinoFicherosEnvioCBT", Sub(f)
                                                     revisar(f)
                                                     ' The destination is the folder created above,
                                                     ' inside the temporary folder that Programa deletes
                                                     ' on Dispose.
                                                     Programa.Control(Of Control)(f, "txtDirectorioDestino").Text = destino
                                                     Programa.Pulsar(f, "btnSiguiente")
                                                 End Sub)
            p.Paso("frmSeleccionTipoEnvio", Sub(f)
                                                revisar(f)
                                                ' Picking the e-mail option makes the wizard's next
                                                ' step frmEnvioCorreoElectronico, which is the
                                                ' window queued next.
                                                Programa.Control(Of RadioButton)(f, "rbCorreoElectronico").Checked = True
                                                Programa.Pulsar(f, "btnSiguiente")
                                            End Sub)
            p.Paso("frmEnvioCorreoElectronico", Sub(f)
                                                    revisar(f)
                                                    Programa.Pulsar(f, "btnFinalizar")
                                                End Sub)
            p.Mensaje("¿Ha enviado los ficheros por correo electrónico?")
            ' Declining the backup returns control to frmPrincipal for the final step.
            p.Mensaje("copia de seguridad", DialogResult.No)
            p.Paso("frmPrincipal", Sub(f)
                                       ' Forms that this flow never opens are built directly,
                                       ' using the current questionnaire id and minimal send and
                                       ' help data.
                                       Dim id = clsDatosGlobales.IdCuest
                                       Dim datos As New clsDatosEnvio With {.idCuest = id, .directorioDestino = destino}
                                       Dim ayudaCampo As New stPropiedadesEdit With {.clave = "C100", .descripcion = "Importe", .descripcionAyuda = ""}
                                       For Each otro As Form In {New frmSeleccionDirectorioTrabajo(clsDirectorioTrabajo.eEstadoDirectorioTrabajo.FicheroConfigAppNoCreado),
                                                                 New frmAcercaDe(), New frmAyudaDepuracion(), New frmFAQs(), New frmCambioCIF(id),
                                                                 New frmCambioCodigo(id.COD_ID_EMPRESA, clsConfigurador.DameConfiguracion(enumTipoCuestionario.CBT)),
                                                                 New frmGeneracionCopiaSeguridad(id, Nothing), New frmRecuperacionCopiaSeguridad(id),
                                                                 New frmImprimir(id), New frmSugerencias(id), New frmEnvioWeb(datos), New frmAcuseRecibo(datos),
                                                                 New frmEsperarITWServicio(), New frmAjudaCamp(ayudaCampo, frmAjudaCamp.eModeDialegAjuda.RangNoValid),
                                                                 New frmHojaCalculo(id), New frmImportacionDisquete(id, False)}
                                           ' Each form is shown owned by frmPrincipal, and
                                           ' DoEvents lets it load and lay out its texts before
                                           ' the scan. Disposing it afterwards keeps it from
                                           ' staying open behind the script.
                                           otro.Show(f)
                                           Application.DoEvents()
                                           revisar(otro)
                                           otro.Dispose()
                                       Next
                                       ' A single assertion covers both the wizard steps and the
                                       ' forms built directly, and it lists every finding.
                                       Assert.True(hallados.Count = 0, String.Join(" | ", hallados))
                                       Programa.Pulsar(f, "btnSalir")
                                   End Sub)
            ' The empty text accepts whatever exit confirmation the program shows after btnSalir.
            p.Mensaje("")
            p.Ejecutar(Sub() Application.Run(New frmInicial))
        End Using
    End Sub

End Class
