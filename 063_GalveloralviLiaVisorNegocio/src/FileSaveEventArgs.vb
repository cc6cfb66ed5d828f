' Carries the settings for saving an export through an event: the file name goes to the
' FileEventArgs base, and the export type, resolution, tipImp code, all-pages flag and watermark
' flag sit in public fields. The shorter constructors chain into the six-argument one.
Imports Galvelor.alviLia.Visor.Base

Public Class FileSaveEventArgs
    Inherits FileEventArgs

    ''' <summary>
    ''' These are public writable fields, so any handler can overwrite them after construction.
    ''' </summary>
    Public tipusExportacio As eTipusExportacio
    Public dpiExportacio As Integer
    Public tipImpExportacio As Integer
    Public exportarTotes As Boolean
    Public incloureMarcaAigua As Boolean

    ''' <summary>
    ''' Each shorter overload forwards to the next one, adding one default. The defaults are 200
    ''' dpi, tipImp -1, only the visible pages rather than all pages, and no watermark.
    ''' </summary>
    Public Sub New(ByVal fileName As String, ByVal tipus As eTipusExportacio)
        Me.New(fileName, tipus, 200)
    End Sub

    Public Sub New(ByVal fileName As String, ByVal tipus As eTipusExportacio, ByVal dpi As Integer)
        Me.New(fileName, tipus, dpi, -1)
    End Sub

    Public Sub New(ByVal fileName As String, ByVal tipus As eTipusExportacio, ByVal dpi As Integer, ByVal tipImp As Integer)
        Me.New(fileName, tipus, dpi, tipImp, False)
    End Sub

    Public Sub New(ByVal fileName As String, ByVal tipus As eTipusExportacio, ByVal dpi As Integer, ByVal tipImp As Integer, ByVal expTotes As Boolean)
        Me.New(fileName, tipus, dpi, tipImp, expTotes, False)
    End Sub

    Public Sub New(ByVal fileName As String, ByVal tipus As eTipusExportacio, ByVal dpi As Integer, ByVal tipImp As Integer, ByVal expTotes As Boolean, ByVal marcaAigua As Boolean)
        ' This is the only overload that calls MyBase.New; every other constructor reaches it
        ' through Me.New, so the fields are assigned in one place.
        MyBase.New(fileName)
        tipusExportacio = tipus
        dpiExportacio = dpi
        tipImpExportacio = tipImp
        exportarTotes = expTotes
        incloureMarcaAigua = marcaAigua
    End Sub

End Class
