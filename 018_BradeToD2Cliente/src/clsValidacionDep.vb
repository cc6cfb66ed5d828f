' Checks the current deposit before submission and collects problems into two public lists, each
' entry a numeric code with a text. ValidarDeposito runs the deposit's rule test and turns failed
' mandatory and recommended rules into errors and warnings. In batch mode that is one entry per
' rule; otherwise it is one summary entry each. It then checks attachment sizes, runs a generic
' check on every file in both document folders, and matches each main-folder file's name prefix to
' the extensions allowed for it. In batch mode it also pads short activity codes inside the
' deposit, so the call can change the data it checks.
Imports BradeTo.D2.Comunes.DataSets
Imports BradeTo.D2.Utiles

Public Class clsValidacionDep

    ''' <summary>
    ''' Error entry; in this file Codigo is one of 203, 205, 206 or 207, set by ValidarDeposito.
    ''' </summary>
    Public Class clsError

        Public Codigo As Integer
        Public Descripcion As String

        Public Sub New(ByVal cod As Integer, ByVal desc As String)
            Codigo = cod
            Descripcion = desc
        End Sub

    End Class

    ''' <summary>
    ''' Warning entry; this file only creates it with code 101, for failed recommended rules.
    ''' </summary>
    Public Class clsWarning

        Public Codigo As Integer
        Public Descripcion As String

        Public Sub New(ByVal cod As Integer, ByVal desc As String)
            Codigo = cod
            Descripcion = desc
        End Sub

    End Class

    ''' <summary>
    ''' ValidarDeposito never clears either list, so calling it twice on one instance appends a
    ''' second set of entries and the result counts both.
    ''' </summary>
    Public ListaErrores As New List(Of clsError)
    Public ListaWarnings As New List(Of clsWarning)

    Public Function ValidarDeposito(ByVal EsBatch As Boolean) As Boolean
        DepositoActual.EjecutarTest(True)

        Dim ListaInvValidas As List(Of String) = DepositoActual.ObligatoriasIncumplidas
        Dim ListaRecValidas As List(Of String) = DepositoActual.RecomendadasIncumplidas

        ' Batch mode reports one entry per failed rule, using the rule's own text. The other
        ' branch collapses each list into a single count message, so three failed mandatory rules
        ' give one error saying "incumple 3 validaciones obligatorias". Only the batch branch runs
        ' the custom code checks.
        If EsBatch Then
            For Each errInval As String In ListaInvValidas
                ListaErrores.Add(New clsValidacionDep.clsError(206, errInval))
            Next
            For Each errRecom As String In ListaRecValidas
                ListaWarnings.Add(New clsValidacionDep.clsWarning(101, errRecom))
            Next
            'Validaciones personalizadas (de códigos de pregunta o negocio, más allá de los definidos para cada recomendada)
            Dim s As String = DepositoActual("C2001")
            'Comprobar que el CNAE es valido en el ejercicio actual
            If Constantes.EjercicioAplicacion <= 2012 Then
                ' Only for years up to 2012: a non-empty C2001 must be a valid code for the
                ' application year; an empty value adds no error here.
                If (Not s = "") And (Not utiles.clsCnaes.CodigoCNAEValido(s, Constantes.EjercicioAplicacion)) Then
                    ListaErrores.Add(New clsValidacionDep.clsError(206, "PID_018 # RELLENAR CNAE / CNAE NO VALIDO"))
                End If
            End If
            'El CNAE debe tener longitud 4
            If Constantes.EjercicioAplicacion <= 2024 Then
                ' Left-pads a short C2001 with zeros in the deposit itself, so "123" becomes
                ' "0123"; values of four or more characters are left unchanged.
                If (Not s = "") And (s.Length < 4) Then
                    DepositoActual("C2001") = s.PadLeft(4, "0")
                End If
            End If
            ' From 2024 on, C2014 is padded the same way; in 2024 both codes are padded, since the
            ' two year ranges overlap.
            If Constantes.EjercicioAplicacion >= 2024 Then
                'IC
                s = DepositoActual("C2014")
                If (Not s = "") And (s.Length < 4) Then
                    DepositoActual("C2014") = s.PadLeft(4, "0")
                End If
            End If
        Else
            If ListaInvValidas.Count > 0 Then
                ListaErrores.Add(New clsValidacionDep.clsError(206, "El cuestionario incumple " & ListaInvValidas.Count & " validaciones obligatorias."))
            End If
            If ListaRecValidas.Count > 0 Then
                ListaWarnings.Add(New clsValidacionDep.clsWarning(101, "El cuestionario incumple " & ListaRecValidas.Count & " validaciones recomendadas."))
            End If
        End If

        ' 52428800 is 50 × 1024 × 1024 bytes, matching the 50 MB in the message; a total of
        ' exactly that size still passes.
        If DepositoActual.ObtenerTamañoTotal() > 52428800 Then
            ListaErrores.Add(New clsValidacionDep.clsError(207, "El tamaño conjunto de los ficheros adjuntos supera los " & 50 & " Megabytes."))
        End If
        If DepositoActual.SubTipo = SubtipoCuest.Subtipos.ESEF Then
            ' The ESEF size limit applies only to the ESEF subtype; 104857600 is 100 × 1024 × 1024
            ' bytes.
            If DepositoActual.ObtenerTamañoESEF() > 104857600 Then
                ListaErrores.Add(New clsValidacionDep.clsError(207, "El tamaño del documento ESEF supera los " & 100 & " Megabytes."))
            End If
        End If

        Dim sFiles As String

        ' ArchivoValido fills s with the message that becomes the error text for each file it
        ' rejects.
        For Each sFiles In IO.Directory.GetFiles(DepositoActual.PathDocumentos)
            Dim s As String = ""
            If Not ValidacionFicheros.ArchivoValido(sFiles, 0, s) Then
                ListaErrores.Add(New clsValidacionDep.clsError(203, s))
            End If
        Next

        For Each sFiles In IO.Directory.GetFiles(DepositoActual.PathOtrosDocumentos)
            Dim s As String = ""
            If Not ValidacionFicheros.ArchivoValido(sFiles, 0, s) Then
                ListaErrores.Add(New clsValidacionDep.clsError(203, s))
            End If
        Next

        'Comprobamos los documentos adicionales
        For Each sFiles In IO.Directory.GetFiles(DepositoActual.PathDocumentos)
            ' Second pass over the main folder only. The upper-cased name is tested against the
            ' prefixes in order, and the first match decides the allowed extensions, so
            ' "memoria.pdf" passes under MEMORIA. One file can get two errors, one from the
            ' generic check and one from this pass.
            If IO.Path.GetFileName(sFiles).ToUpper.StartsWith("GESTION") Then
                If Not ValidacionFicheros.ExtensionValida(sFiles, "TXT;JPG;JPEG;TIF;TIFF;PDF") Then
                    ListaErrores.Add(New clsValidacionDep.clsError(203, "El fichero '" & IO.Path.GetFileName(sFiles) & "' no es un tipo de archivo válido."))
                End If
            ElseIf IO.Path.GetFileName(sFiles).ToUpper.StartsWith("MEMORIA") Then
                If Not ValidacionFicheros.ExtensionValida(sFiles, "TXT;JPG;JPEG;TIF;TIFF;PDF") Then
                    ListaErrores.Add(New clsValidacionDep.clsError(203, "El fichero '" & IO.Path.GetFileName(sFiles) & "' no es un tipo de archivo válido."))
                End If
            ElseIf IO.Path.GetFileName(sFiles).ToUpper.StartsWith("ACCIONES") Then
                If Not ValidacionFicheros.ExtensionValida(sFiles, "JPG;JPEG;TIF;TIFF;PDF") Then
                    ListaErrores.Add(New clsValidacionDep.clsError(203, "El fichero '" & IO.Path.GetFileName(sFiles) & "' no es un tipo de archivo válido."))
                End If
            ElseIf IO.Path.GetFileName(sFiles).ToUpper.StartsWith("SICAV") Then
                If Not ValidacionFicheros.ExtensionValida(sFiles, "JPG;JPEG;TIF;TIFF;PDF") Then
                    ListaErrores.Add(New clsValidacionDep.clsError(203, "El fichero '" & IO.Path.GetFileName(sFiles) & "' no es un tipo de archivo válido."))
                End If
            ElseIf IO.Path.GetFileName(sFiles).ToUpper.StartsWith("AUDITORIA") Then
                If Not ValidacionFicheros.ExtensionValida(sFiles, "JPG;JPEG;TIF;TIFF;PDF") Then
                    ListaErrores.Add(New clsValidacionDep.clsError(203, "El fichero '" & IO.Path.GetFileName(sFiles) & "' no es un tipo de archivo válido."))
                End If
            ElseIf IO.Path.GetFileName(sFiles).ToUpper.StartsWith("CONVOCATORIA") Then
                If Not ValidacionFicheros.ExtensionValida(sFiles, "JPG;JPEG;TIF;TIFF;PDF") Then
                    ListaErrores.Add(New clsValidacionDep.clsError(203, "El fichero '" & IO.Path.GetFileName(sFiles) & "' no es un tipo de archivo válido."))
                End If
            ElseIf IO.Path.GetFileName(sFiles).ToUpper.StartsWith("NOFINANCIERA") Then
                If Not ValidacionFicheros.ExtensionValida(sFiles, "JPG;JPEG;TIF;TIFF;PDF") Then
                    ListaErrores.Add(New clsValidacionDep.clsError(203, "El fichero '" & IO.Path.GetFileName(sFiles) & "' no es un tipo de archivo válido."))
                End If
            ElseIf IO.Path.GetFileName(sFiles).ToUpper.StartsWith("TITULARREAL") Then
                If Not ValidacionFicheros.ExtensionValida(sFiles, "JPG;JPEG;TIF;TIFF;PDF") Then
                    ListaErrores.Add(New clsValidacionDep.clsError(203, "El fichero '" & IO.Path.GetFileName(sFiles) & "' no es un tipo de archivo válido."))
                End If
            ElseIf IO.Path.GetFileName(sFiles).ToUpper.StartsWith("ESEF") Then
                'Validar la extensión
                If Not ValidacionFicheros.ExtensionValida(sFiles, "ZIP") Then
                    ListaErrores.Add(New clsValidacionDep.clsError(203, "El fichero '" & IO.Path.GetFileName(sFiles) & "' no es un tipo de archivo válido."))
                End If
                'Validar la estructura
                Dim identLEI As String = DepositoActual("C1009")
                Dim mensajeErrorValZipESEF As String = ""
                ' The ZIP structure is checked against the LEI held in C1009 even when the
                ' extension check above already failed; the helper's message is appended to the
                ' error text.
                If Not utiles.DocESEF.ValidarZipDocESEF(sFiles, identLEI, mensajeErrorValZipESEF) Then
                    ListaErrores.Add(New clsValidacionDep.clsError(203, "El fichero '" & IO.Path.GetFileName(sFiles) & "' no es un documento ESEF válido." & vbCrLf _
                                                                   & mensajeErrorValZipESEF))
                End If
            ElseIf IO.Path.GetFileName(sFiles).ToUpper.StartsWith("ISPXP") Then
                If Not ValidacionFicheros.ExtensionValida(sFiles, "XHTML;PDF") Then
                    ListaErrores.Add(New clsValidacionDep.clsError(203, "El fichero '" & IO.Path.GetFileName(sFiles) & "' no es un tipo de archivo válido."))
                End If
                'Validar la extensión con la situación
                Dim situacionIspxp As String = DepositoActual("C8080840")
                ' An empty situation is taken as "0" before conversion to the enum.
                If situacionIspxp = "" Then
                    situacionIspxp = "0"
                End If
                ' Checks the extension against what the declared situation allows; the error text
                ' comes from SituacionRespectoISPXP.MensajeError.
                If Not SituacionRespectoISPXP.EsExtensionValida(SituacionRespectoISPXP.ConvertirAEnumSituacion(situacionIspxp), IO.Path.GetExtension(sFiles)) Then
                    ListaErrores.Add(New clsValidacionDep.clsError(203, SituacionRespectoISPXP.MensajeError))
                End If
                'Validar la estructura
                If ValidacionFicheros.ExtensionValida(sFiles, "XHTML") Then
                    ' Only XHTML files get the structural check against the fixed taxonomy entry
                    ' point; Using releases the read-only stream even if validation throws.
                    Using archivoXhtml As New IO.FileStream(sFiles, IO.FileMode.Open, IO.FileAccess.Read)
                        Dim validador As New DocISPXP()
                        Dim res As DocISPXP.ResultadoValidacionXbrl = validador.Validar(archivoXhtml, "https://commission.europa.eu/taxonomy/pcbcr/2025-12-31/pcbcr_entry.xsd")
                        If Not res.EsValido Then
                            ListaErrores.Add(New clsValidacionDep.clsError(203, "El fichero '" & IO.Path.GetFileName(sFiles) & "' no es un documento ISPXP válido." & vbCrLf _
                                                                        & res.MensajeError))
                        End If
                    End Using
                End If
            Else
                ' Any main-folder file whose name starts with none of the prefixes is rejected as
                ' unexpected.
                ListaErrores.Add(New clsValidacionDep.clsError(203, "El fichero '" & IO.Path.GetFileName(sFiles) & "' no es un archivo esperado."))
            End If
        Next

        ' Up to 89 uncategorised files are allowed; 90 or more give error 205.
        If IO.Directory.GetFiles(DepositoActual.PathOtrosDocumentos).Length > 89 Then
            ListaErrores.Add(New clsValidacionDep.clsError(205, "Se ha superado el límite de otros documentos. No puede haber más de 89 documentos sin categoria."))
        End If

        ' Returns True when at least one error was recorded; warnings never affect the result.
        Return ListaErrores.Count > 0

    End Function

End Class
