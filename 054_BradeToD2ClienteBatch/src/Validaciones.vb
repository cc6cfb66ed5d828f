Imports BradeTo.D2.Utiles

''' <summary>
''' Checks run before each batch stage. On the first failure, each one logs a numbered error to
''' rutaFicheroErrores and calls FinProceso(2).
''' </summary>
Friend Module Validaciones

#Region "Validaciones Previas"

    ''' <summary>
    ''' Validaciones previas a la carga
    ''' </summary>
    ''' <param name="dirTrabajo"> Directorio de Trabajo.</param>
    ''' <param name="NombreDeposito">Nombre del depósito.</param>
    ''' <param name="rutaFicheroErrores"> Fichero donde se almacenan los errores.</param>
    ''' 2016/12/13 Se cambia el nombre de la función y se pasan los parámetros directamente.
    Friend Sub ValidacionesPreviasCarga(ByVal dirTrabajo As String, ByVal NombreDeposito As String, ByVal rutaFicheroErrores As String)
        ' Control de espacio en disco
        EspacioDisco(dirTrabajo, rutaFicheroErrores)

        ' Comprueba directorio destino permisos de escritura
        PermisosDirectorioDestino(dirTrabajo, rutaFicheroErrores)

        'Existe el depósito
        DepositoYaExistente(dirTrabajo, NombreDeposito, rutaFicheroErrores)

    End Sub

    ''' <summary>
    ''' Validation needs an existing deposit, meaning DEPOSITO.XML is in dirTrabajo\NombreDeposito.
    ''' </summary>
    Friend Sub ValidacionesPreviasValidacion(ByVal dirTrabajo As String, ByVal NombreDeposito As String, ByVal rutaFicheroErrores As String)
        DepositoNoExistente(dirTrabajo, NombreDeposito, rutaFicheroErrores)
    End Sub

    ''' <summary>
    ''' Sending needs the deposit, a writable dirEnvio and, if one is given, an existing certificate
    ''' PDF.
    ''' </summary>
    Friend Sub ValidacionesPreviasEnvio(ByVal dirTrabajo As String, ByVal NombreDeposito As String, ByVal rutaFicheroErrores As String,
                                        ByVal dirEnvio As String, ByVal ficheroPDF_Certificado As String)
        DepositoNoExistente(dirTrabajo, NombreDeposito, rutaFicheroErrores)

        ' Comprueba directorio destino permisos de escritura
        PermisosDirectorioDestino(dirEnvio, rutaFicheroErrores)

        'Comprobar que el fichero de certificación de aprobación de cuentas existe
        If ficheroPDF_Certificado <> String.Empty AndAlso Not System.IO.File.Exists(ficheroPDF_Certificado) Then
            FicheroErrores.RegistraError(rutaFicheroErrores, 216, "El fichero PDF de certificación de aprobación de cuentas no existe.")
            FinProceso(2)
        End If
    End Sub

    ''' <summary>
    ''' The deposit must exist, and dirPresentacion is created if needed and then emptied of its
    ''' files.
    ''' </summary>
    Friend Sub ValidacionesPreviasPreGenerarEnvio(ByVal dirTrabajo As String, ByVal NombreDeposito As String, ByVal rutaFicheroErrores As String,
                                                  ByVal dirPresentacion As String)
        DepositoNoExistente(dirTrabajo, NombreDeposito, rutaFicheroErrores)

        ' 213A 09/02/2017
        PermisosDirectorioDestino(dirPresentacion, rutaFicheroErrores)
        ' PermisosDirectorioDestino runs first, so the folder exists and is writable before it is
        ' emptied. Only files at the top level are deleted; subfolders are left in place.
        If IO.Directory.Exists(dirPresentacion) Then
            ' Borra todos los archivos contenidos en el directorio designado 
            For Each filename In IO.Directory.GetFiles(dirPresentacion)
                ' The match ignores case and only looks at the end of the path, so any file whose
                ' name ends in THUMBS.DB is kept. That Windows thumbnail cache file is never
                ' deleted, so it cannot raise error 218.
                If Not filename.ToUpper.EndsWith("THUMBS.DB") Then '216
                    Try
                        IO.File.Delete(filename)
                    Catch ex As Exception
                        FicheroErrores.RegistraError(rutaFicheroErrores, 218, "No se puede borrar del directorio de destino.")
                        FinProceso(2)
                    End Try
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Validaciones previas a la presentación telemática
    ''' </summary>
    ''' <param name="rutaZIP"> Ruta del fichero ZIP exportado de la web.</param>
    ''' <param name="FicheroPDF_Certificado">Ruta del fichero PDF que contiene el certificado. Puede estar vacío</param>
    ''' <param name="pathSalida">Path de salida especificado</param>
    ''' <param name="rutaFicheroErrores">Fichero de errores</param>
    ''' <remarks></remarks>
    Friend Sub ValidacionesPreviasPresentacionTelematica(ByVal rutaZIP As String, ByVal FicheroPDF_Certificado As String,
                                                         ByVal pathSalida As String, ByVal rutaFicheroErrores As String,
                                                         ByVal rutaCarpetaDeposito As String)

        'Comprobar que el fichero ZIP del depósito existe
        FicheroZipNoExistente(rutaZIP, rutaFicheroErrores)

        ' Comprueba que existe el directorio de salida
        PermisosDirectorioDestino(pathSalida, rutaFicheroErrores)
        ' The deposit folder is optional. When it is given, it is created if it does not exist and
        ' is write-tested like the output path.
        If rutaCarpetaDeposito <> String.Empty Then
            PermisosDirectorioDestino(rutaCarpetaDeposito, rutaFicheroErrores)
        End If

        'Comprobar que el fichero de certificación de aprobación de cuentas existe
        If FicheroPDF_Certificado <> String.Empty AndAlso Not System.IO.File.Exists(FicheroPDF_Certificado) Then
            FicheroErrores.RegistraError(rutaFicheroErrores, 216, "El fichero PDF de certificación de aprobación de cuentas no existe.")
            FinProceso(2)
        End If
    End Sub


    ''' <summary>
    ''' Validaciones previas a la subsanación telemática
    ''' </summary>
    ''' <param name="rutaZIP"> Ruta del fichero ZIP exportado de la web.</param>
    ''' <param name="FicheroPDF_Certificado">Ruta del fichero PDF que contiene el certificado. Puede estar vacío</param>
    ''' <param name="pathSalida">Path de salida especificado</param>
    ''' <param name="rutaFicheroErrores">Fichero de errores</param>
    ''' <remarks></remarks>
    Friend Sub ValidacionesPreviasSubsanacionTelematica(ByVal rutaZIP As String, ByVal FicheroPDF_Certificado As String,
                                                         ByVal pathSalida As String, ByVal rutaFicheroErrores As String,
                                                         ByVal rutaCarpetaDeposito As String, ByVal ejerEntrada As String,
                                                         ByVal numEntrada As String)

        'Comprobar que el fichero ZIP del depósito existe
        FicheroZipNoExistente(rutaZIP, rutaFicheroErrores)

        ' Comprueba que existe el directorio de salida
        PermisosDirectorioDestino(pathSalida, rutaFicheroErrores)
        If rutaCarpetaDeposito <> String.Empty Then
            PermisosDirectorioDestino(rutaCarpetaDeposito, rutaFicheroErrores)
        End If

        'Comprobar que el fichero de certificación de aprobación de cuentas existe
        If FicheroPDF_Certificado <> String.Empty AndAlso Not System.IO.File.Exists(FicheroPDF_Certificado) Then
            FicheroErrores.RegistraError(rutaFicheroErrores, 216, "El fichero PDF de certificación de aprobación de cuentas no existe.")
            FinProceso(2)
        End If

        'Comprobar que se ha especificado ejercicio y número de entrada
        If String.IsNullOrEmpty(ejerEntrada) OrElse String.IsNullOrEmpty(numEntrada) Then
            FicheroErrores.RegistraError(rutaFicheroErrores, 230, "Debe rellenar el número y ejercicio de entrada.")
            FinProceso(2)
        End If

        'Comprobar que el ejercicio de entrada es válido
        Dim ejercicio As Integer = 0
        ' If the text does not parse, ejercicio stays 0, and the range check below rejects it
        ' whenever EjercicioAplicacion is above zero.
        Integer.TryParse(ejerEntrada, ejercicio)
        ' Both ends of the range are inclusive. The upper bound is the current calendar year of
        ' the machine at run time.
        If ejercicio < Constantes.EjercicioAplicacion OrElse ejercicio > Date.Now.Year Then
            FicheroErrores.RegistraError(rutaFicheroErrores, 231, "El ejercicio de entrada debe estar entre " &
                                         Constantes.EjercicioAplicacion & " y " & Date.Now.Year)
            FinProceso(2)
        End If
    End Sub


    ''' <summary>
    ''' Si el disco tiene menos de 50KB libres, escribe en el archivo de acta y sale.
    ''' </summary>
    ''' <param name="dirTrabajo"></param>
    ''' <param name="rutaFicheroErrores"></param>
    Private Sub EspacioDisco(ByVal dirTrabajo As String, ByVal rutaFicheroErrores As String)
        For Each disco As IO.DriveInfo In IO.DriveInfo.GetDrives
            ' The drive is matched by the first character of the path only. For "c:\trabajo" that
            ' compares 'C' with "C:\".
            If disco.Name.ToUpper()(0) = dirTrabajo.ToUpper()(0) Then
                ' The limit is 50 * 1024 = 51,200 bytes of space available to the current user.
                If disco.AvailableFreeSpace < 50 * 1024 Then
                    FicheroErrores.RegistraError(rutaFicheroErrores, 208, "Espacio insuficiente en disco para realizar la importación.")
                    FinProceso(2)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Comprueba permisos de escritura en el directorio de salida
    ''' </summary>
    ''' <param name="dirTrabajo"></param>
    ''' <param name="rutaFicheroErrores"></param>
    ''' <remarks></remarks>
    Private Sub PermisosDirectorioDestino(ByVal dirTrabajo As String, ByVal rutaFicheroErrores As String)
        'Comprobar si el directorio existe. Si no existe se crea.
        Try
            'CREA EL DIRECTORIO SI NO EXISTE
            If Not System.IO.Directory.Exists(dirTrabajo) Then
                ' CreateDirectory also creates any missing parent folders.
                System.IO.Directory.CreateDirectory(dirTrabajo)
            End If
        Catch ex As Exception
            FicheroErrores.RegistraError(rutaFicheroErrores, 212, "No se puede crear el directorio " & dirTrabajo)
            FinProceso(2)
        End Try

        Try
            'COMPRUEBA QUE SE PUEDE ESCRIBIR EN EL DIRECTORIO. Si no se puede, sale.
            Dim rutaArchivo As String = IO.Path.Combine(dirTrabajo, "test_" & Guid.NewGuid().ToString("N") & ".txt")
            ' The check writes a small file and deletes it again. Any failure in either step is
            ' reported as error 209.
            My.Computer.FileSystem.WriteAllText(rutaArchivo, "test", True)
            My.Computer.FileSystem.DeleteFile(rutaArchivo)
        Catch ex As Exception
            FicheroErrores.RegistraError(rutaFicheroErrores, 209, "No se puede escribir en el directorio " & dirTrabajo)
            FinProceso(2)
        End Try

    End Sub

    Private Sub DepositoYaExistente(ByVal dirTrabajo As String, ByVal NombreDeposito As String, ByVal rutaFicheroErrores As String)
        Dim dirDestino As String = System.IO.Path.Combine(dirTrabajo, NombreDeposito)
        ' Only the folder is checked. Any folder with this name blocks the load, even if it holds
        ' no DEPOSITO.XML.
        If System.IO.Directory.Exists(dirDestino) Then
            FicheroErrores.RegistraError(rutaFicheroErrores, 210, "Depósito existente (deberá borrarse antes)")
            FinProceso(2)
        End If
    End Sub

    Private Sub DepositoNoExistente(ByVal dirTrabajo As String, ByVal NombreDeposito As String, ByVal rutaFicheroErrores As String)
        ' A deposit counts as present only if DEPOSITO.XML exists inside its folder. A bare folder
        ' fails this check but still blocks a new load in DepositoYaExistente.
        Dim rutaFic As String = IO.Path.Combine(IO.Path.Combine(dirTrabajo, NombreDeposito), "DEPOSITO.XML".ToUpper)
        If Not System.IO.File.Exists(rutaFic) Then
            FicheroErrores.RegistraError(rutaFicheroErrores, 211, "Depósito no encontrado.")
            FinProceso(2)
        End If
    End Sub

    ''' <summary>
    ''' Comprueba que existe el fichero ZIP exportado de la web
    ''' </summary>
    ''' <param name="rutaZip"></param>
    ''' <param name="rutaFicheroErrores"></param>
    ''' <remarks></remarks>
    Private Sub FicheroZipNoExistente(ByVal rutaZip As String, ByVal rutaFicheroErrores As String)
        If Not System.IO.File.Exists(rutaZip) Then
            FicheroErrores.RegistraError(rutaFicheroErrores, 226, "ZIP no encontrado.")
            FinProceso(2)
        End If
    End Sub

#End Region

End Module
