Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Text.RegularExpressions

Namespace Util
''' <summary>
''' Static file and folder helpers over System.IO. Most members turn failures into False, "" or an
''' enum value. LeerFichero and EscribirFichero wrap errors in a new Exception. The folder search,
''' folder copy, size, rename and listing helpers let exceptions through.
''' </summary>
Friend Class Ficheros
    ''' <summary>
    ''' Lee un fichero y lo devuelve en un array de bytes
    ''' </summary>
    ''' <param name="rutaFichero">Ruta completa al fichero a leer</param>
    ''' <param name="numBytes">Número máximo de bytes a leer (0 para leer todo el fichero)</param>
    ''' <returns>Array de bytes</returns>
    Public Shared Function LeerFichero(ByVal rutaFichero As String, ByVal numBytes As Integer) As Byte()
        Dim strmFichero As FileStream = Nothing
        Dim bytFic() As Byte
        Try
            ' FileShare.ReadWrite lets this open a file that another process has open for writing.
            strmFichero = File.Open(rutaFichero, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            ' A numBytes of 0 or less reads the whole file.
            If numBytes > 0 Then
                ReDim bytFic(numBytes - 1)
                Dim intLeidos As Integer = strmFichero.Read(bytFic, 0, numBytes)
                ' Read is called once. When it returns fewer bytes than asked, the array shrinks
                ' to the count read. For example, numBytes 100 on a 40-byte file gives 40 bytes,
                ' and a read of 0 gives an empty array.
                If intLeidos < numBytes Then ReDim Preserve bytFic(intLeidos - 1)
            Else
                ReDim bytFic(Formato.ConvInt(strmFichero.Length, 0) - 1)
                strmFichero.Read(bytFic, 0, bytFic.Length)
            End If
            Return bytFic
        Catch ex As Exception
            ' Callers receive a plain Exception with the message "[<original message> en
            ' LeerFichero]"; no inner exception is attached.
            Throw New Exception("[" & ex.Message & " en LeerFichero]")
        Finally
            If Not Formato.ValorNulo((strmFichero)) Then strmFichero.Close()
        End Try
    End Function

    ''' <summary>
    ''' Lee un fichero de texto
    ''' </summary>
    ''' <param name="rutaFichero">Ruta completa al fichero</param>
    ''' <param name="codificacion">Codificación del fichero. Nothing por defecto (usa la del sistema)</param>
    ''' <returns>Texto leido</returns>
    Public Shared Function LeerFichero(ByVal rutaFichero As String, Optional ByVal codificacion As Encoding = Nothing) As String
        Try
            ' Without an encoding, File.ReadAllText detects a byte order mark and otherwise reads
            ' UTF-8.
            If Not Formato.ValorNulo((codificacion)) Then
                Return File.ReadAllText(rutaFichero, codificacion)
            Else
                Return File.ReadAllText(rutaFichero)
            End If

        Catch ex As Exception
            ' Same wrapping as the byte overload: a plain Exception whose message ends in " en
            ' LeerFichero]".
            Throw New Exception("[" & ex.Message & " en LeerFichero]")
        End Try
    End Function

    ''' <summary>
    ''' Renombra un directorio
    ''' </summary>
    ''' <param name="directorioInicial">Ruta completa del directorio a renombrar</param>
    ''' <param name="directorioFinal">Ruta completa del nuevo nombre para el directorio</param>
    ''' <returns>TRUE si no se produce ningún error, FALSE en caso contrario</returns>
    Public Shared Function DirectorioRenombra(ByVal directorioInicial As String, ByVal directorioFinal As String) As Boolean
        Try
            ' Both paths must be rooted, the source must exist and the target must not. Anything
            ' else, or any exception from the move, returns False.
            If System.IO.Path.IsPathRooted(directorioInicial) AndAlso System.IO.Path.IsPathRooted(directorioFinal) AndAlso
               Directory.Exists(directorioInicial) AndAlso Not Directory.Exists(directorioFinal) Then
                Directory.Move(directorioInicial, directorioFinal)
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Busca un directorio que cumpla la expresión regular a partir del directorio base
    ''' </summary>
    ''' <param name="directorioBase">Directorio base desde el que buscar</param>
    ''' <param name="expresionRegular">Expresión regular de busqueda</param>
    ''' <returns>ArrayList con todos los directorios encontrados</returns>
    Public Shared Function BuscarDirectorios(ByVal directorioBase As String, ByVal expresionRegular As String) As ArrayList
        Try
            Dim expReg As New Regex(expresionRegular)
            Dim arrRet As New ArrayList
            ' A relative or unreachable base returns an empty list. Exceptions while listing
            ' deeper folders, such as access denied, are rethrown.
            If Not Path.IsPathRooted(directorioBase) OrElse Not DirectorioHayAcceso(directorioBase) Then
                Return arrRet
            Else
                For Each strDirectorio As String In Directory.GetDirectories(directorioBase)
                    ' Only the last path segment is tested. A match is added before its own
                    ' subfolders are searched, so results come in depth-first pre-order, and a
                    ' match does not stop the descent.
                    If expReg.IsMatch(Path.GetFileName(strDirectorio)) Then arrRet.Add(strDirectorio)
                    arrRet.AddRange(BuscarDirectorios(strDirectorio, expresionRegular))
                Next
            End If
            Return arrRet
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Busca un directorio que cumpla la expresión regular a partir del directorio base
    ''' </summary>
    ''' <param name="directorioBase">Directorio base desde el que buscar</param>
    ''' <param name="expresionRegular">Expresión regular de busqueda</param>
    ''' <returns>Ruta completa del directorio encontrado</returns>
    Public Shared Function BuscarDirectorio(ByVal directorioBase As String, ByVal expresionRegular As String) As String
        Try
            Dim expReg As New Regex(expresionRegular)
            If Not Path.IsPathRooted(directorioBase) OrElse Not DirectorioHayAcceso(directorioBase) Then
                Return String.Empty
            Else
                Dim strDirRet As String
                For Each strDirectorio As String In Directory.GetDirectories(directorioBase)
                    ' Returns the first match in depth-first order. Suppose the base holds A,
                    ' which does not match but contains a matching X, and a later sibling B that
                    ' matches. Then X is returned, not B.
                    If expReg.IsMatch(Path.GetFileName(strDirectorio)) Then Return strDirectorio
                    strDirRet = BuscarDirectorio(strDirectorio, expresionRegular)
                    If Not Formato.ValorNulo(strDirRet) Then Return strDirRet
                Next
                ' "" means no match anywhere below the base.
                Return String.Empty
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Realiza una comprobación de una ruta de archivo para ver si es valida y devuelve la misma
    ''' o vacia en caso de no serlo
    ''' </summary>
    ''' <param name="porcionPath">Nombre de la ruta a comprobar</param>
    ''' <returns>Ruta o vacio en caso de error</returns>
    Public Shared Function FiltrarNombreArchivoDirect(ByVal porcionPath As String) As String
        Try
            porcionPath = porcionPath.Trim()
            ' Leading and trailing backslashes are stripped so they do not produce empty segments:
            ' "\a\b\\" becomes "a\b". A doubled backslash inside still gives an empty segment, and
            ' the result is "".
            porcionPath = Regex.Replace(porcionPath, "^\\+", "")
            porcionPath = Regex.Replace(porcionPath, "\\+$", "")
            Dim strExpReg As String = "[/:*?""<>|]+"
            Dim expReg As New Regex(strExpReg)
            For Each strDir As String In porcionPath.Split("\"c)
                ' Each segment must be non-blank, carry no leading or trailing spaces, and contain
                ' none of / : * ? " < > |. The backslash is the separator and is not in that set.
                If Formato.ValorNulo(strDir.Trim()) OrElse strDir.Trim() <> strDir OrElse expReg.IsMatch(strDir) Then
                    Return String.Empty
                End If
            Next
            Return porcionPath
        Catch ex As Exception
            Return porcionPath
        End Try

    End Function

    ''' <summary>
    ''' Concatena un directorio (Path) y un nombre de fichero
    ''' </summary>
    ''' <param name="Path">Ruta del directorio</param>
    ''' <param name="Fichero">Nombre del fichero</param>
    ''' <returns>Ruta del fichero concatenada o vacio si error</returns>
    Public Shared Function ConcatenaPathYFichero(ByVal Path As Object, ByVal Fichero As Object) As String
        Try
            Dim strPath As String = Formato.ConvStr(Path, "", "dd/MM/yyyy").Trim()
            Dim strFichero As String = Formato.ConvStr(Fichero, "", "dd/MM/yyyy").Trim()
            ' Only the folder part has / turned into \. A / in the file part goes through to the
            ' invalid-character check unchanged.
            strPath = strPath.Replace("/"c, "\"c)
            If strPath.IndexOfAny(System.IO.Path.GetInvalidPathChars()) <> -1 OrElse
               strFichero.IndexOfAny(System.IO.Path.GetInvalidPathChars()) <> -1 Then
                Return String.Empty
            End If
            ' Exactly one trailing backslash is removed from the folder and one leading backslash
            ' from the file name. For example, "C:\datos\" and "\a.txt" give "C:\datos\a.txt".
            ' With an empty folder only the file name is returned, and with an empty file name
            ' only the folder.
            strPath = Regex.Replace(strPath, "\\$", String.Empty)
            strFichero = Regex.Replace(strFichero, "^\\", String.Empty)
            If Not Formato.ValorNulo(strPath) Then
                If Not Formato.ValorNulo(strFichero) Then
                    Return strPath & "\" & strFichero
                Else
                    Return strPath
                End If
            Else
                Return strFichero
            End If
        Catch th As Exception
            Throw th
        End Try
    End Function

    ''' <summary>
    ''' Decodifica un flujo BASE64 y lo almacena en un fichero
    ''' </summary>
    ''' <param name="cadBase64">Cadena BASE64 que contiene el flujo</param>
    ''' <param name="rutaFicheroDestino">Ruta completa del fichero en el que almacenar el resultado</param>
    ''' <returns>Booleano indicando el estado de salida de la función</returns>
    Public Shared Function DecodificarBase64AFichero(ByVal cadBase64 As String, ByVal rutaFicheroDestino As String) As Boolean
        If Formato.ValorNulo(cadBase64) Then Return False
        If Formato.ValorNulo(rutaFicheroDestino) Then Return False
        Try
            ' Decoding happens before the file is opened. An invalid Base64 string therefore
            ' returns False without creating or touching the destination.
            Dim bytFic() As Byte = System.Convert.FromBase64String(cadBase64)
            ' FileMode.Create replaces an existing file.
            Dim strmFic As New FileStream(rutaFicheroDestino, FileMode.Create, FileAccess.Write)
            strmFic.Write(bytFic, 0, bytFic.Length)
            strmFic.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Decodifica un flujo BASE64 y lo almacena en un fichero
    ''' </summary>
    ''' <param name="cadena">Cadena BASE64 que contiene el flujo</param>
    ''' <param name="rutaFicheroDestino">Ruta completa del fichero en el que almacenar el resultado</param>
    ''' <param name="NombreCodificacion">String con la descripción de la codificación a utilizar</param>
    ''' <returns>Booleano indicando el estado de salida de la función</returns>
    Public Shared Function DecodificarCadenaAFichero(ByVal cadena As String, ByVal rutaFicheroDestino As String,
                                                     ByVal NombreCodificacion As String) As Boolean
        Try
            If Formato.ValorNulo(cadena) Then Return False
            ' An unknown encoding name throws here, before the destination is opened, and the call
            ' returns False.
            Dim cadenaEnBytes() As Byte = System.Text.Encoding.GetEncoding(NombreCodificacion).GetBytes(cadena)
            ' FileMode.Create truncates an existing file, and FileShare.Read lets other readers
            ' open it meanwhile.
            Dim strmFic As FileStream = File.Open(rutaFicheroDestino, FileMode.Create, FileAccess.Write, FileShare.Read)
            strmFic.Write(cadenaEnBytes, 0, cadenaEnBytes.Length)
            strmFic.Flush()
            strmFic.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Escribe en un fichero existente
    ''' </summary>
    ''' <param name="contenidoFichero">Contenido a escribir</param>
    ''' <param name="rutaFichero">Ruta del fichero a abrir</param>
    ''' <param name="truncar">Si se debe o no truncar o añadir contenido</param>
    Public Shared Sub EscribirFichero(ByVal contenidoFichero As String, ByVal rutaFichero As String,
                                      Optional ByVal truncar As Boolean = True)
        Dim strmFichero As FileStream = Nothing
        Try
            ' The file must already exist. A missing or unreachable file raises "La ruta
            ' especificada no es válida", which the outer handler wraps.
            Select Case FicheroExiste(rutaFichero)
                Case ExistFicheroEnum.Existe
                Case Else
                    Throw New Exception("La ruta especificada no es válida")
            End Select
            ' Returns before opening, so when ValorNulo holds for the content the file is left as
            ' it was, even when truncar is True.
            If Formato.ValorNulo(contenidoFichero) Then Exit Sub
            If truncar Then
                ' Truncate empties the existing file. Append needs write-only access, which is why
                ' both opens use FileAccess.Write.
                strmFichero = File.Open(rutaFichero, FileMode.Truncate, FileAccess.Write, FileShare.ReadWrite)
            Else
                strmFichero = File.Open(rutaFichero, FileMode.Append, FileAccess.Write, FileShare.ReadWrite)
            End If
            Dim blnFormatear As Boolean = False
            Dim xmlDoc As New XmlDocument
            ' Content that parses as XML is passed through Formato.FormatearXml before writing.
            ' Anything that fails to parse is written as given.
            Try
                xmlDoc.LoadXml(contenidoFichero)
                blnFormatear = True
            Catch ex As Exception
            End Try
            If blnFormatear Then contenidoFichero = Formato.FormatearXml(contenidoFichero)
            ' Written in the system ANSI code page (Encoding.Default), without a byte order mark.
            Dim bty() As Byte = System.Text.Encoding.Default.GetBytes(contenidoFichero)
            strmFichero.Write(bty, 0, bty.Length)
        Catch ex As Exception
            Throw New Exception("[" & ex.Message & " en EscribirFichero]")
        Finally
            If Not Formato.ValorNulo((strmFichero)) Then
                strmFichero.Flush()
                strmFichero.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Lee un fichero completo y lo devuelve como cadena
    ''' </summary>
    ''' <param name="cFichero">Ruta del fichero a leer</param>
    ''' <param name="aBase64">True para devolver el contenido codificado en BASE64</param>
    ''' <returns>Contenido del fichero o vacio en caso de error</returns>
    Public Shared Function FicheroACadena(ByVal cFichero As String, Optional ByVal aBase64 As Boolean = False) As String
        Dim strmFichero As FileStream
        Dim bytFichero() As Byte
        Dim strRet As String = String.Empty
        Try
            ' An open failure, such as a missing file or another process holding write access,
            ' returns "". That is the same result as an empty file.
            strmFichero = File.Open(cFichero, FileMode.Open, FileAccess.Read, FileShare.Read)
        Catch ex As Exception
            Return strRet
        End Try
        Try
            ReDim bytFichero(Formato.ConvInt(strmFichero.Length, 0) - 1)
            strmFichero.Read(bytFichero, 0, Formato.ConvInt(strmFichero.Length, 0))
            strmFichero.Close()
            strmFichero = Nothing
            If Not aBase64 Then
                ' Text is decoded with the system ANSI code page; the Base64 option encodes the
                ' raw bytes instead.
                strRet = System.Text.Encoding.Default.GetString(bytFichero, 0, bytFichero.Length)
            Else
                strRet = System.Convert.ToBase64String(bytFichero, 0, bytFichero.Length)
            End If
            Return strRet
        Catch ex As Exception
            bytFichero = Nothing
            ' Any read or decode failure also returns "".
            Return strRet
        End Try
    End Function

    ''' <summary>
    ''' Lee un fichero completo con la codificación indicada (ISO-8859-1 si es Nothing) y lo devuelve como cadena
    ''' </summary>
    ''' <param name="cFichero">Ruta del fichero a leer</param>
    ''' <param name="endoding">Codificación</param>
    ''' <param name="cCAD">Contenido leido</param>
    ''' <returns>True si se ha leido el fichero, False en otro caso</returns>
    Public Shared Function FicheroACadena(ByVal cFichero As String, ByVal endoding As Encoding, ByRef cCAD As String) As Boolean
        ' cCAD is cleared first, so it stays "" whenever False is returned.
        FicheroACadena = False
        cCAD = String.Empty
        Dim strmFichero As FileStream
        Dim bytFichero() As Byte
        Try
            strmFichero = File.Open(cFichero, FileMode.Open, FileAccess.Read, FileShare.Read)
        Catch ex As Exception
            Exit Function
        End Try
        Try
            ' ReDim takes the upper bound, so Length - 1 gives an array of exactly Length bytes: a
            ' 10-byte file fills indexes 0 to 9.
            ReDim bytFichero(Formato.ConvInt(strmFichero.Length - 1, 0))
            strmFichero.Read(bytFichero, 0, Formato.ConvInt(strmFichero.Length, 0))
            strmFichero.Close()
            strmFichero = Nothing
            ' The bytes are decoded with the given encoding. Without one, they are taken as
            ' ISO-8859-1, converted to the system ANSI code page and then decoded from it.
            If Not Formato.ValorNulo((endoding)) Then
                cCAD = endoding.GetString(bytFichero, 0, bytFichero.Length)
            Else
                bytFichero = System.Text.Encoding.Convert(System.Text.Encoding.GetEncoding("ISO-8859-1"), System.Text.Encoding.Default, bytFichero, 0, bytFichero.Length)
                cCAD = System.Text.Encoding.Default.GetString(bytFichero, 0, bytFichero.Length)
            End If
            FicheroACadena = True
        Catch ex As Exception
            bytFichero = Nothing
            Exit Function
        End Try
        bytFichero = Nothing
    End Function

    ''' <summary>
    ''' Crea un fichero.
    ''' No lo abre.
    ''' </summary> 
    ''' <param name="fichero">Ruta del fichero a crear.</param>
    ''' <returns>True si se ha creado el fichero, False en otro caso.</returns>
    Public Shared Function FicheroCrea(ByVal fichero As String) As Boolean
        Dim flujoFichero As FileStream = Nothing
        Try
            Dim rutaFichero As String = System.IO.Path.GetDirectoryName(fichero)
            ' A path without a folder part returns False before anything is created.
            If Formato.ValorNulo(rutaFichero) Then Return False
            ' Never overwrites: an existing file or folder at the path returns False.
            If Directory.Exists(fichero) OrElse File.Exists(fichero) Then Return False
            ' The result is not checked. If the folder cannot be created, File.Create throws and
            ' False is returned.
            Ficheros.DirectorioCrea(rutaFichero)
            ' File.Create returns an open stream. It is closed in Finally so the new empty file is
            ' not left locked.
            flujoFichero = File.Create(fichero)
            Return True
        Catch
            Return False
        Finally
            If Not Formato.ValorNulo((flujoFichero)) Then flujoFichero.Close()
        End Try
    End Function

    ''' <summary>
    ''' Mueve un fichero.
    ''' </summary>
    ''' <param name="ficheroOrigen">
    ''' Ruta del fichero a mover.
    ''' </param>
    ''' <param name="ficheroDestino">
    ''' Ruta del destino del fichero.
    ''' </param>
    ''' <param name="reemplazarDestino">
    ''' Indica si se reemplaza el destino si existe un directorio o fichero con la misma ruta 
    ''' en el destino.
    ''' </param>
    ''' <returns>
    ''' True si se ha movido el fichero.
    ''' False en otro caso.
    ''' </returns>
    Public Shared Function FicheroMueve( _
     ByVal ficheroOrigen As String, _
     ByVal ficheroDestino As String, _
     Optional ByVal reemplazarDestino As Boolean = False) _
     As Boolean
        Try
            If Not Path.IsPathRooted(ficheroOrigen) OrElse _
               Not Path.IsPathRooted(ficheroDestino) Then Return False
            If Not File.Exists(ficheroOrigen) Then Return False
            If reemplazarDestino Then
                ' Borrar posibles elementos que impidan mover el fichero
                ' al destino o que impidan mover el fichero del destino.
                If Directory.Exists(ficheroDestino) Then
                    ' Without the recursive flag, Directory.Delete removes only an empty folder. A
                    ' non-empty folder at the destination throws, and the move returns False.
                    Directory.Delete(ficheroDestino)
                End If
                If File.Exists(ficheroDestino) Then
                    File.Delete(ficheroDestino)
                End If
            Else
                ' Comprobar que no exista un fichero o directorio con la ruta
                ' de destino si no se va a reemplazar el destino.
                If Directory.Exists(ficheroDestino) OrElse _
                   File.Exists(ficheroDestino) Then Return False
            End If
            ' File.Move does not overwrite, which is why the destination had to be cleared or
            ' checked first.
            File.Move(ficheroOrigen, ficheroDestino)
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Borra un fichero.
    ''' </summary>
    ''' <param name="fichero">Ruta del fichero a borrar.</param>
    ''' <returns>
    ''' True si se ha borrado el fichero o si no existe un fichero con esa ruta.
    ''' False si no se ha borrado el fichero.
    ''' </returns>
    Public Shared Function FicheroBorra(ByVal fichero As String) As Boolean
        Try
            ' A missing file counts as success. ReadOnly is cleared first because File.Delete
            ' fails on read-only files; the result of that call is not checked.
            If File.Exists(fichero) Then
                Try
                    ' Establecer el fichero como archivo normal.
                    Call FicheroSoloLectura(fichero, False)
                    ' Borrar el fichero.
                    File.Delete(fichero)
                Catch
                    Return False
                End Try
                Return True
            End If
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Borra un directorio y su contenido.
    ''' </summary>
    ''' <param name="directorio"> 
    ''' Ruta del directorio a borrar. 
    ''' </param>
    ''' <param name="borrarElPropioDirectorio">
    ''' Indica si se borra el propio directorio o sólo su contenido.
    ''' </param>
    ''' <param name="incluidosSubdirectorios">
    ''' Sólo tiene efecto cuando borrarElPropioDirectorio es False.
    ''' Indica si el borrado incluye los subdirectorios y su contenido o sólo los ficheros.
    ''' </param>
    ''' <returns>
    ''' True si se ha borrado el directorio solicitado con su contenido o
    ''' si no existe o no es directorio en la ruta especificada. No se han borrado 
    ''' los ficheros y directorios fallidos.
    ''' </returns>
    Public Shared Function DirectorioBorra( _
     ByVal directorio As String, _
     ByVal borrarElPropioDirectorio As Boolean, _
     Optional ByVal incluidosSubdirectorios As Boolean = True _
    ) As Boolean
        Try
            If Directory.Exists(directorio) Then
                Try
                    If borrarElPropioDirectorio Then
                        ' Estableciendo el directorio como normal, la llamada
                        ' recursiva que se hace a continuación establecerá todos
                        ' los subdirectorios y sus contenidos como normales.
                        ' Se puede borrar el propio directorio.
                        Call DirectorioSoloLectura(directorio, False, False)
                        ' Borrando el directorio.
                        Directory.Delete(directorio, True)
                    Else
                        ' Establecer el directorio como normal.
                        Call DirectorioSoloLectura(directorio, False, True)
                        ' Borrar los ficheros.
                        Dim Contenido As String
                        ' Files are removed one by one. When one fails, those already deleted stay
                        ' deleted and False is returned.
                        For Each Contenido In Directory.GetFiles(directorio)
                            File.Delete(Contenido)
                        Next Contenido
                        ' With incluidosSubdirectorios False, subfolders and everything in them
                        ' are left in place.
                        If incluidosSubdirectorios Then
                            For Each Contenido In Directory.GetDirectories(directorio)
                                Call DirectorioSoloLectura(Contenido, False, False)
                                Directory.Delete(Contenido, True)
                            Next Contenido
                        End If
                    End If
                    Return True
                Catch
                    Return False
                End Try
            End If
            ' A missing folder counts as success.
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Establece el fichero como de sólo lectura o 
    ''' quita éste atributo si ya lo posee.
    ''' </summary>
    ''' <param name="fichero">
    ''' Ruta del fichero.
    ''' </param>
    ''' <param name="soloLectura">
    ''' True para establecer el atributo de solo lectura en el fichero.
    ''' False para desactivar.
    ''' </param>
    ''' <returns>
    ''' True si se ha actualizado el atributo de solo lectura sobre el fichero.
    ''' False si el fichero no existe o en otro caso.
    ''' </returns>
    Public Shared Function FicheroSoloLectura( _
        ByVal fichero As String, _
        ByVal soloLectura As Boolean) As Boolean
        Try
            If File.Exists(fichero) Then
                Try
                    ' Or keeps every other attribute already set on the file.
                    If soloLectura Then
                        ' Establecer el atributo de solo lectura.
                        File.SetAttributes( _
                            fichero, _
                            File.GetAttributes(fichero) Or FileAttributes.ReadOnly)
                    Else
                        ' Quitar el atributo de solo lectura.
                        If (File.GetAttributes(fichero) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                            ' Xor clears the bit only because the check above proves it is set. On
                            ' a file without ReadOnly it would set it instead.
                            File.SetAttributes( _
                                fichero, _
                                File.GetAttributes(fichero) Xor FileAttributes.ReadOnly)
                        End If
                    End If
                Catch
                    Return False
                End Try
                Return True
            End If
            ' A missing file returns False.
            Return False
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Establece el atributo de sólo lectura en el directorio o quita 
    ''' éste atributo si ya existía.
    ''' </summary>
    ''' <param name="directorio">
    ''' Ruta del directorio cuyos ficheros y subdirectorios, opcionalmente,
    ''' se quieren cambiar.
    ''' </param>
    ''' <param name="soloLectura">
    ''' True para establecer los ficheros del directorio como sólo lectura.
    ''' False para establecer a normal.
    ''' </param>
    ''' <param name="modificarSoloFicherosDelDirectorio">
    ''' False si se modificarán también los subdirectorios y el contenido,
    ''' si existe. True en otro caso.
    ''' </param>
    ''' <returns>
    ''' True si se ha actualizado el sistema de atributos a la condición
    ''' especificada.
    ''' False en otro caso.
    ''' </returns>
    Public Shared Function DirectorioSoloLectura( _
     ByVal directorio As String, _
     ByVal soloLectura As Boolean, _
     Optional ByVal modificarSoloFicherosDelDirectorio As Boolean = False) As Boolean
        Try
            If Directory.Exists(directorio) Then
                Try
                    Dim Contenido As String
                    ' Establecer el modo de los ficheros.
                    For Each Contenido In Directory.GetFiles(directorio)
                        ' Stops at the first file that cannot be changed; files already changed
                        ' keep their new state. Only file attributes are touched, never those of
                        ' the folders.
                        If Not FicheroSoloLectura(Contenido, soloLectura) Then Return False
                    Next Contenido
                    If Not modificarSoloFicherosDelDirectorio Then
                        ' Establecer el modo de los subdirectorios.
                        For Each Contenido In Directory.GetDirectories(directorio)
                            If Not Ficheros.DirectorioSoloLectura(Contenido, soloLectura) Then Return False
                        Next Contenido
                    End If
                Catch
                    Return False
                End Try
                Return True
            End If
            ' A missing folder returns False, unlike DirectorioBorra, which treats it as success.
            Return False
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Crea un directorio en la ruta especificada.
    ''' </summary>
    ''' <param name="directorio">
    ''' Ruta del directorio del nuevo directorio.
    ''' </param>
    ''' <returns>
    ''' True si se ha creado el directorio o existe.
    ''' False en otro caso.
    ''' </returns>
    Public Shared Function DirectorioCrea( _
     ByVal directorio As String) As Boolean
        Try
            ' Relative paths return False, an existing folder returns True, and a file with that
            ' name returns False. CreateDirectory also creates any missing intermediate folders.
            If Not Path.IsPathRooted(directorio) Then Return False
            If Directory.Exists(directorio) Then Return True
            If File.Exists(directorio) Then Return False
            Directory.CreateDirectory(directorio)
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Values follow declaration order: Existe = 0, NoExiste = 1, NoHayAcceso = 2. Reordering
    ''' changes any stored number.
    ''' </summary>
    Public Enum ExistFicheroEnum
        Existe
        NoExiste
        NoHayAcceso
    End Enum

    Public Enum ExistDirectorioEnum
        Existe
        NoExiste
        NoHayAcceso
    End Enum

    ''' <summary>
    ''' Informa sobre si hay acceso a un directorio o no.
    ''' </summary>
    ''' <param name="directorio">
    ''' Ruta del directorio.
    ''' </param>
    ''' <returns>
    ''' True si existe el directorio.
    ''' False en otro caso.
    ''' </returns>
    ''' <remarks>
    ''' Llama al método
    ''' System.IO.Directory.Exists.
    ''' </remarks>
    Public Shared Function DirectorioHayAcceso(ByVal directorio As String) As Boolean
        Try
            ' Directory.Exists returns False instead of throwing for invalid paths or missing
            ' permission, so "no access" and "not there" look the same here.
            Return Directory.Exists(directorio)
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Informa sobre la existencia del directorio.
    ''' </summary>
    ''' <param name="directorio">
    ''' Ruta del directorio.
    ''' </param>
    ''' <returns>
    ''' Existe si existe y hay acceso.
    ''' NoHayAcceso si no hay acceso al directorio existente.
    ''' NoExiste en otro caso incluido error.
    ''' </returns>
    Public Shared Function DirectorioExiste( _
     ByVal directorio As String) As ExistDirectorioEnum
        Try
            ' Listing the files is the probe. Access denied gives NoHayAcceso; any other failure,
            ' such as an invalid path, gives NoExiste.
            Directory.GetFiles(directorio)
        Catch ex As UnauthorizedAccessException
            Return ExistDirectorioEnum.NoHayAcceso
        Catch ex As DirectoryNotFoundException
            Return ExistDirectorioEnum.NoExiste
        Catch
            Return ExistDirectorioEnum.NoExiste
        End Try
        Return ExistDirectorioEnum.Existe
    End Function

    ''' <summary>
    ''' Devuelve si existe o no un fichero.
    ''' </summary>
    ''' <param name="fichero">
    ''' Ruta del fichero.
    ''' </param>
    ''' <returns>
    ''' Existe si existe el fichero.
    ''' NoHayAcceso si no hay acceso al fichero.
    ''' NoExiste en otro caso incluido error.
    ''' </returns>
    ''' <remarks>
    ''' Usa el método descriptivo de System.IO.File.GetAttributes.
    ''' </remarks>
    Public Shared Function FicheroExiste( _
        ByVal fichero As String) As ExistFicheroEnum
        Try
            ' GetAttributes also succeeds on a folder, so a folder path reports Existe. A missing
            ' parent folder throws DirectoryNotFoundException and ends as NoExiste.
            File.GetAttributes(fichero)
        Catch ex As UnauthorizedAccessException
            Return ExistFicheroEnum.NoHayAcceso
        Catch ex As FileNotFoundException
            Return ExistFicheroEnum.NoExiste
        Catch ex As Exception
            Return ExistFicheroEnum.NoExiste
        End Try
        Return ExistFicheroEnum.Existe
    End Function

    ''' <summary>
    ''' Obtiene el directorio de un fichero.
    ''' No se comprueba el acceso al directorio.
    ''' </summary>
    ''' <param name="fichero">
    ''' Ruta del fichero.
    ''' </param>
    ''' <returns>
    ''' Directorio del fichero o "" si no existe o no hay acceso al fichero existente.
    ''' </returns>
    Public Shared Function FicheroObtenerDirectorio( _
     ByVal fichero As String) As String
        Try
            ' File.Exists is False both for a missing file and for one the caller cannot reach,
            ' and "" is returned in both cases.
            If File.Exists(fichero) Then
                Return System.IO.Path.GetDirectoryName(fichero)
            Else
                Return ""
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Copia el fichero al directorio destino.
    ''' En el directorio destino se crea un fichero con el mismo nombre
    ''' que el original.
    ''' </summary>
    ''' <param name="fichero">
    ''' La ruta completa del fichero a copiar.
    ''' </param>
    ''' <param name="directorioDestino">
    ''' La ruta del directorio destino.
    ''' </param>
    ''' <param name="sobreescribir">
    ''' True si se sobrescribe el fichero de destino si existe.
    ''' False en otro caso.
    ''' </param>
    ''' <returns>
    ''' True si se ha copiado el fichero al directorio destino.
    ''' False en otro caso.
    ''' </returns>
    Public Shared Function FicheroCopia(ByVal fichero As String,
                                        ByVal directorioDestino As String,
                                        Optional ByVal sobreescribir As Boolean = False) As Boolean
        Try
            ' Only the source file name is kept, so the copy always lands directly in
            ' directorioDestino under the original name.
            Dim ficheroDestino As String = System.IO.Path.Combine(
                            directorioDestino, System.IO.Path.GetFileName(fichero))
            If File.Exists(fichero) AndAlso
               Directory.Exists(directorioDestino) Then
                ' With sobreescribir False, an existing target returns False before Copy is tried.
                If Not sobreescribir AndAlso
                   File.Exists(ficheroDestino) Then Return False
                System.IO.File.Copy(fichero, ficheroDestino, sobreescribir)
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copia el fichero al directorio destino cambiando su nombre.
    ''' </summary>
    ''' <param name="fichero">
    ''' La ruta completa del fichero a copiar.
    ''' </param>
    ''' <param name="directorioDestino">
    ''' La ruta del directorio destino.
    ''' </param>
    ''' <param name="nuevoNombre">
    ''' Sólo el nombre del nuevo fichero.
    ''' </param>
    ''' <param name="sobreescribir">
    ''' True si se sobreescribirá el fichero si existe.
    ''' False en otro caso.
    ''' </param>
    ''' <returns>
    ''' True si se ha copiado el fichero al directorio destino.
    ''' False en otro caso.
    ''' </returns>
    Public Shared Function FicheroCopia(
      ByVal fichero As String,
      ByVal directorioDestino As String,
      ByVal nuevoNombre As String,
      ByVal sobreescribir As Boolean) As Boolean
        Try
            Dim ficheroDestino As String = System.IO.Path.Combine(
                            directorioDestino, System.IO.Path.GetFileName(nuevoNombre))
            If File.Exists(fichero) AndAlso
               Directory.Exists(directorioDestino) Then
                If Not sobreescribir AndAlso
                   File.Exists(ficheroDestino) Then Return False
                System.IO.File.Copy(fichero, ficheroDestino, sobreescribir)
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copia el fichero al directorio destino con el nombre especificado.
    ''' </summary>
    ''' <param name="nombreCompletoArchivoOrigen">
    ''' Nombre utilizando la ruta completa del archivo incluido el nombre de archivo Origen
    ''' </param>
    ''' <param name="nombreDirectorioDestino">
    ''' Nombre utilizando la ruta completa del directorio al que se le añadirá el archivo
    ''' </param>
    ''' <param name="nombreFicheroArchivoDestinoSiYAExiste">
    ''' Nombre que se utilizará si el archivo de origen ya existe en el directorio Destino
    ''' </param>
    ''' <returns>
    ''' Retorna el nombre final utilizando la ruta completa del archivo Destino
    ''' o vacio en caso de error
    ''' </returns>
    Public Shared Function FicheroCopia(ByVal nombreCompletoArchivoOrigen As String,
                                        ByVal nombreDirectorioDestino As String,
                                        ByVal nombreFicheroArchivoDestinoSiYAExiste As String) As String
        Try
            'En primer lugar, el fichero y el directorio destino
            'tienen que existir.
            If File.Exists(nombreCompletoArchivoOrigen) AndAlso
               Directory.Exists(nombreDirectorioDestino) Then
                Try
                    ' The alternative name is used only when a file with the source name is
                    ' already in the destination. Copy does not overwrite, so if the alternative
                    ' name is also taken the result is "".
                    If File.Exists(System.IO.Path.Combine(nombreDirectorioDestino, System.IO.Path.GetFileName(nombreCompletoArchivoOrigen))) Then
                        System.IO.File.Copy(nombreCompletoArchivoOrigen, System.IO.Path.Combine(nombreDirectorioDestino, nombreFicheroArchivoDestinoSiYAExiste))
                        Return System.IO.Path.Combine(nombreDirectorioDestino, nombreFicheroArchivoDestinoSiYAExiste)
                    Else
                        System.IO.File.Copy(nombreCompletoArchivoOrigen, System.IO.Path.Combine(nombreDirectorioDestino, System.IO.Path.GetFileName(nombreCompletoArchivoOrigen)))
                        Return System.IO.Path.Combine(nombreDirectorioDestino, System.IO.Path.GetFileName(nombreCompletoArchivoOrigen))
                    End If
                Catch ex As Exception
                    Return ""
                End Try
            Else
                Return ""
            End If
        Catch
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Renombra el archivo en el mismo directorio
    ''' </summary>
    ''' <param name="nombreCompletoArchivoOrigen">
    ''' Nombre del directorio y archivo original
    ''' </param>
    ''' <param name="nombreFicheroArchivoDestino">
    ''' Nombre del fichero del archivo destino que se renombrará
    ''' </param>
    ''' <returns>
    ''' True si tiene éxito o False cuando ocurre un error
    ''' </returns>
    Public Shared Function FicheroRenombra(ByVal nombreCompletoArchivoOrigen As String,
                                           ByVal nombreFicheroArchivoDestino As String) As Boolean
        Try
            ' El fichero origen debe existir
            If File.Exists(nombreCompletoArchivoOrigen) Then
                Try
                    ' Se trata de renombrar el fichero. 
                    File.Move(nombreCompletoArchivoOrigen, System.IO.Path.Combine(System.IO.Path.GetDirectoryName(nombreCompletoArchivoOrigen), nombreFicheroArchivoDestino))
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copia el fichero al directorio destino con el nombre especificado.
    ''' Si el archivo ya existe se borra primero
    ''' </summary>
    ''' <param name="nombreCompletoArchivoOrigen">
    ''' Nombre utilizando la ruta completa del archivo incluido el nombre de archivo Origen
    ''' </param>
    ''' <param name="nombreFicheroArchivoDestino">
    ''' Nombre del fichero al destino utilizando la ruta completa del archivo 
    ''' </param>
    ''' <param name="nombreFicheroArchivoDestinoSiYAExiste">
    ''' Nombre que se utilizará si el archivo de origen ya existe en el directorio Destino
    ''' </param>
    ''' <returns>
    ''' Retorna el nombre final utilizando la ruta completa del archivo Destino
    ''' o vacio en caso de error
    ''' </returns>
    Public Shared Function FicheroRenombra(ByVal nombreCompletoArchivoOrigen As String,
                                           ByVal nombreFicheroArchivoDestino As String,
                                           ByVal nombreFicheroArchivoDestinoSiYAExiste As String) As String
        Try
            ' El fichero origen debe existir
            If File.Exists(nombreCompletoArchivoOrigen) Then
                Try
                    Dim nombreFicheroTemp As String = nombreCompletoArchivoOrigen & ".temp"
                    ' Si el destino existe, se copia el fichero con el nombre alternativo y se borra el origen.
                    If File.Exists(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(nombreCompletoArchivoOrigen), nombreFicheroArchivoDestino)) Then
                        ' The alternative name is passed to Copy as given, not combined with the
                        ' source folder, so a bare name resolves against the current directory.
                        ' Copy does not overwrite, so an existing file under that name ends the
                        ' call with "". If the delete after the copy fails, the copy stays and ""
                        ' is returned.
                        System.IO.File.Copy(nombreCompletoArchivoOrigen, nombreFicheroArchivoDestinoSiYAExiste)
                        System.IO.File.Delete(nombreCompletoArchivoOrigen)
                        Return nombreFicheroArchivoDestinoSiYAExiste
                    Else    ' Si no existe, primero se copia a un fichero temporal y se renombra posteriormente
                        ' Este caso es necesario para algunos directorios en los que los ficheros llevan otros ficheros
                        ' con el mismo nombre y con extensiones adicionales.
                        System.IO.File.Copy(nombreCompletoArchivoOrigen, nombreFicheroTemp)
                        System.IO.File.Delete(nombreCompletoArchivoOrigen)
                        System.IO.File.Move(nombreFicheroTemp, System.IO.Path.Combine(System.IO.Path.GetDirectoryName(nombreCompletoArchivoOrigen), nombreFicheroArchivoDestino))
                        Return System.IO.Path.Combine(System.IO.Path.GetDirectoryName(nombreCompletoArchivoOrigen), nombreFicheroArchivoDestino)
                    End If
                Catch ex As Exception
                    Return ""
                End Try
            Else
                Return ""
            End If
        Catch
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Copia el fichero al destino con el nombre especificado.
    ''' </summary>
    ''' <param name="ficheroOrigen">
    ''' Ruta del fichero a copiar.
    ''' </param>
    ''' <param name="ficheroDestino">
    ''' Ruta de destino del fichero.
    ''' </param>
    ''' <param name="sobreescribir">
    ''' True si se sobrescribe el fichero de destino si existe.
    ''' False en otro caso.
    ''' </param>
    ''' <returns>
    ''' True si se ha copiado el fichero al destino.
    ''' False en otro caso.
    ''' </returns>
    Public Shared Function FicheroAFicheroCopia( _
      ByVal ficheroOrigen As String, _
      ByVal ficheroDestino As String, _
      Optional ByVal sobreescribir As Boolean = False) As Boolean
        Try
            If File.Exists(ficheroOrigen) Then
                ' With sobreescribir False, an existing target returns False before Copy is tried.
                If Not sobreescribir AndAlso File.Exists(ficheroDestino) Then Return False
                Try
                    System.IO.File.Copy(ficheroOrigen, ficheroDestino, sobreescribir)
                    Return True
                Catch
                    Return False
                End Try
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Función recursiva que borra el contenido de los directorios
    ''' si no quedan ficheros ni subdirectorios y se va hacia el directorio
    ''' superior en vertical hasta llegar al directorio directorioStop,
    ''' sin borrarlo. Parte del directorio "directorio".
    ''' </summary>
    ''' <param name="directorio">
    ''' Ruta del directorio de inicio.
    ''' </param>
    ''' <param name="directorioStop">
    ''' Última ruta del directorio que se puede borrar.
    ''' </param>
    ''' <returns>
    ''' True si no quedan ficheros y se puede llegar a borrar el 
    ''' directorio directorioStop.
    ''' False en otro caso.
    ''' </returns>
    Public Shared Function LimpiaDirectorios( _
        ByVal directorio As String, _
        ByVal directorioStop As String) As Boolean
        Try
            If Not Path.IsPathRooted(directorio) Then Return False
            ' Eliminar separadores de directorios al final del nombre.
            directorio = Regex.Replace(directorio, "\\+$", "")
            If Not Directory.Exists(directorio) Then Return True
            ' Borra los ficheros del directorio.
            If Not DirectorioSoloLectura(directorio, False, True) Then Return False
            Dim subdirectorios() As String
            ' Files are deleted in every folder the climb reaches. That includes parents that are
            ' kept because they still hold subfolders, and the stop folder.
            For Each nombreFichero As String In Directory.GetFiles(directorio)
                If Not FicheroBorra(nombreFichero) Then Return False
            Next
            ' Compruega si borrar el directorio.
            subdirectorios = Directory.GetDirectories(directorio)
            If Not Formato.ValorNulo(subdirectorios) AndAlso subdirectorios.Length > 0 Then Return True ' no lo borra   
            ' The stop test is a suffix match on a separator plus directorioStop, or an exact
            ' match on the full path, so directorioStop may be a folder name, a trailing path
            ' fragment or a rooted path. With "datos" the
            ' climb halts at C:\x\datos and keeps that folder. The stop folder's files have
            ' already been deleted above; only the folder itself survives.
            If directorio.EndsWith("/" & directorioStop) OrElse _
               directorio.EndsWith("\" & directorioStop) OrElse _
               String.Equals(directorio, Regex.Replace(directorioStop, "\\+$", ""), StringComparison.OrdinalIgnoreCase) Then Return True
            If Not DirectorioBorra(directorio, True) Then Return False
            Return LimpiaDirectorios(Directory.GetParent(directorio).FullName, directorioStop)

        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sobrecarga del método de limpieza con un entero que especifica
    ''' </summary>
    ''' <param name="directorio">
    ''' Ruta d directorio de inicio
    ''' </param>
    ''' <param name="nivelesLimpieza">
    ''' numero natural que indica la profundidad de recursividad de borrado
    ''' </param>
    Public Shared Function LimpiaDirectorios(
        ByVal directorio As String,
        ByVal nivelesLimpieza As Integer) As Boolean
        Try
            If Not Path.IsPathRooted(directorio) Then Return False
            ' Eliminar separadores de directorios al final del nombre.
            directorio = Regex.Replace(directorio, "\\+$", "")
            ' Zero or a negative level count returns True without touching anything, as does a
            ' missing folder.
            If Not Directory.Exists(directorio) OrElse nivelesLimpieza <= 0 Then Return True
            ' Borra los ficheros del directorio.
            If Not DirectorioSoloLectura(directorio, False, True) Then Return False
            Dim subdirectorios() As String
            For Each nombreFichero As String In Directory.GetFiles(directorio)
                If Not FicheroBorra(nombreFichero) Then Return False
            Next
            ' Compruega si borrar el directorio.
            subdirectorios = Directory.GetDirectories(directorio)
            If Not Formato.ValorNulo(subdirectorios) AndAlso subdirectorios.Length > 0 Then Return True ' no lo borra   
            If Not DirectorioBorra(directorio, True) Then Return False
            ' Each level spent can remove one folder. With 2 and an empty C:\a\b\c, c is removed.
            ' Then the files of C:\a\b are deleted, and b is removed if it has no subfolders. The
            ' call on C:\a with 0 returns True without touching it.
            Return LimpiaDirectorios(Directory.GetParent(directorio).FullName, nivelesLimpieza - 1)

        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copia un directorio y sus archivos (y subdirectorios opcionalmente)
    ''' en un directorio de destino. 
    ''' Debe tenerse en cuenta que el directorio debe existir previamente.
    ''' </summary>
    ''' <param name="directorio">El directorio que será copiado</param>
    ''' <param name="directorioDestino">El directorio de Destino donde se copiará</param>
    ''' <param name="Recursivo">El proceso de copiado será recursivo en el directorio y subdirectorios</param>
    ''' <param name="SobreescribirArchivosExistentes">Si los archivos existentes serán reemplazados en la copia</param>
    ''' <returns>Un valor Boolean que si es True, entonces ha habido un copiado correcto o False en caso de haber Error</returns>
    ''' <remarks>Los directorios origen y destino deben existir</remarks>
    Public Shared Function DirectorioCopia(ByVal directorio As Object, ByVal directorioDestino As Object,
               Optional ByVal Recursivo As Boolean = True, Optional ByVal SobreescribirArchivosExistentes As Boolean = False) As Boolean
        Try
            Dim strdirectorio As String = Formato.ConvStr(directorio, "", "dd/MM/yyyy").Trim()
            Dim strdirectorioDestino As String = Formato.ConvStr(directorioDestino, "", "dd/MM/yyyy").Trim()
            'Elimino las barras del final de los strings en el caso de venir
            'Esto es necesario pues el método de copiado requiere de ella al completar
            'la ruta
            If strdirectorio <> String.Empty Then
                Do While strdirectorio.LastIndexOf("\"c) = strdirectorio.Length - 1
                    strdirectorio = strdirectorio.Substring(0, strdirectorio.Length - 1)
                Loop
            End If
            If strdirectorioDestino <> String.Empty Then
                Do While strdirectorioDestino.LastIndexOf("\"c) = strdirectorioDestino.Length - 1
                    strdirectorioDestino = strdirectorioDestino.Substring(0, strdirectorioDestino.Length - 1)
                Loop
            End If
            ' Neither folder is created here; a missing source or destination returns False.
            If Directory.Exists(strdirectorio) AndAlso Directory.Exists(strdirectorioDestino) Then
                Try
                    'Realizo una recorrida por los archivos del directorio
                    For Each str As String In Directory.GetFiles(strdirectorio)
                        Try
                            ' Directory.GetFiles returns entries prefixed with the folder text
                            ' exactly as passed in. That is why Replace can map C:\in\a.txt to
                            ' C:\out\a.txt. Trailing separators were stripped above so both
                            ' prefixes end the same way.
                            System.IO.File.Copy(str, str.Replace(strdirectorio, strdirectorioDestino), SobreescribirArchivosExistentes)
                        Catch ex As Exception
                            ' The first failed copy ends the call with False, and files copied so
                            ' far stay in place. With SobreescribirArchivosExistentes False, any
                            ' file already present at the destination causes that failure.
                            Return False
                        End Try
                    Next
                    'Si el proceso es recursivo, entra en cada uno de los subdirectorios
                    If Recursivo Then
                        For Each Str As String In Directory.GetDirectories(strdirectorio)
                            Try
                                ' CreateDirectory does nothing for an existing folder. The
                                ' recursive call needs the destination folder to exist and returns
                                ' False otherwise.
                                Directory.CreateDirectory(Str.Replace(strdirectorio, strdirectorioDestino))
                                If Not DirectorioCopia(Str, Str.Replace(strdirectorio, strdirectorioDestino), Recursivo, SobreescribirArchivosExistentes) Then
                                    Return False
                                End If
                            Catch ex As Exception
                                Return False
                            End Try
                        Next
                    End If
                    'Si llego hasta aqui es que todo ha ido bien
                    Return True
                Catch ex As Exception
                    Return False
                End Try

            Else
                Return False
            End If
        Catch Th As Exception
            Throw Th
        End Try
    End Function

    ''' <summary>Función que obtiene el tamaño de un archivo dada la ruta (o fichero) en el que el archivo existe.
    ''' </summary>
    ''' <param name="fichero">Ruta del fichero del que se quiere obtener el tamaño</param>
    ''' <returns>Una variable Long con el tamaño del fichero en BYTES, o 0 si no existe</returns>
    ''' <remarks>
    ''' El usuario de ASPNET ó del SISTEMA (si se trata de una aplicación WEB o EXE) deben
    ''' tener permisos de lectura en la ruta, pues en caso contrario dará un error de acceso denegado
    ''' </remarks>
    Public Shared Function FicheroTamano(ByVal fichero As String) As Long
        Try
            ' A missing file returns 0, the same as an empty file.
            If File.Exists(fichero) Then
                Dim Archivo As New System.IO.FileInfo(fichero)
                Return Archivo.Length
            Else
                Return 0
            End If
        Catch Th As Exception
            Throw Th
        End Try
    End Function

    ''' <summary>Función que permite renombrar un archivo del sistema</summary>
    ''' <param name="rutaFichero">Ruta en la que se encuentra el archivo a renombrar</param>
    ''' <param name="nombreFicheroNuevo">Nombre del fichero nuevo</param>
    ''' <param name="eliminarFicheroOrigen">Si es True, el fichero de la ruta será eliminado, si es
    ''' false se mantiene el mismo y se crea uno nuevo con el otro nombre</param>
    ''' <returns>Una variable String indicando la ruta final del fichero renombrado</returns>
    Public Shared Function RenombrarFichero(ByVal rutaFichero As String, ByVal nombreFicheroNuevo As String, ByVal eliminarFicheroOrigen As Boolean) As String
        Try
            Dim Archivo As New FileInfo(rutaFichero)
            Dim dir As String = Archivo.DirectoryName
            ' The new name is joined with a backslash as given, so a name with its own folder part
            ' lands below the source folder. Copy does not overwrite: an existing file under the
            ' new name throws to the caller, and the original stays.
            Dim rutaFicheroNueva As String = String.Format("{0}\{1}", dir, nombreFicheroNuevo)
            'Crea el nuevo fichero
            File.Copy(rutaFichero, rutaFicheroNueva)
            'Si procede, se elimina el de la ruta original
            If eliminarFicheroOrigen Then
                ' The original is removed only after the copy succeeded. With
                ' eliminarFicheroOrigen False, both files remain.
                File.Delete(rutaFichero)
            End If
            'Retorna la nueva ruta
            Return rutaFicheroNueva
        Catch Th As Exception
            Throw Th
        End Try
    End Function

    ''' <summary>
    ''' Genera un array con todos los ficheros del directorio especificado
    ''' </summary>
    ''' <param name="directorio">Dirección del directorio</param>
    ''' <returns>Lista de archivos</returns>
    Public Shared Function ObtenerFicherosDirectorio(ByVal directorio As String) As String()
        ' Returns top-level files only. There is no handler, so a missing or unreadable folder
        ' throws to the caller.
        Return IO.Directory.GetFiles(directorio)
    End Function

    '''<summary>
    ''' Función que permite saber si un archivo tiene acceso exclusivo 
    ''' </summary>
    ''' <param name="rutaFichero">Ruta hacia el archivo</param>
    ''' <param name="MiliSegundosEsperando">Tiempo de espera en MS</param>
    ''' <returns>True si tiene acceso exclusivo o no se encuentra el archivo</returns>
    Public Shared Function FicheroHayAccesoExclusivo(ByVal rutaFichero As String, ByVal MiliSegundosEsperando As Double) As Boolean

        Dim objStreamFichero As System.IO.FileStream = Nothing

        Try
            ' A missing file, or one whose attributes cannot be read, counts as available and
            ' returns True without any open attempt.
            Select Case FicheroExiste(rutaFichero)
                Case ExistFicheroEnum.Existe
                Case Else
                    Return True
            End Select

            Dim SegundosInicio As Date = Now()
            Dim ultimoError As Exception

            ' Attempts repeat back to back with no pause between them. At least one attempt is
            ' always made, so a wait of 0 still returns True when the file is free at once. With
            ' 500 the loop gives up once more than 500 ms have passed since the first check.
            Do
                'Si el archivo existe y hay acceso de escritura, realiza un cierre y devuelve True
                Try
                    ' FileShare.None with write access succeeds only when no other handle is open
                    ' on the file and the file is writable. A read-only file therefore keeps
                    ' failing until the wait runs out, and False is returned.
                    objStreamFichero = File.Open(rutaFichero, FileMode.Open, FileAccess.Write, FileShare.None)
                    objStreamFichero.Close()
                    Return True
                Catch ex As Exception
                    ultimoError = ex
                End Try

                Dim SegundosFin As Date = Now()
                Dim DifSeg As TimeSpan = SegundosFin.Subtract(SegundosInicio)

                If DifSeg.TotalMilliseconds > MiliSegundosEsperando Then
                    'Si se ha cumplido el tiempo de espera, se retorna Error
                    Return False
                End If

            Loop

        Catch Th As Exception
            Return False
        Finally
            Try
                If Not objStreamFichero Is Nothing Then
                    objStreamFichero.Dispose()
                    objStreamFichero.Close()
                End If
            Catch ex As Exception

            End Try
        End Try

    End Function

    '''<summary>
    ''' Función que permite saber si un archivo tiene acceso para lectura 
    ''' </summary>
    ''' <param name="rutaFichero">Ruta hacia el archivo</param>
    ''' <param name="MiliSegundosEsperando">Tiempo de espera en MS</param>
    ''' <returns>True si tiene acceso de Lectura o no se encuentra el archivo</returns>
    Public Shared Function FicheroHayAccesoLectura(ByVal rutaFichero As String, ByVal MiliSegundosEsperando As Double) As Boolean

        Dim objStreamFichero As System.IO.FileStream = Nothing

        Try

            ' Same rule as the exclusive check: anything other than Existe returns True at once.
            Select Case FicheroExiste(rutaFichero)
                Case ExistFicheroEnum.Existe
                Case Else
                    Return True
            End Select

            Dim SegundosInicio As Date = Now()
            Dim ultimoError As Exception
            Do
                'Si el archivo existe y hay acceso de lectura, realiza un cierre y devuelve True
                Try
                    ' FileShare.Read makes the open fail while another handle holds write access.
                    ' True here means no one else is writing to the file, not only that it is
                    ' readable.
                    objStreamFichero = File.Open(rutaFichero, FileMode.Open, FileAccess.Read, FileShare.Read)
                    objStreamFichero.Close()
                    Return True
                Catch ex As Exception
                    ultimoError = ex
                End Try

                Dim SegundosFin As Date = Now()
                Dim DifSeg As TimeSpan = SegundosFin.Subtract(SegundosInicio)

                If DifSeg.TotalMilliseconds > MiliSegundosEsperando Then
                    'Si se ha cumplido el tiempo de espera, se retorna Error
                    Return False
                End If

            Loop

        Catch Th As Exception
            Return False
        Finally
            Try
                If Not objStreamFichero Is Nothing Then
                    objStreamFichero.Dispose()
                    objStreamFichero.Close()
                End If
            Catch ex As Exception

            End Try
        End Try

    End Function

    '''<summary>
    ''' Función que es usada para obtener la última parte de un fichero de LOG, buscando
    ''' una cadena que indique que es el PRINCIPIO de un bloque de interés.
    ''' El método parte de que al realizar una lectura directa del LOG, este exceda de un tamaño,
    ''' por lo que únicamente se obtiene el último bloque
    ''' </summary>
    ''' <param name="RutaFicheroLog">Ruta física del fichero de log a leer</param>
    ''' <param name="CadenaInicioBloque">Cadena usada para identificar el principio del bloque</param>
    ''' <param name="TamanioMaximoBloqueLog">No usado. DESUSO</param>
    ''' <param name="NombreCodificacion">Descripción de la codificación, para que EL CLIENTE lo lea correctamente</param>
    ''' <returns>Cadena de texto con el contenido de la última parte del Log</returns>
    Public Shared Function LeeUltimoBloqueLog(ByVal RutaFicheroLog As String,
                                                       ByVal CadenaInicioBloque As String,
                                                       ByVal TamanioMaximoBloqueLog As Long,
                                                       ByVal NombreCodificacion As String) As String

        Dim objStreamFichero As FileStream = Nothing
        Try

            ' FileShare.ReadWrite lets the log be read while another process is still writing to
            ' it.
            objStreamFichero = New FileStream(RutaFicheroLog, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Dim bytLog() As Byte
            ' The whole file is read into memory in one Read call, whatever its size.
            ReDim bytLog(Formato.ConvInt(objStreamFichero.Length, 0) - 1)
            'Lee el fichero
            objStreamFichero.Read(bytLog, 0, bytLog.Length)
            'Convierte el archivo a string con la codificación indicada
            Dim StrLog As String = System.Text.Encoding.GetEncoding(NombreCodificacion).GetString(bytLog)
            Dim intIndexSubLog As Integer = -1
            'Localiza el principio del bloque
            intIndexSubLog = StrLog.LastIndexOf(CadenaInicioBloque)
            If intIndexSubLog > -1 Then
                'Obtiene la subcadena que comienza con el inicio del último suceso y hasta final del archivo
                StrLog = StrLog.Substring(intIndexSubLog)
            Else
                ' No marker found gives "", as does any failure, including an unknown encoding
                ' name.
                StrLog = String.Empty
            End If

            'Retorna el bloque
            Return StrLog

        Catch ex As Exception
            Return String.Empty
        Finally
            If Not objStreamFichero Is Nothing Then
                objStreamFichero.Close()
            End If
        End Try
    End Function

    '''<summary>
    ''' Función que se utiliza para guardar una cadena en un fichero 
    ''' </summary>
    ''' <param name="FicheroDestino">Ruta física del fichero de publicación</param>
    ''' <param name="StringGuardar">Cadena a guardar</param>
    ''' <param name="Encoding">Codificación que se utilizará</param>
    ''' <param name="SoloLectura">Si es True el fichero será creado con estado de solo lectura</param>
    ''' <remarks>Se usa para guardar contenido en ficheros de texto</remarks>
    Public Shared Function GuardarFichero(ByVal FicheroDestino As String, ByVal StringGuardar As String, ByVal Encoding As String, Optional ByVal SoloLectura As Boolean = False) As Boolean

        GuardarFichero = False

        Try

            Dim objStreamWriter As StreamWriter = Nothing
            'Comprueba si hay que generar con codificación
            If Encoding <> String.Empty Then
                ' append False replaces any existing content. A target already marked read-only,
                ' for instance by an earlier call with SoloLectura True, makes this open fail, and
                ' the exception reaches the caller.
                objStreamWriter = New StreamWriter(FicheroDestino, False, System.Text.Encoding.GetEncoding(Encoding))
            Else
                objStreamWriter = New StreamWriter(FicheroDestino, False)
            End If

            'Guarda el contenido
            objStreamWriter.Write(StringGuardar)
            'Cierra
            objStreamWriter.Flush()
            objStreamWriter.Close()
            GuardarFichero = True
            'Si se ha marcado con estado de solo lectura, se marca ese estado
            If SoloLectura Then
                GuardarFichero = FicheroSoloLectura(FicheroDestino, SoloLectura)
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class
End Namespace
