' Builds three PDF reports with iTextSharp: a debugging-help page from plain text, a notes sheet
' from the first SUGERENCIAS row, and a landscape list of broken rules split into a basic table
' and a complementary table. Each public method resets and fills its Shared table first. It then
' opens a Document on a new file, attaches a header and a page-numbered footer, adds the table and
' closes. The header is the embedded logo, plus title, company and CIF lines from INF_PARAMETROS
' row 0 for the two dataset reports. Tables, counters and the key/value buffer are Shared fields,
' so one report must finish before the next starts. The rule loaders walk rows in order and
' compare each with the previous one, holding a pending key/value block that is written as its own
' row when a rule or set ends.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Cyrania.CDRom.Comunes.Datos.DataSets.InformesCuestionarios
Imports System.IO
Imports iTextSharp

'%**************************************************************************************************
'%**************************************************************************************************
'%**************************************************************************************************
'%**************************************************************************************************
Public Class clsInformesPDF


    ''' <summary>
    ''' Bold and normal Times-Roman in 10, 9 and 8 points, created once and reused by every report.
    ''' </summary>
    Private Shared Font_TR_Bold_Grande As Font = FontFactory.GetFont("Times-Roman", 10, Font.BOLD)
    Private Shared Font_TR_Bold_Mediana As Font = FontFactory.GetFont("Times-Roman", 9, Font.BOLD)
    Private Shared Font_TR_Bold_Pequena As Font = FontFactory.GetFont("Times-Roman", 8, Font.BOLD)

    Private Shared Font_TR_Normal_Grande As Font = FontFactory.GetFont("Times-Roman", 10, Font.NORMAL)
    Private Shared Font_TR_Normal_Mediana As Font = FontFactory.GetFont("Times-Roman", 9, Font.NORMAL)
    Private Shared Font_TR_Normal_Pequena As Font = FontFactory.GetFont("Times-Roman", 8, Font.NORMAL)

    ''' <summary>
    ''' The rule tables have three columns (sequence, concept, formula); this count also bounds the
    ''' loop that writes one rule row, one cell per pass.
    ''' </summary>
    Private Shared _NumColumns As Integer = 3
    ''' <summary>
    ''' These four tables are Shared and reused on every call. Their rows are cleared at the start
    ''' of each report, but DefaultCell settings persist between calls and are set again by the
    ''' builders.
    ''' </summary>
    Private Shared _dtReglasBasicas As New PdfPTable(_NumColumns)
    Private Shared _dtReglasComplemetarias As New PdfPTable(_NumColumns)
    Private Shared _dtSugerencias As New PdfPTable(1)
    Private Shared _dtAyudasDepuracion As New PdfPTable(1)
    ''' <summary>
    ''' Set code of the current row plus a line break; read only when a table's title row is built,
    ''' so each table's title shows the set of the row that initialized it.
    ''' </summary>
    Private Shared _sTipoReglaBasica As String
    Private Shared _sTipoReglaComplemetaria As String
    ''' <summary>
    ''' Guard building each rule table's two header rows once per report; reset to False by
    ''' IniVariablesInfDepuracion.
    ''' </summary>
    Private Shared _DtReglasBasicasInicializada As Boolean = False
    Private Shared _DtReglasComplementariasInicializada As Boolean = False
    ''' <summary>
    ''' Previous row's rule code and set code, shared by both rule kinds: a row whose
    ''' COD_REGLARELACION equals the previous one only adds a key/value line instead of a new rule
    ''' row.
    ''' </summary>
    Private Shared _sCod_ReglaRelacion_anterior As String = String.Empty
    Private Shared _sCod_Conjunto_anterior As String = String.Empty
    ''' <summary>
    ''' Rows loaded since the last set change; only its "greater than zero" test is used, to decide
    ''' whether a set change must flush the pending block.
    ''' </summary>
    Private Shared _ContadorConjunto As Integer = 0
    ''' <summary>
    ''' Number of broken-rule rows processed so far, incremented by BuscarReglasIncumplidas after
    ''' each row.
    ''' </summary>
    Private Shared _contadorDs As Integer = 0
    Private Shared _numElementsDs As Integer = 0
    ''' <summary>
    ''' Pending key/value text of the current rule, shared by both rule tables; it starts with the
    ''' CLAVE/VALOR header and is written as a row by CargarClaveValorBasicas or
    ''' CargarClaveValorComplemetarias.
    ''' </summary>
    Private Shared _pClaveValor As String
    ''' <summary>
    ''' Spaces that push the key/value text to the right and apart. With 54 and 9 spaces the header
    ''' (justification + CLAVE + separator + VALOR + CRLF) is 54+5+9+5+2 = 75 characters, which is
    ''' why every flush test is Length &gt; 75: it holds only once a key/value line follows the
    ''' header.
    ''' </summary>
    Private Shared _ClaveValorJustificacion As String = String.Empty
    Private Shared _ClaveValorCabecera As String = String.Empty
    Private Shared _ClaveValorSeparador As String = String.Empty
    ''' <summary>
    ''' Label written above a rule's EXPLICACION text in its own row.
    ''' </summary>
    Private Shared _CabeceraExplicacion As String = String.Empty
    ''' <summary>
    ''' Dataset of the report in progress, stored by the public method so the table builders and
    ''' header functions can read it without parameters.
    ''' </summary>
    Private Shared _dsIncumplidasLocal As DSTReglasIncumplidas2
    Private Shared _dsSugerenciasLocal As DSTSugerencias

    '**************************************************************************************************
    Public Shared Sub ObtenerReportAyudaDepuracion(ByVal textoAyuda As String, ByVal nombreFicheroInforme As String)
        Try

            ' The table is built before the document opens; this report needs no dataset.
            BuscarAyudaDepuracion(textoAyuda)

            ' The margins given here are replaced by SetMargins below (left 40, right 50, top 50,
            ' bottom 40) before Open, so the first page already uses them.
            Dim documento As New Document(PageSize.A4, 10, 10, 10, 10)
            ' FileMode.Create overwrites an existing file of the same name; documento.Close does not
            ' close the stream, so it is closed after it.
            Dim salida As New FileStream(nombreFicheroInforme, FileMode.Create)
            PdfWriter.GetInstance(documento, salida)
            documento.SetMargins(40, 50, 50, 40)
            ' Header and footer are assigned before Open so the first page carries them too.
            documento.Header = CrearHeaderAyudaDepuracion()
            documento.Footer = CrearFooter()
            documento.Open()
            ' BuscarAyudaDepuracion leaves two rows (title and body), so the table is added.
            If _dtAyudasDepuracion.Rows.Count > 1 Then
                documento.Add(_dtAyudasDepuracion)
            End If
            documento.Close()
            salida.Close()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    '**************************************************************************************************
    Private Shared Function CrearHeaderAyudaDepuracion() As HeaderFooter
        Dim document As HeaderFooter

        ' The logo comes from a resource embedded in the executing assembly under this exact name;
        ' renaming the image or the assembly's root namespace breaks every report header.
        Dim imgLogo As Image = Image.GetInstance(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("Cyrania.CDRom.Cuestionarios.Negocio.logoInfPDF.jpg"))

        Try

            Dim phrCabeceraVacia_0 As Phrase = New Phrase(" " + Convert.ToChar(13) + Convert.ToChar(10))
            Dim phrLogo As Phrase = New Phrase(" ")
            Dim cLogo As Chunk
            ' Scaled to 60% of its natural size; the chunk offset of -5 lowers it 5 points below
            ' the text baseline.
            imgLogo.ScalePercent(60)
            cLogo = New Chunk(imgLogo, 0, -5)
            Dim phrChunkLogo As Phrase = New Phrase("")
            phrChunkLogo.Add(cLogo)

            'COLOCAMOS EL LOGO NBE EN EL HEADER DEL INFORME
            phrLogo.Add(1, phrCabeceraVacia_0)
            ' A Phrase is a list whose index 0 already holds the " " it was created with, so
            ' inserting at 1, 2 and 3 appends in order: line break, logo, line break. The same
            ' line-break phrase is reused.
            phrLogo.Add(2, phrChunkLogo)
            phrLogo.Add(3, phrCabeceraVacia_0)
            ' False keeps the page number out of the header; Border 0 removes any frame line.
            Dim CabeceraLogo As HeaderFooter = New HeaderFooter(phrLogo, False)
            CabeceraLogo.Border = 0
            CabeceraLogo.IsNumbered()
            document = CabeceraLogo
        Catch ex As Exception
            Throw ex
        End Try

        Return document
    End Function
    '**************************************************************************************************
    Private Shared Sub BuscarAyudaDepuracion(ByVal textoAyuda As String)


        ' Clearing the rows lets the shared table be rebuilt for each report.
        _dtAyudasDepuracion.Rows.Clear()
        _dtAyudasDepuracion.DefaultCell.Padding = 1

        ' A single relative width; with WidthPercentage 100 the one column spans the full text
        ' width whatever the number.
        Dim tabFin As Single() = New Single(0) {80}

        _dtAyudasDepuracion.DefaultCell.BorderWidth = 1
        _dtAyudasDepuracion.DefaultCell.GrayFill = 1
        _dtAyudasDepuracion.DefaultCell.FixedHeight = 0

        _dtAyudasDepuracion.SetWidths(tabFin)
        _dtAyudasDepuracion.WidthPercentage = 100
        _dtAyudasDepuracion.DefaultCell.HorizontalAlignment = Element.ALIGN_LEFT

        'BORDE COMPLETO EN LA CELDA DE CABECERA
        _dtAyudasDepuracion.DefaultCell.Border = Rectangle.TOP_BORDER + Rectangle.LEFT_BORDER + Rectangle.RIGHT_BORDER + Rectangle.BOTTOM_BORDER

        ' The title is wrapped in line breaks and spaces, giving the cell a blank line above and
        ' below it; GrayFill 1 keeps it white.
        _dtAyudasDepuracion.AddCell(New Phrase(" " + Convert.ToChar(13) + Convert.ToChar(10) + " Depuración de errores y posibles incoherencias " + Convert.ToChar(13) + Convert.ToChar(10) + " ", Font_TR_Bold_Grande))

        ' HeaderRows 1 repeats the title at the top of each page if the body cell spills over.
        _dtAyudasDepuracion.HeaderRows = 1
        _dtSugerencias.DefaultCell.Border = Rectangle.TOP_BORDER
        ' Set before the body cell is added, so that cell is at least 600 points tall even for
        ' short or empty text.
        _dtAyudasDepuracion.DefaultCell.MinimumHeight = 600
        _dtAyudasDepuracion.DefaultCell.GrayFill = 1
        Dim textoSugerencias As String = " "

        ' Len returns 0 for Nothing as well as for an empty string, so both keep the single-space
        ' body; otherwise the text starts on a new line after a space.
        If Len(textoAyuda) > 0 Then
            textoSugerencias = " " + Convert.ToChar(13) + Convert.ToChar(10) + " " + textoAyuda
        End If


        _dtAyudasDepuracion.AddCell(New Phrase(textoSugerencias, Font_TR_Normal_Mediana))


    End Sub
    '**************************************************************************************************
    Private Shared Sub IniVariablesSugerencias()

        ' Only the rows are cleared; BuscarSugerencias sets the cell defaults again.
        _dtSugerencias.Rows.Clear()

    End Sub

    '**************************************************************************************************
    Public Shared Sub ObtenerReportSugerencias(ByVal dsSugerencias As DSTSugerencias, ByVal nombreFicheroInforme As String)
        Try
            IniVariablesSugerencias()
            ' The dataset is stored before BuscarSugerencias and CrearHeaderInfSugerencias run,
            ' since both read _dsSugerenciasLocal.
            _dsSugerenciasLocal = dsSugerencias
            BuscarSugerencias()
            Dim documento As New Document(PageSize.A4, 10, 10, 10, 10)
            Dim salida As New FileStream(nombreFicheroInforme, FileMode.Create)
            PdfWriter.GetInstance(documento, salida)
            documento.SetMargins(40, 50, 50, 40)
            documento.Header = CrearHeaderInfSugerencias()
            documento.Footer = CrearFooter()
            documento.Open()
            ' BuscarSugerencias always leaves two rows, the ANOTACIONES title and the text, so the
            ' table is added.
            If _dtSugerencias.Rows.Count > 1 Then
                documento.Add(_dtSugerencias)
            End If
            documento.Close()
            salida.Close()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    '**************************************************************************************************
    Private Shared Sub BuscarSugerencias()

        _dtSugerencias.DefaultCell.Padding = 1

        Dim tabFin As Single() = New Single(0) {80}

        ' Light grey (0.86) for the title cell; it is switched to white before the body cell.
        _dtSugerencias.DefaultCell.GrayFill = 0.86
        _dtSugerencias.DefaultCell.FixedHeight = 0

        _dtSugerencias.SetWidths(tabFin)
        _dtSugerencias.WidthPercentage = 100
        _dtSugerencias.DefaultCell.HorizontalAlignment = Element.ALIGN_LEFT

        'BORDE COMPLETO EN LA CELDA DE CABECERA
        _dtSugerencias.DefaultCell.Border = Rectangle.TOP_BORDER + Rectangle.LEFT_BORDER + Rectangle.RIGHT_BORDER + Rectangle.BOTTOM_BORDER

        ' Repeated at the top of each page through HeaderRows 1 below.
        _dtSugerencias.AddCell(New Phrase("ANOTACIONES", Font_TR_Bold_Mediana))

        _dtSugerencias.HeaderRows = 1
        _dtSugerencias.DefaultCell.MinimumHeight = 600
        _dtSugerencias.DefaultCell.GrayFill = 1
        Dim textoSugerencias As String = " "
        Dim SugerenciasRow As DSTSugerencias.SUGERENCIASRow
        ' Only the first SUGERENCIAS row is read; further rows are ignored, and an empty table
        ' makes Rows(0) throw, which reaches the caller unchanged.
        SugerenciasRow = CType(_dsSugerenciasLocal.SUGERENCIAS.Rows(0), DSTSugerencias.SUGERENCIASRow)
        ' A null text leaves the single-space body; otherwise leading and trailing blanks are
        ' trimmed.
        If Not SugerenciasRow.IsTEXTO_SUGERENCIANull() Then
            textoSugerencias = Trim(SugerenciasRow.TEXTO_SUGERENCIA)
        End If

        _dtSugerencias.AddCell(New Phrase(textoSugerencias, Font_TR_Normal_Pequena))

    End Sub
    '**************************************************************************************************
    Private Shared Function CrearHeaderInfSugerencias() As HeaderFooter
        Dim document As HeaderFooter
        Dim tituloInfSugerencias As String = "HOJA DE ANOTACIONES DEL CUESTIONARIO "

        Dim INF_PARAMETROSRow As DSTSugerencias.INF_PARAMETROSRow
        ' Row 0 of INF_PARAMETROS is read without null checks. Each title part is upper-cased and
        ' followed by a space, e.g. SUBTIPO "anual" and TIPO "general" give "HOJA DE ANOTACIONES
        ' DEL CUESTIONARIO ANUAL GENERAL " before EJERCICIO and TRIMESTRE.
        INF_PARAMETROSRow = CType(_dsSugerenciasLocal.INF_PARAMETROS.Rows(0), DSTSugerencias.INF_PARAMETROSRow)

        'CABECERA INFORME
        tituloInfSugerencias += INF_PARAMETROSRow.SUBTIPO_CUESTIONARIO.ToUpper + " "
        tituloInfSugerencias += INF_PARAMETROSRow.TIPO_CUESTIONARIO.ToUpper + " "
        tituloInfSugerencias += INF_PARAMETROSRow.EJERCICIO.ToUpper + " "
        tituloInfSugerencias += INF_PARAMETROSRow.TRIMESTRE.ToUpper + " "

        ' The company label and code are printed as stored; only the CIF is upper-cased.
        Dim TITULO_EMPRESA_CODIGO As String = INF_PARAMETROSRow.TITULO_EMPRESA_CODIGO
        Dim EMPRESA_CODIGO As String = INF_PARAMETROSRow.EMPRESA_CODIGO
        Dim EMPRESA_CIF As String = INF_PARAMETROSRow.CIF.ToUpper

        Dim imgLogo As Image = Image.GetInstance(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("Cyrania.CDRom.Cuestionarios.Negocio.logoInfPDF.jpg"))

        Try

            Dim phrCabeceraVacia_0 As Phrase = New Phrase(" " + Convert.ToChar(13) + Convert.ToChar(10))

            Dim phrLogo As Phrase = New Phrase(" ")
            Dim cLogo As Chunk
            imgLogo.ScalePercent(60)
            cLogo = New Chunk(imgLogo, 0, -5)
            Dim phrChunkLogo As Phrase = New Phrase("")
            phrChunkLogo.Add(cLogo)

            'COLOCAMOS EL LOGO NBE EN EL HEADER DEL INFORME
            phrLogo.Add(1, phrCabeceraVacia_0)
            phrLogo.Add(2, phrChunkLogo)
            phrLogo.Add(3, phrCabeceraVacia_0)

            ' The title becomes index 4, after the logo lines, in normal 10-point type ending in a
            ' line break.
            Dim phrCabeceraInf As Phrase = New Phrase(New Chunk(tituloInfSugerencias + Convert.ToChar(13) + Convert.ToChar(10), Font_TR_Normal_Grande))

            phrLogo.Add(4, phrCabeceraInf)

            ' Each bold 8-point label is followed by its normal 8-point value on the same line;
            ' the CRLF after the value ends that line.
            Dim phrCabeceraNbe As Phrase = New Phrase(TITULO_EMPRESA_CODIGO, Font_TR_Bold_Pequena)
            Dim phrCabeceraNBECod As Phrase = New Phrase(EMPRESA_CODIGO + Convert.ToChar(13) + Convert.ToChar(10), Font_TR_Normal_Pequena)
            phrLogo.Add(5, phrCabeceraNbe)
            phrLogo.Add(6, phrCabeceraNBECod)

            Dim phrCabeceraCIF As Phrase = New Phrase("CIF: ", Font_TR_Bold_Pequena)
            Dim phrCabeceraCIFCod As Phrase = New Phrase(EMPRESA_CIF + Convert.ToChar(13) + Convert.ToChar(10), Font_TR_Normal_Pequena)
            phrLogo.Add(7, phrCabeceraCIF)
            phrLogo.Add(8, phrCabeceraCIFCod)

            ' The layout matches the debugging-help header plus the title, company and CIF lines;
            ' a new header is built for every report.
            Dim CabeceraLogo As HeaderFooter = New HeaderFooter(phrLogo, False)
            CabeceraLogo.Border = 0
            CabeceraLogo.IsNumbered()
            document = CabeceraLogo

        Catch ex As Exception
            Throw ex
        End Try

        Return document
    End Function
    '**************************************************************************************************
    Private Shared Sub IniVariablesInfDepuracion()

        ' Resets all shared state used by the rule loaders, so a report starts with empty tables
        ' and no previous rule or set. It must run before BuscarReglasIncumplidas, since
        ' _pClaveValor has no value until it is set here.
        _dtReglasBasicas.Rows.Clear()
        _dtReglasComplemetarias.Rows.Clear()
        _sCod_ReglaRelacion_anterior = String.Empty
        _sCod_Conjunto_anterior = String.Empty
        _sTipoReglaBasica = String.Empty
        _sTipoReglaComplemetaria = String.Empty
        _DtReglasBasicasInicializada = False
        _DtReglasComplementariasInicializada = False
        _ContadorConjunto = 0
        _contadorDs = 0
        _numElementsDs = 0
        _ClaveValorJustificacion = "                                                      "
        _ClaveValorSeparador = "         "
        _ClaveValorCabecera = "CLAVE" + _ClaveValorSeparador + "VALOR" + Convert.ToChar(13) + Convert.ToChar(10)
        _DtReglasBasicasInicializada = False
        _DtReglasComplementariasInicializada = False
        _CabeceraExplicacion = "EXPLICACIÓN"
        ' The buffer starts with the same 75-character header that a flush resets it to.
        _pClaveValor = _ClaveValorJustificacion + "CLAVE" + _ClaveValorSeparador + "VALOR" + Convert.ToChar(13) + Convert.ToChar(10)

    End Sub
    '**************************************************************************************************
    Public Shared Sub ObtenerReportRelacionesIncumplidas(ByVal dsIncumplidas As DSTReglasIncumplidas2, ByVal nombreFicheroInforme As String)
        Try
            ' The dataset is stored, then every row is loaded into the two tables, and only then
            ' is the header built from the same dataset.
            IniVariablesInfDepuracion()
            _dsIncumplidasLocal = dsIncumplidas
            BuscarReglasIncumplidas()

            ' A4 is rotated to landscape to fit the three wide columns.
            Dim documento As New Document(PageSize.A4.Rotate, 10, 10, 10, 10)
            Dim salida As New FileStream(nombreFicheroInforme, FileMode.Create)
            ' The writer is kept so PageEmpty can be set after Open.
            Dim escritor As PdfWriter = PdfWriter.GetInstance(documento, salida)
            documento.SetMargins(40, 50, 50, 30)
            documento.Header = CrearHeaderInfDepuracion()
            documento.Footer = CrearFooter()
            documento.Open()
            ' Sin relaciones incumplidas queda la página de la cabecera (un documento sin páginas no se cierra).
            escritor.PageEmpty = False
            'PRIMERO METEMOS LAS BÁSICAS EN EL DOCUMENTO
            'Y LUEGO LAS COMPLEMENTARIAS. ESTO ES PORQUE LAS BASICAS SE METEN EN EL DOCUMENTO
            'CUANDO SE LEE EL TIPO DE REGLA (SI CORRESPONDE A REGLA BASICA), CON LO CUAL SON LAS PRIMERAS
            'QUE SE AÑADEN. PERO LA CLAVE-VALOR DE LAS BASICAS SE GRABA CUANDO SE SALTA A LAS COMPLEMENTARIAS
            'POR TANTO LA ULTIMA LINEA(NO SE PORQUE) NO SE METE EN LA TABLA.
            'DE AHÍ QUE SE SOLVENTE METIENDO LA TABLA DE LAS COMPLEMENTARIAS CON LO CUAL SE HACE EL UNICO VOLCADO
            'RESTANTE DE LAS BASICAS Y PODEMOS VOLCAR TAMBIEN LA TABLA DE COMPLEMENTARIAS

            'BÁSICAS-----------------------------------------------------
            If _dtReglasBasicas.Rows.Count > 2 Then
                ' Without complementary rules nothing has flushed the last basic rule's
                ' key/value block yet.
                If Not _DtReglasComplementariasInicializada Then CargarClaveValorBasicas()
                ' A count above 2 means at least one rule row beyond the title and heading rows
                ' from IniDtReglasBasicas; if no basic row arrived, the table was never
                ' initialized and has no rows.
                documento.Add(_dtReglasBasicas)
                'HACEMOS SALTO DE PÁGINA AL METER LAS PRIMERAS REGLAS BÁSICAS Y LUEGO LAS COMPLEMENTARIAS
                documento.NewPage()
            End If

            'COMPLEMENTARIAS-------------------------------------
            If _dtReglasComplemetarias.Rows.Count > 2 Then
                ' Nothing else writes the last complementary rule's key/value block, so it is
                ' flushed here; the Length > 75 guard inside makes this a no-op when only the
                ' header is pending.
                CargarClaveValorComplemetarias()
                documento.Add(_dtReglasComplemetarias)
            End If

            documento.Close()
            salida.Close()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '**************************************************************************************************
    Private Shared Sub BuscarReglasIncumplidas()

        Dim drIncumplidas As DSTReglasIncumplidas2.REGLAS_INCUMPLIDASRow

        'RECORREMOS TODAS LAS REGLAS INCUMPLIDAS DEL DATASET
        For Each drIncumplidas In _dsIncumplidasLocal.REGLAS_INCUMPLIDAS.Rows
            ' Rows are processed in dataset order and each is compared with the previous one. Rows
            ' of one rule must be adjacent and all basic rows must precede complementary ones:
            ' both kinds share _pClaveValor and the previous rule code, and the basic block is
            ' flushed for the last time when the first complementary row arrives.
            Dim sCod_Conjunto As String = drIncumplidas.COD_CONJUNTO

            'SI SE TRATA DE UNA REGLA BÁSICA
            If sCod_Conjunto = "CD_ROM básicas" OrElse sCod_Conjunto = "CD-ROM" Then

                ' Only these two set codes go to the basic table; every other set code is treated
                ' as complementary.
                CargaReglasBasicas(drIncumplidas)

            Else
                'SINO SE TRATA DE UNA REGLA COMPLEMENTARIAS
                CargaReglasComplementarias(drIncumplidas)

            End If
            _contadorDs += 1

        Next


    End Sub
    '**************************************************************************************************
    Private Shared Function CrearHeaderInfDepuracion() As HeaderFooter
        Dim document As HeaderFooter

        Dim tituloInfDepuracion As String = " INFORME DE DEPURACIÓN DEL CUESTIONARIO "
        '*********************************************************************************************************************
        'Se modifica la forma de obtener los datos del Header de la cabecera 
        'Se obtienen de tabla de parámetros y no de la tabla de datos.
        '*********************************************************************************************************************

        Dim INF_PARAMETROSRow As DSTReglasIncumplidas2.INF_PARAMETROSRow
        ' This dataset must also hold an INF_PARAMETROS row, even when no rule was broken; the
        ' rest mirrors CrearHeaderInfSugerencias with a different title.
        INF_PARAMETROSRow = CType(
            _dsIncumplidasLocal.INF_PARAMETROS.Rows(0), DSTReglasIncumplidas2.INF_PARAMETROSRow)


        'CABECERA INFORME
        tituloInfDepuracion += INF_PARAMETROSRow.SUBTIPO_CUESTIONARIO.ToUpper + " "
        tituloInfDepuracion += INF_PARAMETROSRow.TIPO_CUESTIONARIO.ToUpper + " "
        tituloInfDepuracion += INF_PARAMETROSRow.EJERCICIO.ToUpper + " "
        tituloInfDepuracion += INF_PARAMETROSRow.TRIMESTRE.ToUpper + " "

        Dim TITULO_EMPRESA_CODIGO As String = INF_PARAMETROSRow.TITULO_EMPRESA_CODIGO
        Dim EMPRESA_CODIGO As String = INF_PARAMETROSRow.EMPRESA_CODIGO
        Dim EMPRESA_CIF As String = INF_PARAMETROSRow.CIF.ToUpper

        Dim imgLogo As Image = Image.GetInstance(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("Cyrania.CDRom.Cuestionarios.Negocio.logoInfPDF.jpg"))

        Try

            Dim phrCabeceraVacia_0 As Phrase = New Phrase(" " + Convert.ToChar(13) + Convert.ToChar(10))

            Dim phrLogo As Phrase = New Phrase(" ")
            Dim cLogo As Chunk
            imgLogo.ScalePercent(60)
            cLogo = New Chunk(imgLogo, 0, -5)
            Dim phrChunkLogo As Phrase = New Phrase("")
            phrChunkLogo.Add(cLogo)

            'COLOCAMOS EL LOGO NBE EN EL HEADER DEL INFORME
            phrLogo.Add(1, phrCabeceraVacia_0)
            phrLogo.Add(2, phrChunkLogo)
            phrLogo.Add(3, phrCabeceraVacia_0)

            ' The title becomes index 4, after the logo and the blank lines around it.
            Dim phrCabeceraInf As Phrase = New Phrase(New Chunk(tituloInfDepuracion + Convert.ToChar(13) + Convert.ToChar(10), Font_TR_Normal_Grande))

            phrLogo.Add(4, phrCabeceraInf)

            Dim phrCabeceraNbe As Phrase = New Phrase(TITULO_EMPRESA_CODIGO, Font_TR_Bold_Pequena)
            Dim phrCabeceraNBECod As Phrase = New Phrase(EMPRESA_CODIGO + Convert.ToChar(13) + Convert.ToChar(10), Font_TR_Normal_Pequena)
            phrLogo.Add(5, phrCabeceraNbe)
            phrLogo.Add(6, phrCabeceraNBECod)

            Dim phrCabeceraCIF As Phrase = New Phrase("CIF: ", Font_TR_Bold_Pequena)
            Dim phrCabeceraCIFCod As Phrase = New Phrase(EMPRESA_CIF + Convert.ToChar(13) + Convert.ToChar(10), Font_TR_Normal_Pequena)
            phrLogo.Add(7, phrCabeceraCIF)
            phrLogo.Add(8, phrCabeceraCIFCod)

            Dim CabeceraLogo As HeaderFooter = New HeaderFooter(phrLogo, False)
            CabeceraLogo.Border = 0
            CabeceraLogo.IsNumbered()
            document = CabeceraLogo

        Catch ex As Exception
            Throw ex
        End Try

        Return document
    End Function
    '**************************************************************************************************
    Private Shared Function CrearFooter() As HeaderFooter

        ' True numbers the footer: iText writes the current page number after the phrase, so page
        ' 3 shows "Página número: 3", aligned to the right.
        Dim Pie As HeaderFooter = New HeaderFooter(New Phrase(New Chunk("Página número: ", Font_TR_Normal_Pequena)), True)
        Pie.Border = 0
        Pie.Alignment = Element.ALIGN_RIGHT

        Return Pie

    End Function
    '**************************************************************************************************
    Private Shared Sub IniDtReglasBasicas(ByVal numcolumns As Integer)

        ' Builds the two header rows once per report: a title row with the set name, then the grey
        ' column headings. HeaderRows 2 repeats both on every page of the table.
        _dtReglasBasicas.DefaultCell.Padding = 3


        ' Relative widths 15:54:48 out of 117, so at 100% width the columns get about 12.8%, 46.2%
        ' and 41% of the text width.
        Dim tabFin As Single() = New Single() {15, 54, 48}

        _dtReglasBasicas.DefaultCell.GrayFill = 1
        _dtReglasBasicas.SetWidths(tabFin)
        _dtReglasBasicas.WidthPercentage = 100
        _dtReglasBasicas.DefaultCell.HorizontalAlignment = Element.ALIGN_LEFT

        _dtReglasBasicas.DefaultCell.Border = Cell.NO_BORDER
        ' _sTipoReglaBasica holds the set code of the row that triggered initialization, so this
        ' title shows only the first basic row's set.
        _dtReglasBasicas.AddCell(New Phrase(_sTipoReglaBasica, Font_TR_Normal_Mediana))

        _dtReglasBasicas.DefaultCell.Border = Cell.NO_BORDER
        _dtReglasBasicas.AddCell(New Phrase(" ", Font_TR_Normal_Mediana))

        _dtReglasBasicas.DefaultCell.Border = Cell.NO_BORDER
        _dtReglasBasicas.AddCell(New Phrase(" ", Font_TR_Normal_Mediana))

        _dtReglasBasicas.DefaultCell.GrayFill = 0.86

        _dtReglasBasicas.DefaultCell.Border = Rectangle.TOP_BORDER + Rectangle.BOTTOM_BORDER + Rectangle.LEFT_BORDER
        _dtReglasBasicas.AddCell(New Phrase("SECUENCIA", Font_TR_Normal_Mediana))

        ' 19 holds the TOP (1) and BOTTOM (2) bits but neither LEFT (4) nor RIGHT (8); the middle
        ' heading gets only horizontal lines, and with its neighbours' outer edges the heading row
        ' reads as one box.
        _dtReglasBasicas.DefaultCell.Border = 19
        _dtReglasBasicas.AddCell(New Phrase("CONCEPTO", Font_TR_Normal_Mediana))

        _dtReglasBasicas.DefaultCell.Border = Rectangle.TOP_BORDER + Rectangle.BOTTOM_BORDER + Rectangle.RIGHT_BORDER
        _dtReglasBasicas.AddCell(New Phrase("FÓRMULA", Font_TR_Normal_Mediana))

        ' Both rows above repeat on every page.
        _dtReglasBasicas.HeaderRows = 2
        'BORDE INFERIOR
        _dtReglasBasicas.DefaultCell.Border = 2
    End Sub
    '**************************************************************************************************
    Private Shared Sub IniDtREglasComplementarias(ByVal numcolumns As Integer)

        Try
            ' The layout matches the basic table; the difference is that NoWrap is on for the
            ' title row only.
            _dtReglasComplemetarias.DefaultCell.Padding = 3

            Dim tabPrimera As Single() = New Single() {115, 1, 1}
            _dtReglasComplemetarias.DefaultCell.GrayFill = 1
            _dtReglasComplemetarias.SetWidths(tabPrimera)
            _dtReglasComplemetarias.WidthPercentage = 100
            _dtReglasComplemetarias.DefaultCell.HorizontalAlignment = Element.ALIGN_LEFT
            ' Keeps the set name on one line; it is switched back off before the heading row.
            _dtReglasComplemetarias.DefaultCell.NoWrap = True
            _dtReglasComplemetarias.DefaultCell.Border = Cell.NO_BORDER
            _dtReglasComplemetarias.AddCell(New Phrase(_sTipoReglaComplemetaria, Font_TR_Normal_Mediana))

            _dtReglasComplemetarias.DefaultCell.Border = Cell.NO_BORDER
            _dtReglasComplemetarias.AddCell(New Phrase(" ", Font_TR_Normal_Mediana))

            _dtReglasComplemetarias.DefaultCell.Border = Cell.NO_BORDER
            _dtReglasComplemetarias.AddCell(New Phrase(" ", Font_TR_Normal_Mediana))

            ' These widths replace the ones set above for the whole table, so both rule tables
            ' share the 15:54:48 columns.
            Dim tabFin As Single() = New Single() {15, 54, 48}
            _dtReglasComplemetarias.SetWidths(tabFin)
            _dtReglasComplemetarias.DefaultCell.ExtraParagraphSpace = 0
            _dtReglasComplemetarias.DefaultCell.NoWrap = False
            _dtReglasComplemetarias.DefaultCell.GrayFill = 0.86

            _dtReglasComplemetarias.DefaultCell.Border = Rectangle.TOP_BORDER + Rectangle.BOTTOM_BORDER + Rectangle.LEFT_BORDER
            _dtReglasComplemetarias.AddCell(New Phrase("SECUENCIA", Font_TR_Normal_Mediana))

            _dtReglasComplemetarias.DefaultCell.Border = 19
            _dtReglasComplemetarias.AddCell(New Phrase("CONCEPTO", Font_TR_Normal_Mediana))

            _dtReglasComplemetarias.DefaultCell.Border = Rectangle.TOP_BORDER + Rectangle.BOTTOM_BORDER + Rectangle.RIGHT_BORDER
            _dtReglasComplemetarias.AddCell(New Phrase("FÓRMULA", Font_TR_Normal_Mediana))

            ' The title and heading rows repeat on every page.
            _dtReglasComplemetarias.HeaderRows = 2

            _dtReglasComplemetarias.DefaultCell.Border = 2

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    '******************************************************************************************************
    Private Shared Sub CargaReglasBasicas(ByVal ro As DSTReglasIncumplidas2.REGLAS_INCUMPLIDASRow)
        ' Handles one dataset row. A row with a new rule code first flushes the previous rule's
        ' pending block, then writes the code, description and formula (plus an explanation row).
        ' Every row then buffers its key/value line. Rows R1/k1, R1/k2, R2/k3 give: R1 row; k1 and
        ' k2 buffered; at R2 the header+k1+k2 block is written, then the R2 row; k3 waits for the
        ' next flush.
        Try
            Dim sCod_Conjunto As String = ro.COD_CONJUNTO
            Dim sCod_ReglaRelacion As String = String.Empty
            Dim sCod_Clave As String = String.Empty
            Dim sDescripcion As String = String.Empty
            Dim sDescripcionFormula As String = String.Empty
            Dim sValor As String = String.Empty

            ' Content returns only the text, so the font is dropped; the value matters only when
            ' the table is initialized.
            _sTipoReglaBasica = New Phrase(sCod_Conjunto + Convert.ToChar(13) + Convert.ToChar(10), Font_TR_Bold_Pequena).Content

            'INICIALIZAMOS DATATABLE DE TIPO REGLA BASICAS
            If _DtReglasBasicasInicializada = False Then
                IniDtReglasBasicas(3)
                _DtReglasBasicasInicializada = True
            End If

            ' IniDtReglasBasicas leaves the fill grey; data cells are white.
            _dtReglasBasicas.DefaultCell.GrayFill = 1

            ' On the first row the previous set is empty but the counter is 0, so nothing is
            ' flushed. Switching between the two basic sets writes the last rule's pending block
            ' before the new set's rows.
            If _sCod_Conjunto_anterior <> sCod_Conjunto Then
                If _ContadorConjunto > 0 Then
                    'CONTROLAMOS SI EL CONTENIDO DE CLAVE-VALOR YA ES MAYOR QUE EL DE LA TABLA CORRESPONDIENTE
                    'PARA VOLCARLO
                    If _pClaveValor.Length > 75 Then
                        CargarClaveValorBasicas()
                    End If
                    _ContadorConjunto = 0
                End If
            End If

            ' These two columns are read without null checks; the three below fall back to empty
            ' strings.
            sCod_ReglaRelacion = ro.COD_REGLARELACION
            sCod_Clave = ro.COD_CLAVE

            If Not ro.IsDESCRIPCIONNull Then
                sDescripcion = ro.DESCRIPCION
            Else
                sDescripcion = String.Empty
            End If

            If Not ro.IsDESCRIPCION_FORMULANull Then
                sDescripcionFormula = ro.DESCRIPCION_FORMULA
            Else
                sDescripcionFormula = String.Empty
            End If

            If Not ro.IsVALORNull Then
                sValor = ro.VALOR
            Else
                sValor = String.Empty
            End If

            Dim ind As Integer = 0
            ' Border 1 is a top line only, so each new rule row starts with a line above it.
            _dtReglasBasicas.DefaultCell.Border = 1
            ' Runs three times, once per column, only when the rule code differs from the previous
            ' row's; a repeated code skips it and only adds a key/value line.
            While (ind < _NumColumns AndAlso _sCod_ReglaRelacion_anterior <> sCod_ReglaRelacion)

                'CONTROLAMOS SI EL CONTENIDO DE CLAVE-VALOR YA ES MAYOR QUE EL DE LA TABLA CORRESPONDIENTE
                'PARA VOLCARLO
                If _pClaveValor.Length > 75 Then
                    CargarClaveValorBasicas()
                    _dtReglasBasicas.DefaultCell.Border = 1
                    If _contadorDs = _numElementsDs - 2 Then
                        _dtReglasBasicas.DefaultCell.Border = Rectangle.BOTTOM_BORDER
                    End If


                End If

                'MODIFICADOS LOS BORDES Y EL ESPACIO EN BLANCO SUPERIOR DE LAS REGLAS BÁSICas PARA QUE
                'AL IMPRIMIRSE EN EL FOPEA, NO HAYA SOLAPAMIENTOS DE TEXTO.
                'LINEA SUPERIOR
                If _sCod_ReglaRelacion_anterior <> sCod_ReglaRelacion Then
                    If Not ro.IsEXPLICACIONNull Then
                        _dtReglasBasicas.DefaultCell.Border = 1
                    End If
                End If
                ' The pass number selects the column: rule code, description, then formula.
                If ind = 0 Then
                    _dtReglasBasicas.AddCell(New Phrase(sCod_ReglaRelacion, FontFactory.GetFont("Times-Roman", 8, Font.NORMAL)))
                End If
                If ind = 1 Then
                    _dtReglasBasicas.AddCell(New Phrase(sDescripcion, FontFactory.GetFont("Times-Roman", 8, Font.NORMAL)))
                End If
                If ind = 2 Then
                    _dtReglasBasicas.AddCell(New Phrase(sDescripcionFormula, FontFactory.GetFont("Times-Roman", 8, Font.NORMAL)))
                    ' Still true here because the previous rule code is updated only below. The
                    ' explanation row is blank, label plus line break plus text, blank, with no
                    ' borders, so it fills exactly one three-cell row.
                    If _sCod_ReglaRelacion_anterior <> sCod_ReglaRelacion Then
                        If Not ro.IsEXPLICACIONNull Then
                            _dtReglasBasicas.DefaultCell.Border = 0
                            _dtReglasBasicas.AddCell(New Phrase(" ", FontFactory.GetFont("Times-Roman", 8, Font.NORMAL)))
                            _dtReglasBasicas.AddCell(New Phrase(_CabeceraExplicacion + Convert.ToChar(13) + Convert.ToChar(10) + ro.EXPLICACION, FontFactory.GetFont("Times-Roman", 8, Font.NORMAL)))
                            _dtReglasBasicas.AddCell(New Phrase(" ", FontFactory.GetFont("Times-Roman", 8, Font.NORMAL)))
                        End If
                    End If
                    ' Updated after the third cell, so the key/value loop below treats this row as
                    ' the current rule.
                    _sCod_ReglaRelacion_anterior = sCod_ReglaRelacion
                    _sCod_Conjunto_anterior = sCod_Conjunto
                End If

                ind += 1
            End While

            ind = 0

            ' Runs at most once, and for every row, since the condition holds after the loop
            ' above. Each line is justification + key + separator + 4 spaces + value + CRLF, e.g.
            ' key A1 and value 10 are printed 13 spaces apart.
            While (ind < 1 AndAlso _sCod_ReglaRelacion_anterior = sCod_ReglaRelacion)
                ' DUMMY keys add nothing; a rule whose only key is DUMMY keeps the buffer at 75
                ' characters and gets no key/value row.
                If sCod_Clave <> "DUMMY" Then
                    Dim clavevalor As String = _ClaveValorJustificacion + sCod_Clave + _ClaveValorSeparador + "    " + sValor + Convert.ToChar(13) + Convert.ToChar(10)
                    _pClaveValor += clavevalor
                End If
                ind += 1
            End While

            ' Counted so a later set change knows this set has rows whose block may need flushing.
            _ContadorConjunto += 1

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '******************************************************************************************************
    Private Shared Sub CargaReglasComplementarias(ByVal ro As DSTReglasIncumplidas2.REGLAS_INCUMPLIDASRow)
        ' Mirrors CargaReglasBasicas on the complementary table. The differences: the first
        ' complementary row flushes the basics' last block into the basic table, and set changes
        ' flush into the complementary table.
        Try
            Dim sCod_Conjunto As String = ro.COD_CONJUNTO
            Dim sCod_ReglaRelacion As String = String.Empty
            Dim sCod_Clave As String = String.Empty
            Dim sDescripcion As String = String.Empty
            Dim sDescripcionFormula As String = String.Empty
            Dim sValor As String = String.Empty

            _sTipoReglaComplemetaria = New Phrase(sCod_Conjunto + Convert.ToChar(13) + Convert.ToChar(10), Font_TR_Bold_Pequena).Content

            'INICIALIZAMOS DATATABLE DE TIPO REGLA COMPLEMENTARIAS
            If _DtReglasComplementariasInicializada = False Then
                IniDtREglasComplementarias(3)
                _DtReglasComplementariasInicializada = True
                ' The last basic rule's block must be written before any complementary row adds to
                ' the shared buffer, or basic keys would appear under a complementary rule; this
                ' is why the report method flushes basics itself only when no complementary row
                ' existed.
                If _pClaveValor.Length > 75 Then
                    'CARGAMOS CLAVE-VALOR TOTAL DE BÁSICAS
                    CargarClaveValorBasicas()
                    'volvemos a poner la _ds en 1 para complemetarias
                    _dtReglasComplemetarias.DefaultCell.Border = 1
                End If

            End If

            _dtReglasComplemetarias.DefaultCell.GrayFill = 1
            'AL CAMBIAR DE CONJUNTO (BÁSICAS SI/COMPLEMENTARIAS SI) DE LA COLUMNA NO-VALOR DEL DATASET
            'SE CARGA TODA SU CLAVE-VALOR CORRESPONDIENTE EN LAS COMPLEMENTARIAS
            If _sCod_Conjunto_anterior <> sCod_Conjunto Then
                If _ContadorConjunto > 0 Then
                    If _pClaveValor.Length > 75 Then
                        'ACUMULAMOS LA JUSTIFICACIÓN DE LA REGLA INCUMPLIDA
                        CargarClaveValorComplemetarias()
                        _dtReglasComplemetarias.DefaultCell.Border = 1
                    End If
                    _ContadorConjunto = 0
                End If
            End If

            sCod_ReglaRelacion = ro.COD_REGLARELACION
            sCod_Clave = ro.COD_CLAVE

            If Not ro.IsDESCRIPCIONNull Then
                sDescripcion = ro.DESCRIPCION
            Else
                sDescripcion = String.Empty
            End If

            If Not ro.IsDESCRIPCION_FORMULANull Then
                sDescripcionFormula = ro.DESCRIPCION_FORMULA
            Else
                sDescripcionFormula = String.Empty
            End If

            If Not ro.IsVALORNull Then
                sValor = ro.VALOR
            Else
                sValor = String.Empty
            End If

            Dim ind As Integer = 0
            _dtReglasComplemetarias.DefaultCell.Border = 1
            ' The same three-pass rule row as in CargaReglasBasicas, with the pending block
            ' flushed on the first pass.
            While (ind < _NumColumns AndAlso _sCod_ReglaRelacion_anterior <> sCod_ReglaRelacion)
                'MODIFICADOS LOS BORDES Y EL ESPACIO EN BLANCO SUPERIOR DE LAS REGLAS BÁSICas PARA QUE
                'AL IMPRIMIRSE EN EL FOPEA, NO HAYA SOLAPAMIENTOS DE TEXTO.

                'CONTROLAMOS SI EL CONTENIDO DE CLAVE-VALOR YA ES MAYOR QUE EL DE LA TABLA CORRESPONDIENTE
                'PARA VOLCARLO
                If _pClaveValor.Length > 75 Then
                    CargarClaveValorComplemetarias()
                    _dtReglasComplemetarias.DefaultCell.Border = 1
                    If _contadorDs = _numElementsDs - 2 Then
                        _dtReglasComplemetarias.DefaultCell.Border = 1
                    End If
                End If

                If _sCod_ReglaRelacion_anterior <> sCod_ReglaRelacion Then
                    If Not ro.IsEXPLICACIONNull Then
                        _dtReglasComplemetarias.DefaultCell.Border = 1
                    End If
                End If
                If ind = 0 Then
                    _dtReglasComplemetarias.AddCell(New Phrase(sCod_ReglaRelacion, FontFactory.GetFont("Times-Roman", 8, Font.NORMAL)))
                End If
                If ind = 1 Then
                    _dtReglasComplemetarias.AddCell(New Phrase(sDescripcion, FontFactory.GetFont("Times-Roman", 8, Font.NORMAL)))
                End If
                If ind = 2 Then
                    _dtReglasComplemetarias.AddCell(New Phrase(sDescripcionFormula, FontFactory.GetFont("Times-Roman", 8, Font.NORMAL)))
                    If _sCod_ReglaRelacion_anterior <> sCod_ReglaRelacion Then
                        If Not ro.IsEXPLICACIONNull Then
                            _dtReglasComplemetarias.DefaultCell.Border = 0
                            _dtReglasComplemetarias.AddCell(New Phrase(" ", FontFactory.GetFont("Times-Roman", 8, Font.NORMAL)))
                            _dtReglasComplemetarias.AddCell(New Phrase(_CabeceraExplicacion + Convert.ToChar(13) + Convert.ToChar(10) + ro.EXPLICACION, FontFactory.GetFont("Times-Roman", 8, Font.NORMAL)))
                            _dtReglasComplemetarias.AddCell(New Phrase(" ", FontFactory.GetFont("Times-Roman", 8, Font.NORMAL)))
                        End If
                    End If
                    _sCod_ReglaRelacion_anterior = sCod_ReglaRelacion
                    _sCod_Conjunto_anterior = sCod_Conjunto
                End If

                ind += 1
            End While

            ind = 0

            ' Runs once per row and buffers this row's key/value line unless the key is DUMMY.
            While (ind < 1 AndAlso _sCod_ReglaRelacion_anterior = sCod_ReglaRelacion)
                If sCod_Clave <> "DUMMY" Then
                    Dim clavevalor As String = _ClaveValorJustificacion + sCod_Clave + _ClaveValorSeparador + "    " + sValor + Convert.ToChar(13) + Convert.ToChar(10)
                    _pClaveValor += clavevalor
                End If
                ind += 1
            End While

            ' Counted so a later set change knows this set has rows.
            _ContadorConjunto += 1

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    '******************************************************************************************************

    Private Shared Sub CargarClaveValorComplemetarias()

        ' Writes the pending block as a full row: blank, block in the middle column, blank, all
        ' with bottom borders closing the rule. The buffer then returns to the header. With
        ' nothing pending the call does nothing, so callers may call it whenever a rule may have
        ' ended.
        If _pClaveValor.Length > 75 Then
            'ACUMULAMOS LA JUSTIFICACIÓN DE LA REGLA INCUMPLIDA

            _dtReglasComplemetarias.DefaultCell.Border = Rectangle.BOTTOM_BORDER
            _dtReglasComplemetarias.AddCell(New Phrase(" ", FontFactory.GetFont("Times-Roman", 8, Font.NORMAL)))
            _dtReglasComplemetarias.AddCell(New Phrase(_pClaveValor, FontFactory.GetFont("Times-Roman", 8, Font.NORMAL)))
            _dtReglasComplemetarias.AddCell(New Phrase(" ", FontFactory.GetFont("Times-Roman", 8, Font.NORMAL)))

            ' The reset value equals the initial one set by IniVariablesInfDepuracion.
            _pClaveValor = _ClaveValorJustificacion + _ClaveValorCabecera

        End If
    End Sub
    '*****************************************************************************************************************************
    Private Shared Sub CargarClaveValorBasicas()

        ' Same as CargarClaveValorComplemetarias on the basic table; it is called by the basic
        ' loader, by the first complementary row and by the report method when no complementary
        ' rows exist.
        If _pClaveValor.Length > 75 Then
            'ACUMULAMOS LA JUSTIFICACIÓN DE LA REGLA INCUMPLIDA
            _dtReglasBasicas.DefaultCell.Border = Rectangle.BOTTOM_BORDER
            _dtReglasBasicas.AddCell(New Phrase(" ", FontFactory.GetFont("Times-Roman", 8, Font.NORMAL)))
            _dtReglasBasicas.AddCell(New Phrase(_pClaveValor, FontFactory.GetFont("Times-Roman", 8, Font.NORMAL)))
            _dtReglasBasicas.AddCell(New Phrase(" ", FontFactory.GetFont("Times-Roman", 8, Font.NORMAL)))

            _pClaveValor = _ClaveValorJustificacion + _ClaveValorCabecera

        End If
    End Sub


End Class
