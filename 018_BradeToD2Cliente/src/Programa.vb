Imports BradeTo.D2.Utiles

''' <summary>
''' Arranque del cliente D2: separador decimal, datos de la aplicación, política de privacidad,
''' comprobación automática de versión, ventana principal y selección del depósito.
''' </summary>
Public Module Programa

    <STAThread()>
    Public Sub Main()
        Dim cultura As Globalization.CultureInfo = CType(Threading.Thread.CurrentThread.CurrentCulture.Clone(), Globalization.CultureInfo)
        cultura.NumberFormat.NumberDecimalSeparator = ","
        cultura.NumberFormat.NumberGroupSeparator = "."
        Threading.Thread.CurrentThread.CurrentCulture = cultura
        Application.EnableVisualStyles()

        Globales.CargarDatosAplicacion()

        If Not My.Settings.AceptadaPrivacidad Then
            Using frm As New frmPrivacidad
                If frm.ShowDialog() <> DialogResult.OK Then Return
            End Using
            My.Settings.AceptadaPrivacidad = True
            My.Settings.Save()
        End If

        If Not ComprobarActualizaciones() Then Return

        Globales.FormularioPrincipal = New frmPrincipal
        Using frm As New frmSeleccion
            If frm.ShowDialog() <> DialogResult.OK Then Return
            If frm.EsImportacion Then FrmValidacion.ValidarDeposito()
        End Using
        Application.Run(Globales.FormularioPrincipal)

        Globales.GuardarDatosAplicacion()
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Pasados DiasActualizacion días desde la última comprobación, consulta la última versión
    ''' publicada (con el proxy configurado). False si hay una versión nueva obligatoria (Abort).
    ''' </summary>
    Private Function ComprobarActualizaciones() As Boolean
        Dim datos As dsDatosAplicacion.DatosRow = Globales.DatosAplicacion()
        If Not datos.VerificarActualizaciones OrElse datos.FechaUltimaComprobacion.AddDays(datos.DiasActualizacion) > Now Then Return True
        Try
            Dim ultima As clsVersion
            If datos.DireccionProxy <> "" Then
                ultima = ControlVersiones.DameUltimaVersionD2(datos.DireccionProxy, If(datos.PuertoProxy = "", 80, CInt(datos.PuertoProxy)), datos.UsuarioProxy, "")
            Else
                ultima = ControlVersiones.DameUltimaVersionD2()
            End If
            datos.FechaUltimaComprobacion = Now
            If Not ControlVersiones.EsUltimaVersion(My.Application.Info.Version.ToString(), ultima.Version) Then
                Using frm As New frmNuevaVersion(ultima)
                    If frm.ShowDialog() = DialogResult.Abort Then Return False
                End Using
            End If
        Catch ex As Exception
            ' Sin conexión se sigue; la comprobación se repite en el próximo arranque.
        End Try
        Return True
    End Function

End Module
