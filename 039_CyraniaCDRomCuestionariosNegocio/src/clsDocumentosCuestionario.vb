Imports System.IO
Imports Galvelor.AlviLia.MiroRen
Imports Cyrania.CDRom.Comunes.Datos.DataSets.GD
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Depuracion.Formularios.GestorVisualizacion
Imports Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Depuracion.Formularios.ReglasFormulas


''' <summary>
''' Keeps one documents DataSet per questionnaire instance in memory and mirrors its attachments
''' as files in a local folder. The Anadir, Eliminar and Existe methods need DameDocumentos to
''' have loaded that instance first.
''' </summary>
Public Class clsDocumentosCuestionario

  Private _importadorDocumentos As IImportadorDocumentos
  Private _exportadorDocumentos As IExportadorDocumentos

  ''' <summary>
  ''' An entry exists exactly while its local folder is in use. DameDocumentos adds both and
  ''' DescargaDocumentosCuestionario removes both. For CBT there is one entry per COD_TRIMESTRE
  ''' value 1 to 4.
  ''' </summary>
  Private _htDocumentosCuestionario As New Dictionary(Of IDInstCuest, DSTDocumentos)

  Public Sub New(ByVal importadorDocumentos As IImportadorDocumentos, _
                 ByVal exportadorDocumentos As IExportadorDocumentos)

    _importadorDocumentos = importadorDocumentos
    _exportadorDocumentos = exportadorDocumentos

  End Sub

  ' ---------------------------------------------------------------------------------------
  ' Procedimiento: DameDocumentos
  ' Descripción: obtiene un dataset con los documentos asociados a una institución de 
  '               un cuestionario y sus atributos.
  '               Si no se ha importado aun el cuestionario, lo importa del xml.
  '               Si están creados descomprime en el directorio de Datos todos los adjuntos incluidos
  '               en el xml
  ' ---------------------------------------------------------------------------------------
  Public Function DameDocumentos(ByVal idCuest As IDInstCuest) As DSTDocumentos
    Dim ds As DSTDocumentos
    Dim drDocumento As DSTDocumentos.CDROM_DOCUMENTOSRow
    Dim nombreDocumento, sourceId, pathLocalDocumentos As String
    Dim rutaDocumento As String
    Dim codCategoria As String
    Dim fechaDocumento As Date
    Dim tamanoDoc As Integer
    Dim contenido As Byte()

    'Valida la clave primaria del objeto de institución del cuestionario
    ValidaUKIdInstCuest(idCuest)

    ' A cached DataSet is returned as is, with the local changes it holds. The attachments are
    ' only unpacked again after DescargaDocumentosCuestionario has removed the entry.
    If _htDocumentosCuestionario.ContainsKey(idCuest) Then
      ds = _htDocumentosCuestionario(idCuest)
    Else
      nombreDocumento = String.Empty
      sourceId = String.Empty
      codCategoria = String.Empty

      ' Categories are loaded before any document row because document rows refer to them by
      ' COD_CATEGORIA.
      ds = New DSTDocumentos()
      'Carga las categorías en el DS
      CargarCategoriasDocumentos(ds.CDROM_CATEGORIAS)
      'Importamos los documentos del cuestionario
      _importadorDocumentos.CargaDocumentosCuestionario(idCuest)
      'Obtenemos la ruta local donde depositar los documentos
      pathLocalDocumentos = DamePathLocalDocumentos(idCuest)
      'Si no existe el directorio local, lo creamos.
      CrearDirectorio(pathLocalDocumentos)
      For i As Integer = 0 To _importadorDocumentos.ObtenerNumAdjuntos() - 1
        ' The name, size, date and category of attachment i come back through the other
        ' arguments.
        contenido = _importadorDocumentos.ObtenerAdjunto(i, nombreDocumento, tamanoDoc, fechaDocumento, codCategoria)
        rutaDocumento = DameRutaDocumento(pathLocalDocumentos, nombreDocumento)
        drDocumento = ds.CDROM_DOCUMENTOS.NewCDROM_DOCUMENTOSRow()
        drDocumento.NOMBRE_EXTERNO = nombreDocumento
        drDocumento.TAMANO_DOC = tamanoDoc
        drDocumento.FECHA_DOCUMENTO = fechaDocumento
        'Se asegura que la categoría del documento exista en la tabla de categorias
        If ds.CDROM_CATEGORIAS.FindByCOD_CATEGORIA(codCategoria) Is Nothing Then
          ' If this throws, files already written stay in the folder and nothing is cached. A
          ' retry imports again, and EscribirFichero overwrites those files.
          Throw New Exception(My.Resources.Missatges.CategoriaNoEncontrada + codCategoria)
        End If
        drDocumento.COD_CATEGORIA = codCategoria
        ' A null ESTADO marks a document that came from the questionnaire. Documents added in
        ' this session get "I".
        drDocumento.SetESTADONull()
        drDocumento.FECHA_DESCARGA = DateTime.Now
        drDocumento.MODIFICADO = False
        drDocumento.PATH_LOCAL = rutaDocumento
        ds.CDROM_DOCUMENTOS.AddCDROM_DOCUMENTOSRow(drDocumento)
        'Escribe el fichero en disco
        EscribirFichero(rutaDocumento, contenido, fechaDocumento)
      Next
      _importadorDocumentos.DescargaDocumentosCuestionario()

      ' Imported rows become Unchanged here. Later only rows added in this session show as Added
      ' and only removals show as Deleted.
      ds.AcceptChanges()
      _htDocumentosCuestionario.Add(idCuest, ds)
    End If
    Return ds

  End Function

  ' ---------------------------------------------------------------------------------------
  ' Procedimiento: ExisteDocumentoAdjunto
  ' Descripción: Devuelve si existe o no un fichero adjunto con el nombre dado
  '               
  '   entrada:    idCuest: id del cuestionario de la institución
  '               nombreFichero: nombre del fichero buscado
  '   Devoluciones:
  '               True si el fichero ya está adjuntado,
  '               False en caso contrario
  ' ---------------------------------------------------------------------------------------
  Public Function ExisteDocumentoAdjunto(idCuest As IDInstCuest, nombreFichero As String) As Boolean

    'Valida la clave primaria del objeto de institución del cuestionario
    ValidaUKIdInstCuest(idCuest)

    If Not _htDocumentosCuestionario.ContainsKey(idCuest) Then
      Throw New Exception(My.Resources.Missatges.DocumentosCuestionarioNoCargados)
    End If

    ' FindByNOMBRE_EXTERNO means the name is the table's key. Adding a second document with the
    ' same name throws a ConstraintException, so callers check here first.
    Return _htDocumentosCuestionario(idCuest).CDROM_DOCUMENTOS.FindByNOMBRE_EXTERNO(nombreFichero) IsNot Nothing

  End Function

  ' ---------------------------------------------------------------------------------------
  ' Procedimiento: AnadirFicheroAdjunto
  ' Descripción: añade documento adjunto a los documentos de un cuestionario de
  '               una institución, insertandolo en el ds de documentos cargado y creándolo
  '               en el directorio de datos
  '   entrada:    idCuest: id del cuestionario de la institución
  '               rutaFichero: path del fichero a adjuntar
  '               categoria: categoria del documento en adjunto
  ' ---------------------------------------------------------------------------------------
  Public Sub AnadirFicheroAdjunto(ByVal idCuest As IDInstCuest, _
                                  ByVal rutaFichero As String, _
                                  ByVal categoria As String)
    Dim ds As DSTDocumentos
    Dim drDocumento As DSTDocumentos.CDROM_DOCUMENTOSRow
    ' The same code reads the whole source into memory before anything changes. An unreadable
    ' file throws before a row is added.
    Dim fichero As FileInfo
    Dim pathLocalDocumentos As String
    Dim contenido As Byte()

    'Valida la clave primaria del objeto de institución del cuestionario
    ValidaUKIdInstCuest(idCuest)

    'Comprueba que el ds estuviese previamente cargado
    If Not _htDocumentosCuestionario.ContainsKey(idCuest) Then
      Throw New Exception(My.Resources.Missatges.DocumentosCuestionarioNoCargados)
    End If

    ds = _htDocumentosCuestionario(idCuest)

    'Comprueba que la categoria exista
    If ds.CDROM_CATEGORIAS.FindByCOD_CATEGORIA(categoria) Is Nothing Then
      Throw New Exception(My.Resources.Missatges.CategoriaNoEncontrada + categoria)
    End If

    Try
      fichero = New FileInfo(rutaFichero)
      contenido = File.ReadAllBytes(fichero.FullName)
    Catch ex As Exception
      Throw New Exception(My.Resources.Missatges.FicheroAdjuntoOrigenNoLeible + rutaFichero, ex)
    End Try

    'Obtenemos la ruta local donde depositar los documentos
    pathLocalDocumentos = DamePathLocalDocumentos(idCuest)

    'inserta el documento en el dataset
    drDocumento = ds.CDROM_DOCUMENTOS.NewCDROM_DOCUMENTOSRow()
    ' Only the file name is kept, so PATH_LOCAL stays inside the questionnaire folder. A name
    ' already present in the table throws on insert.
    drDocumento.NOMBRE_EXTERNO = fichero.Name
    drDocumento.TAMANO_DOC = fichero.Length
    ' The source's write time is copied to the local copy below, so the copy starts out
    ' unchanged.
    drDocumento.FECHA_DOCUMENTO = fichero.LastWriteTime
    drDocumento.COD_CATEGORIA = categoria
    drDocumento.ESTADO = "I"
    drDocumento.FECHA_DESCARGA = DateTime.Now
    drDocumento.MODIFICADO = False
    ' The folder must already exist. DameDocumentos created it when it loaded this instance.
    drDocumento.PATH_LOCAL = pathLocalDocumentos + fichero.Name
    ds.CDROM_DOCUMENTOS.AddCDROM_DOCUMENTOSRow(drDocumento)

    'Copia el fichero al directorio local de documentos del cuestionario
    EscribirFichero(pathLocalDocumentos + fichero.Name, contenido, fichero.LastWriteTime)

    fichero = Nothing

  End Sub

  ' ---------------------------------------------------------------------------------------
  ' Procedimiento: AnadirFicheroAdjuntoTexto
  ' Descripción: añade documento adjunto a los documentos de un cuestionario de
  '               una institución, insertandolo en el ds de documentos cargado y creándolo
  '               en el directorio de datos
  '   entrada:    idCuest: id del cuestionario de la institución
  '               contenidoFichero: cadena de texto a adjuntar
  '               nombreFichero: nombre del fichero a adjuntar
  '               categoria: categoria del documento en adjunto
  ' ---------------------------------------------------------------------------------------
  Public Sub AnadirFicheroAdjuntoTexto(ByVal idCuest As IDInstCuest, _
                                  ByVal contenidoFichero As String, _
                                  ByVal nombreFichero As String, _
                                  ByVal categoria As String)
    Dim ds As DSTDocumentos
    Dim pathLocalDocumentos As String
    Dim rutaDocumento As String
    Dim drDocumento As DSTDocumentos.CDROM_DOCUMENTOSRow


    'Valida la clave primaria del objeto de institución del cuestionario
    ValidaUKIdInstCuest(idCuest)

    'Comprueba que el ds estuviese previamente cargado
    If Not _htDocumentosCuestionario.ContainsKey(idCuest) Then
      Throw New Exception(My.Resources.Missatges.DocumentosCuestionarioNoCargados)
    End If

    ds = _htDocumentosCuestionario(idCuest)

    'Comprueba que la categoria exista
    If ds.CDROM_CATEGORIAS.FindByCOD_CATEGORIA(categoria) Is Nothing Then
      Throw New Exception(My.Resources.Missatges.CategoriaNoEncontrada + categoria)
    End If

    'Obtenemos la ruta local donde depositar los documentos
    pathLocalDocumentos = DamePathLocalDocumentos(idCuest)
    rutaDocumento = DameRutaDocumento(pathLocalDocumentos, nombreFichero)

    'inserta el documento en el dataset
    drDocumento = ds.CDROM_DOCUMENTOS.NewCDROM_DOCUMENTOSRow()
    drDocumento.NOMBRE_EXTERNO = nombreFichero
    drDocumento.TAMANO_DOC = contenidoFichero.Length
    drDocumento.FECHA_DOCUMENTO = DateTime.Now
    drDocumento.COD_CATEGORIA = categoria
    drDocumento.ESTADO = "I"
    drDocumento.FECHA_DESCARGA = DateTime.Now
    drDocumento.MODIFICADO = False
    drDocumento.PATH_LOCAL = rutaDocumento
    ds.CDROM_DOCUMENTOS.AddCDROM_DOCUMENTOSRow(drDocumento)

    'Copia el fichero al directorio local de documentos del cuestionario
    EscribirFichero(rutaDocumento, contenidoFichero, drDocumento.FECHA_DOCUMENTO)

  End Sub

  ' ---------------------------------------------------------------------------------------
  ' Procedimiento: AnadirFicheroAdjuntoBinario
  ' Descripción: añade documento adjunto a los documentos de un cuestionario de
  '               una institución, insertandolo en el ds de documentos cargado y creándolo
  '               en el directorio de datos
  '   entrada:    idCuest: id del cuestionario de la institución
  '               contenidoFichero: contenido binario a adjuntar
  '               nombreFichero: nombre del fichero a adjuntar
  '               categoria: categoria del documento en adjunto
  ' ---------------------------------------------------------------------------------------
  Public Sub AnadirFicheroAdjuntoBinario(ByVal idCuest As IDInstCuest, _
                                  ByVal contenidoFichero As Byte(), _
                                  ByVal nombreFichero As String, _
                                  ByVal categoria As String)
    Dim ds As DSTDocumentos
    Dim pathLocalDocumentos As String
    Dim rutaDocumento As String
    Dim drDocumento As DSTDocumentos.CDROM_DOCUMENTOSRow

    'Valida la clave primaria del objeto de institución del cuestionario
    ValidaUKIdInstCuest(idCuest)

    'Comprueba que el ds estuviese previamente cargado
    If Not _htDocumentosCuestionario.ContainsKey(idCuest) Then
      Throw New Exception(My.Resources.Missatges.DocumentosCuestionarioNoCargados)
    End If

    ds = _htDocumentosCuestionario(idCuest)

    'Comprueba que la categoria exista
    If ds.CDROM_CATEGORIAS.FindByCOD_CATEGORIA(categoria) Is Nothing Then
      Throw New Exception(My.Resources.Missatges.CategoriaNoEncontrada + categoria)
    End If

    'Obtenemos la ruta local donde depositar los documentos
    pathLocalDocumentos = DamePathLocalDocumentos(idCuest)
    rutaDocumento = DameRutaDocumento(pathLocalDocumentos, nombreFichero)

    'inserta el documento en el dataset
    drDocumento = ds.CDROM_DOCUMENTOS.NewCDROM_DOCUMENTOSRow()
    drDocumento.NOMBRE_EXTERNO = nombreFichero
    drDocumento.TAMANO_DOC = contenidoFichero.Length
    drDocumento.FECHA_DOCUMENTO = DateTime.Now
    drDocumento.COD_CATEGORIA = categoria
    drDocumento.ESTADO = "I"
    drDocumento.FECHA_DESCARGA = DateTime.Now
    drDocumento.MODIFICADO = False
    drDocumento.PATH_LOCAL = rutaDocumento
    ds.CDROM_DOCUMENTOS.AddCDROM_DOCUMENTOSRow(drDocumento)

    'Copia el fichero al directorio local de documentos del cuestionario
    EscribirFichero(rutaDocumento, contenidoFichero, drDocumento.FECHA_DOCUMENTO)

  End Sub
  ' ---------------------------------------------------------------------------------------
  ' Procedimiento: EliminarFicheroAdjunto
  ' Descripción: elimina un documento adjunto de un cuestionario, marcándolo como eliminado 
  '              en el dataset y físicamente en el directorio de Datos
  '   entrada:    idCuest: id del cuestionario de la institución
  '               nombreExterno: nombre del documento en NT
  ' ---------------------------------------------------------------------------------------
  Public Sub EliminarFicheroAdjunto(ByVal idCuest As IDInstCuest, _
                                    ByVal nombreExterno As String)
    Dim ds As DSTDocumentos
    Dim drDocumento As DSTDocumentos.CDROM_DOCUMENTOSRow

    'Valida la clave primaria del objeto de institución del cuestionario
    ValidaUKIdInstCuest(idCuest)

    'Comprueba que el ds estuviese previamente cargado
    If Not _htDocumentosCuestionario.ContainsKey(idCuest) Then
      Throw New Exception(My.Resources.Missatges.DocumentosCuestionarioNoCargados)
    End If

    ds = _htDocumentosCuestionario(idCuest)

    'Obtiene el documento eliminado
    drDocumento = ds.CDROM_DOCUMENTOS.FindByNOMBRE_EXTERNO(nombreExterno)

    If Not drDocumento Is Nothing Then
      'Comprueba si el documento está abierto 
      If FicheroBloqueado(drDocumento.PATH_LOCAL) Then
        Throw New ApplicationException(String.Format(My.Resources.Missatges.FicheroAdjuntoAbiertoBloqueo, drDocumento.NOMBRE_EXTERNO))
      End If

      'Borra físicamente el documento
      BorrarFichero(drDocumento.PATH_LOCAL)

      'Marca el registro del dataset como eliminado
      drDocumento.Delete()
    End If
  End Sub

  ' ---------------------------------------------------------------------------------------
  ' Procedimiento: ActualizarDsDocumentosModificados
  ' Descripción: Actualiza el ds de documentos, dejando su contenido original sin modificar si 
  '               los ficheros originales no se han visto modificado o borrado
  '   entrada: 
  '               idCuest: cuestionario del que se va a actualizar su ds de documentos adjuntos
  '   salida: 
  '               True: si el cuestionario está modificado y debe ser guardado
  ' ---------------------------------------------------------------------------------------
  Public Function ActualizarDsDocumentosModificados(ByVal idCuest As IDInstCuest) As Boolean
    Dim ds As DSTDocumentos
    Dim dr As DSTDocumentos.CDROM_DOCUMENTOSRow
    Dim fichero As FileInfo
    Dim pathLocalFichero As String
    Dim guardar As Boolean

    ValidaUKIdInstCuest(idCuest)

    ' Unlike the other public methods, an instance that was never loaded is not an error here
    ' and simply needs no save.
    If Not _htDocumentosCuestionario.ContainsKey(idCuest) Then
      Return False
    End If

    guardar = False

    ds = _htDocumentosCuestionario(idCuest)

    'Chequea todos los registros del ds para ver si han sido modificados
    For Each dr In ds.CDROM_DOCUMENTOS
      ' Columns of a deleted row cannot be read, so deletion is tested before anything else.
      If dr.RowState = DataRowState.Deleted Then
        guardar = True
      Else
        pathLocalFichero = dr.PATH_LOCAL

        'Comprueba si es un txt con estado o si el documento está abierto
        If Not dr.IsESTADONull AndAlso IO.Path.GetExtension(pathLocalFichero).ToUpper = ".TXT" OrElse FicheroBloqueado(pathLocalFichero) Then
          guardar = True
        End If

        'Si se ha modificado el documento, decláralo modificado
        If dr.MODIFICADO Then
          guardar = True
        End If

        'Comprueba si el documento físico del disco ha cambiado de fecha o de tamaño
        fichero = New FileInfo(pathLocalFichero)
        ' Every row that is not deleted needs its file on disk. FileInfo.Length throws
        ' FileNotFoundException for a file removed outside this class.
        If dr.FECHA_DOCUMENTO <> fichero.LastWriteTime OrElse dr.TAMANO_DOC <> fichero.Length Then
          ' The row takes the disk values so the export sends the current date and size.
          ' MODIFICADO stays True, so later calls keep returning True.
          dr.FECHA_DOCUMENTO = fichero.LastWriteTime
          dr.TAMANO_DOC = fichero.Length
          dr.MODIFICADO = True
          guardar = True
        ElseIf dr.RowState = DataRowState.Added Then
          guardar = True
        End If

        fichero = Nothing
      End If
    Next

    Return guardar

  End Function

  ' ---------------------------------------------------------------------------------------
  ' Procedimiento: CargarDocumentosCuestionario
  ' Descripción: Cargar todos los documentos de las instituciones de un cuestionariom a 
  '               medida que se abra la aplicación
  '   entrada: 
  '               idCuest: instancia del cuestionario de la institución seleccionado
  ' ---------------------------------------------------------------------------------------
  Public Sub CargarDocumentosCuestionario(ByVal idCuest As IDInstCuest)

    Dim esCBT As Boolean
    Dim numTrimestres As Integer

    ' For CBT the incoming COD_TRIMESTRE is ignored and overwritten with 1 to 4, loading four
    ' DataSets. Other types load only the quarter given.
    esCBT = (idCuest.COD_TIPO_CUESTIONARIO = "CBT")
    If esCBT Then
      numTrimestres = 4
    Else
      numTrimestres = 1
    End If

    For trimestre As Integer = 1 To numTrimestres
      If esCBT Then
        idCuest.COD_TRIMESTRE = trimestre
      End If
      DameDocumentos(idCuest)
    Next

  End Sub


  ' ---------------------------------------------------------------------------------------
  ' Procedimiento: DescargaDocumentosCuestionario
  ' Descripción: Elimina todos los documentos de las instituciones de un cuestionariom a 
  '               medida que se cierra la aplicación, para no saturar el disco
  '   entrada: 
  '               idCuest: instancia del cuestionario de la institución seleccionado
  ' ---------------------------------------------------------------------------------------
  Public Sub DescargaDocumentosCuestionario(ByVal idCuest As IDInstCuest)

    Dim pathLocalDocumentos As String
    Dim esCBT As Boolean
    Dim numTrimestres As Integer

    esCBT = (idCuest.COD_TIPO_CUESTIONARIO = "CBT")
    If esCBT Then
      numTrimestres = 4
    Else
      numTrimestres = 1
    End If

    For trimestre As Integer = 1 To numTrimestres
      If esCBT Then
        idCuest.COD_TRIMESTRE = trimestre
      End If
      If _htDocumentosCuestionario.ContainsKey(idCuest) Then
        pathLocalDocumentos = DamePathLocalDocumentos(idCuest)
        If Directory.Exists(pathLocalDocumentos) Then
          ' This deletes the whole folder, including files the DataSet does not track. A file
          ' held open makes it throw, which leaves this quarter cached and skips the later
          ' quarters.
          Directory.Delete(pathLocalDocumentos, True)
        End If
        ' The entry is removed only after its folder is gone, so the next DameDocumentos unpacks
        ' the attachments again.
        _htDocumentosCuestionario.Remove(idCuest)
      End If
    Next
  End Sub

  ' ---------------------------------------------------------------------------------------
  ' Procedimiento: GuardaDocumentosCuestionario
  ' Descripción: guarda las modificaciones en los documentos de un cuestionario, 
  '               exportando lo modificado a la carpeta de Datos, y posteriormente lo
  '               borra
  '   entrada: 
  '               idCuest: instancia del cuestionario de la institución seleccionado
  ' ---------------------------------------------------------------------------------------
  Public Sub GuardaDocumentosCuestionario(ByVal idCuest As IDInstCuest)
    Dim FormUt As Formul = Nothing
    Dim ds As DSTDocumentos
    Dim dr As DSTDocumentos.CDROM_DOCUMENTOSRow
    Dim pathLocalFichero As String = String.Empty
    Dim contenido As Byte()
    Dim pathFinal As String
    Dim hayAdjuntos As Boolean
    Dim numTrimestres As Integer

    Dim esCBT As Boolean
    esCBT = (idCuest.COD_TIPO_CUESTIONARIO = "CBT")
    If esCBT Then
      numTrimestres = 4
    Else
      numTrimestres = 1
    End If

    For trimestre As Integer = 1 To numTrimestres
      If esCBT Then
        idCuest.COD_TRIMESTRE = trimestre
      End If

      'En caso de que el cuestionario se haya modificado entonces exportamos
      If ActualizarDsDocumentosModificados(idCuest) Then
        ds = _htDocumentosCuestionario(idCuest)
          'Si tiene ficheros adjuntos abiertos, se avisa al usuario
          For Each dr In ds.CDROM_DOCUMENTOS.Rows
            If dr.RowState <> DataRowState.Deleted Then
              If FicheroBloqueado(dr.PATH_LOCAL) Then
                Throw New ApplicationException(String.Format(My.Resources.Missatges.FicheroAdjuntoAbiertoBloqueo, dr.NOMBRE_EXTERNO))
              End If
            End If
          Next

          'Comenzamos a exportar los documentos del cuestionario
          FormUt = singletonGestorVisualizacion.Instancia.DameFormul(idCuest, True)
          _exportadorDocumentos.IniciarDocumentosCuestionario(idCuest, FormUt)

          hayAdjuntos = False
          For Each dr In ds.CDROM_DOCUMENTOS.Rows
            ' Deleted rows are skipped, so removed documents are left out of the export.
            If dr.RowState <> DataRowState.Deleted Then
              'Establecemos el adjunto en cuestión
              pathLocalFichero = dr.PATH_LOCAL
              contenido = File.ReadAllBytes(New FileInfo(pathLocalFichero).FullName)
              ' The size is narrowed to Int32, and a value above Int32.MaxValue throws
              ' OverflowException.
              _exportadorDocumentos.EstablecerAdjunto(dr.NOMBRE_EXTERNO, Convert.ToInt32(dr.TAMANO_DOC), dr.FECHA_DOCUMENTO, _
                                          dr.COD_CATEGORIA, dr.MODIFICADO, contenido)
              hayAdjuntos = True
            End If
          Next

          'Finalizamos la exportación de los documentos del cuestionario
          pathFinal = _exportadorDocumentos.FinalizarDocumentosCuestionario()
          If esCBT AndAlso Not hayAdjuntos Then
            'Si es un cbt y no hay adjuntos borramos la carpeta de este trimestre porque no contiene ningún documento
            BorrarFichero(pathFinal)
          End If
      End If
    Next

    'Descargamos los documentos del cuestionario
    DescargaDocumentosCuestionario(idCuest)

  End Sub


  ' ---------------------------------------------------------------------------------------
  ' Procedimiento: FicheroBloqueado
  ' Descripción: Comprueba si lo queremos guardar en el zip o borrar del directorio de datos
  '               está abierto en memoria por nt u otra herramienta
  '   entrada: 
  '               nombreDocumento: ruta del documento a comprobar
  ' ---------------------------------------------------------------------------------------
  Private Function FicheroBloqueado(ByVal nombreDocumento As String) As Boolean
    Dim fs As FileStream = Nothing

    Try
      ' OpenRead shares for reading only, so a file another process holds open for writing fails
      ' with IOException and counts as locked. A missing file or folder also raises an
      ' IOException and is reported as locked. UnauthorizedAccessException is not caught and
      ' propagates.
      fs = File.OpenRead(nombreDocumento)
      Return False
    Catch ex As IOException
      Return True
    Finally
      If Not fs Is Nothing Then
        fs.Close()
      End If
    End Try

  End Function


  ' ---------------------------------------------------------------------------------------
  ' Procedimiento: ValidaUKIdInstCuest
  ' Descripción: valida que la id de cuestionario de institución sea un objeto correcto
  '               y completo
  '   entrada:    idInstCuest: id del cuestionario de institución a comprobar
  ' ---------------------------------------------------------------------------------------
  Private Sub ValidaUKIdInstCuest(ByVal idInstCuest As IDInstCuest)

    'Comprueba que la clave primaria del cuestionario esté completa. 
    If idInstCuest.COD_ID_EMPRESA Is Nothing OrElse _
       idInstCuest.COD_PLAN_CONTABLE <= 0 OrElse _
       idInstCuest.COD_EJERCICIO <= 0 OrElse _
       idInstCuest.COD_TIPO_CUESTIONARIO Is Nothing OrElse _
       idInstCuest.COD_SUBTIPO_CUESTIONARIO Is Nothing OrElse _
       idInstCuest.COD_TRIMESTRE < 0 Then
      ' COD_TRIMESTRE 0 is accepted and only negative quarters are rejected. Empty strings pass
      ' the Nothing checks.
      Throw New Exception(My.Resources.Missatges.IDInstCuestNoCompleto)
    End If
  End Sub

  ' ---------------------------------------------------------------------------------------
  ' Procedimiento: CargarCategoriasDocumentos
  ' Descripción: carga la tabla de categorías en el ds, necesario para los fks
  '   entrada:    Categorias: datatable de categorías
  ' ---------------------------------------------------------------------------------------
  Private Sub CargarCategoriasDocumentos(ByVal categorias As DSTDocumentos.CDROM_CATEGORIASDataTable)
    Dim drCategoria As DSTDocumentos.CDROM_CATEGORIASRow
    ' COD_CATEGORIA is the categories table's key, so a repeated codigo in the global list
    ' throws on insert.
    For Each categoria As stCategoriaDocumentos In clsDatosGlobales.CategoriasDocumentosAdjuntos
      drCategoria = categorias.NewCDROM_CATEGORIASRow()
      drCategoria.COD_CATEGORIA = categoria.codigo
      drCategoria.DESCRIPCION = categoria.descripcion
      categorias.AddCDROM_CATEGORIASRow(drCategoria)
    Next
  End Sub



  ' ---------------------------------------------------------------------------------------
  ' Procedimiento: DamePathLocalDocumentos
  ' Descripción: Devuelve el path de la carpeta de Datos del cuestionario
  '               donde se está almacenando los documentos adjuntos
  '   entrada:    idCuest
  ' --------------------------------------------------------------------------------------
  Private Function DamePathLocalDocumentos(ByVal idCuest As IDInstCuest) As String
    Dim trimestre As String = String.Empty

    ' The quarter suffix follows the global questionnaire type, while the loops in this class
    ' test idCuest.COD_TIPO_CUESTIONARIO. Both must say CBT, or all four quarters map to one
    ' folder.
    If clsDatosGlobales.TipoCuestionario = enumTipoCuestionario.CBT Then
      trimestre = "_" + idCuest.COD_TRIMESTRE.ToString
    End If

    ' The result always ends in "\" so names are appended directly. Example with CBT and
    ' COD_TRIMESTRE 3: ObtenerRutaDatos(...) & "Documentos" & prefix & "_3\".
    Return clsComunesAlviLia.ObtenerRutaDatos(idCuest) & _
                      "Documentos" & _
                      clsComunesAlviLia.ObtenerPrefijoFicheroDatos(idCuest) & trimestre & "\"
  End Function

  ' ---------------------------------------------------------------------------------------
  ' Procedimiento: DameRutaDocumento
  ' Descripción: Devuelve la ruta de un documento dentro de la carpeta de documentos
  '               del cuestionario, comprobando que no quede fuera de ella
  '   entrada:    pathLocalDocumentos: carpeta de documentos del cuestionario
  '               nombreDocumento: nombre del documento
  ' ---------------------------------------------------------------------------------------
  Private Function DameRutaDocumento(ByVal pathLocalDocumentos As String, _
                                     ByVal nombreDocumento As String) As String
    Dim ruta As String = pathLocalDocumentos + nombreDocumento
    Dim baseCompleta As String
    Dim rutaCompleta As String

    Try
      baseCompleta = Path.GetFullPath(pathLocalDocumentos)
      ' The trailing separator stops a sibling folder from passing the prefix test. For example,
      ' base ...\Documentos_1\ does not prefix ...\Documentos_10\a.pdf.
      If Not baseCompleta.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
        baseCompleta = baseCompleta + Path.DirectorySeparatorChar
      End If
      ' GetFullPath resolves ".." segments, so a name like "..\a.pdf" normalizes outside the
      ' base and is rejected below. Invalid path characters make it throw, and that is reported
      ' as not writable.
      rutaCompleta = Path.GetFullPath(ruta)
    Catch ex As Exception
      Throw New Exception(My.Resources.Missatges.FicheroAdjuntoNoEscribible + ruta, ex)
    End Try

    ' Rooted names are rejected outright, and the prefix test ignores case. On success the
    ' un-normalized concatenation is returned, not rutaCompleta.
    If (nombreDocumento IsNot Nothing AndAlso Path.IsPathRooted(nombreDocumento)) OrElse _
       Not rutaCompleta.StartsWith(baseCompleta, StringComparison.OrdinalIgnoreCase) Then
      Throw New Exception(My.Resources.Missatges.FicheroAdjuntoNoEscribible + ruta)
    End If

    Return ruta
  End Function

  ' ---------------------------------------------------------------------------------------
  ' Procedimiento: CrearDirectorio
  ' Descripción: si no existe el directorio especificado lo crea
  '   entrada:    directorio: ruta del directorio a crear
  ' ---------------------------------------------------------------------------------------
  Private Sub CrearDirectorio(ByVal directorio As String)
    If Not IO.Directory.Exists(directorio) Then
      Try
        IO.Directory.CreateDirectory(directorio)
      Catch ex As Exception
        Throw New Exception(My.Resources.Missatges.DirectorioEspecificadoInaccesible + directorio, ex)
      End Try
    End If
  End Sub

  ' ---------------------------------------------------------------------------------------
  ' Procedimiento: EscribirFichero
  ' Descripción: escribe a disco el contenido del archivo adjunto en codificación de texto
  '   entrada:    rutaCompleta: path+nombre del fichero a escribir
  ' ---------------------------------------------------------------------------------------
  Private Sub EscribirFichero(ByVal rutaCompleta As String, _
                              ByVal contenidoFichero As String, _
                              ByVal fecha As Date)
    Try
      ' Deleting first lets a read-only copy be replaced, because BorrarFichero clears its
      ' attributes.
      BorrarFichero(rutaCompleta)
      IO.File.WriteAllText(rutaCompleta, contenidoFichero)
      'Establecemos el tiempo de modificación y de creación del documento original a la
      'primigenia (la de la explotación defintivia de los documentos)
      IO.File.SetCreationTime(rutaCompleta, fecha)
      ' The date must be set after writing, since writing sets the write time to now.
      IO.File.SetLastWriteTime(rutaCompleta, fecha)
    Catch ex As Exception
      Throw New Exception(My.Resources.Missatges.FicheroAdjuntoNoEscribible + rutaCompleta, ex)
    End Try
  End Sub

  ' ---------------------------------------------------------------------------------------
  ' Procedimiento: EscribirFichero - Sobrecarga para codificación binaria
  ' Descripción: escribe a disco el contenido del archivo adjunto en codificación binaria
  '   entrada:    rutaCompleta: path+nombre del fichero a escribir
  ' ---------------------------------------------------------------------------------------
  Private Sub EscribirFichero(ByVal rutaCompleta As String, _
                             ByVal contenidoFichero As Byte(), _
                             ByVal fecha As Date)
    Try
      BorrarFichero(rutaCompleta)
      IO.File.WriteAllBytes(rutaCompleta, contenidoFichero)
      'Establecemos el tiempo de modificación y de creación del documento original a la
      'primigenia (la de la explotación defintivia de los documentos)
      IO.File.SetCreationTime(rutaCompleta, fecha)
      IO.File.SetLastWriteTime(rutaCompleta, fecha)
    Catch ex As Exception
      Throw New Exception(My.Resources.Missatges.FicheroAdjuntoNoEscribible + rutaCompleta, ex)
    End Try
  End Sub

  ' ---------------------------------------------------------------------------------------
  ' Procedimiento: BorrarFichero
  ' Descripción: borra un fichero de disco y se asegura de dejar los atributos en normal
  '   entrada:    rutaCompleta: path+nombre del fichero
  ' ---------------------------------------------------------------------------------------
  Private Sub BorrarFichero(ByVal rutaCompleta As String)
    If IO.File.Exists(rutaCompleta) Then
      'Nos aseguramos que el fichero tiene el atributo normal para poder borrarlo
      If IO.File.GetAttributes(rutaCompleta) <> IO.FileAttributes.Normal Then
        IO.File.SetAttributes(rutaCompleta, IO.FileAttributes.Normal)
      End If
      IO.File.Delete(rutaCompleta)
    End If
  End Sub

End Class
