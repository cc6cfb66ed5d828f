Option Strict On
Imports System.Xml
Imports System.IO
''' <summary>
''' Punt d'accés per a l'exportació del document XBRL
''' </summary>
''' <remarks></remarks>
Public Class Exportacio
    ''' <summary>
    ''' Conversor de dades que es carrega durant l'exportació del document
    ''' </summary>
    ''' <remarks></remarks>
    Private _conversor As Conversio

    ''' <summary>
    ''' Conversor de dades del fitxer de llistes que es carrega durant l'exportació del document
    ''' </summary>
    ''' <remarks></remarks>
    Private _conversorLlistes As ConversioLlistes

    ''' <summary>
    ''' Plantilla en format XBRL que s'ha d'emplenar durant l'exportació de dades
    ''' </summary>
    ''' <remarks></remarks>
    Private _plantilla As Plantilla
    ''' <summary>
    ''' Guarda la informació del camí a la carpeta de destí del document XBRL que es genera
    ''' </summary>
    ''' <remarks></remarks>
    Private _rutaFitxerDesti As String
    Private _potencia10MultiplicacioImports As Integer = 3

    Public Property Potencia10MultiplicacioImports As Integer
        Get
            ' Once a template exists, its value is reported instead of the stored one.
            If Not _plantilla Is Nothing Then
                Return _plantilla.Potencia10MultiplicacioImports
            End If
            Return _potencia10MultiplicacioImports
        End Get
        Set(ByVal value As Integer)
            ' Negative powers are ignored. The value is also kept here so it can be handed to a
            ' template created later.
            If value < 0 Then Return
            If Not _plantilla Is Nothing Then
                _plantilla.Potencia10MultiplicacioImports = value
            End If
            _potencia10MultiplicacioImports = value
        End Set
    End Property

    ''' <summary>
    ''' Donat el codi de tipus de document a exportar ens torna la informació sobre ell
    ''' </summary>
    ''' <param name="codiTipusDocument"></param>
    ''' <param name="rutaFitxerTipusQuestionari"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ObtenirInfoDocumentExportar(ByVal codiTipusDocument As String, ByVal rutaFitxerTipusQuestionari As String) As DadesTipusQuestionari
        Dim dadesTipusQuest As New DadesTipusQuestionari
        ' Obrir el meta-document per detectar tipus d'informe
        If Not File.Exists(rutaFitxerTipusQuestionari) Then
            ' The path is not added to the message.
            Throw New System.Exception(My.Resources.Missatges.FicheroTiposCuestionarioNoDisponible)
        End If
        Dim tipusQuest As New TipusQuestionari(rutaFitxerTipusQuestionari)
        dadesTipusQuest = tipusQuest.DonaDadesTipusQuestionari_PerCodiTipus(codiTipusDocument)
        Return dadesTipusQuest
    End Function

    Public Sub InicialitzarGeneracioDocument(ByVal rutaPlantilla As String, ByVal rutaFitxerConversio As String, ByVal rutaFitxerDesti As String, ByVal rutaFitxerConversioLlistes As String, ByVal dataIniciAnterior As String, ByVal dataTancamentAnterior As String, ByVal dataIniciActual As String, ByVal dataTancamentActual As String)        ' Obrir el fichero de conversion
        _conversor = New Conversio(rutaFitxerConversio)
        _conversorLlistes = New ConversioLlistes(rutaFitxerConversioLlistes)
        ' Obrir la plantilla en formato XBRL
        _rutaFitxerDesti = rutaFitxerDesti
        _plantilla = New Plantilla(rutaPlantilla, dataIniciAnterior, dataTancamentAnterior, dataIniciActual, dataTancamentActual)
        ' The stored power is copied to the new template. The other overload does not copy it, so
        ' that template keeps its own value unless the property is set afterwards.
        _plantilla.Potencia10MultiplicacioImports = _potencia10MultiplicacioImports

    End Sub

    Public Sub InicialitzarGeneracioDocument(ByVal rutaPlantilla As String, ByVal rutaFitxerConversio As String, ByVal rutaFitxerConversioLlistes As String, ByVal dataIniciAnterior As String, ByVal dataTancamentAnterior As String, ByVal dataIniciActual As String, ByVal dataTancamentActual As String)        ' Obrir el fichero de conversion
        _conversor = New Conversio(rutaFitxerConversio)
        _conversorLlistes = New ConversioLlistes(rutaFitxerConversioLlistes)
        ' Obrir la plantilla en formato XBRL
        _rutaFitxerDesti = String.Empty
        _plantilla = New Plantilla(rutaPlantilla, dataIniciAnterior, dataTancamentAnterior, dataIniciActual, dataTancamentActual)


    End Sub
    ''' <summary>
    ''' Estableix el valor per a un camp concret del document
    ''' </summary>
    ''' <param name="codiCamp">Codi del camp que s'ha d'establir a la plantilla del generador</param>
    ''' <param name="valor">Valor per al codiCamp</param>
    ''' <param name="ordenTupla">-1=Sencer, >=1 num. ordre de cada element de la tupla com a camp dins el Qüestionari</param>
    ''' <remarks></remarks>
    Public Sub EstablirValorCamp(ByVal codiCamp As String, ByVal valor As String, Optional ByVal ordenTupla As Integer = -1)
        ' Codes with no conversion entry are ignored.
        Dim dadesConversio As DadesConversio = _conversor.CodiClau2CodiXBRL(codiCamp)
        Dim esValorTrobat As Boolean
        If Not dadesConversio Is Nothing Then
            If dadesConversio.llistaConversio <> String.Empty Then
                valor = _conversorLlistes.CodiLlista2CodiXBRL(dadesConversio.llistaConversio, valor, esValorTrobat)
            End If
            Dim arrayCampos As String() = dadesConversio.codiCamp.Split(","c)
            If arrayCampos.Length > 1 Then
                ' For a multi-field entry, the order is the 1-based position of the code in the
                ' list. Example: "A,B,C" with codiCamp "B" gives 2, and a code not in the list
                ' gives 0.
                Dim index As Integer = Array.IndexOf(arrayCampos, codiCamp.Replace(",", ""))
                dadesConversio.ordreTupla = index + 1
            End If
            _plantilla.PosaValor(dadesConversio.codiXBRL, dadesConversio.rol, valor, dadesConversio.ordreTupla, dadesConversio.canviarCodi, dadesConversio.nomTupla, dadesConversio.nomGerma, dadesConversio.nivellGerma, dadesConversio.antecesor)
            ' The linked field is written with its fixed value only when the converted value
            ' differs from the template's null tuple value.
            If dadesConversio.codiClau2 <> String.Empty AndAlso valor <> _plantilla.DameValorNuloTupla Then
                EstablirValorCamp(dadesConversio.codiClau2, dadesConversio.valor2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Estableix l'identificador de l'empresa (el CIF) dels contextos del document
    ''' </summary>
    Public Sub EstablirIdentificadorEmpresa(ByVal identificador As String)
        _plantilla.PosaIdentificadorEmpresa(identificador)
    End Sub

    Public Sub EstablirTextNota(ByVal codiCamp As String, ByVal textNota As String)
        Dim dadesConversio As DadesConversio = _conversor.CodiClau2CodiXBRL(codiCamp)
        If Not dadesConversio Is Nothing Then
            _plantilla.PosaNota(dadesConversio.codiXBRL, dadesConversio.rol, textNota, dadesConversio.ordreTupla, dadesConversio.canviarCodi, dadesConversio.nomTupla, dadesConversio.nomGerma, dadesConversio.nivellGerma, dadesConversio.antecesor, codiCamp)
        End If
    End Sub

    ''' <summary>
    ''' Genera el document XBRL i el guarda en la ruta passada com a paràmetre en la inicialització del document
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub FinalitzarGeneracioDocument()
        'Guardar la plantilla generada en _rutaFitxerDesti
        If _rutaFitxerDesti = String.Empty Then
            ' Raised when the overload without a destination was used to initialise.
            Throw New System.Exception(My.Resources.Missatges.FicheroSalidaNoIndicado)
        End If
        _plantilla.GuardaPlantilla(_rutaFitxerDesti)
    End Sub

    ''' <summary>
    ''' Genera el document XBRL que ha estat carregat en la classe exportació passant a el objecte XmlDocument passat com a paràmetre en la inicialització del document
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub FinalitzarGeneracioDocument(ByRef xmlDoc As XmlDocument)
        ' xmlDoc receives what the template returns, and no file is written.
        xmlDoc = _plantilla.DonaPlantilla
    End Sub

    ''' <summary>
    ''' Estableix Instruccions sobre un valor per passar aquest valor al sistema corresponent a aquest idioma
    ''' </summary>
    ''' <param name="codiCamp"></param>
    ''' <param name="valor"></param>
    ''' <remarks></remarks>
    Public Sub EstablirInstruccioProcessament(ByVal codiCamp As String, ByVal valor As String)
        Dim dadesConversio As DadesConversio = _conversor.CodiClau2CodiXBRL(codiCamp)
        If Not dadesConversio Is Nothing Then _plantilla.PosaValorProcessament(dadesConversio.codiXBRL, valor)
    End Sub

    ''' <summary>
    ''' Estableix els valors donats en cada valor per a cada posició de l’array de codisCamps en les tuplas XBRL
    ''' </summary>
    ''' <param name="codisCamps">Vector de codis de camp</param>
    ''' <param name="valors">Vector de valors a importar als codis de camp</param>
    ''' <remarks></remarks>
    Public Sub EstablirValorsTupla(ByVal codisCamps() As String, ByVal valors() As String)
        Dim i As Integer
        Dim nodeAnt As XmlNode = Nothing
        Dim limitCamps As Integer = UBound(codisCamps)
        Dim limitValors As Integer = UBound(valors)
        Dim dadesConversio As DadesConversio
        Dim valorConvertit As String
        ' One entry of codisCamps is read per value, so codisCamps needs at least as many entries
        ' as valors.
        For i = 0 To valors.Length - 1
            dadesConversio = _conversor.CodiClau2CodiXBRL(codisCamps(i))
            If dadesConversio Is Nothing Then Continue For
            Dim esValorTrobat As Boolean
            If dadesConversio.llistaConversio <> String.Empty Then
                valorConvertit = _conversorLlistes.CodiLlista2CodiXBRL(dadesConversio.llistaConversio, valors(i), esValorTrobat)
            Else
                valorConvertit = valors(i)
            End If
            _plantilla.PosaValorTupla(dadesConversio.codiXBRL, dadesConversio.rol, dadesConversio.nomTupla, valorConvertit, nodeAnt)
            ' Here the linked field is written for every value, without the null-value check used
            ' in EstablirValorCamp.
            If dadesConversio.codiClau2 <> String.Empty Then
                EstablirValorCamp(dadesConversio.codiClau2, dadesConversio.valor2)
            End If
        Next
    End Sub
End Class
