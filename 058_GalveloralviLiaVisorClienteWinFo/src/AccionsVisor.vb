''' <summary>
''' Carries out the viewer commands against the Aplicacion passed to the constructor: printing,
''' clipboard, zoom, scrolling, page navigation, decimal display, option toggles, the outline tree
''' and the split view.
''' </summary>
Public Class AccionsVisor

#Region "Constants"
    ''' <summary>
    ''' Upper limit for the number of displayed decimals, used by IncrementarNumDecimals.
    ''' </summary>
    Public Const NUM_MAX_DECIMALS_VISU As Integer = 5
#End Region

#Region "Membres Privats"

    Private _aplicacio As Galvelor.alviLia.Visor.Negocio.Aplicacion
#End Region

#Region "Metodes Generals"

    ''' <summary>
    ''' Every action works on this Aplicacion instance and on its active form, page view and field
    ''' at the moment of the call.
    ''' </summary>
    Sub New(ByVal app As Galvelor.alviLia.Visor.Negocio.Aplicacion)
        _aplicacio = app

    End Sub


    ''' <summary>
    ''' Ensenyem el dialeg per poder imprimir
    ''' </summary>
    ''' <param name="source">Objecte que origina la crida a la funcio</param>
    Public Sub ImprimirAmbDialeg(ByVal source As Object)
        Dim E As New Galvelor.alviLia.Visor.Negocio.PrintEventArgs(Galvelor.alviLia.Visor.Negocio.eTipusImpressio.AmbDialeg)
        _aplicacio.Print(source, E)
    End Sub

    ''' <summary>
    ''' Imprimir el questionari en blanc
    ''' </summary>
    ''' <param name="source">Objecte que origina la crida a la funcio</param>
    Public Sub ImprimirQuestionariBlanc(ByVal source As Object)
        ' Same as ImprimirAmbDialeg except for the extra False argument to PrintEventArgs.
        Dim E As New Galvelor.alviLia.Visor.Negocio.PrintEventArgs(Galvelor.alviLia.Visor.Negocio.eTipusImpressio.AmbDialeg, False)
        _aplicacio.Print(source, E)
    End Sub

    ''' <summary>
    ''' Mostrem la pagina en format de vista previa
    ''' </summary>
    ''' <param name="source">Objecte que origina la crida a la funcio</param>
    Public Sub VistaPrevia(ByVal source As Object)
        Dim E As New Galvelor.alviLia.Visor.Negocio.PrintEventArgs(Galvelor.alviLia.Visor.Negocio.eTipusImpressio.VistaPrevia)
        _aplicacio.Print(source, E)
    End Sub

    Public Sub Copiar()
        ' Clipboard actions do nothing when no field is active.
        If Not _aplicacio.ActiveVisorCamp Is Nothing Then
            _aplicacio.ActiveVisorCamp.EditorCamp.CopiarContingut()
        End If
    End Sub
    Public Sub Enganxar()
        If Not _aplicacio.ActiveVisorCamp Is Nothing Then
            _aplicacio.ActiveVisorCamp.EditorCamp.EnganxarContingut()
        End If
    End Sub
    Public Sub Tallar()
        If Not _aplicacio.ActiveVisorCamp Is Nothing Then
            _aplicacio.ActiveVisorCamp.EditorCamp.TallarContingut()
        End If
    End Sub

    Public Sub FerZoomAmpliar()
        If Not _aplicacio.ActiveVisorPagina Is Nothing Then
            Dim zoom As Double = _aplicacio.ActiveVisorPagina.FactorZoom
            ' Each step multiplies by 1.25. Starting from 1.0, two steps give 1.25, then 1.5625.
            ' No limit is applied here.
            _aplicacio.ActiveVisorPagina.FerZoom(zoom * 1.25)
        End If
    End Sub

    Public Sub FerZoomReduir()
        If Not _aplicacio.ActiveVisorPagina Is Nothing Then
            Dim zoom As Double = _aplicacio.ActiveVisorPagina.FactorZoom
            ' Divides by the same 1.25, so one zoom in followed by one zoom out returns to the
            ' starting factor, apart from floating-point rounding.
            _aplicacio.ActiveVisorPagina.FerZoom(zoom / 1.25)
        End If
    End Sub

    Public Sub FerZoomRegio()
        MsgBox("No implementado", MsgBoxStyle.Exclamation)
    End Sub

    Public Sub FerZoomAmplada()
        _aplicacio.ActiveVisorPagina.FerZoom(Galvelor.alviLia.Visor.Negocio.eTipusZoomAjustament.ajustarAmplada)
    End Sub

    Public Sub FerZoomAlcada()
        _aplicacio.ActiveVisorPagina.FerZoom(Galvelor.alviLia.Visor.Negocio.eTipusZoomAjustament.ajustarAlcada)
    End Sub

    Public Sub PosicionarScrollbar(ByVal esHoritzontal As Boolean, ByVal posicioLimitDretaAvall As Boolean)
        Dim posicio As Galvelor.alviLia.Visor.Negocio.eTipusPosicionamentScrollbar
        ' The second flag means right for the horizontal bar and bottom for the vertical bar.
        ' False means left or top.
        If esHoritzontal Then
            If (posicioLimitDretaAvall) Then
                posicio = Galvelor.alviLia.Visor.Negocio.eTipusPosicionamentScrollbar.LimitDreta
            Else
                posicio = Galvelor.alviLia.Visor.Negocio.eTipusPosicionamentScrollbar.LimitEsquerra
            End If
        Else
            If (posicioLimitDretaAvall) Then
                posicio = Galvelor.alviLia.Visor.Negocio.eTipusPosicionamentScrollbar.LimitAvall
            Else
                posicio = Galvelor.alviLia.Visor.Negocio.eTipusPosicionamentScrollbar.LimitAmunt
            End If
        End If
        _aplicacio.ActiveVisorPagina.FerPosicionamentScrollbar(posicio)
    End Sub

    ''' <summary>
    ''' Fem que la pagina indicada sigui el focus
    ''' </summary>
    ''' <param name="numPagina">Numero de la pagina que volem que sigui el focus</param>
    ''' <remarks>
    ''' Modificaciones:
    ''' 13/06/2012 Pase a la nueva version del visor
    ''' </remarks>
    Public Sub SituarPagina(ByVal numPagina As Integer)
        ' numPagina is 1-based. For example, page 1 maps to index 0. Numbers out of range and
        ' pages that are not Visualitzable are ignored without any message.
        Dim posPagina As Integer = numPagina - 1
        If (Not _aplicacio.ActiveFormulario Is Nothing) AndAlso _
           (posPagina >= 0) AndAlso (posPagina < _aplicacio.ActiveFormulario.Pagines.Count) AndAlso _
           (_aplicacio.ActiveFormulario.Pagines.Item(posPagina).Visualitzable) Then
            _aplicacio.ActiveFormulario.Pagines(posPagina).Show()
        End If
    End Sub

    ''' <summary>
    ''' Fem que les 2 pagines indicades tinguin el focus
    ''' </summary>
    ''' <param name="numPagina1">Numero de la primera pagina</param>
    ''' <param name="numPagina2">Numero de la segona pagina</param>
    ''' <param name="orientacio">Orientacio de les pagines</param>
    ''' <remarks>
    ''' Modificaciones:
    ''' 13/06/2012 Pase a la nueva version del visor
    ''' </remarks>
    Public Sub SituarPagines(ByVal numPagina1 As Integer, ByVal numPagina2 As Integer, _
                             ByVal orientacio As Galvelor.alviLia.Visor.Negocio.Aplicacion.eOrientacioSplit, ByVal activarPrimera As Boolean)
        Dim posPagina1 As Integer = numPagina1 - 1
        Dim posPagina2 As Integer = numPagina2 - 1
        If (Not _aplicacio.ActiveFormulario Is Nothing) Then
            ' The flag starts off and is only switched back on just before the last view is
            ' positioned.
            _aplicacio.Propietats.MarcarNodeSeleccionat = False
            ' The orientation is stored before AfegirDivisio runs, as CanviarDividirHoritzontal
            ' and CanviarDividirVertical also do.
            _aplicacio.Propietats.OrientacioSplit = orientacio

            ' Only one split is added. With two views already open, both are reused as they are.
            If _aplicacio.VisorsPagines.Count = 1 Then
                AfegirDivisio()
            End If

            ' The view selected last ends up active, and MarcarNodeSeleccionat is True only for
            ' that last positioning. Here visor 1 is placed first with the flag off, then visor 0
            ' is placed with the flag on, so the first page ends up active.
            If activarPrimera Then
                _aplicacio.VisorsPagines(1).Selected = True
                SituarPagina(numPagina2)

                _aplicacio.Propietats.MarcarNodeSeleccionat = True
                _aplicacio.VisorsPagines(0).Selected = True
                SituarPagina(numPagina1)
            Else
                ' Same pattern reversed: visor 0 is placed with the flag off, then visor 1 with it
                ' on, so the second page ends up active.
                _aplicacio.Propietats.MarcarNodeSeleccionat = False
                _aplicacio.VisorsPagines(0).Selected = True
                SituarPagina(numPagina1)

                _aplicacio.Propietats.MarcarNodeSeleccionat = True
                _aplicacio.VisorsPagines(1).Selected = True
                SituarPagina(numPagina2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fem que es mostri la primera pagina del formulari actiu
    ''' </summary>
    ''' <remarks>
    ''' Modificaciones:
    ''' 08/07/2010   Se comprueba que el valor del campo actual sea válido
    ''' 13/06/2012 Pase a la nueva version del visor
    ''' </remarks>
    Public Sub PrimeraPagina()
        ' Unlike AnteriorPagina and SeguentPagina, this also requires the form to have at least
        ' one page.
        If (Not _aplicacio.ActiveFormulario Is Nothing) AndAlso (_aplicacio.ActiveFormulario.Pagines.Count > 0) Then
            Dim bRes As Boolean = False
            ' OrElse skips validation when no field is active. If ValidarValor returns False the
            ' page does not change, so an invalid value cannot be left behind by navigating away.
            If (_aplicacio.ActiveVisorCamp Is Nothing) OrElse (_aplicacio.ActiveVisorCamp.EditorCamp.ValidarValor(True, bRes)) Then
                ' Show is called only when the form reports that the active page actually changed.
                If _aplicacio.ActiveFormulario.PrimeraPagina() Then
                    _aplicacio.ActiveFormulario.ActivePagina.Show()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fem que es mostri la pagina anterior a la seleccionada actualment
    ''' </summary>
    ''' <remarks>
    ''' Modificaciones:
    ''' 08/07/2010   Se comprueba que el valor del campo actual sea válido
    ''' 13/06/2012 Pase a la nueva version del visor
    ''' </remarks>
    Public Sub AnteriorPagina()
        If (Not _aplicacio.ActiveFormulario Is Nothing) Then
            Dim bRes As Boolean = False
            If (_aplicacio.ActiveVisorCamp Is Nothing) OrElse (_aplicacio.ActiveVisorCamp.EditorCamp.ValidarValor(True, bRes)) Then
                If _aplicacio.ActiveFormulario.AnteriorPagina() Then
                    _aplicacio.ActiveFormulario.ActivePagina.Show()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fem que es mostri la pagina seguent a l'actualment seleccionada
    ''' </summary>
    ''' <remarks>
    ''' Modificaciones:
    ''' 08/07/2010   Se comprueba que el valor del campo actual sea válido
    ''' 13/06/2012 Pase a la nueva version del visor
    ''' </remarks>
    Public Sub SeguentPagina()
        If (Not _aplicacio.ActiveFormulario Is Nothing) Then
            Dim bRes As Boolean = False
            If (_aplicacio.ActiveVisorCamp Is Nothing) OrElse (_aplicacio.ActiveVisorCamp.EditorCamp.ValidarValor(True, bRes)) Then
                If _aplicacio.ActiveFormulario.SeguentPagina() Then
                    _aplicacio.ActiveFormulario.ActivePagina.Show()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fem que es mostri la darrera pagina del formulari actiu
    ''' </summary>
    ''' <remarks>
    ''' Modificaciones:
    ''' 08/07/2010   Se comprueba que el valor del campo actual sea válido
    ''' 13/06/2012 Pase a la nueva version del visor
    ''' </remarks>
    Public Sub UltimaPagina()
        If (Not _aplicacio.ActiveFormulario Is Nothing) AndAlso (_aplicacio.ActiveFormulario.Pagines.Count > 0) Then
            Dim bRes As Boolean = False
            If (_aplicacio.ActiveVisorCamp Is Nothing) OrElse (_aplicacio.ActiveVisorCamp.EditorCamp.ValidarValor(True, bRes)) Then
                If _aplicacio.ActiveFormulario.UltimaPagina() Then
                    _aplicacio.ActiveFormulario.ActivePagina.Show()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fem que es redueixin els decimals que es mostren de tots els camps
    ''' </summary>
    ''' <remarks>
    ''' Modificaciones:
    ''' 13/06/2012 Pase a la nueva version del visor
    ''' </remarks>
    Public Sub DecrementarNumDecimals()
        ' Keeps NumDecimalsVisu at 0 or above, moving one step at a time.
        If _aplicacio.Propietats.NumDecimalsVisu > 0 Then
            _aplicacio.Propietats.NumDecimalsVisu -= 1
        End If
    End Sub

    ''' <summary>
    ''' Fem que s'incrementin els decimals que es mostren de tots els camps
    ''' </summary>
    ''' <remarks>
    ''' Modificaciones:
    ''' 13/06/2012 Pase a la nueva version del visor
    ''' </remarks>
    Public Sub IncrementarNumDecimals()
        ' Upper bound is NUM_MAX_DECIMALS_VISU. At 5, further increments do nothing, so the range
        ' is 0 to 5.
        If _aplicacio.Propietats.NumDecimalsVisu < NUM_MAX_DECIMALS_VISU Then
            _aplicacio.Propietats.NumDecimalsVisu += 1
        End If
    End Sub

    ''' <summary>
    ''' Mostrem la calculadora
    ''' </summary>
    ''' <remarks>    
    ''' Modificaciones:
    ''' 13/06/2012 Pase a la nueva version del visor
    ''' </remarks>
    Public Sub MostrarCalculadora()
        If (Not _aplicacio.ActiveVisorCamp Is Nothing) AndAlso TypeOf _aplicacio.ActiveVisorCamp.EditorCamp Is ControlEdicioTexte Then
            CType(_aplicacio.ActiveVisorCamp.EditorCamp, ControlEdicioTexte).MostrarCalculadora()
        End If
    End Sub

    ''' <summary>
    ''' Mostrem l'ajuda del node de l'arbre de navegación
    ''' </summary>
    ''' <param name="source">Objecte que origina la crida a la funcio</param>
    ''' <remarks>
    ''' Modificaciones:
    ''' 13/06/2012 Pase a la nueva version del visor
    ''' </remarks>
    Public Sub MostraAjudaNodeArbreNavegacio(ByVal source As Object)
        _aplicacio.ActiveFormulario.MostraAjudaNodeArbreNavegacio(source)
    End Sub

    ''' <summary>
    ''' Fem que es canvii la visibilitat de l'arbre d'Epigrafs
    ''' </summary>
    ''' <remarks>
    ''' Modificaciones:
    ''' 13/06/2012 Pase a la nueva version del visor
    ''' </remarks>
    Public Sub CanviarVisibilitatArbreEpigrafs()
        If (Not _aplicacio.ActiveFormulario Is Nothing) Then
            ' Toggle. A hidden tree is shown, and a visible one is hidden and then closed.
            If Not _aplicacio.ActiveFormulario.ArbreEpigrafs.Visible Then
                _aplicacio.ActiveFormulario.ArbreEpigrafs.Show()
            Else
                _aplicacio.ActiveFormulario.ArbreEpigrafs.Visible = False
                _aplicacio.ActiveFormulario.ArbreEpigrafs.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mostra o amaga l'arbre d'Epigrafs
    ''' </summary>
    ''' <remarks>
    ''' Modificaciones:
    ''' 13/06/2012 Pase a la nueva version del visor
    ''' </remarks>
    Public Sub MostrarAbreEpigrafs(ByVal bMostrar As Boolean)
        If (Not _aplicacio.ActiveFormulario Is Nothing) Then
            If (bMostrar) Then
                ' Shows the tree only when it is hidden and hides it only when it is visible, so
                ' repeated calls with the same value do nothing.
                If Not (_aplicacio.ActiveFormulario.ArbreEpigrafs.Visible) Then
                    _aplicacio.ActiveFormulario.ArbreEpigrafs.Show()
                End If
            ElseIf (_aplicacio.ActiveFormulario.ArbreEpigrafs.Visible) Then
                _aplicacio.ActiveFormulario.ArbreEpigrafs.Visible = False
                _aplicacio.ActiveFormulario.ArbreEpigrafs.Close()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Eliminar nodo del arbol de navegación
    ''' </summary>
    ''' <param name="nomNode">Nombre del nodo a eliminar</param>
    ''' <remarks>
    ''' Modificaciones:
    ''' 13/06/2012 Pase a la nueva version del visor
    ''' </remarks>
    Public Sub EliminarNodeArbre(ByVal nomNode As String)
        If (Not _aplicacio.ActiveFormulario Is Nothing) Then
            Dim node As Galvelor.alviLia.Visor.Negocio.NodeArbreNavegacio = Nothing
            ' Matching is case-insensitive through ToUpper on both sides. Only the first match is
            ' taken.
            For Each n As Galvelor.alviLia.Visor.Negocio.NodeArbreNavegacio In _aplicacio.ActiveFormulario.NodesArbreNavegacio
                If n.Text.ToUpper = nomNode.ToUpper Then
                    node = n
                    Exit For
                End If
            Next
            ' The node is removed after the loop ends, so the collection is not changed while it
            ' is being enumerated.
            If (Not node Is Nothing) Then
                _aplicacio.ActiveFormulario.NodesArbreNavegacio.Remove(node)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Canviem el valor de la propietat MarcarCampBuits
    ''' </summary>
    ''' <remarks>
    ''' Modificaciones:
    ''' 13/06/2012 Pase a la nueva version del visor
    ''' </remarks>
    Public Sub CanviarMarcarCampsBuits()
        ' Each Canviar method flips one boolean in Propietats, so two calls restore the original
        ' value.
        _aplicacio.Propietats.MarcarCampsBuits = Not (_aplicacio.Propietats.MarcarCampsBuits)
    End Sub

    ''' <summary>
    ''' Canviem el valor de la propietat MarcarValorsIncorrectes
    ''' </summary>
    ''' <remarks>
    ''' Modificaciones:
    ''' 13/06/2012 Pase a la nueva version del visor
    ''' </remarks>
    Public Sub CanviarMarcarValorsIncorrectes()
        _aplicacio.Propietats.MarcarValorsIncorrectes = Not (_aplicacio.Propietats.MarcarValorsIncorrectes)
    End Sub

    ''' <summary>
    ''' Canviem el valor de la propietat EliminarDecimalsNosignificatius
    ''' </summary>
    ''' <remarks>
    ''' Modificaciones:
    ''' 13/06/2012 Pase a la nueva version del visor
    ''' </remarks>
    Public Sub CanviarEliminarDecimalsNosignificatius()
        _aplicacio.Propietats.EliminarDecimalsNosignificatius = Not (_aplicacio.Propietats.EliminarDecimalsNosignificatius)
    End Sub

    ''' <summary>
    ''' Canviem el valor de la propietat MostrarTooltips
    ''' </summary>
    ''' <remarks>
    ''' Modificaciones:
    ''' 13/06/2012 Pase a la nueva version del visor
    ''' </remarks>
    Public Sub CanviarMostrarTooltips()
        _aplicacio.Propietats.MostrarTooltips = Not (_aplicacio.Propietats.MostrarTooltips)
    End Sub

    ''' <summary>
    ''' Canviem l'orientacio de les pagines per ser diposades horitzontalment
    ''' </summary>
    ''' <remarks>
    ''' Modificaciones:
    ''' 08/07/2010   Se comprueba que el valor del campo actual sea válido
    ''' 13/06/2012 Pase a la nueva version del visor
    ''' </remarks>
    Public Sub CanviarDividirHoritzontal()
        Dim bRes As Boolean = False
        ' Three states. A single view is split horizontally, a vertical split is turned
        ' horizontal, and a split that is already horizontal is removed. The current field must
        ' validate first or nothing changes.
        If (_aplicacio.ActiveVisorCamp Is Nothing) OrElse (_aplicacio.ActiveVisorCamp.EditorCamp.ValidarValor(True, bRes)) Then
            If _aplicacio.VisorsPagines.Count = 1 Then
                _aplicacio.Propietats.OrientacioSplit = Galvelor.alviLia.Visor.Negocio.Aplicacion.eOrientacioSplit.Horitzontal
                AfegirDivisio()
            ElseIf _aplicacio.Propietats.OrientacioSplit = Galvelor.alviLia.Visor.Negocio.Aplicacion.eOrientacioSplit.Vertical Then
                _aplicacio.Propietats.OrientacioSplit = Galvelor.alviLia.Visor.Negocio.Aplicacion.eOrientacioSplit.Horitzontal
            Else
                TreureDivisio()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Canviem l'orientacio de les pagines per ser disposades verticalment
    ''' </summary>
    ''' <remarks>
    ''' Modificaciones:
    ''' 08/07/2010   Se comprueba que el valor del campo actual sea válido
    ''' 13/06/2012 Pase a la nueva version del visor
    ''' </remarks>
    Public Sub CanviarDividirVertical()
        Dim bRes As Boolean = False
        ' Mirror of CanviarDividirHoritzontal: a single view is split vertically, a horizontal
        ' split is turned vertical, and a vertical split is removed.
        If (_aplicacio.ActiveVisorCamp Is Nothing) OrElse (_aplicacio.ActiveVisorCamp.EditorCamp.ValidarValor(True, bRes)) Then
            If _aplicacio.VisorsPagines.Count = 1 Then
                _aplicacio.Propietats.OrientacioSplit = Galvelor.alviLia.Visor.Negocio.Aplicacion.eOrientacioSplit.Vertical
                AfegirDivisio()
            ElseIf _aplicacio.Propietats.OrientacioSplit = Galvelor.alviLia.Visor.Negocio.Aplicacion.eOrientacioSplit.Horitzontal Then
                _aplicacio.Propietats.OrientacioSplit = Galvelor.alviLia.Visor.Negocio.Aplicacion.eOrientacioSplit.Vertical
            Else
                TreureDivisio()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Afegim una pagina que es mostran simultaniament
    ''' </summary>
    ''' <remarks>
    ''' Modificaciones:
    ''' 13/06/2012 Pase a la nueva version del visor
    ''' </remarks>
    Public Sub AfegirDivisio()
        If Not _aplicacio.ActivePagina Is Nothing Then
            Dim pag As Galvelor.alviLia.Visor.Negocio.Pagina = _aplicacio.ActivePagina
            Dim vp As Galvelor.alviLia.Visor.Negocio.VisorPagina
            If Not (_aplicacio.ActiveVisorPagina Is Nothing) Then
                ' With NoAdaptar the new view copies the numeric factor. Otherwise it copies the
                ' fit mode, so the new view refits to its own size instead of inheriting a fixed
                ' factor.
                If (_aplicacio.ActiveVisorPagina.TipusZoom = Galvelor.alviLia.Visor.Negocio.eTipusZoomAjustament.NoAdaptar) Then
                    ' The new view shows the currently active page and is keyed by its page number
                    ' as text.
                    vp = _aplicacio.VisorsPagines.NewElement(pag.NumPagina.ToString, pag, _aplicacio.ActiveVisorPagina.FactorZoom, Nothing)
                Else
                    vp = _aplicacio.VisorsPagines.NewElement(pag.NumPagina.ToString, pag, _aplicacio.ActiveVisorPagina.TipusZoom, Nothing)
                End If
            Else
                ' With no active view, the new one fits to width.
                vp = _aplicacio.VisorsPagines.NewElement(pag.NumPagina.ToString, pag, Galvelor.alviLia.Visor.Negocio.eTipusZoomAjustament.ajustarAmplada, Nothing)
            End If

            _aplicacio.VisorsPagines.Add(vp)
        End If
    End Sub

    ''' <summary>
    ''' Treiem una pagina de la disposicio horitzontal o vertical
    ''' </summary>
    ''' <remarks>
    ''' Modificaciones:
    ''' 19/01/2012   Se borra la pagina no seleccionada
    ''' 13/06/2012 Pase a la nueva version del visor
    ''' </remarks>
    Public Sub TreureDivisio()
        ' Removes the first view that is not selected, so the one holding the selection is kept.
        ' Exit For comes right after Remove, so the loop never advances over the changed
        ' collection.
        For Each vp As Galvelor.alviLia.Visor.Negocio.VisorPagina In _aplicacio.VisorsPagines
            If Not vp.Selected Then
                _aplicacio.VisorsPagines.Remove(vp)
                Exit For
            End If
        Next
    End Sub

#End Region

End Class
