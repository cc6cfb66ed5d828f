' Creates, inspects and extracts ZIP archives with SharpZipLib, reporting through an optional
' cProgreso object. CreaZip writes each listed file into a new archive as a Deflate entry named
' after the archive. DescomprimirUnFichero extracts only the first entry of an archive to a given
' path. Contenido walks every entry to list them, and CompruebaContenido uses that list to check
' for two specific entry names. The two long-running methods first size the progress bar, then
' advance it per chunk. When ActualizarProgreso returns False they stop and delete their output,
' and they report through eCodigoRetorno plus a ByRef error text.
#Region "Imports"

Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports RalvaRia.Util

#End Region

''' <summary>
''' Utilidades para manejar los ficheros ZIP
''' </summary>
''' <remarks></remarks>
Friend Class cZipUtil : Implements IDisposable

#Region "Declaraciones"

    ''' <summary>
    ''' Estado
    ''' </summary>
    Private disposed As Boolean = False

#End Region

#Region "Enumerados"

    ''' <summary>
    ''' Codigo Retorno
    ''' </summary>
    Public Enum eCodigoRetorno
        ''' <summary>
        ''' Retorno correcto
        ''' </summary>
        Correcto = 0
        ''' <summary>
        ''' El usuario ha cancelado el proceso
        ''' </summary>
        CanceladoPorElUsuario = 1
        ''' <summary>
        ''' Error
        ''' </summary>
        Excepcion = 3
    End Enum

#End Region

#Region "Constructores"


#End Region

#Region "Métodos"


    ''' <summary>
    ''' Libera los recursos
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dispose(True) only sets the flag; the class keeps no stream between calls, since each
        ' method opens and closes its own.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub


    ''' <summary>
    ''' Destruye la Clase
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            Me.disposed = True
        End If
    End Sub


    ''' <summary>
    ''' Descomprime un zip
    ''' </summary>
    ''' <returns>CodigoRetorno</returns>
    ''' <remarks></remarks>
    Public Function DescomprimirUnFichero(ByVal zipFic As String, ByVal PathFicheroSalida As String, ByRef vProgreso As cProgreso, ByRef CadError As String) As eCodigoRetorno

        ' Stays True only if a progress object was given and the first entry's size could be read;
        ' otherwise the bar gets a maximum of 0.
        Dim blnMostrarProgreso As Boolean
        Dim lngTamañoZip As Long = 0
        ' Long counter, so an output above Integer.MaxValue bytes is counted without
        ' overflow.
        Dim lngTamañoZipDescomprimido As Long = 0

        ' VB array bounds are inclusive, so this buffer holds 2048 * 512 + 1 = 1,048,577 bytes per
        ' read.
        Dim data(2048 * 512) As Byte
        Dim bytesRead As Integer
        Dim blnCancelado As Boolean = False

        Try
            CadError = String.Empty
            ' A missing archive is reported as Excepcion with a localized message, before any
            ' progress is started.
            If Not IO.File.Exists(zipFic) Then
                CadError = Idioma.ObtenerMensaje(cIdioma.enumMensajes.FicheroNoExiste, zipFic)
                Return eCodigoRetorno.Excepcion
            End If
            blnMostrarProgreso = False
            If Not vProgreso Is Nothing Then
                blnMostrarProgreso = True
            End If

            Dim objEntrada As ZipEntry
            ' The sizing pass opens the archive separately just to read the first entry's length.
            ' Any failure there only turns off the sized bar and does not stop the extraction,
            ' including a length SharpZipLib cannot supply.
            If blnMostrarProgreso Then
                Try
                    Using zipStream As New ZipInputStream(IO.File.OpenRead(zipFic))
                        objEntrada = zipStream.GetNextEntry()
                        If Not objEntrada Is Nothing Then
                            Try
                                ' Only the first entry is measured, matching the extraction below,
                                ' which writes just that entry.
                                lngTamañoZip += zipStream.Length()
                            Catch ex As Exception
                                blnMostrarProgreso = False
                            End Try
                        End If
                    End Using
                Catch ex As Exception
                    blnMostrarProgreso = False
                End Try
            End If
            If Not blnMostrarProgreso Then
                lngTamañoZip = 0
            End If
            If Not vProgreso Is Nothing Then
                ' The maximum is 0 when sizing failed, and is capped at Integer.MaxValue for
                ' very large entries.
                vProgreso.IniciarProcesoConValorMaximo(CInt(Math.Min(lngTamañoZip, Integer.MaxValue)), True, 0)
                vProgreso.ActualizarProgresoGeneral("1/3")
            End If
            ' A second, separate pass: the sizing stream is already closed, so this one starts
            ' again at the first entry.
            Using zipStream As New ZipInputStream(IO.File.OpenRead(zipFic))
                objEntrada = zipStream.GetNextEntry()
                If Not objEntrada Is Nothing Then
                    ' FileMode.Create truncates an existing output file; the file is created only
                    ' when the archive has at least one entry.
                    Using strSalida As New System.IO.FileStream(PathFicheroSalida, IO.FileMode.Create)
                        Do
                            bytesRead = zipStream.Read(data, 0, data.Length)
                            If bytesRead <= 0 Then Exit Do

                            strSalida.Write(data, 0, bytesRead)
                            lngTamañoZipDescomprimido += bytesRead
                            If Not vProgreso Is Nothing Then
                                ' Each chunk advances the bar by its byte count; False means the
                                ' user cancelled, so the loop stops and the partial output is
                                ' deleted below.
                                If Not vProgreso.ActualizarProgreso(Idioma.ObtenerMensaje(cIdioma.enumMensajes.DescomprimiendoZIP), bytesRead) Then
                                    blnCancelado = True
                                    Exit Do
                                End If
                            End If
                        Loop
                    End Using
                    ' The extracted file takes the entry's stored timestamp, but only when it was
                    ' written completely.
                    If Not blnCancelado Then
                        Dim fic As New IO.FileInfo(PathFicheroSalida)
                        fic.LastWriteTime = objEntrada.DateTime
                    End If
                End If
            End Using
            If Not vProgreso Is Nothing Then
                vProgreso.FinalizarProceso()
            End If
            If blnCancelado Then
                Ficheros.FicheroBorra(PathFicheroSalida)
                Return eCodigoRetorno.CanceladoPorElUsuario
            Else
                ' An archive with no entries reaches here with objEntrada Nothing and returns
                ' Excepcion, though no exception occurred.
                If Formato.ValorNulo(PathFicheroSalida) OrElse objEntrada Is Nothing Then
                    CadError = Idioma.ObtenerMensaje(cIdioma.enumMensajes.FicheroNoExiste, "DPR")
                    Return eCodigoRetorno.Excepcion
                Else
                    Return eCodigoRetorno.Correcto
                End If
            End If

        Catch ex As Exception
            CadError = ex.Message
            Return eCodigoRetorno.Excepcion
        Finally
            ' Runs on every exit path, including early returns and exceptions, so the progress
            ' display is closed in each case.
            If Not vProgreso Is Nothing Then
                vProgreso.FinalizarProceso()
            End If
        End Try

    End Function


    ''' <summary>
    ''' Función que retorna el contenido de un ZIP
    ''' </summary>
    ''' <returns>Información del ZIP</returns>
    ''' <remarks></remarks>
    Public Function Contenido(ByVal zipFic As String) As ZipEntry()

        Dim objZipInputStream As ZipInputStream = Nothing
        Dim objZipEntry As ZipEntry() = Nothing
        ' Starts at -1 so the first entry lands at index 0; with no entries the array stays
        ' Nothing.
        Dim lngContador As Integer = -1
        Try

            objZipInputStream = New ZipInputStream(IO.File.OpenRead(zipFic))
            Do
                Dim objEntry As ZipEntry = objZipInputStream.GetNextEntry()
                If Not objEntry Is Nothing Then
                    lngContador += 1
                    ' ReDim Preserve copies the array into one a slot larger for each entry, so n
                    ' entries cost n reallocations.
                    ReDim Preserve objZipEntry(lngContador)
                    objZipEntry(lngContador) = objEntry
                    Dim data(2048 * 512) As Byte
                    ' Each entry's data is read to its end and thrown away; only the ZipEntry
                    ' headers are kept.
                    Do
                        Dim bytesRead As Integer = objZipInputStream.Read(data, 0, data.Length)
                        If bytesRead <= 0 Then Exit Do
                    Loop
                Else
                    Exit Do
                End If
            Loop
        Catch ex As Exception
            ' On any failure, such as a missing or damaged archive, the result is Nothing rather
            ' than the entries found so far.
            objZipEntry = Nothing
        Finally
            ' Inner Try because objZipInputStream is still Nothing when OpenRead or the
            ' constructor failed, and Close would then throw.
            Try
                objZipInputStream.Close()
                objZipInputStream.Dispose()
                objZipInputStream = Nothing
            Catch ex As Exception

            End Try
        End Try

        Return objZipEntry

    End Function

    ''' <summary>
    ''' Comprueba que el contentido de un fichero zip es atomico o 
    ''' francés
    ''' </summary>
    ''' <param name="zipFic">Ruta del fichero zip</param>
    ''' <returns>true o false</returns>
    ''' <remarks></remarks>
    Public Function CompruebaContenido(ByVal zipFic As String) As Boolean

        ' True only when the archive holds both an entry named <base>.xml and one named <base>,
        ' where base is the archive name without its extension. Names are compared ignoring case.
        ' For datos.zip, entries datos.xml and DATOS give True, while datos.xml alone gives False.
        ' An unreadable or empty archive also gives False.
        Dim blnCorrecto As Boolean = False
        Dim blnAtomico As Boolean = False 'Esta la entrada <zipFic>.xml
        Dim blnFrancesco As Boolean = False 'Esta la entrada <zipFic>

        Dim entradas As ZipEntry() = Nothing
        entradas = Contenido(zipFic)
        If Not entradas Is Nothing Then
            Dim strNombre As String = IO.Path.GetFileNameWithoutExtension(zipFic)
            For Each entry As ZipEntry In entradas
                If String.Equals(entry.Name, strNombre & ".xml", StringComparison.OrdinalIgnoreCase) Then blnAtomico = True
                If String.Equals(entry.Name, strNombre, StringComparison.OrdinalIgnoreCase) Then blnFrancesco = True
                ' Stops scanning once both names are seen; entry order does not matter.
                If blnAtomico And blnFrancesco Then Exit For
            Next
            If blnAtomico And blnFrancesco Then
                blnCorrecto = True
            End If
        End If
        Return blnCorrecto

    End Function

    ''' <summary>
    ''' Función que comprime un fichero
    ''' </summary>
    ''' <param name="fileNames">nombre del fichero</param>
    ''' <returns>CodigoRetorno</returns>
    ''' <remarks></remarks>
    Public Function CreaZip(ByVal fileNames() As String, ByVal zipFic As String, ByRef vProgreso As cProgreso, ByRef CadError As String) As eCodigoRetorno

        Dim strFicheroAgregado As String
        Dim ficInfo As IO.FileInfo

        ' 4096-byte buffer; each read feeds the compressor and advances the bar by the same count.
        Dim buffer(4096 - 1) As Byte
        Dim lngTamañoZip As Long = 0
        Dim lngBytesCompletados As Long = 0

        Try
            ' Excepcion is the default result; an empty zipFic returns it with CadError left
            ' empty.
            CreaZip = eCodigoRetorno.Excepcion
            CadError = String.Empty
            'Comprobamos que el nombre del fichero sea correcto.
            If zipFic = String.Empty Then Return eCodigoRetorno.Excepcion

            'Sumamos las longitudes de todos los ficheros que se van a comprimir el ficheros
            For Each strFicheroAgregado In fileNames
                ' Every source length is read before anything is written, so a missing source
                ' fails here before the archive is created.
                ficInfo = New IO.FileInfo(strFicheroAgregado)
                lngTamañoZip += ficInfo.Length
            Next

            If Not vProgreso Is Nothing Then
                ' CInt throws OverflowException once the summed length exceeds Integer.MaxValue,
                ' and the Catch then returns Excepcion.
                vProgreso.IniciarProcesoConValorMaximo(CInt(lngTamañoZip), Configuracion.GenerarZipCancelable, 0)
                vProgreso.ActualizarProgresoGeneral("2/3")
            End If

            ' IO.File.Create overwrites any existing archive at zipFic.
            Using strmZipOutputStream As New ZipOutputStream(IO.File.Create(zipFic))
                'Compresión maxima
                strmZipOutputStream.SetLevel(9)
                'Recorremos el array con los ficheros que vamos a comprimir y los vamos añadiendo al fichero zip.
                For Each strFicheroAgregado In fileNames

                    ' FileShare.ReadWrite lets a source be opened even while another process has
                    ' it open for writing.
                    Using strmFileStream As New System.IO.FileStream(strFicheroAgregado, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)

                        'Formamos el nombre del fichero zip que se guarda dentro del .ZIP
                        Dim sNombreFichero As String = System.IO.Path.GetFileNameWithoutExtension(zipFic) + ".Xml"

                        ' The entry name comes from the archive path, not the source file: for
                        ' pedido.zip it is pedido.Xml, the same for every file in fileNames.
                        Dim aZipEntry As New ZipEntry(sNombreFichero)
                        ficInfo = New IO.FileInfo(strFicheroAgregado)
                        aZipEntry.DateTime = ficInfo.LastWriteTime
                        ' The size is set before PutNextEntry so the entry carries the
                        ' uncompressed length from the start.
                        aZipEntry.Size = strmFileStream.Length
                        aZipEntry.CompressionMethod = CompressionMethod.Deflated
                        strmZipOutputStream.PutNextEntry(aZipEntry)
                        Dim count As Integer
                        Do
                            count = strmFileStream.Read(buffer, 0, buffer.Length)
                            If count = 0 Then
                                Exit Do
                            Else
                                lngBytesCompletados += count
                                strmZipOutputStream.Write(buffer, 0, count)
                            End If
                            If Not vProgreso Is Nothing Then
                                ' On cancellation the stream is closed first so its file handle is
                                ' released, then the partial archive is deleted.
                                If Not vProgreso.ActualizarProgreso(Idioma.ObtenerMensaje(cIdioma.enumMensajes.GenerandoZIP), count) Then
                                    CerrarZipOutputStream(strmZipOutputStream)
                                    Ficheros.FicheroBorra(zipFic)
                                    Return eCodigoRetorno.CanceladoPorElUsuario
                                End If
                            End If
                        Loop

                        ' CloseEntry completes the current entry before the next source file is
                        ' added.
                        strmZipOutputStream.CloseEntry()
                        aZipEntry = Nothing
                        strmFileStream.Close()
                    End Using

                Next

                ' Finish writes the archive's central directory; without it the file is not a
                ' readable ZIP.
                strmZipOutputStream.Finish()
                strmZipOutputStream.Close()
            End Using
            If Not vProgreso Is Nothing Then
                vProgreso.FinalizarProceso()
            End If
            Return eCodigoRetorno.Correcto
        Catch ex As Exception
            CadError = ex.Message
            ' The Using block has already closed the stream, so deleting here removes whatever
            ' part of the archive was written.
            Ficheros.FicheroBorra(zipFic)
            Return eCodigoRetorno.Excepcion
        Finally
            If Not vProgreso Is Nothing Then
                vProgreso.FinalizarProceso()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Cierra un objeto sharpzip
    ''' </summary>
    ''' <param name="strmZipOutputStream">Objeto ZipOutput</param>
    ''' <remarks></remarks>
    Private Sub CerrarZipOutputStream(ByRef strmZipOutputStream As ZipOutputStream)
        ' Closes and disposes the stream and clears the passed reference; if that throws, the
        ' Catch repeats the steps once, and an exception there reaches the caller.
        Try
            If Not strmZipOutputStream Is Nothing Then
                strmZipOutputStream.Close()
                strmZipOutputStream.Dispose()
                strmZipOutputStream = Nothing
            End If
        Catch ex As Exception
            If Not strmZipOutputStream Is Nothing Then
                strmZipOutputStream.Close()
                strmZipOutputStream.Dispose()
                strmZipOutputStream = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Cierra un objeto sharpzip
    ''' </summary>
    ''' <param name="strmZipInputStream">Objeto ZipInput</param>
    ''' <remarks></remarks>
    Private Sub CerrarZipInputStream(ByRef strmZipInputStream As ZipInputStream)
        ' Same close, dispose and clear sequence, for an input stream.
        Try
            If Not strmZipInputStream Is Nothing Then
                strmZipInputStream.Close()
                strmZipInputStream.Dispose()
                strmZipInputStream = Nothing
            End If
        Catch ex As Exception
            If Not strmZipInputStream Is Nothing Then
                strmZipInputStream.Close()
                strmZipInputStream.Dispose()
                strmZipInputStream = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Función que comprueba que un nombre de fichero ya está en el array
    ''' </summary>
    ''' <param name="NombresADescomprimir">array de nombres</param>
    ''' <param name="NombreBuscado">Nombre que buscamos</param>
    ''' <returns>true o false</returns>
    ''' <remarks></remarks>
    Private Function EstaNombreEnArray(ByVal NombresADescomprimir() As String, ByVal NombreBuscado As String) As Boolean
        ' Case-insensitive match through ToUpper on both sides; an empty array gives False.
        For Each nombre As String In NombresADescomprimir
            If nombre.ToUpper = NombreBuscado.ToUpper Then
                Return True
            End If
        Next
        Return False
    End Function

#End Region

End Class
