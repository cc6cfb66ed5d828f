' Wraps one Aplicacion instance in a simpler facade that opens a Formul, prints it, and exports
' its pages as TIFF or PNG, either to a file or to an in-memory list. Every public member forwards
' to the shared _aplicacio field. The properties map onto its settings, and Open hands it the form
' through Create. The Imprimir overloads build PrintEventArgs for Print, and the export overloads
' build FileSaveEventArgs or MemSaveEventArgs for SaveAs and SaveMem. Open only calls Create once
' a form has been supplied, and Close ends the session through Quit.
Imports Galvelor.alviLia.MiroRen
Imports Galvelor.alviLia.Visor.ES
Imports Galvelor.alviLia.Visor.Negocio

Public Class NetTramitPrint
    ''' <summary>
    ''' The first three members map one to one onto Aplicacion.eEspaiPintarTexte (Petit, Normal,
    ''' Gran) in the EspacioSeparacionTexto property.
    ''' </summary>
    Public Enum eEspacioSeparacionTexto
        Pequeno
        Normal
        Grande
        ' Other spellings used by the batch and agent callers; all of them ask for the wider spacing
        MaximoInt = Grande
        ''' <summary>
        ''' Select Case compares values, so each alias reaches the Case Grande branch of the
        ''' EspacioSeparacionTexto setter, and the getter returns that same shared value.
        ''' </summary>
        ESTDos = Grande
        SEPARACION_PX1 = Grande
        Aumentado = Grande
        Separacion = Grande
    End Enum

    ''' <summary>
    ''' Special pages to rasterize. The value is handed on as the print type (tipImp):
    ''' SIN_PAGINAS_ESPECIALES exports every page, MARGINAL_INFERIOR only the pages marked for print type 4.
    ''' </summary>
    Public Enum ePrintPaginasEspeciales
        SIN_PAGINAS_ESPECIALES = -1
        MARGINAL_INFERIOR = 4
    End Enum

    ''' <summary>
    ''' Every member of the class reads or drives this single instance, so settings made through the
    ''' properties apply to all later prints and exports.
    ''' </summary>
    Private _aplicacio As New Aplicacion

    Private _form As Formul
    ''' <summary>
    ''' Field initializers run in declaration order, so _aplicacio already exists when these three
    ''' objects are built around it; moving them above it would hand them Nothing.
    ''' </summary>
    Private _alviLiaMem As New alviLiaMemoria(_aplicacio)
    Private _impressio As New Impressio(_aplicacio)
    Private _exportacio As New Exportacio(_aplicacio)


    ''' <summary>
    ''' (enable,disable) the MessageBox
    ''' </summary>
    Public Property mensajesActivos As Boolean
        Get
            Return _aplicacio.MissatgesImpressioActius
        End Get
        Set(value As Boolean)
            _aplicacio.MissatgesImpressioActius = value
        End Set
    End Property

    Public Property Formulario As Formul
        Get
            Return _form
        End Get
        Set(value As Formul)
            _form = value
        End Set
    End Property


    ''' <summary>
    ''' Reads and writes the print document name of the application's active form; with no active
    ''' form, the getter returns an empty string and the setter silently discards the value.
    ''' </summary>
    Public Property TituloImpresion As String
        Get
            If _aplicacio.ActiveFormulario IsNot Nothing Then
                Return _aplicacio.ActiveFormulario.NombreDocumentoImpresion
            End If

            Return String.Empty
        End Get
        Set(value As String)
            If _aplicacio.ActiveFormulario IsNot Nothing Then
                _aplicacio.ActiveFormulario.NombreDocumentoImpresion = value
            End If
        End Set
    End Property

    Public Property EspacioSeparacionTexto As eEspacioSeparacionTexto
        Get
            Dim espaciado As eEspacioSeparacionTexto
            ' A value outside the three mapped cases leaves espaciado at its default of 0, which
            ' is Pequeno.
            Select Case _aplicacio.EspaiPintarTexte
                Case Aplicacion.eEspaiPintarTexte.Petit
                    espaciado = eEspacioSeparacionTexto.Pequeno
                Case Aplicacion.eEspaiPintarTexte.Normal
                    espaciado = eEspacioSeparacionTexto.Normal
                Case Aplicacion.eEspaiPintarTexte.Gran
                    espaciado = eEspacioSeparacionTexto.Grande
            End Select
            Return espaciado
        End Get
        Set(value As eEspacioSeparacionTexto)
            ' Any value outside the three cases leaves the application's spacing unchanged.
            Select Case value
                Case eEspacioSeparacionTexto.Pequeno
                    _aplicacio.EspaiPintarTexte = Aplicacion.eEspaiPintarTexte.Petit
                Case eEspacioSeparacionTexto.Normal
                    _aplicacio.EspaiPintarTexte = Aplicacion.eEspaiPintarTexte.Normal
                Case eEspacioSeparacionTexto.Grande
                    _aplicacio.EspaiPintarTexte = Aplicacion.eEspaiPintarTexte.Gran
            End Select
        End Set
    End Property

    Public Sub New()
        ' Set at construction, so the flag is already in place before Open passes any form to
        ' Create.
        _aplicacio.Modificable = False
    End Sub

    Public Sub Open()

        ' Without a form this does nothing and raises no error, so later print or export calls
        ' receive no new form from here.
        If _form IsNot Nothing Then
            _aplicacio.Create(Nothing, New NewEventArgs(_form))
        End If

    End Sub
    ''' <summary>
    ''' Stores the form first, so the Formulario property keeps reporting the last form opened.
    ''' </summary>
    Public Sub Open(form As Formul)
        Formulario = form
        Open()
    End Sub

    Public Sub Close()
        _aplicacio.Quit(Me, Nothing)
    End Sub

    ''' <summary>
    ''' When imprimirDirecto is False, the dialog path ignores pags, tipImp and resolucion.
    ''' </summary>
    Public Sub Imprimir(imprimirDirecto As Boolean, pags As ArrayList, tipImp As Integer, resolucion As Integer)

        Dim listaPags As List(Of Integer) = Nothing

        If pags IsNot Nothing Then

            listaPags = New List(Of Integer)

            ' Copies the untyped ArrayList into a List(Of Integer). Each element is converted to
            ' Integer, so an element that cannot convert throws InvalidCastException before
            ' anything prints. With pags Nothing, the list stays Nothing and is passed on that
            ' way.
            For Each pag As Integer In pags
                listaPags.Add(pag)
            Next

        End If

        If imprimirDirecto Then

            ' Direct printing here passes an empty printer name, whereas the next overload passes
            ' the caller's printer name in the same position.
            _aplicacio.Print(Me, New PrintEventArgs(eTipusImpressio.Directa, "", tipImp, resolucion, True, listaPags))

        Else

            ' Same call as the parameterless Imprimir.
            _aplicacio.Print(Me, New PrintEventArgs(eTipusImpressio.Dialog))

        End If

    End Sub

    ''' <summary>
    ''' Always prints directly, with the same page copying as the Boolean overload.
    ''' </summary>
    Public Sub Imprimir(nombreImpresora As String, pags As ArrayList, tipImp As Integer, resolucion As Integer)

        Dim listaPags As List(Of Integer) = Nothing

        If pags IsNot Nothing Then

            listaPags = New List(Of Integer)

            For Each pag As Integer In pags
                listaPags.Add(pag)
            Next

        End If

        _aplicacio.Print(Me, New PrintEventArgs(eTipusImpressio.Directa, nombreImpresora, tipImp, resolucion, True, listaPags))

    End Sub

    Public Sub Imprimir()
        _aplicacio.Print(Me, New PrintEventArgs(eTipusImpressio.Dialog))
    End Sub

    Public Sub ImprimirCuestionarioEnBlanco()
        ' Differs from the parameterless Imprimir only by the extra False argument to
        ' PrintEventArgs.
        _aplicacio.Print(Me, New PrintEventArgs(eTipusImpressio.Dialog, False))
    End Sub

    Public Sub ExportarCuestionarioTiff(nombreFichero As String)
        _aplicacio.SaveAs(Me, New FileSaveEventArgs(nombreFichero, eTipusExportacio.Tiff))
    End Sub

    ''' <summary>
    ''' Each wider overload in this family appends one argument, in the order dpi, tipImp,
    ''' exportarTodas, marcaAgua, and forwards the same arguments to FileSaveEventArgs. The
    ''' dithering flag only selects the TIFF variant through TipusTiff.
    ''' </summary>
    Public Sub ExportarCuestionarioTiffAmpliado(nombreFichero As String, dithering As Boolean, dpi As Integer)
        Dim tipoExportacion As eTipusExportacio = TipusTiff(dithering)
        _aplicacio.SaveAs(Me, New FileSaveEventArgs(nombreFichero, tipoExportacion, dpi))
    End Sub

    Public Sub ExportarCuestionarioTiffAmpliado(nombreFichero As String, dithering As Boolean, dpi As Integer, tipImp As Integer)
        Dim tipoExportacion As eTipusExportacio = TipusTiff(dithering)
        _aplicacio.SaveAs(Me, New FileSaveEventArgs(nombreFichero, tipoExportacion, dpi, tipImp))
    End Sub

    Public Sub ExportarCuestionarioTiffAmpliado(nombreFichero As String, dithering As Boolean, dpi As Integer, tipImp As Integer, exportarTodas As Boolean)
        Dim tipoExportacion As eTipusExportacio = TipusTiff(dithering)
        _aplicacio.SaveAs(Me, New FileSaveEventArgs(nombreFichero, tipoExportacion, dpi, tipImp, exportarTodas))
    End Sub

    Public Sub ExportarCuestionarioTiffAmpliado(nombreFichero As String, dithering As Boolean, dpi As Integer, tipImp As Integer, exportarTodas As Boolean, marcaAgua As Boolean)
        Dim tipoExportacion As eTipusExportacio = TipusTiff(dithering)
        _aplicacio.SaveAs(Me, New FileSaveEventArgs(nombreFichero, tipoExportacion, dpi, tipImp, exportarTodas, marcaAgua))
    End Sub


    ''' <summary>
    ''' The Mem variants mirror the file exports but return the pages from SaveMem instead of
    ''' writing to a path.
    ''' </summary>
    Public Function ExportarCuestionarioMemTiff() As List(Of stImagenMemoria)
        Return _aplicacio.SaveMem(Me, New MemSaveEventArgs(eTipusExportacio.Tiff))
    End Function

    ''' <summary>
    ''' Same appended-argument pattern as the file overloads, built on MemSaveEventArgs.
    ''' </summary>
    Public Function ExportarCuestionarioMemTiffAmpliado(dithering As Boolean, dpi As Integer) As List(Of stImagenMemoria)
        Dim tipoExportacion As eTipusExportacio = TipusTiff(dithering)
        Return _aplicacio.SaveMem(Me, New MemSaveEventArgs(tipoExportacion, dpi))
    End Function

    Public Function ExportarCuestionarioMemTiffAmpliado(dithering As Boolean, dpi As Integer, tipImp As Integer) As List(Of stImagenMemoria)
        Dim tipoExportacion As eTipusExportacio = TipusTiff(dithering)
        Return _aplicacio.SaveMem(Me, New MemSaveEventArgs(tipoExportacion, dpi, tipImp))
    End Function

    Public Function ExportarCuestionarioMemTiffAmpliado(dithering As Boolean, dpi As Integer, tipImp As Integer, exportarTodas As Boolean) As List(Of stImagenMemoria)
        Dim tipoExportacion As eTipusExportacio = TipusTiff(dithering)
        Return _aplicacio.SaveMem(Me, New MemSaveEventArgs(tipoExportacion, dpi, tipImp, exportarTodas))
    End Function

    Public Function ExportarCuestionarioMemTiffAmpliado(dithering As Boolean, dpi As Integer, tipImp As Integer, exportarTodas As Boolean, marcaAgua As Boolean) As List(Of stImagenMemoria)
        Dim tipoExportacion As eTipusExportacio = TipusTiff(dithering)
        Return _aplicacio.SaveMem(Me, New MemSaveEventArgs(tipoExportacion, dpi, tipImp, exportarTodas, marcaAgua))
    End Function

    ''' <summary>
    ''' PNG exports take no dithering flag and always pass eTipusExportacio.Png; their overloads
    ''' otherwise match the in-memory TIFF ones.
    ''' </summary>
    Public Function ExportarCuestionarioMemPng() As List(Of stImagenMemoria)
        Return _aplicacio.SaveMem(Me, New MemSaveEventArgs(eTipusExportacio.Png))
    End Function

    Public Function ExportarCuestionarioMemPngAmpliado(dpi As Integer) As List(Of stImagenMemoria)
        Dim tipoExportacion As eTipusExportacio = eTipusExportacio.Png
        Return _aplicacio.SaveMem(Me, New MemSaveEventArgs(tipoExportacion, dpi))
    End Function

    Public Function ExportarCuestionarioMemPngAmpliado(dpi As Integer, tipImp As Integer) As List(Of stImagenMemoria)
        Dim tipoExportacion As eTipusExportacio = eTipusExportacio.Png
        Return _aplicacio.SaveMem(Me, New MemSaveEventArgs(tipoExportacion, dpi, tipImp))
    End Function

    Public Function ExportarCuestionarioMemPngAmpliado(dpi As Integer, tipImp As Integer, exportarTodas As Boolean) As List(Of stImagenMemoria)
        Dim tipoExportacion As eTipusExportacio = eTipusExportacio.Png
        Return _aplicacio.SaveMem(Me, New MemSaveEventArgs(tipoExportacion, dpi, tipImp, exportarTodas))
    End Function

    Public Function ExportarCuestionarioMemPngAmpliado(dpi As Integer, tipImp As Integer, exportarTodas As Boolean, marcaAgua As Boolean) As List(Of stImagenMemoria)
        Dim tipoExportacion As eTipusExportacio = eTipusExportacio.Png
        Return _aplicacio.SaveMem(Me, New MemSaveEventArgs(tipoExportacion, dpi, tipImp, exportarTodas, marcaAgua))
    End Function

    ''' <summary>
    ''' Shared by every TIFF overload that takes a dithering flag. For example, dithering True gives
    ''' TiffDiz, and False gives plain Tiff.
    ''' </summary>
    Private Function TipusTiff(dithering As Boolean) As eTipusExportacio
        Dim tipoExportacion As eTipusExportacio

        If dithering Then
            tipoExportacion = eTipusExportacio.TiffDiz
        Else
            tipoExportacion = eTipusExportacio.Tiff
        End If

        Return tipoExportacion
    End Function


End Class
