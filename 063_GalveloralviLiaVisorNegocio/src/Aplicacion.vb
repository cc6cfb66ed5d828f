' Central application object for the viewer. It owns the toolbar, menu, form and page-viewer
' collections, along with the display and validation settings, and turns user commands into events
' that a host UI handles. Commands such as Open, SaveAs, Print, SaveMem and Quit do no file or
' printing work themselves; they raise events, and Open and SaveAs rely on ByRef handlers to fill
' in the arguments. The active form, page and field are read as a chain, starting from the form
' collection's selection. Quit validates the field being edited, notifies handlers, then empties
' every collection.
Imports Galvelor.alviLia.Visor.Base

Public Class Aplicacion
    ''' <summary>
    ''' File type lists start empty; the properties expose the lists themselves, so callers add
    ''' entries to them directly.
    ''' </summary>
    Private _FileTypes As IList = New ArrayList
    Private _FileExportationTypes As IList = New ArrayList


#Region "Events Def"
    Public Event OnAboutForm As EventHandler
    ''' <summary>
    ''' ByRef lets a handler replace the arguments object, and Open and SaveAs depend on that to
    ''' receive the dialog result.
    ''' </summary>
    Public Delegate Sub FileEventHandler(ByVal source As Object, ByRef e As FileEventArgs)
    Public Event OnNew As NewEventHandler
    Public Event OnOpenFile As FileEventHandler
    Public Delegate Sub NewEventHandler(ByVal source As Object, ByVal e As NewEventArgs)
    Public Delegate Sub FileSaveEventHandler(ByVal source As Object, ByRef e As FileSaveEventArgs)
    ''' <summary>
    ''' imgs is the list that SaveMem returns; handlers add their images to it instead of returning
    ''' anything.
    ''' </summary>
    Public Delegate Sub MemSaveEventHandler(ByVal source As Object, ByVal e As MemSaveEventArgs, ByRef imgs As List(Of stImagenMemoria))
    Public Event OnSaveFileAs As FileSaveEventHandler
    Public Event OnSaveMem As MemSaveEventHandler
    Public Event OnQuit As EventHandler
    Public Event OnShowFileSaveDialog As FileSaveEventHandler
    Public Event OnShowFileOpenDialog As FileEventHandler
    Public Event OnShowStatus As StringEventHandler
    Public Event OnShowOutput As StringEventHandler
    Public Event OnRunScript As StringEventHandler
    Public Event OnPrint As PrintEventHandler
    Public Event OnVisorCampShow As VisorCampEventHandler
    Public Delegate Sub StringEventHandler(ByVal source As Object, ByVal e As StringArgs)
    Public Delegate Sub PrintEventHandler(ByVal source As Object, ByVal e As PrintEventArgs)
    Public Delegate Sub VisorCampEventHandler(ByVal source As Object, ByVal e As EventArgs)
#End Region

    Public Enum eModoPintarControles
        Visor = 0
        Imprimir = 1
        GenerarFitxerImatge = 2
        ' Other spellings used by the page painting
        PintarControlsAmbCamps = Visor
        PintarNomesControlsAmbCamps = Imprimir
        PintarControlsNoDefinits = GenerarFitxerImatge
    End Enum

    Enum eOrientacioSplit
        Horitzontal = 0
        Vertical = 1
        ''' <summary>
        ''' Horizontal is a second name for Horitzontal, so both compare equal as value 0.
        ''' </summary>
        Horizontal = Horitzontal
    End Enum

    Private _toolBars As Galvelor.alviLia.Visor.Base.ToolBarCollection
    Private _menus As Galvelor.alviLia.Visor.Base.MenuCollection
    Private _formularis As FormulariCollection
    Private _visorsPagines As VisorPaginaCollection
    Private _visorCamp As VisorCamp = Nothing
    Private _modoPintarControles As eModoPintarControles = eModoPintarControles.Visor
    Private _validarCampoActivo As Boolean = True
    Private _modificable As Boolean = True
    Private _missatgesImpressioActius As Boolean = True

    Private _propietats As Propietats
    ''' <summary>
    ''' -1 means no default print type; Print substitutes this value only when it is zero or
    ''' greater.
    ''' </summary>
    Private _tipImp As Integer = -1
    Private _recordarUltimCampPagina As Boolean = True

    ''' <summary>
    ''' Shared, so setting ExecutingPath through any instance changes the path for every Aplicacion
    ''' instance.
    ''' </summary>
    Private Shared _ExecutingPath As String = AppDomain.CurrentDomain.BaseDirectory
    Private _ferCanviCamp As Boolean = True

    Public Enum eEspaiPintarTexte
        Petit
        Normal
        Gran
        Pequeno = Petit
        Grande = Gran
    End Enum
    Private _espaiPintarTexte As eEspaiPintarTexte = eEspaiPintarTexte.Normal

    ''' <summary>
    ''' Each collection receives this instance as its owner. The Propietats defaults set here are
    ''' lost if the Propietats property is later assigned another object.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _toolBars = New Galvelor.alviLia.Visor.Base.ToolBarCollection(Me)
        _menus = New Galvelor.alviLia.Visor.Base.MenuCollection(Me)
        _formularis = New FormulariCollection(Me)
        _visorsPagines = New VisorPaginaCollection(Me)
        _propietats = New Propietats(Me)
        _propietats.MostrarTextosToolbar = True
        _propietats.MostrarTooltips = True
        _propietats.MarcarCampsBuits = True
        _propietats.MarcarValorsIncorrectes = True
        _propietats.EliminarDecimalsNosignificatius = False
    End Sub

    Public Property Propietats As Propietats
        Get
            Return _propietats
        End Get
        Set(value As Propietats)
            _propietats = value
        End Set
    End Property

    Public Property MissatgesImpressioActius() As Boolean
        Get
            Return _missatgesImpressioActius
        End Get
        Set(ByVal Value As Boolean)
            _missatgesImpressioActius = Value
        End Set
    End Property

    Public Property Modificable() As Boolean
        Get
            Return _modificable
        End Get
        Set(ByVal Value As Boolean)
            _modificable = Value
        End Set
    End Property

    Public Property ValidarCampoActivo() As Boolean
        Get
            Return _validarCampoActivo
        End Get
        Set(ByVal Value As Boolean)
            _validarCampoActivo = Value
        End Set
    End Property

    Public Property ModoPintarControles() As eModoPintarControles
        Get
            Return _modoPintarControles
        End Get
        Set(ByVal Value As eModoPintarControles)
            _modoPintarControles = Value
        End Set
    End Property

    Public ReadOnly Property FileTypes() As IList
        Get
            Return _FileTypes
        End Get
    End Property

    Public ReadOnly Property FileExportationTypes() As IList
        Get
            Return _FileExportationTypes
        End Get
    End Property

    Public ReadOnly Property Formularis() As FormulariCollection
        Get
            Return _formularis
        End Get
    End Property
    ''' <summary>
    ''' Requires a selected form, because unlike ActivePagina this reads Pagines without checking
    ''' ActiveFormulario for Nothing.
    ''' </summary>
    Public ReadOnly Property Paginas() As PaginaCollection
        Get
            Return ActiveFormulario().Pagines
        End Get
    End Property
    ''' <summary>
    ''' Requires an active page; ActivePagina returns Nothing when no form is selected, and that is
    ''' not checked here.
    ''' </summary>
    Public ReadOnly Property Camps() As CampCollection
        Get
            Return ActivePagina.Camps
        End Get
    End Property
    Public ReadOnly Property VisorsPagines() As VisorPaginaCollection
        Get
            Return _visorsPagines
        End Get
    End Property


    Public ReadOnly Property ActiveFormulario() As Formulari
        Get
            Return _formularis.Selected
        End Get
    End Property
    ''' <summary>
    ''' Walks from form to page and returns Nothing as soon as a level is missing, so callers can
    ''' test the result once.
    ''' </summary>
    Public ReadOnly Property ActivePagina() As Pagina
        Get
            If Not ActiveFormulario Is Nothing Then
                Return ActiveFormulario.ActivePagina
            End If
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property ActiveCamp() As Camp
        Get
            If Not ActivePagina Is Nothing Then
                Return ActivePagina.ActiveCamp
            End If
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property ActiveVisorPagina() As VisorPagina
        Get
            Return _visorsPagines.Selected
        End Get
    End Property
    ''' <summary>
    ''' Assigned from outside; Quit reads it to validate the edited value and then resets it to
    ''' Nothing.
    ''' </summary>
    Public Property ActiveVisorCamp() As VisorCamp
        Get
            Return _visorCamp
        End Get
        Set(ByVal value As VisorCamp)
            _visorCamp = value
        End Set
    End Property
    Public Property ExecutingPath() As String
        Get
            Return _ExecutingPath
        End Get
        Set(ByVal value As String)
            _ExecutingPath = value
        End Set
    End Property
    Public ReadOnly Property ToolBars() As Galvelor.alviLia.Visor.Base.ToolBarCollection
        Get
            Return _toolBars
        End Get
    End Property
    Public ReadOnly Property Menus() As Galvelor.alviLia.Visor.Base.MenuCollection
        Get
            Return _menus
        End Get
    End Property
    Public Property TipImp() As Integer
        Get
            Return _tipImp
        End Get
        Set(ByVal value As Integer)
            _tipImp = value
        End Set
    End Property
    Public Property RecordarUltimCampPagina() As Boolean
        Get
            Return _recordarUltimCampPagina
        End Get
        Set(ByVal value As Boolean)
            _recordarUltimCampPagina = value
        End Set
    End Property

    Property EspaiPintarTexte As eEspaiPintarTexte
        Get
            Return _espaiPintarTexte
        End Get
        Set(value As eEspaiPintarTexte)
            _espaiPintarTexte = value
        End Set
    End Property

    Property FerCanviCamp As Boolean
        Get
            Return _ferCanviCamp
        End Get
        Set(value As Boolean)
            _ferCanviCamp = value
        End Set
    End Property

    Public Sub ShowStatus(ByVal source As Object, ByVal text As String)
        RaiseEvent OnShowStatus(source, New StringArgs(text))
    End Sub
    Public Sub Create(ByVal source As Object, ByVal e As NewEventArgs)
        RaiseEvent OnNew(source, e)
    End Sub
    ''' <summary>
    ''' The dialog handler receives evt as Nothing and must assign it. OnOpenFile is raised only
    ''' when the handler supplies a non-empty FileName. e receives evt either way, so it stays
    ''' Nothing if the dialog handler assigned nothing.
    ''' </summary>
    Public Sub Open(ByVal source As Object, ByRef e As FileEventArgs)
        Dim evt As FileEventArgs = Nothing

        RaiseEvent OnShowFileOpenDialog(source, evt)
        If Not evt Is Nothing AndAlso Not evt.FileName Is Nothing AndAlso evt.FileName.Length > 0 Then
            RaiseEvent OnOpenFile(source, evt)
        End If
        e = evt
    End Sub
    Public Sub Print(ByVal source As Object, ByVal e As PrintEventArgs)
        ' The stored default applies only when the request leaves tipimp at 0. With TipImp 2, a
        ' tipimp of 0 becomes 2 while a tipimp of 1 stays 1; with the default of -1 nothing
        ' changes.
        If _tipImp >= 0 AndAlso e.tipimp = 0 Then e.tipimp = _tipImp
        RaiseEvent OnPrint(source, e)
    End Sub
    Public Sub VisorCampShow(ByVal source As Object, ByVal e As EventArgs)
        RaiseEvent OnVisorCampShow(source, e)
    End Sub
    Public Overloads Sub SaveAs(ByVal source As Object, ByRef file As FileSaveEventArgs)
        ' With no file given, the save dialog handler must assign one. A non-empty FileName leads
        ' to a second call, which takes the Else branch and raises OnSaveFileAs; an empty or
        ' missing name ends without saving.
        If file Is Nothing Then
            RaiseEvent OnShowFileSaveDialog(source, file)
            If Not file Is Nothing AndAlso Not file.FileName Is Nothing AndAlso file.FileName.Length > 0 Then
                SaveAs(source, file)
            End If
        Else
            RaiseEvent OnSaveFileAs(source, file)
        End If
    End Sub
    Public Overloads Function SaveMem(ByVal source As Object, ByVal e As MemSaveEventArgs) As List(Of stImagenMemoria)
        ' A new list on each call, so images from earlier saves are not returned again.
        Dim imgs As List(Of stImagenMemoria) = New List(Of stImagenMemoria)
        RaiseEvent OnSaveMem(source, e, imgs)
        Return imgs
    End Function
    Public Sub Quit(ByVal source As Object, ByVal e As EventArgs)
        ' Validation runs before OnQuit, while the editor still exists. The cancel flag it may set
        ' is not read afterwards, so quitting continues regardless.
        If Not ActiveVisorCamp Is Nothing Then
            Dim cancel As Boolean = False
            ActiveVisorCamp.EditorCamp.ValidarValor(False, cancel)
        End If
        ' Handlers still see the collections populated; they are cleared only after the event
        ' returns.
        RaiseEvent OnQuit(source, e)
        _toolBars.Clear()
        _menus.Clear()
        _formularis.Clear()
        _visorsPagines.Clear()
        _visorCamp = Nothing
    End Sub
    Public Sub About(ByVal source As Object, ByVal e As EventArgs)
        RaiseEvent OnAboutForm(source, e)
    End Sub
    Public Sub ShowOutput(ByVal source As Object, ByVal s As String)
        RaiseEvent OnShowOutput(source, New StringArgs(s))
    End Sub
    Public Sub RunScript(ByVal source As Object, ByVal s As String)
        RaiseEvent OnRunScript(source, New StringArgs(s))
    End Sub

    ''' <summary>
    ''' Collects numeric keys, descriptions and values of the externally supplied values in the
    ''' reference field's formula; for Nothing it returns an empty list.
    ''' </summary>
    Public Function ObtenirLlistaVcampNumerics(campReferencia As Camp) As List(Of ClauNumericaValor)
        Dim llistaCamps As List(Of ClauNumericaValor) = New List(Of ClauNumericaValor)

        If Not campReferencia Is Nothing Then
            Dim itVC As IDictionaryEnumerator = campReferencia.FormulValorAssociat().GetEnumerator()
            While itVC.MoveNext()
                Dim vcint As Galvelor.AlviLia.IValorCampExpr = CType(itVC.Value, Galvelor.AlviLia.IValorCampExpr)
                ' Skipping the field's own code means a field never lists itself, and empty names
                ' are dropped before Substring is called.
                If vcint.VCTipus = Galvelor.AlviLia.EVCTipus.ValorExterior AndAlso
                        Not campReferencia.Codi = vcint.Nom AndAlso vcint.Nom.Length > 0 Then

                    Dim codi As Integer
                    ' The first character of the name is dropped and the rest must parse as an
                    ' integer. A name like "C125" gives Codi 125, while a one-character name
                    ' leaves an empty string and is skipped.
                    If Integer.TryParse(vcint.Nom.Substring(1), codi) Then
                        Dim cv As ClauNumericaValor = New ClauNumericaValor
                        cv.Codi = codi
                        cv.Descripcio = vcint.Descripcion
                        cv.Valor = vcint.ValStr
                        llistaCamps.Add(cv)
                    End If
                End If
            End While
        End If

        Return llistaCamps
    End Function

End Class
