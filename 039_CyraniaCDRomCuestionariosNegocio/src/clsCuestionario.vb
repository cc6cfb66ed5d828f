' Loads a questionnaire from an importer into a new DSTInstCuestCDRom dataset, writes a dataset's
' keys and explanations back out through an exporter, and offers shared helpers that read and
' change field values in the FormulValor objects held by the GestorDepuracion and
' GestorVisualizacion singletons. Instance methods work through the three collaborators passed to
' the constructor, while shared methods reach only the singletons. ConsultaCuestionarioID needs
' the importer's CargaDatosCuestionario before its loaders run and calls DescargaDatosCuestionario
' after them. GuardaCuestionarioID places every exporter write between IniciarCuestionario and
' FinalizarCuestionario. Both validate the identifier before doing anything else.
Option Strict On
Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Cyrania.CDRom.Comunes.Datos.DataSets.Depuracion
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Depuracion.Formularios
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.Cyrania.CuestCyrania
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Metadatos.Interfaz
Imports dsClavesMeta = Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTClaves
Imports Cyrania.CDRom.Depuracion.Formularios.ReglasFormulas

''' <summary>
''' Clase que carga los datos de un cuestionario en la base de datos del CD-Rom.
''' </summary>
Public Class clsCuestionario
    Implements ICuestionario

    ''' <summary>
    ''' EstablecerProcedenciaColaboracion writes this text into the collaboration-origin key through
    ''' CambiaValorClave.
    ''' </summary>
    Private Const VALOR_PROCEDENCIA_COLABORACION As String = "0"

    ''' <summary>
    ''' The importer holds the loaded questionnaire between CargaDatosCuestionario and
    ''' DescargaDatosCuestionario. CargarClaves and CargarExplicacionesReglas read from it only
    ''' inside that window.
    ''' </summary>
    Private _importadorCuestionarios As IImportadorCuestionarios
    ''' <summary>
    ''' Supplies the key metadata tables and the EstaActiva test used by DividirImportes and
    ''' AgregarClavesFV.
    ''' </summary>
    Private _importadorClaves As IClaves
    ''' <summary>
    ''' Only GuardaCuestionarioID drives this exporter.
    ''' </summary>
    Private _exportadorCuestionarios As IExportadorCuestionarios

    ''' <summary>
    ''' Stored as integer text in the ClaveCbaImportacionProcedenciaCB key by
    ''' EstablecerImportacionCB. ObtenerImportacionCB maps the values 0, 1 and 2 back to these
    ''' members.
    ''' </summary>
    Public Enum eTipoImportacionCB

        NoImportado = 0
        ImportacionAnterior = 1
        ImportacionPregrabado = 2

    End Enum


    ''' <summary>
    ''' EstablecerImportacionD2 stores these as integer text. The values are not consecutive,
    ''' because ImportacionActual2Ejer is 4. No method here reads them back.
    ''' </summary>
    Public Enum eTipoImportacionD2
        NoImportado = 0
        ImportacionAnterior = 1
        ImportacionActual = 2
        ImportacionActual2Ejer = 4  '2 ejercicios (actual + anterior)
    End Enum


    ''' <summary>
    ''' Creac¡ón de objeto clase cuestionario.
    ''' </summary>
    Public Sub New(ByVal importadorCuestionarios As IImportadorCuestionarios, ByVal importadorClaves As IClaves, ByVal exportadorCuestionarios As IExportadorCuestionarios)
        ' Nothing is checked at construction, so a missing collaborator only shows up when a
        ' method that uses it runs.
        _importadorCuestionarios = importadorCuestionarios
        _importadorClaves = importadorClaves
        _exportadorCuestionarios = exportadorCuestionarios
    End Sub

    ''' <summary>
    ''' Carga de datos de cuestionario en la base de datos.
    ''' </summary>
    ''' <returns>Los datos del cuestionario</returns>
    Public Function ConsultaCuestionarioID(ByVal idCuest As IDInstCuest) As DSTInstCuestCDRom Implements ICuestionario.ConsultaCuestionarioID
        ' A new dataset is built on each call, so the result holds only this questionnaire's
        ' header, keys and explanations.
        Dim dsIC As New DSTInstCuestCDRom
        Dim noCuest As DSTInstCuestCDRom.CDROM_INST_CUESTIONARIOSRow

        ' Validation comes before the importer is touched, so a bad identifier throws without
        ' loading anything.
        ValidaUKIdInstCuest(idCuest)
        'Importa variables y explicaciones del cuestionarios
        _importadorCuestionarios.CargaDatosCuestionario(idCuest)

        'Inserta la fila de noCuest y las relaciones entre el cuestionario y las entidades
        noCuest = dsIC.CDROM_INST_CUESTIONARIOS.NewCDROM_INST_CUESTIONARIOSRow
        ' These six identifier columns are also stamped on every key and explanation row. The
        ' filters in GuardaCuestionarioID match rows on exactly these six columns.
        noCuest.COD_ID_EMPRESA = idCuest.COD_ID_EMPRESA
        noCuest.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
        noCuest.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO
        noCuest.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
        noCuest.COD_EJERCICIO = idCuest.COD_EJERCICIO

        noCuest.COD_TRIMESTRE = idCuest.COD_TRIMESTRE

        noCuest.SITU = 0
        dsIC.CDROM_INST_CUESTIONARIOS.AddCDROM_INST_CUESTIONARIOSRow(noCuest)

        ' Both loaders read the importer's currently loaded questionnaire, so they must run after
        ' CargaDatosCuestionario and before DescargaDatosCuestionario.
        CargarClaves(idCuest, dsIC)
        CargarExplicacionesReglas(idCuest, dsIC)

        ' This line is not reached if a loader throws, so in that case the importer's data stays
        ' loaded.
        _importadorCuestionarios.DescargaDatosCuestionario()

        Return dsIC
    End Function

    ''' <summary>
    ''' The result is a new FormulValor, not the one held by GestorDepuracion. Its fields are built
    ''' only from key metadata for the identifier's plan, type, subtype and year, and no stored
    ''' values are loaded here.
    ''' </summary>
    Public Function DameFormulValor(ByVal idCuest As IDInstCuest) As Galvelor.AlviLia.FormulValor Implements ICuestionario.DameFormulValor
        Dim idFormul As IdFormulCyrania = DameIdFormulCyrania(idCuest)
        Dim nuevoFormulValor As FormulValor = New FormulValor(idFormul)
        AgregarClavesFV(nuevoFormulValor, idFormul)

        Return nuevoFormulValor
    End Function

    ''' <summary>
    ''' Guarda los datos de cuestionario de la base de datos al CD-Rom.
    ''' </summary>
    ''' <param name="idCuest">El identificador del cuestionario a generar</param>
    Public Sub GuardaCuestionarioID(idCuest As IDInstCuest, ByVal ds As DSTInstCuestCDRom) Implements ICuestionario.GuardaCuestionarioID

        ' Same validation as the load path. The CBA and CBT year rules apply before anything is
        ' exported.
        ValidaUKIdInstCuest(idCuest)

        Dim formul As Galvelor.AlviLia.MiroRen.Formul = Nothing
        ' The exporter receives the visualization Formul together with the identifier when the
        ' questionnaire is started.
        formul = GestorVisualizacion.singletonGestorVisualizacion.Instancia.DameFormul(idCuest, True)
        _exportadorCuestionarios.IniciarCuestionario(idCuest, formul)

        'Exportar claves y valores y explicaciones
        'si no hay ningún elemento en la tabla de claves no pone nada

        Dim filtro As String = ds.CDROM_INST_CLAVES.COD_ID_EMPRESAColumn.ColumnName & " = '" & idCuest.COD_ID_EMPRESA & "' AND " & ds.CDROM_INST_CLAVES.COD_TIPO_CUESTIONARIOColumn.ColumnName & " = '" & idCuest.COD_TIPO_CUESTIONARIO & "' AND " & ds.CDROM_INST_CLAVES.COD_SUBTIPO_CUESTIONARIOColumn.ColumnName & " = '" & idCuest.COD_SUBTIPO_CUESTIONARIO & "' AND " & ds.CDROM_INST_CLAVES.COD_PLAN_CONTABLEColumn.ColumnName & " = " & idCuest.COD_PLAN_CONTABLE.ToString() & " AND " & ds.CDROM_INST_CLAVES.COD_EJERCICIOColumn.ColumnName & " = " & idCuest.COD_EJERCICIO.ToString() & " AND " & ds.CDROM_INST_CLAVES.COD_TRIMESTREColumn.ColumnName & " = " & idCuest.COD_TRIMESTRE.ToString()
        ' valor del código secreto
        _exportadorCuestionarios.EstablecerCampoValor(clsDatosGlobales.ClaveCodigoSecreto, clsDatosGlobales.CodigoAcceso)

        ' para los trimestrales, hay que informar del trimestre
        If idCuest.COD_TIPO_CUESTIONARIO = Constantes.cstCodTipoCuestCBT Then
            ' The secret code and, for CBT only, the quarter are sent before any stored key rows.
            _exportadorCuestionarios.EstablecerCampoValor(clsDatosGlobales.ClaveTrimestre, idCuest.COD_TRIMESTRE.ToString())
        End If

        ' The filter built above matches all six identifier columns. It quotes the three text
        ' columns and leaves plan, year and quarter bare. For example, empresa X, tipo T, subtipo
        ' S, plan 5, year 7, quarter 0 gives COD_ID_EMPRESA = 'X' AND … AND COD_TRIMESTRE = 0. If
        ' no row matches, only the secret code (and quarter) are exported.
        For Each dataRowInstClave As DSTInstCuestCDRom.CDROM_INST_CLAVESRow In ds.CDROM_INST_CLAVES.Select(filtro)
            _exportadorCuestionarios.EstablecerCampoValor(dataRowInstClave.COD_CLAVE, dataRowInstClave.VALOR)
        Next

        ' Same six-column filter shape, applied to the explanations table. Rows of other
        ' questionnaires that share the dataset are left out.
        filtro = ds.CDROM_EXPLICACION_RELACIONES.COD_ID_EMPRESAColumn.ColumnName & " = '" & idCuest.COD_ID_EMPRESA & "' AND " & ds.CDROM_EXPLICACION_RELACIONES.COD_TIPO_CUESTIONARIOColumn.ColumnName & " = '" & idCuest.COD_TIPO_CUESTIONARIO & "' AND " & ds.CDROM_EXPLICACION_RELACIONES.COD_SUBTIPO_CUESTIONARIOColumn.ColumnName & " = '" & idCuest.COD_SUBTIPO_CUESTIONARIO & "' AND " & ds.CDROM_EXPLICACION_RELACIONES.COD_PLAN_CONTABLEColumn.ColumnName & " = " & idCuest.COD_PLAN_CONTABLE.ToString() & " AND " & ds.CDROM_EXPLICACION_RELACIONES.COD_EJERCICIOColumn.ColumnName & " = " & idCuest.COD_EJERCICIO.ToString() & " AND " & ds.CDROM_EXPLICACION_RELACIONES.COD_TRIMESTREColumn.ColumnName & " = " & idCuest.COD_TRIMESTRE.ToString()

        For Each dataRowInstCuestExp As DSTInstCuestCDRom.CDROM_EXPLICACION_RELACIONESRow In ds.CDROM_EXPLICACION_RELACIONES.Select(filtro)
            ' Each explanation is exported under its rule code.
            _exportadorCuestionarios.EstablecerExplicacion(dataRowInstCuestExp.COD_REGLARELACION, dataRowInstCuestExp.EXPLICACION_CB)
        Next

        ' This closes the questionnaire and must come after every value and explanation call.
        _exportadorCuestionarios.FinalizarCuestionario()
    End Sub

    ''' <summary>
    ''' Guarda los cuestionarios modificados de una empresa.
    ''' </summary>
    ''' <param name="idEmpresa">El identificador de empresa cuyos formularios hay que guardar</param>
    ''' <remarks>Debido a que todos los cuestionarios CBA y CBT de la empresa coinciden en códigos secretos, sólo los guarda uno (el de mayor publicación)</remarks>
    Public Shared Sub GuardaCuestionariosEmpresa(ByVal idEmpresa As String, ByVal forzarGrabacion As Boolean)
        ' The flag only chooses between the two global save routines. Both are keyed by company
        ' alone, so every modifiable questionnaire of that company is handled.
        If forzarGrabacion Then
            GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.GuardarCuestModificablesForzarGrabacion(idEmpresa)
        Else
            GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.GuardarCuestModificables(idEmpresa)
        End If
    End Sub

    Public Shared Sub DescargaCuestionariosEmpresa(ByVal idEmpresa As String)
        ' Order matters here: the company's modifiable questionnaires are discarded first, then
        ' its workflows are reinitialised, then its visualization formuls are dropped.
        GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DescargarCuestionariosModificables(idEmpresa)
        GestorDepuracion.singletonGestorDepuracion.Instancia.InicializarWorkflowsEmpresa(idEmpresa)
        GestorVisualizacion.singletonGestorVisualizacion.Instancia.DescargarFormulsEmpresa(idEmpresa)
    End Sub

    ''' <summary>
    ''' Returns True only when the field exists and its numeric value is exactly 1. A missing field
    ''' gives False. The FormulValor returned here is used without a null check.
    ''' </summary>
    Public Shared Function TieneCalculoAutomaticoPartidas(ByVal idCuest As IDInstCuest) As Boolean
        Dim clave As String = clsDatosGlobales.ClaveCalculoAutomaticoPartidas
        Dim camp As IValorCampExpr = GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True).GetCamp(clave)

        If camp IsNot Nothing Then
            Return camp.Valor = 1
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' If the flag field is missing, nothing happens, and no rule pass runs either.
    ''' </summary>
    Public Shared Sub CalculoAutomaticoPartidas(ByVal idCuest As IDInstCuest, ByVal activar As Boolean)
        Dim clave As String = clsDatosGlobales.ClaveCalculoAutomaticoPartidas
        Dim fv As FormulValor = GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True)
        Dim camp As IValorCampExpr = fv.GetCamp(clave)

        If camp IsNot Nothing Then
            If activar Then
                ' Activation also sets the "active at some time" flag when that field exists, then
                ' reruns the rule sets through PasaReglas. Deactivation only writes 0 and reruns
                ' nothing.
                camp.Valor = 1

                Dim activoAlgunaVez As String = clsDatosGlobales.ClaveCalculoAutomaticoPartidasActivoAlgunaVez
                Dim campActivoAlgunaVez As IValorCampExpr = fv.GetCamp(activoAlgunaVez)
                If campActivoAlgunaVez IsNot Nothing Then
                    campActivoAlgunaVez.Valor = 1
                End If
                PasaReglas(idCuest)
            Else
                camp.Valor = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the raw text. A missing FormulValor or field is ignored silently, with no error.
    ''' </summary>
    Public Shared Sub CambiaValorClave(ByVal idCuest As IDInstCuest, ByVal clave As String, ByVal valor As String)
        Dim fv As FormulValor = GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True)

        If fv IsNot Nothing Then
            Dim camp As IValorCampExpr = fv.GetCamp(clave)

            If camp IsNot Nothing Then
                camp.ValStr = valor
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty string comes back for a missing FormulValor, a missing field or an empty value, so
    ''' callers cannot tell these apart. ExisteValorClave gives the same test as a Boolean.
    ''' </summary>
    Public Shared Function DameValorClave(ByVal idCuest As IDInstCuest, ByVal clave As String) As String
        Dim fv As FormulValor = GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True)

        If fv Is Nothing Then
            Return String.Empty
        Else
            Dim camp As IValorCampExpr = fv.GetCamp(clave)

            If camp IsNot Nothing Then
                Return camp.ValStr
            Else
                Return String.Empty
            End If
        End If
    End Function

    ''' <summary>
    ''' True only when both the FormulValor and the field exist and the field's text is not empty.
    ''' </summary>
    Public Shared Function ExisteValorClave(ByVal idCuest As IDInstCuest, ByVal clave As String) As Boolean
        Dim fv As FormulValor = GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True)

        If fv Is Nothing Then
            Return False
        Else
            Dim camp As IValorCampExpr = fv.GetCamp(clave)

            If camp IsNot Nothing Then
                Return camp.ValStr <> String.Empty
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' The text is first tried on a copy built from the field. The real field changes only if the
    ''' copy keeps a non-empty ValStr, so text the copy leaves empty is dropped and the old value
    ''' stays. Unlike CambiaValorClave, the FormulValor is not null-checked.
    ''' </summary>
    Public Shared Sub CambiaValorClaveValidando(ByVal idCuest As IDInstCuest, ByVal clave As String, ByVal valor As String)
        Dim fv As FormulValor = GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True)
        Dim camp As IValorCampExpr = fv.GetCamp(clave)

        If camp IsNot Nothing Then
            Dim campExpr As New ValorCampExpr(camp)

            If camp.Decimals = 0 Then
                ' Fields with zero decimals lose every dot before the trial. For example, "1.234"
                ' becomes "1234".
                valor = valor.Replace(".", "")
            End If

            campExpr.ValStr = valor

            If campExpr.ValStr <> String.Empty Then
                camp.ValStr = valor
            End If
        End If
    End Sub

    ''' <summary>
    ''' Método para que se fuercen todas las reglas tras realizar un cambio en cuestionario
    ''' </summary>
    ''' <param name="idCuest">Identificativo del cuestionario sobre el que se van a forzar las reglas que se le pasan</param>
    Public Shared Sub PasaReglas(ByVal idCuest As IDInstCuest)
        ' Two rule sets are passed, negative-key rules first, then automatic-item rules.
        ' PasaSoloReglasCambioClavesNegativas passes only the first set, and its last argument is
        ' False instead of True.
        Dim conjuntosReglasPasar As List(Of String) = New List(Of String)
        conjuntosReglasPasar.Add(clsDatosGlobales.ConjuntoReglasClavesNegativas)
        conjuntosReglasPasar.Add(clsDatosGlobales.ConjuntoReglasCalculoAutomaticoPartidas)

        GestorDepuracion.singletonGestorDepuracion.Instancia.PasarReglasCuestionario(idCuest, False, conjuntosReglasPasar, False, True)
    End Sub

    Public Shared Sub PasaSoloReglasCambioClavesNegativas(ByVal idCuest As IDInstCuest)
        Dim conjuntosReglasPasar As List(Of String) = New List(Of String)
        conjuntosReglasPasar.Add(clsDatosGlobales.ConjuntoReglasClavesNegativas)

        ' Runs only the negative-key set, with the same flags as PasaReglas except the last one.
        GestorDepuracion.singletonGestorDepuracion.Instancia.PasarReglasCuestionario(idCuest, False, conjuntosReglasPasar, False, False)
    End Sub


    ''' <summary>
    ''' Collects the distinct key names used by the rules of the negative-key set. Names keep the
    ''' order in which they first appear across the rules.
    ''' </summary>
    Public Shared Function ObtenerClavesImportesNegativos(ByVal idCuest As IDInstCuest) As List(Of String)
        Dim resultado As New List(Of String)
        Dim conjunto As ConjuntoReglas = GestorDepuracion.singletonGestorDepuracion.Instancia.ObtenerConjuntoCuestionario(idCuest, clsDatosGlobales.ConjuntoReglasClavesNegativas, True)
        ' The CBT has no such rule set (its code is empty), and so no keys.
        If conjunto Is Nothing Then Return resultado

        For Each regla As ReglaRelacion In conjunto
            ' Each rule's dependencies are completed before its ClavesUtilizadas is read.
            regla.CompletarDependenciasVarsExpresion(False)
            For Each clave As String In regla.ClavesUtilizadas
                ' The Contains check drops duplicates, so a key used by several rules appears
                ' once.
                If Not resultado.Contains(clave) Then resultado.Add(clave)
            Next
        Next

        Return resultado
    End Function

    ''' <summary>
    ''' Every FormulValor in the visualization Formul is updated, not only the one for idCuest. Each
    ''' id gets the new code in CodCBT or CodCBA, depending on idCuest's type, and every secret-code
    ''' field that exists gets it as text.
    ''' </summary>
    Public Shared Sub EstablecerCodigoSecreto(ByVal idCuest As IDInstCuest, ByVal nuevoCodigo As String)
        Dim codigoSecreto As String = clsDatosGlobales.ClaveCodigoSecreto
        Dim formul As Galvelor.AlviLia.MiroRen.Formul = GestorVisualizacion.singletonGestorVisualizacion.Instancia.DameFormul(idCuest, True)
        Dim camp As IValorCampExpr
        Dim idFormul As IdFormulCyrania

        For i As Integer = 0 To formul.NumFormulValors - 1
            Dim fv As FormulValor = formul.GetFormulValor(i)
            ' The cast assumes every id in the Formul is an IdFormulCyrania. Any other type throws
            ' an InvalidCastException.
            idFormul = CType(fv.IdFormul, IdFormulCyrania)

            If idCuest.COD_TIPO_CUESTIONARIO = Constantes.cstCodTipoCuestCBT Then
                idFormul.CodCBT = nuevoCodigo
            Else
                idFormul.CodCBA = nuevoCodigo
            End If

            camp = fv.GetCamp(codigoSecreto)

            If camp IsNot Nothing Then
                camp.ValStr = nuevoCodigo
            End If
        Next
    End Sub

    Public Shared Sub EstablecerSubtipoCuestionario(ByVal idCuest As IDInstCuest, ByVal subtipoNuevo As Cyrania.CDRom.Comunes.Utils.Enumeraciones.enumSubTipoCuestionario)
        ' The enum is turned into its string code before the global formuls change the subtype.
        GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.CambiaSubtipoCuestionario(idCuest, Cyrania.CDRom.Comunes.Utils.Constantes.SubtipoEnum2String(subtipoNuevo))
    End Sub


    ''' <summary>
    ''' Every field whose name, after its first character, parses as a number is looked up in the
    ''' key metadata. If that key's IMPORTE is -1 and the value is not zero, the value is divided by
    ''' 1000. For example, field C123 maps to key 123, and 2500 becomes 2.5. Other fields are
    ''' skipped. A second call divides again.
    ''' </summary>
    Public Sub DividirImportes(ByVal idCuest As IDInstCuest)
        Dim idClaves As New Cyrania.CDRom.Metadatos.Interfaz.IDClaves
        idClaves.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
        idClaves.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
        ' Metadata is fetched by plan and type only. Subtype and year play no part in the lookup.
        Dim dtClaves As dsClavesMeta = Me._importadorClaves.DameClaves(idClaves)
        Dim enumerador As IDictionaryEnumerator = GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True).GetEnumerator()

        While enumerador.MoveNext()
            Dim camp As IValorCampExpr = CType(enumerador.Value, IValorCampExpr)
            Dim claveStr As String = camp.Nom.Substring(1)
            Dim cod_clave As Decimal

            If Decimal.TryParse(claveStr, cod_clave) Then
                Dim filaDT As dsClavesMeta.GTC_T_CLAVESRow = dtClaves.GTC_T_CLAVES.FindByCOD_PLAN_CONTABLECOD_TIPO_CUESTIONARIOCOD_CLAVE(idClaves.COD_PLAN_CONTABLE, idClaves.COD_TIPO_CUESTIONARIO, Convert.ToInt32(claveStr))

                If Not filaDT.IsIMPORTENull AndAlso filaDT.IMPORTE = -1 AndAlso camp.Valor <> 0 Then
                    camp.Valor = camp.Valor / 1000
                End If
            End If
        End While
    End Sub

    Public Shared Sub ActivarTrimestre(ByVal idCuest As IDInstCuest)
        ' Activates the identifier's own quarter.
        ActivarTrimestre(idCuest, idCuest.COD_TRIMESTRE)
    End Sub

    Public Shared Sub DesactivarTrimestres(ByVal idCuest As IDInstCuest)
        ' Passing 5 gives flag 1 only to a formul whose quarter converts to 5. Every other formul
        ' that has the field gets 0.
        ActivarTrimestre(idCuest, 5)
    End Sub

    ''' <summary>
    ''' The flag goes to 1 on each formul that matches company, type, subtype, plan, year and
    ''' numTrimestre, and to 0 on every other formul that has the field. Formuls of other companies
    ''' in the same Formul are reset too.
    ''' </summary>
    Private Shared Sub ActivarTrimestre(ByVal idCuest As IDInstCuest, ByVal numTrimestre As Integer)
        Dim claveActivarTrim As String = clsDatosGlobales.ClaveActivarTrimestre
        Dim formul As Galvelor.AlviLia.MiroRen.Formul = GestorVisualizacion.singletonGestorVisualizacion.Instancia.DameFormul(idCuest, True)
        Dim camp As IValorCampExpr
        Dim idFormul As IdFormulCyrania

        For i As Integer = 0 To formul.NumFormulValors - 1
            Dim fv As FormulValor = formul.GetFormulValor(i)
            camp = fv.GetCamp(claveActivarTrim)

            If camp IsNot Nothing Then
                idFormul = CType(fv.IdFormul, IdFormulCyrania)

                ' Plan, year and quarter are stored as text in the id, so they are converted
                ' before being compared with the numeric identifier fields.
                If idFormul.Empresa = idCuest.COD_ID_EMPRESA AndAlso idFormul.Tipo = idCuest.COD_TIPO_CUESTIONARIO AndAlso idFormul.SubTipo = idCuest.COD_SUBTIPO_CUESTIONARIO AndAlso Convert.ToInt32(idFormul.PlanContable) = idCuest.COD_PLAN_CONTABLE AndAlso Convert.ToInt32(idFormul.Ejercicio) = idCuest.COD_EJERCICIO AndAlso Convert.ToInt32(idFormul.Trimestre) = numTrimestre Then
                    camp.Valor = 1
                Else
                    camp.Valor = 0
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Establece que el trimestre se ha modificado.
    ''' </summary>
    Public Shared Sub TrimestreModificado(ByVal idCuest As IDInstCuest, ByVal modificado As Boolean)
        ' The flag is stored as the text "1" or "0".
        CambiaValorClave(idCuest, clsDatosGlobales.ClaveTrimestreModificado, If(modificado, "1", "0"))
    End Sub

    Public Shared Sub TrimestreEnvio(ByVal idCuest As IDInstCuest, ByVal trimestreEnvio As Integer)
        ' The quarter number is stored as text.
        CambiaValorClave(idCuest, clsDatosGlobales.ClaveTrimestreEnvio, trimestreEnvio.ToString)
    End Sub

    ''' <summary>
    ''' Returns on the first formul with the field and a full identity match, and the value must be
    ''' exactly 1. It returns False when no formul matches.
    ''' </summary>
    Public Shared Function TrimestreActivado(ByVal idCuest As IDInstCuest, ByVal numTrimestre As Integer) As Boolean
        Dim claveActivarTrim As String = clsDatosGlobales.ClaveActivarTrimestre
        Dim formul As Galvelor.AlviLia.MiroRen.Formul = GestorVisualizacion.singletonGestorVisualizacion.Instancia.DameFormul(idCuest, True)
        Dim fv As FormulValor
        Dim camp As IValorCampExpr
        Dim idFormul As IdFormulCyrania

        For i As Integer = 0 To formul.NumFormulValors - 1
            fv = formul.GetFormulValor(i)
            camp = fv.GetCamp(claveActivarTrim)

            If camp IsNot Nothing Then
                idFormul = CType(fv.IdFormul, IdFormulCyrania)

                If idFormul.Empresa = idCuest.COD_ID_EMPRESA AndAlso idFormul.Tipo = idCuest.COD_TIPO_CUESTIONARIO AndAlso idFormul.SubTipo = idCuest.COD_SUBTIPO_CUESTIONARIO AndAlso Convert.ToInt32(idFormul.PlanContable) = idCuest.COD_PLAN_CONTABLE AndAlso Convert.ToInt32(idFormul.Ejercicio) = idCuest.COD_EJERCICIO AndAlso Convert.ToInt32(idFormul.Trimestre) = numTrimestre Then
                    Return camp.Valor = 1
                End If
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Every formul with the field and the same company, type, subtype, plan and year, and a
    ''' quarter from 1 to 4, gets that quarter's date. The date is written as ddMMyy text: six
    ''' digits, no separators.
    ''' </summary>
    Public Shared Sub EstablecerFechasCierre(ByVal idCuest As IDInstCuest, ByVal fecha1 As Date, ByVal fecha2 As Date, ByVal fecha3 As Date, ByVal fecha4 As Date)
        Dim claveFechaCierreTrimestre As String = clsDatosGlobales.ClaveFechaCierreTrimestre
        Dim formul As Galvelor.AlviLia.MiroRen.Formul = GestorVisualizacion.singletonGestorVisualizacion.Instancia.DameFormul(idCuest, True)
        Dim fv As FormulValor
        Dim camp As IValorCampExpr
        Dim idFormul As IdFormulCyrania
        Dim numTrim As Integer
        Dim fecha As Date

        For i As Integer = 0 To formul.NumFormulValors - 1
            fv = formul.GetFormulValor(i)
            camp = fv.GetCamp(claveFechaCierreTrimestre)

            If camp IsNot Nothing Then
                idFormul = CType(fv.IdFormul, IdFormulCyrania)
                ' The quarter is converted before the identity check, so a non-numeric quarter
                ' text throws even on a formul of another company.
                numTrim = Convert.ToInt32(idFormul.Trimestre)

                If idFormul.Empresa = idCuest.COD_ID_EMPRESA AndAlso idFormul.Tipo = idCuest.COD_TIPO_CUESTIONARIO AndAlso idFormul.SubTipo = idCuest.COD_SUBTIPO_CUESTIONARIO AndAlso Convert.ToInt32(idFormul.PlanContable) = idCuest.COD_PLAN_CONTABLE AndAlso Convert.ToInt32(idFormul.Ejercicio) = idCuest.COD_EJERCICIO AndAlso numTrim >= 1 AndAlso numTrim <= 4 Then
                    ' The Select covers exactly 1 to 4, the same range the condition allows, so
                    ' fecha is always assigned before it is written.
                    Select Case numTrim
                        Case 1
                            fecha = fecha1
                        Case 2
                            fecha = fecha2
                        Case 3
                            fecha = fecha3
                        Case 4
                            fecha = fecha4
                    End Select

                    camp.ValStr = fecha.ToString("ddMMyy")
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The new CIF goes into every id and every CIF field of the Formul. The global formuls are
    ''' then re-keyed to the new company only if it differs from the identifier's company code.
    ''' </summary>
    Public Shared Sub EstablecerCifEmpresa(ByVal idCuest As IDInstCuest, ByVal nuevoCif As String)
        Dim cifEmpresa As String = clsDatosGlobales.ClaveCifEmpresa
        Dim formul As Galvelor.AlviLia.MiroRen.Formul = GestorVisualizacion.singletonGestorVisualizacion.Instancia.DameFormul(idCuest, True)
        Dim camp As IValorCampExpr

        For i As Integer = 0 To formul.NumFormulValors - 1
            Dim fv As FormulValor = formul.GetFormulValor(i)
            Dim idFormul As IdFormulCyrania = CType(fv.IdFormul, IdFormulCyrania)
            idFormul.Cif = nuevoCif

            camp = fv.GetCamp(cifEmpresa)

            If camp IsNot Nothing Then
                camp.ValStr = nuevoCif
            End If
        Next

        If idCuest.COD_ID_EMPRESA <> nuevoCif Then
            GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.CambiaIdEmpresa(idCuest, nuevoCif)
        End If
    End Sub

    Public Shared Sub EstablecerImportacionCB(ByVal idCuest As IDInstCuest, ByVal tipoImportacion As eTipoImportacionCB)
        ' And binds tighter than OrElse, so this reads as (NoImportado and no stored value) or any
        ' other type. NoImportado never overwrites an existing value. For example, a stored "1"
        ' stays when NoImportado is passed, while any other type always writes its integer.
        If tipoImportacion = eTipoImportacionCB.NoImportado AndAlso Not ExisteValorClave(idCuest, clsDatosGlobales.ClaveCbaImportacionProcedenciaCB) OrElse tipoImportacion <> eTipoImportacionCB.NoImportado Then
            CambiaValorClave(idCuest, clsDatosGlobales.ClaveCbaImportacionProcedenciaCB, Convert.ToInt32(tipoImportacion).ToString)
        End If
    End Sub

    ''' <summary>
    ''' The FormulValor is used without a null check. A missing field gives NoImportado.
    ''' </summary>
    Public Shared Function ObtenerImportacionCB(ByVal idCuest As IDInstCuest) As eTipoImportacionCB
        Dim claveCbaImportacionProcedenciaCB As String = clsDatosGlobales.ClaveCbaImportacionProcedenciaCB
        Dim camp As IValorCampExpr = GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True).GetCamp(claveCbaImportacionProcedenciaCB)

        If camp IsNot Nothing Then
            ' A stored value other than 0, 1 or 2 falls through without a Return, so the function
            ' yields the enum's default, 0, which is NoImportado.
            Select Case camp.Valor
                Case 1
                    Return eTipoImportacionCB.ImportacionAnterior
                Case 2
                    Return eTipoImportacionCB.ImportacionPregrabado
                Case 0
                    Return eTipoImportacionCB.NoImportado

            End Select
        Else
            Return eTipoImportacionCB.NoImportado
        End If
    End Function

    Public Shared Sub EstablecerImportacionD2(ByVal idCuest As IDInstCuest, ByVal tipoImportacion As eTipoImportacionD2)
        ' Same precedence as the CB variant: NoImportado writes only when the key is empty. The
        ' value written can be 0, 1, 2 or 4.
        If tipoImportacion = eTipoImportacionD2.NoImportado AndAlso Not ExisteValorClave(idCuest, clsDatosGlobales.ClaveCbaImportacionProcedenciaD2) OrElse tipoImportacion <> eTipoImportacionD2.NoImportado Then
            CambiaValorClave(idCuest, clsDatosGlobales.ClaveCbaImportacionProcedenciaD2, Convert.ToInt32(tipoImportacion).ToString)
        End If
    End Sub

    Public Shared Sub EstablecerProcedenciaColaboracion(ByVal idCuest As IDInstCuest)
        ' The origin key is always set to the class constant, whatever it held before.
        CambiaValorClave(idCuest, clsDatosGlobales.ClaveProcedenciaColaboracion, VALOR_PROCEDENCIA_COLABORACION)
    End Sub

    ''' <summary>
    ''' Maps the identifier onto an IdFormulCyrania with its numeric parts as text and builds a
    ''' description. For example, plan 5, type A, subtype B, year 7 and quarter 0 give "PC5, A/B, 7,
    ''' 0". The quarter is appended only when its text is not empty.
    ''' </summary>
    Private Function DameIdFormulCyrania(idCuest As IDInstCuest) As IdFormulCyrania
        Dim idFormul As IdFormulCyrania = New IdFormulCyrania()

        idFormul.Empresa = idCuest.COD_ID_EMPRESA
        idFormul.Tipo = idCuest.COD_TIPO_CUESTIONARIO
        idFormul.SubTipo = idCuest.COD_SUBTIPO_CUESTIONARIO
        idFormul.PlanContable = idCuest.COD_PLAN_CONTABLE.ToString()
        idFormul.Ejercicio = idCuest.COD_EJERCICIO.ToString()
        idFormul.Trimestre = idCuest.COD_TRIMESTRE.ToString()

        Dim descripcion As String = "PC" & idFormul.PlanContable & ", "
        descripcion += idFormul.Tipo & "/" & idFormul.SubTipo & ", "
        descripcion += idFormul.Ejercicio

        If idFormul.Trimestre <> String.Empty Then
            descripcion += ", " & idFormul.Trimestre
        End If

        idFormul.Descripcion = descripcion
        Return idFormul

    End Function
    ''' <summary>
    ''' Validación del identificador del cuestionario
    ''' </summary>
    ''' <param name="idCuest">Identificador del cuestionario</param>
    Private Sub ValidaUKIdInstCuest(ByVal idCuest As IDInstCuest)
        'COH 844: Se comprueba que no estén vacíos
        If idCuest.COD_ID_EMPRESA Is Nothing OrElse
           idCuest.COD_PLAN_CONTABLE <= 0 OrElse
           idCuest.COD_EJERCICIO <= 0 OrElse
           idCuest.COD_TIPO_CUESTIONARIO Is Nothing OrElse
           idCuest.COD_SUBTIPO_CUESTIONARIO Is Nothing OrElse
           idCuest.COD_TRIMESTRE < 0 Then
            ' Text parts that are Nothing, plan or year of zero or less, and negative quarters are
            ' rejected. Quarter 0 passes.
            Throw New Exception(My.Resources.Missatges.IDInstCuestNoCompleto)
        End If

        'Se comprueba si el año coincide con el de publicación
        If (idCuest.COD_TIPO_CUESTIONARIO = Constantes.cstCodTipoCuestCBA) AndAlso
           (idCuest.COD_EJERCICIO <> Constantes.cAnyo_PublicacionCD + 1) OrElse
           (idCuest.COD_TIPO_CUESTIONARIO = Constantes.cstCodTipoCuestCBT) AndAlso
           (idCuest.COD_EJERCICIO <> Constantes.cAnyo_PublicacionCD + 2) Then
            ' And binds before OrElse, so these are two separate rules. CBA needs the publication
            ' year plus 1, and CBT needs the publication year plus 2. Other types skip this check.
            Throw New Exception(My.Resources.Missatges.AnyosCuestionariosIncorrectos)
        End If
    End Sub

    ''' <summary>
    ''' For each index from 0 up to the importer's count, the two strings are handed to the importer
    ''' and then copied into a new key row stamped with the identifier. A count of zero adds no
    ''' rows.
    ''' </summary>
    Private Sub CargarClaves(idCuest As IDInstCuest, ByVal dsDep As DSTInstCuestCDRom)
        Dim keyAtrib As String = String.Empty
        Dim valueAtrib As String = String.Empty
        Dim noCuestClave As DSTInstCuestCDRom.CDROM_INST_CLAVESRow
        For i As Integer = 0 To _importadorCuestionarios.ObtenerNumCampoValor() - 1
            _importadorCuestionarios.ObtenerCampoValor(i, keyAtrib, valueAtrib)
            noCuestClave = dsDep.CDROM_INST_CLAVES.NewCDROM_INST_CLAVESRow
            noCuestClave.COD_ID_EMPRESA = idCuest.COD_ID_EMPRESA
            noCuestClave.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
            noCuestClave.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO
            noCuestClave.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
            noCuestClave.COD_EJERCICIO = idCuest.COD_EJERCICIO
            noCuestClave.COD_TRIMESTRE = idCuest.COD_TRIMESTRE
            noCuestClave.COD_CLAVE = keyAtrib
            noCuestClave.VALOR = valueAtrib
            dsDep.CDROM_INST_CLAVES.AddCDROM_INST_CLAVESRow(noCuestClave)
        Next
    End Sub

    ''' <summary>
    ''' Same pattern as CargarClaves, but for rule explanations. Each row gets the identifier, the
    ''' rule code and its text.
    ''' </summary>
    Private Sub CargarExplicacionesReglas(idCuest As IDInstCuest, ByVal dsDep As DSTInstCuestCDRom)
        Dim regRel As String = String.Empty
        Dim exp As String = String.Empty
        Dim explicBalance As DSTInstCuestCDRom.CDROM_EXPLICACION_RELACIONESRow
        For i As Integer = 0 To _importadorCuestionarios.ObtenerNumExplicaciones() - 1
            _importadorCuestionarios.ObtenerExplicacion(i, regRel, exp)
            explicBalance = dsDep.CDROM_EXPLICACION_RELACIONES.NewCDROM_EXPLICACION_RELACIONESRow
            explicBalance.COD_ID_EMPRESA = idCuest.COD_ID_EMPRESA
            explicBalance.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
            explicBalance.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO
            explicBalance.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
            explicBalance.COD_EJERCICIO = idCuest.COD_EJERCICIO
            explicBalance.COD_TRIMESTRE = idCuest.COD_TRIMESTRE
            explicBalance.COD_REGLARELACION = regRel
            explicBalance.EXPLICACION_CB = exp
            dsDep.CDROM_EXPLICACION_RELACIONES.AddCDROM_EXPLICACION_RELACIONESRow(explicBalance)
        Next
    End Sub

    ''' <summary>
    ''' Metadata is loaded by plan and type. An empty year text becomes 0 before the EstaActiva
    ''' test.
    ''' </summary>
    Private Sub AgregarClavesFV(fv As FormulValor, idFormul As IdFormulCyrania)
        Dim idClaves As IDClaves = New IDClaves()
        idClaves.COD_PLAN_CONTABLE = Convert.ToDecimal(idFormul.PlanContable)
        idClaves.COD_TIPO_CUESTIONARIO = idFormul.Tipo
        Dim dtClaves As dsClavesMeta = Me._importadorClaves.DameClaves(idClaves)
        Dim ejer As Integer

        If idFormul.Ejercicio = String.Empty Then
            ejer = 0
        Else
            ejer = Convert.ToInt32(idFormul.Ejercicio)
        End If

        ' With a subtype, only keys linked to it through the subtype-key child rows are added, and
        ' an unknown subtype throws with its code appended. Without a subtype, every key in the
        ' table is considered. In both cases only keys that pass EstaActiva for the year are
        ' added.
        If idFormul.SubTipo <> String.Empty Then
            Dim filaDTSubTipo As dsClavesMeta.GTC_T_SUBTIPOS_CUESTIONARIORow = dtClaves.GTC_T_SUBTIPOS_CUESTIONARIO.FindByCOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIO(idFormul.Tipo, idFormul.SubTipo)

            If Not filaDTSubTipo Is Nothing Then
                For Each filaDTClaves As dsClavesMeta.GTC_T_CLAVES_SUBTIPOS_CUESTRow In filaDTSubTipo.GetGTC_T_CLAVES_SUBTIPOS_CUESTRows()
                    ' The key row is the parent of the link row.
                    Dim filaDT As dsClavesMeta.GTC_T_CLAVESRow = filaDTClaves.GTC_T_CLAVESRowParent

                    If (Me._importadorClaves.EstaActiva(filaDT, ejer)) Then
                        AgregarClave(filaDT, fv)
                    End If
                Next
            Else
                Throw New Exception(My.Resources.Missatges.SubtipoCuestionarioNoDefinido & " " & idFormul.SubTipo)
            End If
        Else
            For Each filaDT As dsClavesMeta.GTC_T_CLAVESRow In dtClaves.GTC_T_CLAVES
                If (Me._importadorClaves.EstaActiva(filaDT, ejer)) Then
                    AgregarClave(filaDT, fv)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The field name is "C" plus the key code. For example, code 123 gives "C123", and
    ''' DividirImportes strips the "C" again to find the key.
    ''' </summary>
    Private Sub AgregarClave(clave As dsClavesMeta.GTC_T_CLAVESRow, fv As FormulValor)
        Dim camp As ValorCampExpr = New ValorCampExpr()
        'Primero añadimos la partida
        Dim nombreClave As String = "C" + clave.COD_CLAVE.ToString()

        ' Type codes 0 to 4 each choose a field type. Any other code skips Init, so the field is
        ' added without a name or type set here.
        Select Case clave.COD_TIPO_CLAVE
            Case 1
                camp.Init(nombreClave, Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion.TIPO_NUMERICO)
            Case 4
                camp.Init(nombreClave, Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion.TIPO_PERCENTIL)
            Case 0
                camp.Init(nombreClave, Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion.TIPO_BOOLEAN)
            Case 2 ' tipo optionButton
                camp.Init(nombreClave, Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion.TIPO_ENTERO)
            Case 3 ' tipo checkButton
                camp.Init(nombreClave, Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion.TIPO_NUMERICO2)
        End Select

        camp.Descripcion = clave.DESCRIPCION
        ' TEMPORAL is converted to a Boolean.
        camp.Temporal = Convert.ToBoolean(clave.TEMPORAL)

        ' A null DECIMALES gives zero decimals. CambiaValorClaveValidando removes dots only from
        ' such fields.
        If Not clave.IsDECIMALESNull Then
            camp.Decimals = Convert.ToInt32(clave.DECIMALES)
        Else
            camp.Decimals = 0
        End If

        ' Zero filtering is switched on for every field.
        camp.FiltreZeros = True

        ' NulSiZero is the inverse of GUARDAR_CEROS. A null value makes zeros count as null.
        If Not clave.IsGUARDAR_CEROSNull Then
            camp.NulSiZero = Not Convert.ToBoolean(clave.GUARDAR_CEROS)
        Else
            camp.NulSiZero = True
        End If

        ' The field is added to the FormulValor only after all its settings are made.
        fv.SetCamp(camp)
    End Sub
End Class
