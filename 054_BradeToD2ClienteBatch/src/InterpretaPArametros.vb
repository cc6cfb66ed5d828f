' Reads command-line arguments of the form /NAME:value for each batch operation and hands the
' values back to the caller through ByRef parameters. Each ValidaParametros routine first has
' ValidaFormatoParametros check that every argument starts with a slash. It then fetches each
' named value with DameValorParametro. A required value that is empty makes the routine print a
' message naming the parameter and call FinProceso with code 2. Some optional values fall back to
' a default, such as the working directory from PathTrabajo or the description copied from the
' name, and others are simply left as an empty string.
Imports BradeTo.D2.Utiles

Module InterpretaPArametros

    ''' <summary>
    ''' Validamos parámetros caso de abrir el BATCH
    ''' </summary>
    ''' <param name="args"></param>
    ''' <param name="nombre"></param>
    ''' <param name="pathDirTrabajo"></param>
    ''' <param name="pathFicheroErrores"></param>
    Friend Sub ValidaParametrosAbrir(args() As String,
                                     ByRef nombre As String,
                                     ByRef pathDirTrabajo As String,
                                     ByRef pathFicheroErrores As String)

        ' The format check comes before any lookup, so an argument without a leading slash is
        ' reported as a format error rather than as a missing parameter.
        ValidaFormatoParametros(args)

        ' NOMBRE is required. An argument written as "/NOMBRE:" with nothing after the colon
        ' returns an empty string, so it is treated exactly as if NOMBRE were absent.
        nombre = DameValorParametro(args, "NOMBRE")
        If nombre = String.Empty Then
            Console.WriteLine("Debe especificar el parámetro NOMBRE.")
            FinProceso(2)
        End If

        ' DIRTRABAJO is optional. When it is absent or empty, the value returned by
        ' PathTrabajo.DameDirectorioTrabajoActual is used instead.
        pathDirTrabajo = DameValorParametro(args, "DIRTRABAJO")
        If pathDirTrabajo = String.Empty Then
            pathDirTrabajo = PathTrabajo.DameDirectorioTrabajoActual()
        End If

        ' ERRORES is required and gives the caller the path of the errors file.
        pathFicheroErrores = DameValorParametro(args, "ERRORES")
        If pathFicheroErrores = String.Empty Then
            Console.WriteLine("Debe especificar el parámetro ERRORES.")
            FinProceso(2)
        End If

    End Sub

    ''' <summary>
    ''' Validamos parámetros caso de borrar en el BATCH
    ''' </summary>
    ''' <param name="args"></param>
    ''' <param name="nombre"></param>
    ''' <param name="pathDirTrabajo"></param>
    Friend Sub ValidaParametrosBorrar(args() As String,
                                      ByRef nombre As String,
                                      ByRef pathDirTrabajo As String)

        ' The delete operation takes the same arguments as the open operation except ERRORES,
        ' which this routine neither reads nor checks.
        ValidaFormatoParametros(args)

        nombre = DameValorParametro(args, "NOMBRE")
        If nombre = String.Empty Then
            Console.WriteLine("Debe especificar el parámetro NOMBRE.")
            FinProceso(2)
        End If

        pathDirTrabajo = DameValorParametro(args, "DIRTRABAJO")
        If pathDirTrabajo = String.Empty Then
            pathDirTrabajo = PathTrabajo.DameDirectorioTrabajoActual()
        End If

    End Sub


    ''' <summary>
    ''' The load operation needs NOMBRE, DATOSENTRADA and ERRORES. DIRTRABAJO and DESC are optional
    ''' and get defaults.
    ''' </summary>
    Friend Sub ValidaParametrosCargar(args() As String,
                                      ByRef nombre As String,
                                      ByRef desc As String,
                                      ByRef pathDirTrabajo As String,
                                      ByRef pathZIPEntrada As String,
                                      ByRef pathFicheroErrores As String)

        ValidaFormatoParametros(args)

        nombre = DameValorParametro(args, "NOMBRE")
        If nombre = String.Empty Then
            Console.WriteLine("Debe especificar el parámetro NOMBRE.")
            FinProceso(2)
        End If

        pathDirTrabajo = DameValorParametro(args, "DIRTRABAJO")
        If pathDirTrabajo = String.Empty Then
            pathDirTrabajo = PathTrabajo.DameDirectorioTrabajoActual()
        End If

        ' DESC falls back to the name, so NOMBRE must already have been read above. For example,
        ' "/NOMBRE:Lote1" with no DESC leaves desc as "Lote1".
        desc = DameValorParametro(args, "DESC")
        If desc = String.Empty Then
            desc = nombre
        End If

        ' DATOSENTRADA is required, and its value is returned in pathZIPEntrada.
        pathZIPEntrada = DameValorParametro(args, "DATOSENTRADA")
        If pathZIPEntrada = String.Empty Then
            Console.WriteLine("Debe especificar el parámetro DATOSENTRADA.")
            FinProceso(2)
        End If

        pathFicheroErrores = DameValorParametro(args, "ERRORES")
        If pathFicheroErrores = String.Empty Then
            Console.WriteLine("Debe especificar el parámetro ERRORES.")
            FinProceso(2)
        End If
    End Sub

    ''' <summary>
    ''' The validation operation requires and defaults the same three values as the open operation:
    ''' NOMBRE, DIRTRABAJO and ERRORES.
    ''' </summary>
    Friend Sub ValidaParametrosValidar(args() As String,
                                       ByRef nombre As String,
                                       ByRef pathDirTrabajo As String,
                                       ByRef pathFicheroErrores As String)

        ValidaFormatoParametros(args)

        nombre = DameValorParametro(args, "NOMBRE")
        If nombre = String.Empty Then
            Console.WriteLine("Debe especificar el parámetro NOMBRE.")
            FinProceso(2)
        End If

        pathDirTrabajo = DameValorParametro(args, "DIRTRABAJO")
        If pathDirTrabajo = String.Empty Then
            pathDirTrabajo = PathTrabajo.DameDirectorioTrabajoActual()
        End If

        pathFicheroErrores = DameValorParametro(args, "ERRORES")
        If pathFicheroErrores = String.Empty Then
            Console.WriteLine("Debe especificar el parámetro ERRORES.")
            FinProceso(2)
        End If

    End Sub

    ''' <summary>
    ''' The send operation requires NOMBRE, DIRSALIDA and ERRORES. DIRTRABAJO gets a default,
    ''' FORZARENVIO becomes a Boolean, and PDFCERTIFICADO is passed through as given.
    ''' </summary>
    Friend Sub ValidaParametrosEnvio(args() As String,
                                     ByRef nombre As String,
                                     ByRef pathDirTrabajo As String,
                                     ByRef pathSalida As String,
                                     ByRef pathFicheroErrores As String,
                                     ByRef forzarEnvio As Boolean,
                                     ByRef pathFicheroPDF_Certificado As String)

        ValidaFormatoParametros(args)

        nombre = DameValorParametro(args, "NOMBRE")
        If nombre = String.Empty Then
            Console.WriteLine("Debe especificar el parámetro NOMBRE.")
            FinProceso(2)
        End If

        Dim forzarEnvioTexto As String
        ' Only the text "SI" in any letter case turns the flag on. "/FORZARENVIO:si" gives True,
        ' while "/FORZARENVIO:S", "/FORZARENVIO:YES" or no argument at all give False.
        forzarEnvioTexto = DameValorParametro(args, "FORZARENVIO")
        forzarEnvio = False
        If forzarEnvioTexto.ToUpper = "SI" Then
            forzarEnvio = True
        End If

        pathDirTrabajo = DameValorParametro(args, "DIRTRABAJO")
        If pathDirTrabajo = String.Empty Then
            pathDirTrabajo = PathTrabajo.DameDirectorioTrabajoActual()
        End If

        ' DIRSALIDA is required and is returned in pathSalida.
        pathSalida = DameValorParametro(args, "DIRSALIDA")
        If pathSalida = String.Empty Then
            Console.WriteLine("Debe especificar el parámetro DIRSALIDA.")
            FinProceso(2)
        End If

        pathFicheroErrores = DameValorParametro(args, "ERRORES")
        If pathFicheroErrores = String.Empty Then
            Console.WriteLine("Debe especificar el parámetro ERRORES.")
            FinProceso(2)
        End If

        ' PDFCERTIFICADO is optional and has no existence check here. When it is not given, the
        ' caller receives an empty string.
        pathFicheroPDF_Certificado = DameValorParametro(args, "PDFCERTIFICADO")

    End Sub

    ''' <summary>
    ''' The pre-generation operation uses the same NOMBRE, DIRTRABAJO and ERRORES rules as the open
    ''' and validate operations.
    ''' </summary>
    Friend Sub ValidaParametrosPreGenerar(args() As String,
                                          ByRef nombre As String,
                                          ByRef pathDirTrabajo As String,
                                          ByRef pathFicheroErrores As String)

        ValidaFormatoParametros(args)

        nombre = DameValorParametro(args, "NOMBRE")
        If nombre = String.Empty Then
            Console.WriteLine("Debe especificar el parámetro NOMBRE.")
            FinProceso(2)
        End If

        pathDirTrabajo = DameValorParametro(args, "DIRTRABAJO")
        If pathDirTrabajo = String.Empty Then
            pathDirTrabajo = PathTrabajo.DameDirectorioTrabajoActual()
        End If

        pathFicheroErrores = DameValorParametro(args, "ERRORES")
        If pathFicheroErrores = String.Empty Then
            Console.WriteLine("Debe especificar el parámetro ERRORES.")
            FinProceso(2)
        End If

    End Sub

    ''' <summary>
    ''' Finishing a send reads the same values as the send operation, minus FORZARENVIO and plus
    ''' ADJUNTARHUELLA.
    ''' </summary>
    Friend Sub ValidaParametrosTerminarEnvio(args() As String,
                                             ByRef nombre As String,
                                             ByRef pathDirTrabajo As String,
                                             ByRef pathSalida As String,
                                             ByRef pathFicheroErrores As String,
                                             ByRef pathFicheroPDF_Certificado As String,
                                             ByRef adjuntarHuella As Boolean)

        ValidaFormatoParametros(args)

        nombre = DameValorParametro(args, "NOMBRE")
        If nombre = String.Empty Then
            Console.WriteLine("Debe especificar el parámetro NOMBRE.")
            FinProceso(2)
        End If

        pathDirTrabajo = DameValorParametro(args, "DIRTRABAJO")
        If pathDirTrabajo = String.Empty Then
            pathDirTrabajo = PathTrabajo.DameDirectorioTrabajoActual()
        End If

        pathSalida = DameValorParametro(args, "DIRSALIDA")
        If pathSalida = String.Empty Then
            Console.WriteLine("Debe especificar el parámetro DIRSALIDA.")
            FinProceso(2)
        End If

        pathFicheroErrores = DameValorParametro(args, "ERRORES")
        If pathFicheroErrores = String.Empty Then
            Console.WriteLine("Debe especificar el parámetro ERRORES.")
            FinProceso(2)
        End If

        pathFicheroPDF_Certificado = DameValorParametro(args, "PDFCERTIFICADO")

        Dim adjuntarHuellaTexto As String
        adjuntarHuellaTexto = DameValorParametro(args, "ADJUNTARHUELLA")
        ' This flag defaults to True, the opposite of FORZARENVIO. Only "NO" in any case turns it
        ' off: "/ADJUNTARHUELLA:no" gives False, and "/ADJUNTARHUELLA:N" or no argument gives
        ' True.
        adjuntarHuella = True
        If adjuntarHuellaTexto.ToUpper = "NO" Then
            adjuntarHuella = False
        End If

    End Sub

    ''' <summary>
    ''' PDF generation requires RUTAFICHEROPDF and ERRORES besides NOMBRE, and defaults DIRTRABAJO.
    ''' </summary>
    Friend Sub ValidaParametrosGenerarPDF(args() As String,
                                          ByRef nombre As String,
                                          ByRef pathDirTrabajo As String,
                                          ByRef rutaFicheroPDF As String,
                                          ByRef pathFicheroErrores As String)

        ValidaFormatoParametros(args)

        nombre = DameValorParametro(args, "NOMBRE")
        If nombre = String.Empty Then
            Console.WriteLine("Debe especificar el parámetro NOMBRE.")
            FinProceso(2)
        End If

        pathDirTrabajo = DameValorParametro(args, "DIRTRABAJO")
        If pathDirTrabajo = String.Empty Then
            pathDirTrabajo = PathTrabajo.DameDirectorioTrabajoActual()
        End If

        rutaFicheroPDF = DameValorParametro(args, "RUTAFICHEROPDF")
        If rutaFicheroPDF = String.Empty Then
            Console.WriteLine("Debe especificar el parámetro RUTAFICHEROPDF.")
            FinProceso(2)
        End If

        pathFicheroErrores = DameValorParametro(args, "ERRORES")
        If pathFicheroErrores = String.Empty Then
            Console.WriteLine("Debe especificar el parámetro ERRORES.")
            FinProceso(2)
        End If

    End Sub

    ''' <summary>
    ''' Telematic submission neither reads NOMBRE nor defaults DIRTRABAJO. It works from ZIP,
    ''' DIRSALIDA and ERRORES, which are required, and from PDFCERTIFICADO and DIRDEPOSITO, which
    ''' are optional.
    ''' </summary>
    Friend Sub ValidaParametrosPresentacionTelematica(args() As String,
                                                       ByRef rutaZIP As String,
                                                       ByRef pathFicheroPDF_Certificado As String,
                                                       ByRef pathSalida As String,
                                                       ByRef pathFicheroErrores As String,
                                                       ByRef pathDeposito As String)

        ValidaFormatoParametros(args)

        ' The same variable feeds both the lookup and the error message, so the name printed
        ' always matches the parameter that was just looked up.
        Dim nombreParametro As String = ""

        nombreParametro = "ZIP"
        rutaZIP = DameValorParametro(args, nombreParametro)
        If rutaZIP = String.Empty Then
            Console.WriteLine(String.Format("Debe especificar el parámetro {0}.", nombreParametro))
            FinProceso(2)
        End If

        ' PDFCERTIFICADO is not checked here, so an absent certificate reaches the caller as an
        ' empty string.
        nombreParametro = "PDFCERTIFICADO"
        pathFicheroPDF_Certificado = DameValorParametro(args, nombreParametro)

        nombreParametro = "DIRSALIDA"
        pathSalida = DameValorParametro(args, nombreParametro)
        If pathSalida = String.Empty Then
            Console.WriteLine(String.Format("Debe especificar el parámetro {0}.", nombreParametro))
            FinProceso(2)
        End If

        nombreParametro = "ERRORES"
        pathFicheroErrores = DameValorParametro(args, nombreParametro)
        If pathFicheroErrores = String.Empty Then
            Console.WriteLine(String.Format("Debe especificar el parámetro {0}.", nombreParametro))
            FinProceso(2)
        End If

        ' DIRDEPOSITO is optional, and its value is returned in pathDeposito as an empty string
        ' when it is not given.
        nombreParametro = "DIRDEPOSITO"
        pathDeposito = DameValorParametro(args, nombreParametro)

    End Sub

    ''' <summary>
    ''' Graph generation uses the same NOMBRE, DIRTRABAJO and ERRORES rules as the open operation.
    ''' </summary>
    Friend Sub ValidaParametrosGenerarGrafoTR(args() As String,
                                              ByRef nombre As String,
                                              ByRef pathDirTrabajo As String,
                                              ByRef pathFicheroErrores As String)

        ValidaFormatoParametros(args)

        nombre = DameValorParametro(args, "NOMBRE")
        If nombre = String.Empty Then
            Console.WriteLine("Debe especificar el parámetro NOMBRE.")
            FinProceso(2)
        End If

        pathDirTrabajo = DameValorParametro(args, "DIRTRABAJO")
        If pathDirTrabajo = String.Empty Then
            pathDirTrabajo = PathTrabajo.DameDirectorioTrabajoActual()
        End If

        pathFicheroErrores = DameValorParametro(args, "ERRORES")
        If pathFicheroErrores = String.Empty Then
            Console.WriteLine("Debe especificar el parámetro ERRORES.")
            FinProceso(2)
        End If

    End Sub

    ''' <summary>
    ''' Telematic correction repeats the submission rules and adds EJERENTRADA and NUMENTRADA as
    ''' required values and REFERENCIA as an optional one.
    ''' </summary>
    Friend Sub ValidaParametrosSubsanacionTelematica(args() As String,
                                                      ByRef rutaZIP As String,
                                                      ByRef pathFicheroPDF_Certificado As String,
                                                      ByRef pathSalida As String,
                                                      ByRef pathFicheroErrores As String,
                                                      ByRef pathDeposito As String,
                                                      ByRef ejerEntrada As String,
                                                      ByRef numEntrada As String,
                                                      ByRef referencia As String)

        ValidaFormatoParametros(args)

        Dim nombreParametro As String = ""

        nombreParametro = "ZIP"
        rutaZIP = DameValorParametro(args, nombreParametro)
        If rutaZIP = String.Empty Then
            Console.WriteLine(String.Format("Debe especificar el parámetro {0}.", nombreParametro))
            FinProceso(2)
        End If

        nombreParametro = "PDFCERTIFICADO"
        pathFicheroPDF_Certificado = DameValorParametro(args, nombreParametro)

        nombreParametro = "DIRSALIDA"
        pathSalida = DameValorParametro(args, nombreParametro)
        If pathSalida = String.Empty Then
            Console.WriteLine(String.Format("Debe especificar el parámetro {0}.", nombreParametro))
            FinProceso(2)
        End If

        nombreParametro = "ERRORES"
        pathFicheroErrores = DameValorParametro(args, nombreParametro)
        If pathFicheroErrores = String.Empty Then
            Console.WriteLine(String.Format("Debe especificar el parámetro {0}.", nombreParametro))
            FinProceso(2)
        End If

        nombreParametro = "DIRDEPOSITO"
        pathDeposito = DameValorParametro(args, nombreParametro)

        ' The entry values are returned as text with only an emptiness check, so a value such as
        ' "/EJERENTRADA:abc" is accepted here unchanged.
        nombreParametro = "EJERENTRADA"
        ejerEntrada = DameValorParametro(args, nombreParametro)
        If ejerEntrada = String.Empty Then
            Console.WriteLine(String.Format("Debe especificar el parámetro {0}.", nombreParametro))
            FinProceso(2)
        End If

        nombreParametro = "NUMENTRADA"
        numEntrada = DameValorParametro(args, nombreParametro)
        If numEntrada = String.Empty Then
            Console.WriteLine(String.Format("Debe especificar el parámetro {0}.", nombreParametro))
            FinProceso(2)
        End If

        ' REFERENCIA is optional, and the caller gets an empty string when it is missing.
        nombreParametro = "REFERENCIA"
        referencia = DameValorParametro(args, nombreParametro)
    End Sub


    ''' <summary>
    ''' Checks only that each argument begins with "/". It does not look for a colon or for a known
    ''' parameter name, so "/OTRO" passes and is simply ignored by the lookups. With no arguments
    ''' the loop does not run, and the first required lookup reports the missing parameter instead.
    ''' </summary>
    Private Sub ValidaFormatoParametros(params As String())
        Dim nParametros As Integer = params.Length

        For i = 0 To nParametros - 1
            ' OrElse short-circuits, so an empty argument is rejected before Chars(0) is read.
            ' Reading the first character of an empty string would throw an index error.
            If params(i).Length = 0 OrElse CStr(params(i).Chars(0)) <> "/" Then
                Console.WriteLine("Formato de parámetros incorrecto.")
                FinProceso(2)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the text after "/NAME:" for the first argument that carries that prefix, or an empty
    ''' string when none does. Because of this, a later repeat of the same parameter is never seen.
    ''' </summary>
    Private Function DameValorParametro(params As String(), Parametro As String) As String
        For Each argumento As String In params
            Dim prefijoParametro As String = "/" & Parametro.ToUpper & ":"
            ' Both sides are compared in upper case, so "/nombre:", "/Nombre:" and "/NOMBRE:" all
            ' match. The colon is part of the prefix, so "/NOMBREX:1" does not match a lookup for
            ' NOMBRE.
            If argumento.ToUpper.StartsWith(prefijoParametro) Then
                ' The value is cut from the original argument, not the upper-cased copy, so its
                ' case is kept. For "/Nombre:Lote1" the prefix "/NOMBRE:" has length 8, and the 5
                ' remaining characters give "Lote1".
                Return argumento.Substring(prefijoParametro.Length, argumento.Length - prefijoParametro.Length)
            End If
        Next

        ' An empty string stands both for a missing parameter and for one given with nothing after
        ' the colon. The callers above cannot tell these two cases apart.
        Return ""
    End Function

End Module
