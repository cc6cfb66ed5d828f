' Registers a file-dialog filter for .alvilia files and subscribes to the viewer application's
' open-file and quit events. When a file with that extension is opened, its contents are
' deserialized into a Formul. That Formul is wrapped in a new Formulari, which is added to the
' application's collection and filled with nodes and pages. The form and its first page are then
' selected and shown. On quit, both event handlers are detached again.
Imports Galvelor.alviLia.Visor.Negocio
Imports Galvelor.alviLia.Visor.Base
Imports System.IO

''' <summary>
''' Opens .alvilia files: registers the file filter and hooks into the viewer's open and quit
''' events.
''' </summary>
Public Class alviLiaFitxer

    Private Const SUPPORTED_EXTENSION As String = ".alvilia"
    Private _aplicacio As Aplicacion

    Public Sub New(ByVal app As Aplicacion)
        Me._aplicacio = app
        _aplicacio.FileTypes.Add("Fitxers alviLia (*.alvilia)|*.alvilia")

        ' Event Handlers
        AddHandler _aplicacio.OnQuit, AddressOf Me.Aplicacion_OnQuit
        AddHandler _aplicacio.OnOpenFile, AddressOf Me.Application_OnOpenFile
    End Sub

    Private Sub Application_OnOpenFile(ByVal source As Object, ByRef e As Base.FileEventArgs)
        Dim file As FileInfo
        Dim formul As Galvelor.AlviLia.MiroRen.Formul
        Dim formulari As Formulari

        file = New FileInfo(e.FileName)
        ' The extension check ignores case, so ".ALVILIA" also matches; files with any other
        ' extension pass through this handler without any action.
        If String.Equals(file.Extension, SUPPORTED_EXTENSION, StringComparison.OrdinalIgnoreCase) Then
            ' Llegeix la informació del fitxer i la desserialitza
            Try
                Using FileStr As System.IO.FileStream = file.OpenRead()
                    formul = Galvelor.AlviLia.MiroRen.Formul.DeSerialize(FileStr)
                End Using
            Catch ex As Exception
                ' A failure while opening or deserializing is rethrown with the original exception
                ' as InnerException, so no Formulari is created or added.
                Throw New Exception("Error al desserialitzar", ex)
            End Try

            UtilsES.MirarVisualsActivables(formul)
            formulari = _aplicacio.Formularis.NewElement(formul, Nothing)

            ' The Formulari joins the collection before its nodes and pages are built.
            _aplicacio.Formularis.Add(formulari)

            'Afegir Nodes recursivament
            UtilsES.AfegeixNodes(formulari, formul)

            ' Afegir Pàgines
            UtilsES.AfegeixPagines(formulari, formul, _aplicacio.Propietats.OmplirValorsPerDefecteEnLoad)

            ' Selecciona el formulari
            formulari.Selected = True

            ' A form with no pages skips page selection.
            If formulari.Pagines.Count > 0 Then
                formulari.Pagines(0).Selected = True
            End If

            formulari.Show()
            formulari.ActivePagina.Show()

            _aplicacio.ShowStatus(Me, "File opened Successfully.")
        End If
    End Sub
    Private Sub Aplicacion_OnQuit(ByVal sender As Object, ByVal e As EventArgs)
        SortirAplicacio()
    End Sub

    Private Sub SortirAplicacio()
        RemoveHandler _aplicacio.OnQuit, AddressOf Me.Aplicacion_OnQuit
        RemoveHandler _aplicacio.OnOpenFile, AddressOf Me.Application_OnOpenFile
    End Sub
End Class
