' Holds the state that the questionnaire screens share, in one instance created the first time the
' class is used. That state includes the identifier of the questionnaire being edited, session
' flags, and the key names, key lists and rule-set names read from an embedded XML resource. The
' private constructor builds the questionnaire object, its key importer and the global formula
' object, then hands the formula object to the debugging and display managers.
' InicializarDatosGlobales must run after the exercise and questionnaire type are set: the XML
' load chooses its CNAE key list by exercise, and CNAE hierarchy loading depends on the type code.
' Shared properties then return values filtered by the current type and subtype, giving an empty
' string, an empty list or Nothing when a value does not apply.
Imports System.Xml

Imports Cyrania.CDRom.Depuracion.Formularios.GestorVisualizacion
Imports Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion
Imports Cyrania.CDRom.Depuracion.Formularios.Cache
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Metadatos.Interfaz
Imports Cyrania.CDRom.Metadatos.Negocio
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Comunes.Utils.Constantes

Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Gem
Imports Cyrania.CDRom.Comunes.AccesoRecursos

''' <summary>
''' Every public member is Shared and reads or writes the single private instance through
''' DameInstancia, so all callers in the process see and change the same state; NotInheritable plus
''' the private constructor keep any second instance from being made.
''' </summary>
Public NotInheritable Class clsDatosGlobales

    'Se presenta como calse "estatica" con solo un miembro privado
    Private Shared _instancia As clsDatosGlobales = New clsDatosGlobales()

    'Restringir el constructor a que la instancia acceda
    Private Sub New()

        'Con el id con cual trabaja 
        _idCuest = New IDInstCuest
        ' Default identifier used until the setters run: type code CBA, subtype N, plan 2007,
        ' exercise one past cAnyo_PublicacionCD, quarter 0. The Shared setters below overwrite
        ' these members in place, and CargaInfoCuestionarios and CargaCnaes read the exercise from
        ' here.
        With _idCuest
            .COD_ID_EMPRESA = "SinCIF"
            .COD_TIPO_CUESTIONARIO = "CBA"
            .COD_SUBTIPO_CUESTIONARIO = "N"
            .COD_PLAN_CONTABLE = 2007
            .COD_EJERCICIO = cAnyo_PublicacionCD + 1
            .COD_TRIMESTRE = 0
        End With

        ' The access code starts empty and is only replaced through the CodigoAcceso setter.
        _codigoAcceso = String.Empty

        'Establece unos valores por defecto, acordes con el "motor" de cuestionarios
        _generadoEnvio = False
        ' One is the lowest value the TrimestreMaximoEnvio setter accepts, so this default already
        ' lies inside the range that setter keeps.
        _trimestreMaximoEnvio = 1

        ' This single key importer is passed to the questionnaire on the next lines and to the
        ' debugging manager, and it is also returned by ImportadorClaves, so all of them work
        ' through the same object.
        _importadorClaves = New clsClavesDisco(True)
        _importadorPregrabado = New clsImportacionesDisco()

        ' The formula object is built over this questionnaire, and it must exist before the two
        ' manager singletons below are assigned, because both receive _fg in their constructors.
        _clsCuestionario = New clsCuestionario(New ImportadorAlviLia, _importadorClaves, New ExportadorAlviLia())
        _fg = New FormulsGlob(_clsCuestionario)
        'Esta variable publica se tiene que establecer a cualquier constante que pudiera depender de ella (ver cache de formularGlob)
        singletonGestorDepuracion.Instancia = New GestorDepuracion(_fg, New clsWorkflowsDisco(True), _importadorClaves)
        ' The debugging and display managers are published as singletons here, so any code that
        ' reaches them through singletonGestorDepuracion or singletonGestorVisualizacion depends
        ' on this class having been touched first.
        singletonGestorVisualizacion.Instancia = New GestorVisualizacion(_fg, New clsVisualizacionesDisco(True))

        ' Starts false; only the DatosIdentificativosImportados setter changes it afterwards.
        _datosIdentificativosImportados = False

        'Por Defecto al principio hay que mostrarlas
        _mostrarClausulasRGPD = True


    End Sub

    ''' <summary>
    ''' Returns the one instance created by the shared field initializer; it never builds a new one,
    ''' so every Shared member works on the same fields.
    ''' </summary>
    Public Shared Function DameInstancia() As clsDatosGlobales
        Return _instancia
    End Function

    'Carga los datos de los cuestionarios
    Private Sub CargaInfoCuestionarios()
        ' Parses the embedded InfoCuestionarios resource on each call. Malformed XML throws before
        ' any field below is assigned, leaving the earlier values in place.
        Dim Info As New System.Xml.XmlDocument

        Info.LoadXml(My.Resources.InfoCuestionarios)

        ' xmlNodes para Categorias de documentos
        Dim nodeCategoria As XmlNode

        ' Each list is replaced with a new one before it is filled, so calling
        ' InicializarDatosGlobales more than once rebuilds the lists rather than appending
        ' duplicates to them.
        _categoriasDocumentos = New List(Of stCategoriaDocumentos)
        ' Every CategoriaDocumento node must have COD_CATEGORIA, DESCRIPCION and COD_ENUM
        ' children: a missing child gives a NullReferenceException on InnerText, and a COD_ENUM
        ' that is not an integer makes Convert.ToInt32 throw a FormatException.
        For Each nodeCategoria In Info.SelectNodes("/Info/CategoriasDocumentos/CategoriaDocumento")
            Dim cat As New stCategoriaDocumentos
            cat.codigo = nodeCategoria.SelectSingleNode("./COD_CATEGORIA").InnerText
            cat.descripcion = nodeCategoria.SelectSingleNode("./DESCRIPCION").InnerText
            cat.codigoEnum = Convert.ToInt32(nodeCategoria.SelectSingleNode("./COD_ENUM").InnerText)
            _categoriasDocumentos.Add(cat)
        Next

        _extensionesDocumentos = New List(Of String)
        ' Extensions are added exactly as written in the XML, in document order; no trimming, case
        ' change or duplicate check is applied.
        For Each nodeCategoria In Info.SelectNodes("/Info/ExtensionesDocumentos/Extension")
            _extensionesDocumentos.Add(nodeCategoria.InnerText)
        Next

        ' xmlNode CategoriaSugerencias
        nodeCategoria = Info.SelectSingleNode("/Info/CategoriaSugerencias")

        ' Optional single-value nodes follow this pattern: when the node is absent the field
        ' becomes an empty string rather than Nothing, so the properties that return these fields
        ' never return Nothing for them.
        If Not nodeCategoria Is Nothing Then
            _categoriaSugerencias = nodeCategoria.InnerText
        Else
            _categoriaSugerencias = String.Empty
        End If

        ' xmlNode NombreExternoSugerencias
        nodeCategoria = Info.SelectSingleNode("/Info/NombreExternoSugerencias")
        If Not nodeCategoria Is Nothing Then
            _nombreExternoSugerencias = nodeCategoria.InnerText
        Else
            _nombreExternoSugerencias = String.Empty
        End If


        ' xmlNode CategoriaXBRL
        nodeCategoria = Info.SelectSingleNode("/Info/CategoriaXBRL")

        If Not nodeCategoria Is Nothing Then
            _categoriaXBRL = nodeCategoria.InnerText
        Else
            _categoriaXBRL = String.Empty
        End If

        ' xmlNode CategoriaXBRLAdicionales
        nodeCategoria = Info.SelectSingleNode("/Info/CategoriaXBRLAdicionales")

        If Not nodeCategoria Is Nothing Then
            _categoriaXBRLAdicionales = nodeCategoria.InnerText
        Else
            _categoriaXBRLAdicionales = String.Empty
        End If

        _listaClavesCbaNCnae = New List(Of String)
        _listaClavesCbaRCnae = New List(Of String)

        ' xmlNodes para Claves CBA CNAE
        Dim xPath As String
        ' The CNAE key list depends on the exercise held at load time. For example, exercise 2024
        ' reads ClavesCbaCnae09 and 2025 reads ClavesCbaCnae25, so the exercise must be set before
        ' InicializarDatosGlobales is called.
        If _idCuest.COD_EJERCICIO < 2025 Then
            xPath = "/Info/ClavesCbaCnae09/Clave"
        Else
            xPath = "/Info/ClavesCbaCnae25/Clave"
        End If
        Dim nodeSubtipo As XmlNode
        For Each nodeCategoria In Info.SelectNodes(xPath)
            ' The Subtipo attribute decides which list gets the key. With no attribute the key
            ' goes to both the normal and the summary list, with N only to the normal list, and
            ' with R only to the summary list; any other value puts it in neither list.
            nodeSubtipo = nodeCategoria.Attributes.GetNamedItem("Subtipo")
            If nodeSubtipo Is Nothing Then
                _listaClavesCbaNCnae.Add(nodeCategoria.InnerText)
                _listaClavesCbaRCnae.Add(nodeCategoria.InnerText)
            Else
                If nodeSubtipo.InnerText = "N" Then
                    _listaClavesCbaNCnae.Add(nodeCategoria.InnerText)
                ElseIf nodeSubtipo.InnerText = "R" Then
                    _listaClavesCbaRCnae.Add(nodeCategoria.InnerText)
                End If
            End If
        Next

        _listaClavesCnaeN09Tiene25 = New List(Of String)
        _listaClavesCnaeR09Tiene25 = New List(Of String)
        ' xmlNodes para Claves CBA CNAE que su valor en 2025 es el utilizado por Damocles para calcular el total de números CNAE
        For Each nodeCategoria In Info.SelectNodes("/Info/ClavesCbaCnae09Tiene25/Clave")
            nodeSubtipo = nodeCategoria.Attributes.GetNamedItem("Subtipo")
            If nodeSubtipo Is Nothing Then
                _listaClavesCnaeN09Tiene25.Add(nodeCategoria.InnerText)
                _listaClavesCnaeR09Tiene25.Add(nodeCategoria.InnerText)
            Else
                If nodeSubtipo.InnerText = "N" Then
                    _listaClavesCnaeN09Tiene25.Add(nodeCategoria.InnerText)
                ElseIf nodeSubtipo.InnerText = "R" Then
                    _listaClavesCnaeR09Tiene25.Add(nodeCategoria.InnerText)
                End If
            End If
        Next

        _listaClavesCbaNCnae25 = New List(Of String)
        _listaClavesCbaRCnae25 = New List(Of String)
        ' xmlNodes para Claves CBA CNAE25 en 2025 contienen ya el cambio transformado de 2024 (en esas 2) se inicializa con el valor de 2024 y se ajusta con o antes de entrar por las reglas de 2025 (si el valor no se corrige en 2025, el valor de 2024 ya esta puesto, pues a sucedido en cascada)
        For Each nodeCategoria In Info.SelectNodes("/Info/ClavesCbaCnae25Desde09/Clave")
            nodeSubtipo = nodeCategoria.Attributes.GetNamedItem("Subtipo")
            If nodeSubtipo Is Nothing Then
                _listaClavesCbaNCnae25.Add(nodeCategoria.InnerText)
                _listaClavesCbaRCnae25.Add(nodeCategoria.InnerText)
            Else
                If nodeSubtipo.InnerText = "N" Then
                    _listaClavesCbaNCnae25.Add(nodeCategoria.InnerText)
                ElseIf nodeSubtipo.InnerText = "R" Then
                    _listaClavesCbaRCnae25.Add(nodeCategoria.InnerText)
                End If
            End If
        Next

        ' The popup, mail and LEI lists ignore any attribute and add every Clave text as written,
        ' in document order. An absent section leaves the list empty, not Nothing.
        _listaClavesCbaPopup1 = New List(Of String)
        For Each nodeCategoria In Info.SelectNodes("/Info/ClavesCbaPopUp1/Clave")
            _listaClavesCbaPopup1.Add(nodeCategoria.InnerText)
        Next

        _listaClavesCbaPopup2 = New List(Of String)
        For Each nodeCategoria In Info.SelectNodes("/Info/ClavesCbaPopUp2/Clave")
            _listaClavesCbaPopup2.Add(nodeCategoria.InnerText)
        Next

        _listaClavesCbaPopup3 = New List(Of String)
        For Each nodeCategoria In Info.SelectNodes("/Info/ClavesCbaPopUp3/Clave")
            _listaClavesCbaPopup3.Add(nodeCategoria.InnerText)
        Next

        _listaClavesCbaPopup5 = New List(Of String)
        For Each nodeCategoria In Info.SelectNodes("/Info/ClavesCbaPopUp5/Clave")
            _listaClavesCbaPopup5.Add(nodeCategoria.InnerText)
        Next

        _listaClavesCbaPopup6 = New List(Of String)
        For Each nodeCategoria In Info.SelectNodes("/Info/ClavesCbaPopUp6/Clave")
            _listaClavesCbaPopup6.Add(nodeCategoria.InnerText)
        Next

        _listaClavesCbaPopup7 = New List(Of String)
        For Each nodeCategoria In Info.SelectNodes("/Info/ClavesCbaPopUp7/Clave")
            _listaClavesCbaPopup7.Add(nodeCategoria.InnerText)
        Next

        _listaClavesCbaPopup9 = New List(Of String)
        For Each nodeCategoria In Info.SelectNodes("/Info/ClavesCbaPopUp9/Clave")
            _listaClavesCbaPopup9.Add(nodeCategoria.InnerText)
        Next

        _listaClavesCbtPopup1 = New List(Of String)
        For Each nodeCategoria In Info.SelectNodes("/Info/ClavesCbtPopUp1/Clave")
            _listaClavesCbtPopup1.Add(nodeCategoria.InnerText)
        Next

        _listaClavesCbaMail = New List(Of String)
        For Each nodeCategoria In Info.SelectNodes("/Info/ClavesCbaMail/Clave")
            _listaClavesCbaMail.Add(nodeCategoria.InnerText)
        Next

        _listaClavesCbtMail = New List(Of String)
        For Each nodeCategoria In Info.SelectNodes("/Info/ClavesCbtMail/Clave")
            _listaClavesCbtMail.Add(nodeCategoria.InnerText)
        Next

        _listaClavesCbaLEI = New List(Of String)
        For Each nodeCategoria In Info.SelectNodes("/Info/ClavesCbaLEI/Clave")
            _listaClavesCbaLEI.Add(nodeCategoria.InnerText)
        Next


        _listaClavesCbtLEI = New List(Of String)
        For Each nodeCategoria In Info.SelectNodes("/Info/ClavesCbtLEI/Clave")
            _listaClavesCbtLEI.Add(nodeCategoria.InnerText)
        Next

        ' The single keys and rule-set names below use the same absent-means-empty-string pattern,
        ' and are read for both questionnaire types; the properties then decide which of them
        ' applies to the current type.
        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbaCalculoAutomaticoPartidas")
        If Not nodeCategoria Is Nothing Then
            _claveCbaCalculoAutomaticoPartidas = nodeCategoria.InnerText
        Else
            _claveCbaCalculoAutomaticoPartidas = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbaCalculoAutomaticoPartidasActivoAlgunaVez")
        If Not nodeCategoria Is Nothing Then
            _claveCbaCalculoAutomaticoPartidasActivoAlgunaVez = nodeCategoria.InnerText
        Else
            _claveCbaCalculoAutomaticoPartidasActivoAlgunaVez = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbaImportacionProcedenciaCB")
        If Not nodeCategoria Is Nothing Then
            _claveCbaImportacionProcedenciaCB = nodeCategoria.InnerText
        Else
            _claveCbaImportacionProcedenciaCB = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbaImportacionProcedenciaD2")
        If Not nodeCategoria Is Nothing Then
            _claveCbaImportacionProcedenciaD2 = nodeCategoria.InnerText
        Else
            _claveCbaImportacionProcedenciaD2 = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbtActivacionTrimestre")
        If Not nodeCategoria Is Nothing Then
            _claveCbtActivarTrimestre = nodeCategoria.InnerText
        Else
            _claveCbtActivarTrimestre = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbtFechaCierreTrimestre")
        If Not nodeCategoria Is Nothing Then
            _claveCbtFechaCierreTrimestre = nodeCategoria.InnerText
        Else
            _claveCbtFechaCierreTrimestre = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbtTrimSiNo1")
        If Not nodeCategoria Is Nothing Then
            _claveCbtTrimSiNo1 = nodeCategoria.InnerText
        Else
            _claveCbtTrimSiNo1 = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbtTrimSiNo2")
        If Not nodeCategoria Is Nothing Then
            _claveCbtTrimSiNo2 = nodeCategoria.InnerText
        Else
            _claveCbtTrimSiNo2 = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbtTrimestreEnvio")
        If Not nodeCategoria Is Nothing Then
            _claveCbtTrimestreEnvio = nodeCategoria.InnerText
        Else
            _claveCbtTrimestreEnvio = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbtTrimestreModificado")
        If Not nodeCategoria Is Nothing Then
            _claveCbtTrimestreModificado = nodeCategoria.InnerText
        Else
            _claveCbtTrimestreModificado = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbaProcedenciaColaboracion")
        If Not nodeCategoria Is Nothing Then
            _claveCbaProcedenciaColaboracion = nodeCategoria.InnerText
        Else
            _claveCbaProcedenciaColaboracion = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbtProcedenciaColaboracion")
        If Not nodeCategoria Is Nothing Then
            _claveCbtProcedenciaColaboracion = nodeCategoria.InnerText
        Else
            _claveCbtProcedenciaColaboracion = String.Empty
        End If

        ' These hold names of rule sets rather than keys, and they are returned by the
        ' ConjuntoReglas properties.
        nodeCategoria = Info.SelectSingleNode("/Info/ConjuntoCbaCalculoAutomaticoPartidas")
        If Not nodeCategoria Is Nothing Then
            _conjuntoCbaCalculoAutomaticoPartidas = nodeCategoria.InnerText
        Else
            _conjuntoCbaCalculoAutomaticoPartidas = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ConjuntoCbaClavesNegativas")
        If Not nodeCategoria Is Nothing Then
            _conjuntoCbaClavesNegativas = nodeCategoria.InnerText
        Else
            _conjuntoCbaClavesNegativas = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ConjuntoCbtCalculoAutomaticoPartidas")
        If Not nodeCategoria Is Nothing Then
            _conjuntoCbtCalculoAutomaticoPartidas = nodeCategoria.InnerText
        Else
            _conjuntoCbtCalculoAutomaticoPartidas = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ConjuntoCbaBasicas")
        If Not nodeCategoria Is Nothing Then
            _conjuntoCbaBasicas = nodeCategoria.InnerText
        Else
            _conjuntoCbaBasicas = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ConjuntoCbaComplementarias")
        If Not nodeCategoria Is Nothing Then
            _conjuntoCbaComplementarias = nodeCategoria.InnerText
        Else
            _conjuntoCbaComplementarias = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbaCifEmpresa")
        If Not nodeCategoria Is Nothing Then
            _claveCbaCifEmpresa = nodeCategoria.InnerText
        Else
            _claveCbaCifEmpresa = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbtCifEmpresa")
        If Not nodeCategoria Is Nothing Then
            _claveCbtCifEmpresa = nodeCategoria.InnerText
        Else
            _claveCbtCifEmpresa = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbaCodigo")
        If Not nodeCategoria Is Nothing Then
            _claveCbaCodigo = nodeCategoria.InnerText
        Else
            _claveCbaCodigo = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbtCodigo")
        If Not nodeCategoria Is Nothing Then
            _claveCbtCodigo = nodeCategoria.InnerText
        Else
            _claveCbtCodigo = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbtTrimestre")
        If Not nodeCategoria Is Nothing Then
            _claveCbtTrimestre = nodeCategoria.InnerText
        Else
            _claveCbtTrimestre = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbaNombreEmpresa")
        If Not nodeCategoria Is Nothing Then
            _claveCbaNombreEmpresa = nodeCategoria.InnerText
        Else
            _claveCbaNombreEmpresa = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbtSugerencias")
        If Not nodeCategoria Is Nothing Then
            _claveCbtSugerencias = nodeCategoria.InnerText
        Else
            _claveCbtSugerencias = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveEjercicio")
        If Not nodeCategoria Is Nothing Then
            _claveEjercicio = nodeCategoria.InnerText
        Else
            _claveEjercicio = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveSubtipoCuestionario")
        If Not nodeCategoria Is Nothing Then
            _claveSubtipoCuestionario = nodeCategoria.InnerText
        Else
            _claveSubtipoCuestionario = String.Empty
        End If

        ' Loaded whatever the type is, but ListaClavesCbtNoHojaDatos and
        ' ListaClavesCbtPopupHojaDatos only return them for CBT.
        _listaClavesCbtNoHojaDatos = New List(Of String)
        For Each nodeCategoria In Info.SelectNodes("/Info/ClavesCbtNoHojaDatos/Clave")
            _listaClavesCbtNoHojaDatos.Add(nodeCategoria.InnerText)
        Next

        _listaClavesCbtPopupHojaDatos = New List(Of String)
        For Each nodeCategoria In Info.SelectNodes("/Info/ClavesCbtPopupHojaDatos/Clave")
            _listaClavesCbtPopupHojaDatos.Add(nodeCategoria.InnerText)
        Next

        ' This list is later merged into the new list built by ListaClavesEspeciales; it is never
        ' returned directly.
        _listaClavesEspecialesCopia = New List(Of String)
        For Each nodeCategoria In Info.SelectNodes("/Info/ClavesEspecialesCopia/Clave")
            _listaClavesEspecialesCopia.Add(nodeCategoria.InnerText)
        Next

        ' The D2 closing-date keys and the CNAE help keys are returned by their properties without
        ' any type check.
        nodeCategoria = Info.SelectSingleNode("/Info/ClaveAñoCierreCuentasD2")
        If Not nodeCategoria Is Nothing Then
            _ClaveAñoCierreCuentasD2 = nodeCategoria.InnerText
        Else
            _ClaveAñoCierreCuentasD2 = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveMesCierreCuentasD2")
        If Not nodeCategoria Is Nothing Then
            _ClaveMesCierreCuentasD2 = nodeCategoria.InnerText
        Else
            _ClaveMesCierreCuentasD2 = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveDiaCierreCuentasD2")
        If Not nodeCategoria Is Nothing Then
            _ClaveDiaCierreCuentasD2 = nodeCategoria.InnerText
        Else
            _ClaveDiaCierreCuentasD2 = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbaAyudaLibroCNAE09")
        If Not nodeCategoria Is Nothing Then
            _ClaveCbaAyudaLibroCNAE09 = nodeCategoria.InnerText
        Else
            _ClaveCbaAyudaLibroCNAE09 = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbaAyudaLibroCNAE25")
        If Not nodeCategoria Is Nothing Then
            _ClaveCbaAyudaLibroCNAE25 = nodeCategoria.InnerText
        Else
            _ClaveCbaAyudaLibroCNAE25 = String.Empty
        End If

        nodeCategoria = Info.SelectSingleNode("/Info/ClaveCbaAyudaCorres09a25")
        If Not nodeCategoria Is Nothing Then
            _ClaveCbaAyudaCorres09a25 = nodeCategoria.InnerText
        Else
            _ClaveCbaAyudaCorres09a25 = String.Empty
        End If

    End Sub

    ''' <summary>
    ''' Fills _dsCnaes with the activity hierarchy at three-digit level for the current exercise.
    ''' InicializarDatosGlobales calls it only when the type code is CBA, so Cnaes stays Nothing for
    ''' CBT.
    ''' </summary>
    Private Sub CargaCnaes()

        Dim _idCnae = New IDJerarquiaCnaes

        ' Reads CNAE metadata from the questionnaire metadata directory.
        Dim _msCnaes = New clsJerarquiaCnaesDisco(False, DirectoriosCuestionarios.MetadatosCuestionarios)

        With _idCnae
            ' The plan number is fixed here and does not come from _idCuest.COD_PLAN_CONTABLE, so
            ' changing PlanContable has no effect on the CNAE hierarchy.
            .planContable = 2007 'provisional
            Dim cambioCnaes As Boolean = _idCuest.COD_EJERCICIO < 2025
            ' Posibles valores de cambioCnaes = VERDADERO: Siempre del ejercicio 2020 al 2024 y FALSO, siempre a partir de 2025
            .tipo = IDJerarquiaCnaes.eTipoCnae.actividades
            .nivel = IDJerarquiaCnaes.eNivelCnae.Niveles_3_Digitos
        End With

        ' The exercise is passed on its own, beside the ID structure, and it is read at call time,
        ' so the hierarchy matches whatever exercise was set before initialization.
        _dsCnaes = _msCnaes.DameCnaes(_idCnae, _idCuest.COD_EJERCICIO)

    End Sub

    ''' <summary>
    ''' Must run after Ejercicio and TipoCuestionario are set. The XML load uses the exercise, and
    ''' the CNAE load is chosen by the type code. Properties that return lists loaded here hand back
    ''' Nothing, or throw in ListaClavesEspeciales, if they are read before this call.
    ''' </summary>
    Public Shared Sub InicializarDatosGlobales()
        'EN Acceso centralizado ya habra instanciado y cargardo los recursos, aqui solo cargaremos datos globales usados en el formulario
        With DameInstancia()
            .CargaInfoCuestionarios()
            ' Tests the string code in _idCuest, not the enum field. The code starts as CBA in the
            ' constructor, so CNAEs are loaded even when the TipoCuestionario setter was never
            ' called.
            If ._idCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
                .CargaCnaes()
            End If
        End With
    End Sub

    Public Shared ReadOnly Property DireccionMailCenbalan() As String
        Get
            Return cDireccionMailCenbalan
        End Get
    End Property

    ''' <summary>
    ''' Returns the identifier held by the instance; the setters below write through
    ''' DameInstancia()._idCuest directly instead of going through this property.
    ''' </summary>
    Public Shared ReadOnly Property IdCuest() As IDInstCuest
        Get
            Return DameInstancia()._idCuest
        End Get
    End Property

    ''' <summary>
    ''' The value is stored in the identifier's company field, so it also becomes part of the
    ''' identifier returned by IdCuest.
    ''' </summary>
    Public Shared Property CifEmpresa() As String
        Get
            Return IdCuest.COD_ID_EMPRESA
        End Get
        Set(ByVal value As String)
            DameInstancia()._idCuest.COD_ID_EMPRESA = value
        End Set

    End Property

    Public Shared Property CodigoAcceso() As String
        Get
            Return DameInstancia()._codigoAcceso
        End Get
        Set(ByVal value As String)
            DameInstancia()._codigoAcceso = value
        End Set
    End Property


    ''' <summary>
    ''' Keeps the enum and the identifier's type code in step. CBA writes CBA, and every other
    ''' value, not only CBT, writes CBT. The getter returns the enum field, which is not set by the
    ''' constructor, so it holds the enum's default until this setter runs.
    ''' </summary>
    Public Shared Property TipoCuestionario() As enumTipoCuestionario
        Get
            Return DameInstancia()._tipoCuestionario
        End Get
        Set(ByVal value As enumTipoCuestionario)
            Select Case value
                Case enumTipoCuestionario.CBA
                    DameInstancia()._idCuest.COD_TIPO_CUESTIONARIO = "CBA"
                Case Else 'enumTipoCuestionario.CBT
                    DameInstancia()._idCuest.COD_TIPO_CUESTIONARIO = "CBT"
            End Select
            DameInstancia()._tipoCuestionario = value
        End Set

    End Property

    Public Shared Property SubTipoCuestionario() As enumSubTipoCuestionario
        Get
            Return DameInstancia()._subTipoCuestionario
        End Get
        Set(ByVal value As enumSubTipoCuestionario)

            ' Normal writes N, Resumido writes R and Transportistas writes T. Any other enum value
            ' leaves the identifier's subtype code as it was, although the enum field is still
            ' updated below.
            Select Case value
                Case enumSubTipoCuestionario.Normal
                    DameInstancia()._idCuest.COD_SUBTIPO_CUESTIONARIO = "N"
                Case enumSubTipoCuestionario.Resumido
                    DameInstancia()._idCuest.COD_SUBTIPO_CUESTIONARIO = "R"
                Case enumSubTipoCuestionario.Transportistas
                    DameInstancia()._idCuest.COD_SUBTIPO_CUESTIONARIO = "T"
            End Select

            DameInstancia()._subTipoCuestionario = value

        End Set

    End Property

    ''' <summary>
    ''' Changes only the identifier; the CNAE load uses its own fixed plan value.
    ''' </summary>
    Public Shared Property PlanContable() As Integer
        Get
            Return IdCuest.COD_PLAN_CONTABLE
        End Get
        Set(ByVal value As Integer)

            DameInstancia()._idCuest.COD_PLAN_CONTABLE = value

        End Set

    End Property


    ''' <summary>
    ''' Only updates the identifier. Data already loaded by InicializarDatosGlobales or
    ''' CargaMetadatosCnaes25 is not reloaded, so a new exercise needs those calls to run again
    ''' before the CNAE lists match it.
    ''' </summary>
    Public Shared Property Ejercicio() As Integer
        Get
            Return IdCuest.COD_EJERCICIO
        End Get
        Set(ByVal value As Integer)
            DameInstancia()._idCuest.COD_EJERCICIO = value

        End Set

    End Property

    ''' <summary>
    ''' No range check is applied here, unlike TrimestreMaximoEnvio; any integer is stored as given.
    ''' </summary>
    Public Shared Property Trimestre() As Integer
        Get
            Return IdCuest.COD_TRIMESTRE
        End Get
        Set(ByVal value As Integer)
            DameInstancia()._idCuest.COD_TRIMESTRE = value

        End Set

    End Property

    Public Shared Property GeneradoEnvio() As Boolean
        Get
            Return DameInstancia()._generadoEnvio
        End Get
        Set(ByVal value As Boolean)
            DameInstancia()._generadoEnvio = value
        End Set

    End Property

    Public Shared Property TrimestreMaximoEnvio() As Integer
        Get
            Return DameInstancia()._trimestreMaximoEnvio
        End Get
        Set(ByVal value As Integer)
            ' Clamps to 1 to 5 before storing. For example, 0 becomes 1, 7 becomes 5, and 3 is
            ' kept as it is.
            If value < 1 Then
                value = 1
            ElseIf value > 5 Then
                value = 5
            End If

            ' The clamped value is pushed to the global formula object first and then kept here,
            ' so both hold the same number after the setter returns.
            DameInstancia()._fg.TrimestreMaximoEnvio = value
            DameInstancia()._trimestreMaximoEnvio = value

        End Set

    End Property

    ''' <summary>
    ''' Returns the instance's own list rather than a new one, so a caller that adds or removes
    ''' items changes what every later caller sees.
    ''' </summary>
    Public Shared ReadOnly Property CategoriasDocumentosAdjuntos() As List(Of stCategoriaDocumentos)
        Get
            Return DameInstancia()._categoriasDocumentos
        End Get
    End Property

    Public Shared ReadOnly Property ExtensionesDocumentosAdjuntos() As List(Of String)
        Get
            Return DameInstancia()._extensionesDocumentos
        End Get
    End Property

    ''' <summary>
    ''' Only a CBA questionnaire gets a stored list: the Normal subtype gets the N list and Resumido
    ''' gets the R list. For CBT, or for CBA with the Transportistas subtype, a new empty list is
    ''' returned on every call.
    ''' </summary>
    Public Shared ReadOnly Property ListaClavesCnae() As List(Of String)
        Get

            If (TipoCuestionario = enumTipoCuestionario.CBA) Then

                Select Case SubTipoCuestionario
                    Case enumSubTipoCuestionario.Normal
                        Return DameInstancia()._listaClavesCbaNCnae
                    Case enumSubTipoCuestionario.Resumido
                        Return DameInstancia()._listaClavesCbaRCnae
                End Select

            End If

            Return New List(Of String)

        End Get
    End Property

    ''' <summary>
    ''' Follows the same type and subtype selection as ListaClavesCnae, returning a new empty list
    ''' when neither of the stored lists applies.
    ''' </summary>
    Public Shared ReadOnly Property ListaClavesCnae09Tiene25() As List(Of String)
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBA) Then
                Select Case SubTipoCuestionario
                    Case enumSubTipoCuestionario.Normal
                        Return DameInstancia()._listaClavesCnaeN09Tiene25
                    Case enumSubTipoCuestionario.Resumido
                        Return DameInstancia()._listaClavesCnaeR09Tiene25
                End Select
            End If
            Return New List(Of String)
        End Get
    End Property

    ''' <summary>
    ''' Follows the same type and subtype selection, over the lists read from
    ''' ClavesCbaCnae25Desde09.
    ''' </summary>
    Public Shared ReadOnly Property ListaClavesCnae25() As List(Of String)
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBA) Then
                Select Case SubTipoCuestionario
                    Case enumSubTipoCuestionario.Normal
                        Return DameInstancia()._listaClavesCbaNCnae25
                    Case enumSubTipoCuestionario.Resumido
                        Return DameInstancia()._listaClavesCbaRCnae25
                End Select
            End If
            Return New List(Of String)
        End Get
    End Property

    ''' <summary>
    ''' The popup lists are returned without any type check, unlike most other key properties in
    ''' this class.
    ''' </summary>
    Public Shared ReadOnly Property ListaClavesPopup1() As List(Of String)
        Get
            Return DameInstancia()._listaClavesCbaPopup1
        End Get
    End Property

    Public Shared ReadOnly Property ListaClavesPopup2() As List(Of String)
        Get
            Return DameInstancia()._listaClavesCbaPopup2
        End Get
    End Property

    Public Shared ReadOnly Property ListaClavesPopup3() As List(Of String)
        Get
            Return DameInstancia()._listaClavesCbaPopup3
        End Get
    End Property

    Public Shared ReadOnly Property ListaClavesPopup5() As List(Of String)
        Get
            Return DameInstancia()._listaClavesCbaPopup5
        End Get
    End Property

    Public Shared ReadOnly Property ListaClavesPopup6() As List(Of String)
        Get
            Return DameInstancia()._listaClavesCbaPopup6
        End Get
    End Property

    Public Shared ReadOnly Property ListaClavesPopup7() As List(Of String)
        Get
            Return DameInstancia()._listaClavesCbaPopup7
        End Get
    End Property

    Public Shared ReadOnly Property ListaClavesPopup9() As List(Of String)
        Get
            Return DameInstancia()._listaClavesCbaPopup9
        End Get
    End Property

    Public Shared ReadOnly Property ListaClavesCbtPopup1() As List(Of String)
        Get
            Return DameInstancia()._listaClavesCbtPopup1
        End Get
    End Property

    ''' <summary>
    ''' The keys that apply only to CBA return an empty string for any other type, so callers can
    ''' test for emptiness instead of checking the type themselves.
    ''' </summary>
    Public Shared ReadOnly Property ClaveCalculoAutomaticoPartidas() As String
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBA) Then
                Return DameInstancia()._claveCbaCalculoAutomaticoPartidas
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Shared ReadOnly Property ClaveCalculoAutomaticoPartidasActivoAlgunaVez() As String
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBA) Then
                Return DameInstancia()._claveCbaCalculoAutomaticoPartidasActivoAlgunaVez
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Shared ReadOnly Property ClaveCbaImportacionProcedenciaCB() As String
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBA) Then
                Return DameInstancia()._claveCbaImportacionProcedenciaCB
            Else
                Return String.Empty
            End If
        End Get
    End Property


    Public Shared ReadOnly Property ClaveCbaImportacionProcedenciaD2() As String
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBA) Then
                Return DameInstancia()._claveCbaImportacionProcedenciaD2
            Else
                Return String.Empty
            End If
        End Get
    End Property


    ''' <summary>
    ''' The keys that apply only to CBT return an empty string for CBA.
    ''' </summary>
    Public Shared ReadOnly Property ClaveActivarTrimestre() As String
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBT) Then
                Return DameInstancia()._claveCbtActivarTrimestre
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Shared ReadOnly Property ClaveFechaCierreTrimestre() As String
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBT) Then
                Return DameInstancia()._claveCbtFechaCierreTrimestre
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Shared ReadOnly Property ClaveCbtSiNo1() As String
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBT) Then
                Return DameInstancia()._claveCbtTrimSiNo1
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Shared ReadOnly Property ClaveCbtSiNo2() As String
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBT) Then
                Return DameInstancia()._claveCbtTrimSiNo2
            Else
                Return String.Empty
            End If
        End Get
    End Property

    ''' <summary>
    ''' Chooses between the CBA and CBT keys by the current type; the final branch returns an empty
    ''' string for any other enum value.
    ''' </summary>
    Public Shared ReadOnly Property ClaveProcedenciaColaboracion() As String
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBA) Then
                Return DameInstancia()._claveCbaProcedenciaColaboracion
            ElseIf (TipoCuestionario = enumTipoCuestionario.CBT) Then
                Return DameInstancia()._claveCbtProcedenciaColaboracion
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Shared ReadOnly Property ClaveTrimestreEnvio() As String
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBT) Then
                Return DameInstancia()._claveCbtTrimestreEnvio
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Shared ReadOnly Property ClaveTrimestreModificado() As String
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBT) Then
                Return DameInstancia()._claveCbtTrimestreModificado
            Else
                Return String.Empty
            End If
        End Get
    End Property
    ''' <summary>
    ''' Rule-set names are picked by type: CBA and CBT each have a set for automatic calculation of
    ''' items, while the negative-key, basic and complementary sets below exist only for CBA.
    ''' </summary>
    Public Shared ReadOnly Property ConjuntoReglasCalculoAutomaticoPartidas() As String
        Get
            Select Case (TipoCuestionario)
                Case enumTipoCuestionario.CBA
                    Return DameInstancia()._conjuntoCbaCalculoAutomaticoPartidas
                Case enumTipoCuestionario.CBT
                    Return DameInstancia()._conjuntoCbtCalculoAutomaticoPartidas
                Case Else
                    Return String.Empty
            End Select
        End Get
    End Property
    Public Shared ReadOnly Property ConjuntoReglasClavesNegativas() As String
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBA) Then
                Return DameInstancia()._conjuntoCbaClavesNegativas
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Shared ReadOnly Property ConjuntoReglasBasicas() As String
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBA) Then
                Return DameInstancia()._conjuntoCbaBasicas
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Shared ReadOnly Property ConjuntoReglasComplementarias() As String
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBA) Then
                Return DameInstancia()._conjuntoCbaComplementarias
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Shared ReadOnly Property ClaveCifEmpresa() As String
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBA) Then
                Return DameInstancia()._claveCbaCifEmpresa
            ElseIf (TipoCuestionario = enumTipoCuestionario.CBT) Then
                Return DameInstancia()._claveCbtCifEmpresa
            Else
                Return String.Empty
            End If
        End Get
    End Property

    ''' <summary>
    ''' Chooses the CBA or CBT key for the secret code. ListaClavesEspeciales places this value
    ''' first in the list it builds.
    ''' </summary>
    Public Shared ReadOnly Property ClaveCodigoSecreto() As String
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBA) Then
                Return DameInstancia()._claveCbaCodigo
            ElseIf (TipoCuestionario = enumTipoCuestionario.CBT) Then
                Return DameInstancia()._claveCbtCodigo
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Shared ReadOnly Property ClaveTrimestre() As String
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBT) Then
                Return DameInstancia()._claveCbtTrimestre
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Shared ReadOnly Property ClaveNombreEmpresa() As String
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBA) Then
                Return DameInstancia()._claveCbaNombreEmpresa
            Else
                Return String.Empty
            End If
        End Get
    End Property

    ''' <summary>
    ''' The exercise and subtype key names are shared by both types, so they are returned without
    ''' any check.
    ''' </summary>
    Public Shared ReadOnly Property ClaveEjercicio() As String
        Get
            Return DameInstancia()._claveEjercicio
        End Get
    End Property

    Public Shared ReadOnly Property ClaveSubtipoCuestionario() As String
        Get
            Return DameInstancia()._claveSubtipoCuestionario
        End Get
    End Property

    Public Shared ReadOnly Property NombreExternoSugerencias() As String
        Get
            Return DameInstancia()._nombreExternoSugerencias
        End Get
    End Property

    Public Shared ReadOnly Property CategoriaSugerencias() As String
        Get
            Return DameInstancia()._categoriaSugerencias
        End Get
    End Property

    Public Shared ReadOnly Property CategoriaXBRL() As String
        Get
            Return DameInstancia()._categoriaXBRL
        End Get
    End Property

    Public Shared ReadOnly Property CategoriaXBRLAdicionales() As String
        Get
            Return DameInstancia()._categoriaXBRLAdicionales
        End Get
    End Property

    ''' <summary>
    ''' Stays Nothing until CargaCnaes has run, which happens only for a CBA type code during
    ''' InicializarDatosGlobales.
    ''' </summary>
    Public Shared ReadOnly Property Cnaes() As DSTJerarquiaAAEE
        Get
            Return DameInstancia()._dsCnaes
        End Get
    End Property
    ''' <summary>
    ''' Both of these remain Nothing unless CargaMetadatosCnaes25 has run while the type is CBA and
    ''' the exercise is 2024.
    ''' </summary>
    Public Shared ReadOnly Property Cnaes25() As DSTJerarquiaAAEE
        Get
            Return DameInstancia()._dsCnaes25
        End Get
    End Property
    Public Shared ReadOnly Property DiccCnae09a25() As Dictionary(Of String, List(Of String))
        Get
            Return DameInstancia()._diccCnae09a25
        End Get
    End Property
    ''' <summary>
    ''' Returns a value only for CBT, and an empty string otherwise.
    ''' </summary>
    Public Shared ReadOnly Property ClaveSugerencias() As String
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBT) Then
                Return DameInstancia()._claveCbtSugerencias
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Shared ReadOnly Property Cuestionario() As clsCuestionario
        Get
            Return DameInstancia()._clsCuestionario
        End Get
    End Property

    ''' <summary>
    ''' Exposes the same key importer that the questionnaire and the debugging manager received in
    ''' the constructor.
    ''' </summary>
    Public Shared ReadOnly Property ImportadorClaves() As IClaves
        Get
            Return DameInstancia()._importadorClaves
        End Get
    End Property

    Public Shared ReadOnly Property ImportadorPregrabado() As IImportaciones
        Get
            Return DameInstancia()._importadorPregrabado
        End Get
    End Property

    ''' <summary>
    ''' Unlike the CNAE lists, these CBT-only and mail/LEI properties return Nothing, not an empty
    ''' list, when the type does not match, so callers must test for Nothing before iterating.
    ''' </summary>
    Public Shared ReadOnly Property ListaClavesCbtNoHojaDatos() As List(Of String)
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBT) Then
                Return DameInstancia()._listaClavesCbtNoHojaDatos
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public Shared ReadOnly Property ListaClavesCbtPopupHojaDatos() As List(Of String)
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBT) Then
                Return DameInstancia()._listaClavesCbtPopupHojaDatos
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Builds a new list on every call. It starts with ClaveCodigoSecreto, which is an empty string
    ''' when the type is neither CBA nor CBT, then adds the keys from ClavesEspecialesCopia, then
    ''' adds the quarter key for CBT only. Read before InicializarDatosGlobales, AddRange receives
    ''' Nothing and throws.
    ''' </summary>
    Public Shared ReadOnly Property ListaClavesEspeciales() As List(Of String)
        Get

            Dim _listaClaves As New List(Of String)
            _listaClaves.Add(ClaveCodigoSecreto)
            _listaClaves.AddRange(DameInstancia()._listaClavesEspecialesCopia)


            ' Reads the stored quarter key directly. The result is the same as ClaveTrimestre,
            ' since that property also returns this key only when the type is CBT.
            If (TipoCuestionario = enumTipoCuestionario.CBT) Then
                _listaClaves.Add(DameInstancia()._claveCbtTrimestre)
            End If

            Return _listaClaves

        End Get
    End Property

    Public Shared ReadOnly Property ListaClavesCbaMail() As List(Of String)
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBA) Then
                Return DameInstancia()._listaClavesCbaMail
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public Shared ReadOnly Property ListaClavesCbtMail() As List(Of String)
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBT) Then
                Return DameInstancia()._listaClavesCbtMail
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public Shared ReadOnly Property ListaClavesCbaLEI() As List(Of String)
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBA) Then
                Return DameInstancia()._listaClavesCbaLEI
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public Shared ReadOnly Property ListaClavesCbtLEI() As List(Of String)
        Get
            If (TipoCuestionario = enumTipoCuestionario.CBT) Then
                Return DameInstancia()._listaClavesCbtLEI
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' A plain flag with no side effects; only its setter changes it after the constructor sets it
    ''' to false.
    ''' </summary>
    Public Shared Property DatosIdentificativosImportados() As Boolean
        Get
            Return DameInstancia()._datosIdentificativosImportados
        End Get
        Set(ByVal value As Boolean)
            DameInstancia()._datosIdentificativosImportados = value
        End Set
    End Property


    ''' <summary>
    ''' Starts true in the constructor and is changed only by its setter.
    ''' </summary>
    Public Shared Property MostrarClausulasRGPD() As Boolean
        Get
            Return DameInstancia()._mostrarClausulasRGPD
        End Get
        Set(ByVal value As Boolean)
            DameInstancia()._mostrarClausulasRGPD = value
        End Set
    End Property

    Public Shared ReadOnly Property ClaveAñoCierreCuentasD2() As String
        Get
            Return DameInstancia()._ClaveAñoCierreCuentasD2
        End Get
    End Property

    Public Shared ReadOnly Property ClaveMesCierreCuentasD2() As String
        Get
            Return DameInstancia()._ClaveMesCierreCuentasD2
        End Get
    End Property
    Public Shared ReadOnly Property ClaveDiaCierreCuentasD2() As String
        Get
            Return DameInstancia()._ClaveDiaCierreCuentasD2
        End Get
    End Property

    Public Shared ReadOnly Property ClaveCbaAyudaLibroCNAE09() As String
        Get
            Return DameInstancia()._ClaveCbaAyudaLibroCNAE09
        End Get
    End Property
    Public Shared ReadOnly Property ClaveCbaAyudaLibroCNAE25() As String
        Get
            Return DameInstancia()._ClaveCbaAyudaLibroCNAE25
        End Get
    End Property
    Public Shared ReadOnly Property ClaveCbaAyudaCorres09a25() As String
        Get
            Return DameInstancia()._ClaveCbaAyudaCorres09a25
        End Get
    End Property
    ''' <summary>
    ''' Loads the CNAE25 hierarchy and the conversion from 09 codes to 25 codes from the CNAE25
    ''' metadata directory, but only when the type is CBA and the exercise is exactly 2024. Any
    ''' other combination leaves both fields as they were, which is Nothing if they were never
    ''' loaded. Each call that meets the condition replaces the earlier data.
    ''' </summary>
    Public Shared Sub CargaMetadatosCnaes25()
        If (TipoCuestionario = enumTipoCuestionario.CBA AndAlso Ejercicio = 2024) Then
            'Recargamos esta informacion es dos momentos diferentes 1.- Instante cunado aun no hay Planes contables y
            'se puede consultar sin intentar abrir ningun cuestionario 2.- Inicialmente al crear el xml de un cuestionario no existe),
            'momento en el que cargamos todpo segun el Ejercicio que se está explotando.
            'Asimismo un vez elegido el cuestionario se elimina para siempre la posibilidad de acceder a metadatos que no corresponden con el ejercicio.
            Dim _clsCnaes25Disco = New clsCnaes25Disco(True, DirectoriosCuestionarios.MetadatosCNAE25)
            DameInstancia()._dsCnaes25 = _clsCnaes25Disco.DameCnaes()
            ' The dictionary maps one 09 code to a list of 25 codes, so a single code can have
            ' several matching codes.
            DameInstancia()._diccCnae09a25 = _clsCnaes25Disco.DameConversion09a25()
        End If

    End Sub


    ''' <summary>
    ''' The identifier of the questionnaire being worked on, set up by the constructor and changed
    ''' only through the Shared setters.
    ''' </summary>
    Private _idCuest As IDInstCuest

    Private _codigoAcceso As String

    ''' <summary>
    ''' These enum fields mirror the codes in _idCuest. They are kept in step only when they are
    ''' changed through the TipoCuestionario and SubTipoCuestionario setters.
    ''' </summary>
    Private _tipoCuestionario As enumTipoCuestionario
    Private _subTipoCuestionario As enumSubTipoCuestionario

    Private _generadoEnvio As Boolean
    ''' <summary>
    ''' Always between 1 and 5 once set through its setter, and kept equal to the value pushed to
    ''' _fg.
    ''' </summary>
    Private _trimestreMaximoEnvio As Integer

    Private _categoriasDocumentos As List(Of stCategoriaDocumentos)
    Private _extensionesDocumentos As List(Of String)

    ''' <summary>
    ''' CNAE key lists split by subtype N and R, filled by the Subtipo attribute rule in
    ''' CargaInfoCuestionarios.
    ''' </summary>
    Private _listaClavesCbaNCnae As List(Of String)
    Private _listaClavesCbaRCnae As List(Of String)

    Private _listaClavesCnaeN09Tiene25 As List(Of String)
    Private _listaClavesCnaeR09Tiene25 As List(Of String)

    Private _listaClavesCbaNCnae25 As List(Of String)
    Private _listaClavesCbaRCnae25 As List(Of String)


    Private _listaClavesCbaPopup1 As List(Of String)
    Private _listaClavesCbaPopup2 As List(Of String)
    Private _listaClavesCbaPopup3 As List(Of String)
    Private _listaClavesCbaPopup5 As List(Of String)
    Private _listaClavesCbaPopup6 As List(Of String)
    Private _listaClavesCbaPopup7 As List(Of String)
    Private _listaClavesCbaPopup9 As List(Of String)

    Private _listaClavesCbtPopup1 As List(Of String)

    Private _listaClavesCbaMail As List(Of String)
    Private _listaClavesCbtMail As List(Of String)
    Private _listaClavesCbaLEI As List(Of String)
    Private _listaClavesCbtLEI As List(Of String)

    ''' <summary>
    ''' Hierarchy and conversion data that stay Nothing until CargaCnaes or CargaMetadatosCnaes25
    ''' fills them.
    ''' </summary>
    Private _dsCnaes As DSTJerarquiaAAEE
    Private _dsCnaes25 As DSTJerarquiaAAEE
    Private _diccCnae09a25 As Dictionary(Of String, List(Of String))

    Private _claveCbaCalculoAutomaticoPartidas As String
    Private _claveCbaCalculoAutomaticoPartidasActivoAlgunaVez As String
    Private _claveCbaImportacionProcedenciaCB As String
    Private _claveCbaImportacionProcedenciaD2 As String
    Private _claveCbtActivarTrimestre As String
    Private _claveCbtFechaCierreTrimestre As String
    Private _claveCbtTrimSiNo1 As String
    Private _claveCbtTrimSiNo2 As String

    Private _claveCbtTrimestreEnvio As String
    Private _claveCbtTrimestreModificado As String

    Private _claveCbaProcedenciaColaboracion As String
    Private _claveCbtProcedenciaColaboracion As String

    ''' <summary>
    ''' Rule-set names read from the XML, with an empty string when the node is absent.
    ''' </summary>
    Private _conjuntoCbaBasicas As String
    Private _conjuntoCbaComplementarias As String
    Private _conjuntoCbaCalculoAutomaticoPartidas As String
    Private _conjuntoCbaClavesNegativas As String
    Private _conjuntoCbtCalculoAutomaticoPartidas As String

    Private _claveCbaCifEmpresa As String
    Private _claveCbtCifEmpresa As String

    Private _claveCbaCodigo As String
    Private _claveCbtCodigo As String

    Private _claveCbtTrimestre As String

    Private _claveCbaNombreEmpresa As String

    Private _claveEjercicio As String
    Private _claveSubtipoCuestionario As String

    Private _nombreExternoSugerencias As String

    Private _categoriaSugerencias As String
    Private _categoriaXBRL As String
    Private _categoriaXBRLAdicionales As String

    Private _claveCbtSugerencias As String

    Private _listaClavesCbtNoHojaDatos As List(Of String)
    Private _listaClavesCbtPopupHojaDatos As List(Of String)
    Private _listaClavesEspecialesCopia As List(Of String)

    Private _clsCuestionario As clsCuestionario

    ''' <summary>
    ''' The global formula object built over _clsCuestionario. TrimestreMaximoEnvio keeps its
    ''' send-quarter limit updated, and the debugging and display managers receive it.
    ''' </summary>
    Private _fg As FormulsGlob

    ''' <summary>
    ''' Interfaces kept so that callers depend only on IClaves and IImportaciones, while the
    ''' constructor provides the disk-based classes behind them.
    ''' </summary>
    Private _importadorClaves As IClaves
    Private _importadorPregrabado As IImportaciones

    Private _datosIdentificativosImportados As Boolean

    Private _mostrarClausulasRGPD As Boolean

    Private _ClaveAñoCierreCuentasD2 As String
    Private _ClaveMesCierreCuentasD2 As String
    Private _ClaveDiaCierreCuentasD2 As String

    Private _ClaveCbaAyudaLibroCNAE09 As String
    Private _ClaveCbaAyudaLibroCNAE25 As String
    Private _ClaveCbaAyudaCorres09a25 As String

    Private Const cDireccionMailCenbalan As String = "contacto@organismo.example"

End Class
