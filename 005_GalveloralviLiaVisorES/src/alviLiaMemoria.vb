' Responds to the viewer's new-document event by replacing every open form with a single Formulari
' built from the Formul carried by the event. It then fills that Formulari with nodes and pages
' and selects it and its first page. When the application quits, both event handlers are detached.
Imports Galvelor.alviLia.Visor.Negocio
Imports Galvelor.alviLia.Visor.Base
Public Class alviLiaMemoria

    Private _aplicacio As Aplicacion

    Public Sub New(ByVal app As Aplicacion)
        Me._aplicacio = app

        ' Event Handlers
        AddHandler _aplicacio.OnQuit, AddressOf Me.Aplicacion_OnQuit
        AddHandler _aplicacio.OnNew, AddressOf Me.Application_OnNew
    End Sub

    Private Sub Application_OnNew(ByVal source As Object, ByVal e As NewEventArgs)
        ' Nothing happens when the event carries no form, or when the form is the same object as
        ' the active one.
        If Not (e.form Is Nothing) AndAlso Not e.form Is _aplicacio.ActiveFormulario Then
            Dim form As Galvelor.AlviLia.MiroRen.Formul
            Dim formulari As Negocio.Formulari

            form = e.form
            UtilsES.MirarVisualsActivables(form)

            ' Clearing first leaves exactly one Formulari in the collection once this one is
            ' added.
            _aplicacio.Formularis.Clear()

            formulari = _aplicacio.Formularis.NewElement(form, Nothing)
            _aplicacio.Formularis.Add(formulari)

            'Afegir Nodes recursivament
            UtilsES.AfegeixNodes(formulari, form)

            ' Afegir Pàgines
            UtilsES.AfegeixPagines(formulari, form, _aplicacio.Propietats.OmplirValorsPerDefecteEnLoad)


            ' Selecciona el formulari
            formulari.Selected = True
            ' Only a form with at least one page gets a page selected.
            If formulari.Pagines.Count > 0 Then
                formulari.Pagines(0).Selected = True
            End If

            _aplicacio.ShowStatus(Me, "New created Successfully.")
        End If

    End Sub

    Private Sub Aplicacion_OnQuit(ByVal sender As Object, ByVal e As EventArgs)
        SortirAplicacio()
    End Sub

    Private Sub SortirAplicacio()
        RemoveHandler _aplicacio.OnQuit, AddressOf Me.Aplicacion_OnQuit
        RemoveHandler _aplicacio.OnNew, AddressOf Me.Application_OnNew
    End Sub
End Class
