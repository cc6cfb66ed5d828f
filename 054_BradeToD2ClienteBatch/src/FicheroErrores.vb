''' <summary>
''' Gestiona el fichero de errores: una cabecera por operación y una línea "NNN | texto" por error.
''' </summary>
Module FicheroErrores

    ''' <summary>
    ''' Resetea el fichero y escribe la cabecera de una operación sobre un depósito.
    ''' </summary>
    Friend Sub ReseteaErrores(ByVal ficheroErrores As String, ByVal dirTrabajo As String, ByVal nombreDeposito As String, ByVal operacion As String)
        EscribeCabecera(ficheroErrores,
                        "Directorio de trabajo: " & dirTrabajo,
                        "Nombre del formulario: " & nombreDeposito,
                        "Operación: " & operacion)
    End Sub

    ''' <summary>
    ''' Resetea el fichero y escribe la cabecera de una presentación telemática.
    ''' </summary>
    Friend Sub ReseteaErroresPresentacionTelematica(ByVal ficheroErrores As String, ByVal rutaZIP As String, ByVal ficheroPDF_Certificado As String,
                                                    ByVal rutaCarpetaDeposito As String, ByVal operacion As String)
        EscribeCabecera(ficheroErrores,
                        "Fichero ZIP: " & rutaZIP,
                        "Fichero PDF de certificación: " & ficheroPDF_Certificado,
                        "Carpeta del depósito: " & rutaCarpetaDeposito,
                        "Operación: " & operacion)
    End Sub

    ''' <summary>
    ''' Resetea el fichero y escribe la cabecera de una subsanación telemática.
    ''' </summary>
    Friend Sub ReseteaErroresSubsanacionTelematica(ByVal ficheroErrores As String, ByVal rutaZIP As String, ByVal ficheroPDF_Certificado As String,
                                                   ByVal rutaCarpetaDeposito As String, ByVal operacion As String,
                                                   ByVal ejerEntrada As String, ByVal numEntrada As String, ByVal referencia As String)
        EscribeCabecera(ficheroErrores,
                        "Fichero ZIP: " & rutaZIP,
                        "Fichero PDF de certificación: " & ficheroPDF_Certificado,
                        "Carpeta del depósito: " & rutaCarpetaDeposito,
                        "Operación: " & operacion,
                        "Ejercicio de entrada: " & ejerEntrada,
                        "Número de entrada: " & numEntrada,
                        "Referencia: " & referencia)
    End Sub

    ''' <summary>
    ''' Registra un error. El código va con tres cifras como mínimo: 7 se escribe "007 | texto".
    ''' </summary>
    Friend Sub RegistraError(ByVal ficheroErrores As String, ByVal codigo As Integer, ByVal desc As String)
        Try
            IO.File.AppendAllText(ficheroErrores, codigo.ToString.PadLeft(3, "0"c) & " | " & desc & Environment.NewLine)
        Catch ex As Exception
            Console.WriteLine("No se puede escribir en el fichero de errores. " & ficheroErrores)
            FinProceso(2)
        End Try
    End Sub

    ''' <summary>
    ''' Borra el fichero y escribe la fecha y las líneas de cabecera. Si no puede, termina con 2.
    ''' </summary>
    Private Sub EscribeCabecera(ByVal ficheroErrores As String, ByVal ParamArray lineas() As String)
        Try
            If IO.File.Exists(ficheroErrores) Then IO.File.Delete(ficheroErrores)
        Catch ex As Exception
            Console.WriteLine("No se puede eliminar el fichero de errores. " & ficheroErrores)
            FinProceso(2)
        End Try

        Try
            Dim fecha As String = Now.Day & "/" & Now.Month & "/" & Now.Year & " " & Now.Hour & ":" & Now.Minute & ":" & Now.Second
            IO.File.AppendAllText(ficheroErrores, "Fecha: " & fecha & Environment.NewLine)
            For Each linea As String In lineas
                IO.File.AppendAllText(ficheroErrores, linea & Environment.NewLine)
            Next
        Catch ex As Exception
            Console.WriteLine("No se puede escribir en el fichero de errores. " & ficheroErrores)
            FinProceso(2)
        End Try
    End Sub

End Module
