' Runs a step-by-step wizard that attaches a document file to a destination folder or, for typed
' text documents, lets the user write the text and saves it as a .txt file. Each step is a user
' control inside pnlPantallas, and the step at Controls(0) decides what Next and Back do. Next
' checks the current step's input before showing the following step. Finalizar then either writes
' the edited text or copies the chosen file, converting JPEG to TIFF. It stores the resulting path
' in FicheroAsociado and closes the form.
Imports System.IO
Imports Galvelor.GARRATRA.Controles
Imports BradeTo.D2.Visor
Imports Galvelor.GARRATRA.Tiff
Imports Bradeto.IURE.Utiles

Namespace Documentos.WizardDocumento
    Public Class frmWizardDocumento
        Inherits frmPatronWizard

        ''' <summary>
        ''' The wizard always starts on the file type step, with no help available.
        ''' </summary>
        Public Sub New()

            ' El Diseñador de Windows Forms requiere esta llamada.
            InitializeComponent()

            ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
            UsrSeleccionTipoFichero1.Mostrar(Me)

            btnAyuda.Visible = False

        End Sub

        ''' <summary>
        ''' When True, a TXT choice goes through the attach-or-edit step and may end in a new text
        ''' file. Attachments then also replace an existing destination file without asking.
        ''' </summary>
        Private _DocumentoTipado As Boolean

        Public Property DocumentoTipado() As Boolean
            Get
                Return _DocumentoTipado
            End Get
            Set(ByVal value As Boolean)
                _DocumentoTipado = value
            End Set
        End Property


        Private _DirectorioDestino As String

        Public Property DirectorioDestino() As String
            Get
                Return _DirectorioDestino
            End Get
            Set(ByVal value As String)
                _DirectorioDestino = value
            End Set
        End Property

        ''' <summary>
        ''' NombreDestino holds the file name without its extension. When it is empty,
        ''' AdjuntarFichero uses the source file's name instead.
        ''' </summary>
        Private _NombreDestino As String

        Public Property NombreDestino() As String
            Get
                Return _NombreDestino
            End Get
            Set(ByVal value As String)
                _NombreDestino = value
            End Set
        End Property

        Private _ExtensionesPermitidas As String

        Public Property ExtensionesPermitidas() As String
            Get
                Return _ExtensionesPermitidas
            End Get
            Set(ByVal value As String)
                _ExtensionesPermitidas = value
                ' Passes the value on to the type selector so that the types it offers match.
                UsrSeleccionTipoFichero1.ExtensionesPermitidas = value
            End Set
        End Property
        Private _FicheroAsociado As String

        Public Property FicheroAsociado() As String
            Get
                Return _FicheroAsociado
            End Get
            Set(ByVal value As String)
                _FicheroAsociado = value
            End Set
        End Property

        ''' <summary>
        ''' Acts on the step at Controls(0) of pnlPantallas. Each branch checks that step's input,
        ''' then either shows the next step or shows a message and stays where it is.
        ''' </summary>
        Private Sub btnSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSiguiente.Click


            If (pnlPantallas.Controls(0) Is UsrSeleccionTipoFichero1) Then
                If UsrSeleccionTipoFichero1.HayTipoFicheroSeleccionado Then
                    ' Only typed documents offer writing text. Otherwise a TXT choice goes
                    ' straight to picking a file, like any other type.
                    If UsrSeleccionTipoFichero1.TipoSeleccionadoEsTXT AndAlso DocumentoTipado Then
                        UsrAdjuntarOEditarTexto1.Mostrar(Me)
                    Else
                        UsrSeleccionFichero1.Mostrar(Me)
                    End If

                Else
                    MostrarError("Se debe seleccionar un tipo de fichero.")
                End If

            ElseIf (pnlPantallas.Controls(0) Is UsrAdjuntarOEditarTexto1) Then

                If UsrAdjuntarOEditarTexto1.HaySeleccion Then

                    If UsrAdjuntarOEditarTexto1.Editar Then
                        ' The editor opens with the earlier text, so edits survive going back and
                        ' forward. Cancel keeps the old text and stays on this step. The form is
                        ' disposed by hand because ShowDialog does not dispose it on close.
                        Dim frm As New frmEditorTexto
                        frm.txtEditor.Text = UsrAdjuntarOEditarTexto1.TextoEditado
                        If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                            UsrAdjuntarOEditarTexto1.TextoEditado = frm.txtEditor.Text
                            UsrConfirmacion1.Mostrar(Me)
                        End If
                        frm.Dispose()
                    Else
                        UsrSeleccionFichero1.Mostrar(Me)
                    End If

                Else
                    MostrarError("Se debe seleccionar una opción.")
                End If

            ElseIf (pnlPantallas.Controls(0) Is UsrSeleccionFichero1) Then

                If UsrSeleccionFichero1.Fichero = "" Then
                    MostrarError("Se debe escoger un fichero.")
                Else
                    ' The chosen path and UsrError1.InfoError both go to ArchivoValido. When it
                    ' returns False, the error step is shown instead of confirmation.
                    If ValidacionFicheros.ArchivoValido(UsrSeleccionFichero1.Fichero, UsrError1.InfoError) Then
                        UsrConfirmacion1.Mostrar(Me)
                    Else
                        UsrError1.Mostrar(Me)
                    End If

                End If

            ElseIf (pnlPantallas.Controls(0) Is UsrConfirmacion1) Then

                ' Confirmation and error have no following step, so Next raises an exception here.
                Throw New Exception("Caso imposible")

            ElseIf (pnlPantallas.Controls(0) Is UsrError1) Then

                Throw New Exception("Caso imposible")

            Else
                Throw New Exception("Caso imposible")

            End If


        End Sub


        Private Sub MostrarError(ByVal msg As String)
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarExclamacion(msg, "Atención", Me)
        End Sub


        ''' <summary>
        ''' Back retraces the route Next takes from each step.
        ''' </summary>
        Private Sub btnAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnterior.Click

            If (pnlPantallas.Controls(0) Is UsrSeleccionTipoFichero1) Then
                Throw New Exception("Caso imposible")

            ElseIf (pnlPantallas.Controls(0) Is UsrAdjuntarOEditarTexto1) Then
                UsrSeleccionTipoFichero1.Mostrar(Me)

            ElseIf (pnlPantallas.Controls(0) Is UsrSeleccionFichero1) Then

                ' This is the same test Next uses, so Back returns to the attach-or-edit step only
                ' if Next showed it.
                If UsrSeleccionTipoFichero1.TipoSeleccionadoEsTXT AndAlso DocumentoTipado Then
                    UsrAdjuntarOEditarTexto1.Mostrar(Me)
                Else
                    UsrSeleccionTipoFichero1.Mostrar(Me)
                End If

            ElseIf (pnlPantallas.Controls(0) Is UsrConfirmacion1) Then
                If UsrSeleccionTipoFichero1.TipoSeleccionadoEsTXT AndAlso UsrAdjuntarOEditarTexto1.Editar Then
                    UsrAdjuntarOEditarTexto1.Mostrar(Me)
                Else
                    UsrSeleccionFichero1.Mostrar(Me)
                End If

            ElseIf (pnlPantallas.Controls(0) Is UsrError1) Then
                ' An error can only follow file selection. This test therefore returns there
                ' unless TXT with the edit option is set.
                If UsrSeleccionTipoFichero1.TipoSeleccionadoEsTXT AndAlso UsrAdjuntarOEditarTexto1.Editar Then
                    UsrAdjuntarOEditarTexto1.Mostrar(Me)
                Else
                    UsrSeleccionFichero1.Mostrar(Me)
                End If

            Else
                Throw New Exception("Caso imposible")

            End If

        End Sub

        ''' <summary>
        ''' The branch depends on the selected type, DocumentoTipado and Editar. DialogResult OK tells the caller that FicheroAsociado
        ''' has been filled.
        ''' </summary>
        Protected Overrides Sub Finalizar()
            ' Only two outcomes are possible here: new text when TXT, typed and edit all hold,
            ' otherwise a copied attachment.
            MyBase.Finalizar()
            'Aqui me metere si o si en confirmacion
            If UsrSeleccionTipoFichero1.TipoSeleccionadoEsTXT AndAlso DocumentoTipado AndAlso UsrAdjuntarOEditarTexto1.Editar Then
                CrearFicheroTexto()
            Else
                AdjuntarFichero()
            End If

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End Sub

        ''' <summary>
        ''' Writes TextoEditado to DirectorioDestino with NombreDestino plus ".txt". File.CreateText
        ''' replaces any existing file. An untyped document raises "No permitido".
        ''' </summary>
        Private Sub CrearFicheroTexto()

            If DocumentoTipado Then
                'Vamos a salvar el texto generado
                Dim pathDestino As String = Path.Combine(DirectorioDestino, NombreDestino & ".txt")
                Dim sw As StreamWriter = File.CreateText(pathDestino)
                sw.Write(UsrAdjuntarOEditarTexto1.TextoEditado)
                sw.Close()
                FicheroAsociado = pathDestino
            Else
                Throw New Exception("No permitido")
            End If

        End Sub

        ''' <summary>
        ''' JPEG sources get a .tif name, and other types keep their own extension. With
        ''' DirectorioDestino "docs", NombreDestino "acta" and source "scan.jpg", the result is
        ''' "docs\acta.tif". With an empty NombreDestino and source "informe.pdf", it is
        ''' "docs\informe.pdf".
        ''' </summary>
        Private Sub AdjuntarFichero()
            'Ahora el otro caso
            Dim pathOrigen As String = UsrSeleccionFichero1.Fichero
            Dim pathDestino As String

            If UsrSeleccionTipoFichero1.TipoSeleccionadoEsJPEG Then

                If NombreDestino <> "" Then
                    pathDestino = Path.Combine(DirectorioDestino, NombreDestino & ".tif")
                Else
                    pathDestino = Path.Combine(DirectorioDestino, Path.GetFileNameWithoutExtension(pathOrigen) & ".tif")
                End If

            Else
                If NombreDestino <> "" Then
                    pathDestino = Path.Combine(DirectorioDestino, NombreDestino & Path.GetExtension(pathOrigen))
                Else
                    pathDestino = Path.Combine(DirectorioDestino, Path.GetFileName(pathOrigen))
                End If

            End If

            ' For untyped documents the user must confirm replacing an existing file, with No as
            ' the default. If the user declines, nothing is copied, but FicheroAsociado still gets
            ' the existing path.
            If DocumentoTipado Then
                Me.Copiar(pathOrigen, pathDestino, True)
            Else
                If File.Exists(pathDestino) Then
                    If Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarPregunta("El fichero ya existe. ¿Desea reemplazarlo?", "Atención", Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta.No, False, Me) = Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta.Si Then
                        Me.Copiar(pathOrigen, pathDestino, True)
                    End If
                Else
                    Me.Copiar(pathOrigen, pathDestino, False)
                End If
            End If

            FicheroAsociado = pathDestino
        End Sub


        ''' <summary>
        ''' JPEG is converted and every other type is copied byte for byte. With sobrescribir False,
        ''' File.Copy throws an IOException when the destination already exists.
        ''' </summary>
        Private Sub Copiar(ByVal ficheroOrigen As String, ByVal ficheroFinal As String, ByVal sobrescribir As Boolean)

            If UsrSeleccionTipoFichero1.TipoSeleccionadoEsJPEG Then
                Me.Converti_Jpeg_A_Tif_BOE(ficheroOrigen, ficheroFinal, sobrescribir)
            ElseIf UsrSeleccionTipoFichero1.TipoSeleccionadoEsTIF Then
                File.Copy(ficheroOrigen, ficheroFinal, sobrescribir)
            Else
                File.Copy(ficheroOrigen, ficheroFinal, sobrescribir)
            End If

        End Sub

        Private Sub Converti_Jpeg_A_Tif_BOE(ByVal pathOrigen As String, ByVal pathDestino As String, ByVal sobrescribir As Boolean)

            'Convertimos
            Dim fso As FileStream = New FileStream(pathOrigen, FileMode.Open)
            ' The CInt conversion overflows for files longer than Int32.MaxValue bytes.
            Dim datos() As Byte = New Byte(CInt(fso.Length) - 1) {}
            fso.Read(datos, 0, CInt(fso.Length))
            fso.Close()

            Dim doc As New TIFFDocument

            doc.AddJpeg(datos)

            Dim writer As TIFFWriter = New TIFFWriter(doc)

            Dim towrite As System.IO.Stream = New FileStream(pathDestino, FileMode.Create)
            writer.SalvaTIFF(towrite)
            towrite.Close()

        End Sub

        Private Sub ConvertiA_Tif_BOE(ByVal pathOrigen As String, ByVal pathDestino As String, ByVal sobrescribir As Boolean)


        End Sub

    End Class
End Namespace
