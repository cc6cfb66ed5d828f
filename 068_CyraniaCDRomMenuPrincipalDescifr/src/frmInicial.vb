' Runs a three-step wizard of modal dialogs that collects a CIF and code, an encrypted file path
' and a destination folder, then decrypts the file and writes its PDF products to that folder. The
' Shown handler loops over a step index: Yes moves forward, No moves back, OK starts decryption
' with text read straight from all three dialog instances, and Cancel asks for confirmation. The
' loop ends only after a successful decryption or a confirmed exit, and then the hidden host form
' closes itself.
Imports Cyrania.CDRom.Comunes.Controles
Imports Cyrania.CDRom.Comunes.Productos

Public Class frmInicial

#Region " Métodos "

    Private Sub Inicializa()
        ' The host form is shrunk to nothing so that only the wizard dialogs are seen.
        Me.Size = New Size(0, 0)
    End Sub

#End Region

#Region " Manejadores de eventos "

    Private Sub frmInicial_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Inicializa()
    End Sub

    Private Sub frmInicial_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        'Lanzamos todas las ventanas necesarias para la obtención de la información
        Dim salir As Boolean = False
        Dim resultado As System.Windows.Forms.DialogResult
        ' Step 1 is the CIF/code dialog, step 2 the file dialog and step 3 the folder dialog.
        Dim ventana As Integer = 1

        ' The dialogs are created once, outside the loop, so text typed in them survives moving
        ' back and forth and can still be read when OK arrives.
        Dim frmCIFCodigo As New frmCIFCodigo()
        Dim frmSeleccionFichero As New frmSeleccionFichero()
        Dim frmSeleccionDirectorio As New frmSeleccionDirectorio()

        Try
            While Not salir
                Select Case ventana
                    Case 1 : resultado = frmCIFCodigo.ShowDialog(Me)
                    Case 2 : resultado = frmSeleccionFichero.ShowDialog(Me)
                    Case 3 : resultado = frmSeleccionDirectorio.ShowDialog(Me)
                End Select

                Select Case resultado
                    Case Windows.Forms.DialogResult.Yes : ventana += 1
                    Case Windows.Forms.DialogResult.No : ventana -= 1
                    Case Windows.Forms.DialogResult.OK
                        ' If decryption fails, salir stays False and the same dialog is shown
                        ' again, so the user can correct the input and retry.
                        If DescifrarFichero(frmSeleccionFichero.txtFicheroCifrado.Text, frmCIFCodigo.txtCIF.Text, frmCIFCodigo.txtCodigo.Text, frmSeleccionDirectorio.txtDirectorioDestino.Text) Then
                            salir = True
                        End If
                    Case Windows.Forms.DialogResult.Cancel
                        If frmMensajeCYRANIA.Mostrar(frmMensajeCYRANIA.eTipoMensaje.Pregunta, "¿Está seguro que desea salir de la aplicación?", "Recepción ficheros") = Windows.Forms.DialogResult.Yes Then
                            salir = True
                        End If
                End Select
            End While

            Me.Close()

        Catch ex As Exception
            clsMensajes.MostrarMensajeError(ex, Me)
        End Try
    End Sub

#End Region

#Region "Métodos privados"
    ''' <summary>
    ''' Returns True only after every PDF product has been written; any exception, including the
    ''' deliberate rejection below, is shown to the user and turns into False.
    ''' </summary>
    Private Function DescifrarFichero(ByVal fichero As String, ByVal cif As String, ByVal codigo As String, ByVal directorioDestino As String) As Boolean
        Try

            Dim contadorPDF As Integer = 1

            Dim lista As List(Of datosProducto) = FicheroIntercambio.RecuperaContenido(fichero, cif, codigo)

            ' The whole list is checked before anything is written, so a single pre-recorded or
            ' duplicate product means no files are created.
            For Each producto As datosProducto In lista
                If producto.tipoProducto = eTipoProducto.Pregrabado OrElse producto.tipoProducto = eTipoProducto.Duplicado Then
                    Throw New Exception("El fichero descifrado es un pregrabado o un duplicado. " & vbNewLine & "Este fichero debe tratarse desde la opción  de 'Importar fichero recibido de Central de Balances' del cuestionario electrónico anual")
                End If
            Next


            For Each producto As datosProducto In lista
                'Comprobamos que los ficheros son pdf 
                If producto.tipoProducto = eTipoProducto.EstudiosIndividuales OrElse producto.tipoProducto = eTipoProducto.DeclaracionCatastrale Then
                    ' With two individual studies and one land-registry declaration, the files are
                    ' named EstudioIndividual1.pdf, EstudioIndividual2.pdf and
                    ' EstudioIndividual3.pdf; WriteAllBytes overwrites any files that already have
                    ' those names.
                    IO.File.WriteAllBytes(IO.Path.Combine(directorioDestino, String.Format("EstudioIndividual{0}.pdf", contadorPDF)), producto.contenido)

                    contadorPDF += 1
                End If
            Next

            frmMensajeCYRANIA.Mostrar(frmMensajeCYRANIA.eTipoMensaje.Informativo, String.Format("El fichero especificado '{0}' ha sido correctamente descifrado en el directorio '{1}'", fichero, directorioDestino), "Fin del descifrado")

            Return True

        Catch ex As Exception
            frmMensajeCYRANIA.Mostrar(frmMensajeCYRANIA.eTipoMensaje.Informativo, "No es posible descifrar el fichero especificado: " & vbNewLine & vbNewLine & ex.ToString(), "Error")

            Return False

        End Try
    End Function

#End Region

End Class
