Imports System.IO
Imports BradeTo.RD2.Proceso
Imports Galvelor.GARRATRA.Zip

''' <summary>
''' Hace de la recepción de depósitos: crea el agente de proceso D2, o el IURE para un ZIP con formulario.XML, le
''' pasa el ZIP del depósito que se le da y muestra lo que devuelve la validación y la rasterización (páginas,
''' GrafoTR.pdf y, en D2, .flei.zip y .version).
''' Uso: BradeTo.RD2.Recepcion.exe deposito.zip [carpeta de salida]
''' </summary>
Module Programa

    Function Main(ByVal args As String()) As Integer
        If args.Length < 1 Then
            Console.WriteLine("Uso: BradeTo.RD2.Recepcion.exe deposito.zip [carpeta de salida]")
            Return 2
        End If
        Dim zip As String = Path.GetFullPath(args(0))
        Dim salida As String = If(args.Length > 1, Path.GetFullPath(args(1)), Path.ChangeExtension(zip, Nothing))

        ' Los dos agentes atienden las mismas llamadas, cada uno con su interfaz iAgente.
        Dim agente As Object, formulario As Byte()
        Try
            formulario = MemoryZip.DesComprimeFichero("formulario.XML", File.ReadAllBytes(zip))
        Catch ex As ICSharpCode.SharpZipLib.Zip.ZipException
            Console.WriteLine("Error de validación: " & zip & ": " & ex.Message)
            Return 1
        End Try
        If formulario IsNot Nothing Then
            agente = New BradeTo.RD2.ProcesoIURE.Agente()
        Else
            agente = New Agente()
        End If

        Dim estructura As String = "", claveLetras As String = "", obligatorias As String = "", recomendadas As String = ""
        Dim xbrl As String = "", depositoXML As String = "", descripcionError As String = ""
        agente.Validacion(zip, estructura, claveLetras, obligatorias, recomendadas, xbrl, depositoXML, descripcionError)
        Console.WriteLine("Estructura: " & estructura)
        Console.WriteLine("Clave de letras: " & claveLetras)
        Console.WriteLine("Reglas obligatorias:" & vbNewLine & obligatorias)
        Console.WriteLine("Reglas recomendadas:" & vbNewLine & recomendadas)
        If descripcionError <> "" Then Console.WriteLine("Error de validación: " & descripcionError)
        If estructura <> "1" Then Return 1

        Dim erroresDocs As String = ""
        descripcionError = ""
        Directory.CreateDirectory(salida)
        agente.RasterizarDeposito(zip, "", salida, erroresDocs, descripcionError)
        If erroresDocs <> "" Then Console.WriteLine("Errores de documentos: " & erroresDocs)
        If descripcionError <> "" Then Console.WriteLine("Error de rasterización: " & descripcionError)
        Console.WriteLine("Ficheros en " & salida & ":")
        For Each fichero As String In Directory.GetFiles(salida).OrderBy(Function(f) f)
            Console.WriteLine("  " & Path.GetFileName(fichero))
        Next
        Return If(descripcionError <> "", 1, 0)
    End Function

End Module
