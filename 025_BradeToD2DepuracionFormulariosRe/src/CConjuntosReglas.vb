' Loads a debugging workflow from typed datasets into an ordered collection of rule sets, compiles
' each set's condition, its conditions and its rules against a questionnaire's formula values, and
' caches one workflow per questionnaire instance. ReglasGlob.CargarReglasCuestionarioDS drives the
' flow. A new ConjuntosWorkflow reads the single workflow row, builds each ConjuntoReglas with its
' conditions and ReglaRelacion objects, and inserts it by order. The workflow is then bound to the
' instance's explanations table. ExpresionEvaluable holds the compile-then-evaluate state shared
' by rules, so its syntax must be chosen and the expression compiled before Evaluar is called.
Imports System.Collections.Generic

Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.CompiladorExpresiones
Imports Galvelor.AlviLia.Expresions

Imports BradeTo.D2.Comunes.DataSets
Imports BradeTo.D2.Depuracion.Interfaz
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos

''' <summary>
''' Keeps its ConjuntoReglas items sorted by ascending iOrden in the list itself and indexes the
''' same objects by set ID in conjuntosID. Both must change together, which AnadirConjunto and Clear
''' take care of.
''' </summary>
Public Class ConjuntosWorkflow
    Inherits ArrayList

#Region " Miembros públicos "

    ''' <summary>
    ''' Workflow-level header values, copied from the workflow row by CargarDatosWorkflowDS.
    ''' </summary>
    Public datos As DatosConjuntosWorkflow

#End Region

#Region " Miembros privados "

    ''' <summary>
    ''' Index from set ID to the same objects held in the list. It is also used to reject a second
    ''' set whose ID is already loaded.
    ''' </summary>
    Private conjuntosID As New Dictionary(Of Long, ConjuntoReglas)

    '** Explicaciones de relaciones para la instancia de cuestionario asociada a este workflow
    Private explicaciones As DSTInstCuestD2.CDROM_EXPLICACION_RELACIONESDataTable

    '** Identificador de la instancia de cuestionario asociada a los conjuntos
    Private IDInstCuestAsociado As InfoCuest

#End Region

#Region " Constructor "

    Sub New()
        ' Resets the header values before any load; the list and the ID index start empty.
        datos.Inicializar()
    End Sub

#End Region

#Region " Redefiniciones públicas "

    ''' <summary>
    ''' Clears each set's own contents before emptying the list and the ID index, so no set survives
    ''' in either.
    ''' </summary>
    Public Overrides Sub Clear()

        For Each cjt As ConjuntoReglas In Me
            cjt.Clear()
        Next

        MyBase.Clear()
        conjuntosID.Clear()

    End Sub

#End Region

#Region " Métodos Públicos "

    ''' <summary>
    ''' Replaces the current contents with the sets of the one workflow in dsWkf, compiling every
    ''' expression against cuest. It throws when the dataset has zero or more than one workflow row,
    ''' and by then Clear has already emptied this collection.
    ''' </summary>
    Public Sub CargarReglasCuestionarioDS(ByVal dsWkf As DSTWorkflowDepuracion, ByVal cuest As FormulValor)

        Clear()
        If dsWkf.GTC_T_WORKFLOWS.Count = 0 Then
            Throw New Exception("No existe ningún workflow en el dataset de entrada")
        End If
        If dsWkf.GTC_T_WORKFLOWS.Count > 1 Then
            Throw New Exception("Debe haber un único workflow en el dataset de entrada")
        End If

        '** Vamos a cargar el primer (y único) workflow
        With dsWkf.GTC_T_WORKFLOWS(0)

            '** Cargar datos del workflow
            CargarDatosWorkflowDS(dsWkf.GTC_T_WORKFLOWS(0))

            '** Cargar conjuntos
            For Each rowWkfCjt As DSTWorkflowDepuracion.GTC_T_WORKFLOW_CONJUNTOSRow In .GetGTC_T_WORKFLOW_CONJUNTOSRows()

                ' Each link row names its set through the parent row, and the set's position comes
                ' from the link row's ORDEN rather than from the set row.
                Dim rowCjt As DSTWorkflowDepuracion.GTC_T_CONJUNTOSRow = rowWkfCjt.GTC_T_CONJUNTOSRowParent
                Dim cjt As New ConjuntoReglas()

                cjt.datos.iOrden = CInt(rowWkfCjt.ORDEN)
                cjt.datos.aAccesosConjuntos = ObtenerAccesosConjuntoDS(rowCjt)

                '** Añadirlo a la colección
                CargarDatosConjuntoDS(cjt, rowCjt, cuest)
                ' Every loaded set starts activated and unsigned, so PasarReglasConjuntos will run
                ' it until something changes ConjuntoActivado.
                cjt.ConjuntoActivado = True
                cjt.Firmado = False

                cjt.SITU = 10

                '** Incorporar condiciones del conjunto
                AnadirCondicionesConjunto(cjt, dsWkf, rowCjt, cuest)

                '** Incorporar reglas y relaciones del conjunto
                AnadirReglasConjunto(cjt, rowCjt, cuest)

                ' The set is added only after its conditions and rules are attached. If a set with
                ' the same ID is already present, this one is dropped even though its expressions
                ' were compiled.
                AnadirConjunto(cjt)

            Next

        End With

    End Sub

    ''' <summary>
    ''' Associates the workflow with its questionnaire instance and with the explanations table
    ''' of the instance's dataset, which the explanation methods below read and update.
    ''' </summary>
    Public Sub CargarExplicacionesCuestionarioDS(ByVal idCuest As InfoCuest, ByVal dsInstCuest As DSTInstCuestD2)
        IDInstCuestAsociado = idCuest
        explicaciones = dsInstCuest.CDROM_EXPLICACION_RELACIONES
    End Sub

    ''' <summary>
    ''' True only when the bound explanations table has added, modified or deleted rows not yet
    ''' accepted. With no table bound there is nothing pending.
    ''' </summary>
    Public Function HayCambiosExplicacionesPendientes() As Boolean
        If Me.explicaciones Is Nothing Then
            Return False
        End If
        Dim dtCambios As DataTable = Me.explicaciones.GetChanges()
        Return (dtCambios IsNot Nothing AndAlso dtCambios.Rows.Count > 0)
    End Function

    ''' <summary>
    ''' Both texts come back as empty strings when no table is bound, no row matches, or the column
    ''' is null, so a missing text is always an empty string.
    ''' </summary>
    Public Sub ObtenerExplicacionesRelacion(ByVal sCodRelacion As String, ByRef sExplicacionEmpresa As String, ByRef sExplicacionCB As String)
        sExplicacionEmpresa = String.Empty
        sExplicacionCB = String.Empty
        If Me.explicaciones Is Nothing Then
            Exit Sub
        End If

        Dim rowExplic As DSTInstCuestD2.CDROM_EXPLICACION_RELACIONESRow
        ' The key is the seven-part primary key: the six identifiers of the bound instance, using
        ' COD_EJERCICIO_METADATOS as the year, plus the relation code.
        rowExplic = Me.explicaciones.FindByCOD_ID_EMPRESACOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIOCOD_PLAN_CONTABLECOD_EJERCICIOCOD_TRIMESTRECOD_REGLARELACION(Me.IDInstCuestAsociado.COD_ID_EMPRESA, _
                                                                                                                                                                                                                      Me.IDInstCuestAsociado.COD_TIPO_CUESTIONARIO, _
                                                                                                                                                                                                                      Me.IDInstCuestAsociado.COD_SUBTIPO_CUESTIONARIO, _
                                                                                                                                                                                                                      Me.IDInstCuestAsociado.COD_PLAN_CONTABLE, _
                                                                                                                                                                                                                      Me.IDInstCuestAsociado.COD_EJERCICIO_METADATOS, _
                                                                                                                                                                                                                      Me.IDInstCuestAsociado.COD_TRIMESTRE, _
                                                                                                                                                                                                                      sCodRelacion)

        If rowExplic Is Nothing Then Exit Sub

        If Not rowExplic.IsEXPLICACION_CBNull Then sExplicacionCB = rowExplic.EXPLICACION_CB
        If Not rowExplic.IsEXPLICACION_EMPRESANull Then sExplicacionEmpresa = rowExplic.EXPLICACION_EMPRESA

    End Sub

    ''' <summary>
    ''' Creates, updates or deletes the explanation row for one relation. Empty texts are stored as
    ''' null, and no row is kept when both texts are empty. The table is left untouched when nothing
    ''' differs, which keeps HayCambiosExplicacionesPendientes false after a save that changes
    ''' nothing.
    ''' </summary>
    Public Sub ActualizarExplicacionesRelacion(ByVal sCodRelacion As String, ByVal sExplicacionEmpresa As String, ByVal sExplicacionCB As String)

        Dim bNuevaFila As Boolean
        Dim rowExplic As DSTInstCuestD2.CDROM_EXPLICACION_RELACIONESRow

        ' Both texts empty means no row should exist for this relation.
        Dim bBorrar As Boolean = sExplicacionEmpresa = String.Empty And sExplicacionCB = String.Empty
        If Me.explicaciones Is Nothing Then
            Exit Sub
        End If

        rowExplic = Me.explicaciones.FindByCOD_ID_EMPRESACOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIOCOD_PLAN_CONTABLECOD_EJERCICIOCOD_TRIMESTRECOD_REGLARELACION(Me.IDInstCuestAsociado.COD_ID_EMPRESA, _
                                                                                                                                                                                                                      Me.IDInstCuestAsociado.COD_TIPO_CUESTIONARIO, _
                                                                                                                                                                                                                      Me.IDInstCuestAsociado.COD_SUBTIPO_CUESTIONARIO, _
                                                                                                                                                                                                                      Me.IDInstCuestAsociado.COD_PLAN_CONTABLE, _
                                                                                                                                                                                                                      Me.IDInstCuestAsociado.COD_EJERCICIO_METADATOS, _
                                                                                                                                                                                                                      Me.IDInstCuestAsociado.COD_TRIMESTRE, _
                                                                                                                                                                                                                      sCodRelacion)

        ' With no row and nothing to store there is nothing to do. Otherwise a detached row is
        ' filled in below and added at the end.
        If rowExplic Is Nothing Then
            If bBorrar Then Exit Sub
            rowExplic = Me.explicaciones.NewCDROM_EXPLICACION_RELACIONESRow
            bNuevaFila = True
        Else
            'Si es una fila existente entonces lo que se debe hacer es borrarla o actualizarla
            If bBorrar Then
                ' Deleting an existing row marks it for removal, which counts as a pending change.
                rowExplic.Delete()
                Exit Sub
            End If
            ' A null column and an empty text count as equal. Example: a stored CB of null with
            ' empresa "A", called with "" and "A", exits here without touching the row.
            If (rowExplic.IsEXPLICACION_CBNull() AndAlso sExplicacionCB = String.Empty) OrElse (Not rowExplic.IsEXPLICACION_CBNull() AndAlso rowExplic.EXPLICACION_CB = sExplicacionCB) Then
                If (rowExplic.IsEXPLICACION_EMPRESANull() AndAlso sExplicacionEmpresa = String.Empty) OrElse (Not rowExplic.IsEXPLICACION_EMPRESANull() AndAlso rowExplic.EXPLICACION_EMPRESA = sExplicacionEmpresa) Then
                    Exit Sub
                End If
            End If
            ' Edits to an existing row are grouped so EndEdit below commits them together.
            rowExplic.BeginEdit()
        End If

        ' Key columns are written on updates too; for an existing row they get the same values it
        ' was found with.
        rowExplic.COD_ID_EMPRESA = Me.IDInstCuestAsociado.COD_ID_EMPRESA
        rowExplic.COD_TIPO_CUESTIONARIO = Me.IDInstCuestAsociado.COD_TIPO_CUESTIONARIO
        rowExplic.COD_SUBTIPO_CUESTIONARIO = Me.IDInstCuestAsociado.COD_SUBTIPO_CUESTIONARIO
        rowExplic.COD_PLAN_CONTABLE = Me.IDInstCuestAsociado.COD_PLAN_CONTABLE
        rowExplic.COD_EJERCICIO = Me.IDInstCuestAsociado.COD_EJERCICIO_METADATOS
        rowExplic.COD_TRIMESTRE = Me.IDInstCuestAsociado.COD_TRIMESTRE
        rowExplic.COD_REGLARELACION = sCodRelacion

        ' Empty text is stored as null, matching how the comparison above and
        ' ObtenerExplicacionesRelacion treat null.
        If sExplicacionCB <> String.Empty Then
            rowExplic.EXPLICACION_CB = sExplicacionCB
        Else
            rowExplic.SetEXPLICACION_CBNull()
        End If

        If sExplicacionEmpresa <> String.Empty Then
            rowExplic.EXPLICACION_EMPRESA = sExplicacionEmpresa
        Else
            rowExplic.SetEXPLICACION_EMPRESANull()
        End If

        ' Links the row to the rule's numeric ID when any loaded set has a rule with this code. A
        ' result of -1 means none was found, and the column is left null.
        Dim iIdRegRel As Long = Me.ObtenerIdReglaCodigo(sCodRelacion)
        If iIdRegRel <> -1 Then
            rowExplic.ID_REGREL = CInt(iIdRegRel)
        Else
            rowExplic.SetID_REGRELNull()
        End If

        ' A new row joins the table only after all its fields are set, so it enters already
        ' complete.
        If bNuevaFila Then
            Me.explicaciones.AddCDROM_EXPLICACION_RELACIONESRow(rowExplic)
        Else
            rowExplic.EndEdit()
        End If

    End Sub

    ''' <summary>
    ''' Direct lookup in the ID index; an unknown ID returns Nothing.
    ''' </summary>
    Public Function ObtenerConjuntoId( _
                    ByVal iIdConjunto As Long) _
             As ConjuntoReglas
        If conjuntosID.ContainsKey(iIdConjunto) Then
            Return conjuntosID(iIdConjunto)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Linear search in list order, that is, ascending iOrden. Returns the first set matching both
    ''' the code and the kind, or Nothing.
    ''' </summary>
    Public Function ObtenerConjuntoCodigo( _
                    ByVal sCodConjunto As String, _
                    ByVal bEsDeReglas As Boolean) _
             As ConjuntoReglas
        For Each cjt As ConjuntoReglas In Me
            If cjt.datos.sCodConjunto = sCodConjunto _
                    AndAlso _
                cjt.datos.bEsDeReglas = bEsDeReglas Then
                Return cjt
            End If
        Next
        Return Nothing
    End Function

    Public Sub PasarReglasConjuntos()

        Dim cjt As ConjuntoReglas

        ' Runs each activated set in list order, so sets with a lower iOrden run first.
        ' Deactivated sets are skipped without being touched.
        For Each cjt In Me
            If cjt.ConjuntoActivado Then
                cjt.PasarReglasConjunto()
            End If
        Next

    End Sub

#End Region

#Region " Métodos Privados "

    'Obtener el id de una regla-relación a partir del código
    Private Function ObtenerIdReglaCodigo(ByVal sCodigo As String) As Long
        ' Sets are searched in order and the first rule found wins. The result is -1 when no set
        ' has the code, the same value DatosReglaRelacion.Inicializar gives lIdRegRel.
        For Each conj As ConjuntoReglas In Me
            Dim reg As ReglaRelacion = conj.ObtenerReglaCodigo(sCodigo)
            If reg IsNot Nothing Then
                Return reg.datos.lIdRegRel
            End If
        Next
        Return -1
    End Function

#Region " Métodos Privados para Workflow/Conjuntos/Reglas DataSet "

    Private Sub CargarDatosWorkflowDS(ByVal rowWkf As DSTWorkflowDepuracion.GTC_T_WORKFLOWSRow)

        ' Copies the workflow's identifying columns into datos, narrowing the numeric ones with
        ' CInt.
        datos.iPlanContable = CInt(rowWkf.COD_PLAN_CONTABLE)
        datos.iEjercicio = CInt(rowWkf.COD_EJERCICIO)
        datos.sTipoCuest = rowWkf.COD_TIPO_CUESTIONARIO
        datos.sSubtipoCuest = rowWkf.COD_SUBTIPO_CUESTIONARIO
        datos.sNombre = rowWkf.COD_WORKFLOW
        datos.iTipo = CInt(rowWkf.TIPO)

    End Sub

    Private Sub CargarDatosConjuntoDS( _
                    ByVal cjt As ConjuntoReglas, _
                    ByVal rowCjt As DSTWorkflowDepuracion.GTC_T_CONJUNTOSRow, _
                    ByVal cuest As FormulValor _
                    )

        ' Fills the set's header from its row; optional text columns keep their prior values when
        ' null.
        cjt.datos.iIdConjunto = CInt(rowCjt.ID_CONJUNTO)
        cjt.datos.sCodConjunto = rowCjt.COD_CONJUNTO
        cjt.datos.iVersion = CInt(rowCjt.COD_VERSION)
        cjt.datos.bEsDeReglas = CBool(rowCjt.ES_DE_REGLAS)

        If Not rowCjt.IsEXPRESION_CONDICIONNull Then
            cjt.datos.sExpresionCondicion = rowCjt.EXPRESION_CONDICION
        End If

        If Not rowCjt.IsDESC_CONDICIONNull Then
            cjt.datos.sDescCondicion = rowCjt.DESC_CONDICION
        End If
        ' These four flags are true for any nonzero value.
        cjt.datos.bAccesoDatosExternos = rowCjt.ACCESO_DATOS_EXTERNOS <> Decimal.Zero
        cjt.datos.bAccesoConceptos = rowCjt.ACCESO_CONCEPTOS <> Decimal.Zero
        cjt.datos.bEsExterno = rowCjt.ES_EXTERNO <> Decimal.Zero
        cjt.datos.bEsObligatorio = rowCjt.ES_OBLIGATORIO <> Decimal.Zero
        ' bAyudasDefecto works the other way round: it is true only when ORDEN_AYUDA_ACTIVA is
        ' zero.
        cjt.datos.bAyudasDefecto = rowCjt.ORDEN_AYUDA_ACTIVA = Decimal.Zero

        ' The set-level condition is compiled only when an expression exists, using the
        ' description read above.
        If Not (rowCjt.IsEXPRESION_CONDICIONNull) Then
            cjt.CargarCompilarCondicionConjunto(rowCjt.EXPRESION_CONDICION, cjt.datos.sDescCondicion, cuest)
        End If

    End Sub

    ''' <summary>
    ''' Builds one access entry per access row of the set, in row order.
    ''' </summary>
    Private Function ObtenerAccesosConjuntoDS( _
                    ByVal rowCjt As DSTWorkflowDepuracion.GTC_T_CONJUNTOSRow _
                    ) _
             As ArrayList

        Dim arrAccesos As New ArrayList()
        Dim rowAcceso As DSTWorkflowDepuracion.GTC_T_ACCESOS_CONJUNTOSRow

        Dim datosAcceso As New DatosAccesoClavesConjunto

        For Each rowAcceso In rowCjt.GetGTC_T_ACCESOS_CONJUNTOSRows()

            ' The entry variable is reset before each row's values are read into it.
            datosAcceso.Inicializar()
            datosAcceso.sTipoCuest = rowAcceso.COD_TIPO_CUEST_ACCESO
            datosAcceso.iTipoAcceso = CInt(rowAcceso.TIPO_ACCESO)
            datosAcceso.bAccesoConceptos = rowAcceso.ACCESO_A_CONCEPTOS <> Decimal.Zero

            arrAccesos.Add(datosAcceso)

        Next

        Return arrAccesos

    End Function

    ''' <summary>
    ''' Inserts the set before the first existing set with a strictly greater iOrden, so sets with
    ''' equal orders keep their arrival order. Example: with orders 1,3,3,5 a new 3 scans indexes 0
    ''' to 3, stops at the 5 and is inserted at index 3. A set whose ID is already indexed is
    ''' ignored.
    ''' </summary>
    Private Sub AnadirConjunto(ByVal cjt As ConjuntoReglas)

        Dim i As Integer
        Dim cjtAux As ConjuntoReglas
        Dim posInsercion As Integer

        If conjuntosID.ContainsKey(cjt.datos.iIdConjunto) Then
            Exit Sub
        End If

        i = 0
        posInsercion = -1

        While (posInsercion = -1 AndAlso i < Me.Count)
            cjtAux = CType(Me.Item(i), ConjuntoReglas)
            If cjt.datos.iOrden < cjtAux.datos.iOrden Then
                posInsercion = i
            End If
            i += 1
        End While

        ' When no greater order is found, including when the list is empty, the set goes at the
        ' end.
        If posInsercion = -1 Then
            Add(cjt)
        Else
            Insert(posInsercion, cjt)
        End If

        ' The set is indexed after insertion so the list and the dictionary hold the same sets.
        Me.conjuntosID.Add(cjt.datos.iIdConjunto, cjt)

    End Sub

    ''' <summary>
    ''' Turns each expression row of the set that carries a condition code into a compiled
    ''' Condicion. The condition is looked up in the workflow dataset by a six-part key taken from
    ''' the expression row. A code with no matching row is skipped silently. AnadirCondicion is
    ''' called once for each referencing row.
    ''' </summary>
    Private Sub AnadirCondicionesConjunto( _
                                    ByVal cjt As ConjuntoReglas, _
                                    ByVal dsWkf As DSTWorkflowDepuracion, _
                                    ByVal rowCjt As DSTWorkflowDepuracion.GTC_T_CONJUNTOSRow, _
                                    ByVal cuest As FormulValor _
                                    )
        Dim rowCnjCond As DSTWorkflowDepuracion.GTC_T_EXPRESIONCONJUNTOSRow
        Dim rowCond As DSTWorkflowDepuracion.GTC_T_CONDICIONESRow
        Dim condicion As Condicion

        '** Recorrermos la tabla GTC_T_EXPRESIONCONJUNTOS buscando las condiciones
        For Each rowCnjCond In rowCjt.GetGTC_T_EXPRESIONCONJUNTOSRows()
            '** Miramos si está rellenado el código de condición -> será una condición
            If Not (rowCnjCond.IsCOD_CONDICIONNull) Then
                '** Buscamos en la tabla de condiciones y añadimos una condición al conjunto
                rowCond = dsWkf.GTC_T_CONDICIONES.FindByCOD_PLAN_CONTABLECOD_TIPO_CUESTIONARIOCOD_EJERCICIOCOD_SUBTIPO_CUESTIONARIOCOD_VERSIONCOD_CONDICION( _
                    rowCnjCond.COD_PLAN_CONTABLE, _
                    rowCnjCond.COD_TIPO_CUESTIONARIO, _
                    rowCnjCond.COD_EJERCICIO, _
                    rowCnjCond.COD_SUBTIPO_CUESTIONARIO, _
                    rowCnjCond.COD_VERSION, _
                    rowCnjCond.COD_CONDICION)
                If Not rowCond Is Nothing Then
                    condicion = New Condicion()
                    condicion.datos.sCodigoCondicion = rowCond.COD_CONDICION
                    If Not rowCond.IsDESC_CONDICIONNull Then
                        condicion.datos.sDescCondicion = rowCond.DESC_CONDICION
                    End If
                    condicion.CargarCompilarExpresion(rowCond.EXPRESION_CONDICION, cuest)
                    cjt.AnadirCondicion(condicion)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Creates one ReglaRelacion for every expression row from its parent rule row, including rows
    ''' that also produced a condition; the rule keeps that row's condition code. Null optional
    ''' columns leave the Inicializar defaults, so bAsociadaSi stays True and iOrden and iSITU stay
    ''' 0. Rules are added in row order.
    ''' </summary>
    Private Sub AnadirReglasConjunto(ByVal cjt As ConjuntoReglas, _
                                     ByVal rowCjt As DSTWorkflowDepuracion.GTC_T_CONJUNTOSRow, _
                                     ByVal cuest As FormulValor)
        Dim rowCnjReg As DSTWorkflowDepuracion.GTC_T_EXPRESIONCONJUNTOSRow
        Dim rowReg As DSTWorkflowDepuracion.GTC_T_REGLASRELACIONESRow
        Dim regla As ReglaRelacion

        '** Recorrermos la tabla GTC_T_EXPRESIONCONJUNTOS buscando las reglas y relaciones
        For Each rowCnjReg In rowCjt.GetGTC_T_EXPRESIONCONJUNTOSRows()
            rowReg = rowCnjReg.GTC_T_REGLASRELACIONESRowParent
            '** Añadimos la Regla al Conjunto
            regla = New ReglaRelacion(rowReg.ES_REGLA <> Decimal.Zero)
            regla.datos.sCodigoReglaRel = rowReg.COD_REGLARELACION
            regla.datos.lIdRegRel = CLng(rowReg.ID_REGREL)
            If Not rowCnjReg.IsCOD_CONDICIONNull Then
                regla.datos.sCodCondicion = rowCnjReg.COD_CONDICION
            End If
            If Not rowCnjReg.IsASOCIADA_AL_SINull Then
                regla.datos.bAsociadaSi = rowCnjReg.ASOCIADA_AL_SI <> Decimal.Zero
            End If
            If Not rowCnjReg.IsORDENNull Then
                regla.datos.iOrden = CInt(rowCnjReg.ORDEN)
            End If
            regla.datos.sExpresion = rowReg.EXPRESION
            If Not rowCnjReg.IsSITUNull Then
                regla.datos.iSITU = CInt(rowCnjReg.SITU)
            End If
            If Not rowReg.IsDESC_REGLARELACIONNull Then
                regla.datos.sDescReglaReglacion = rowReg.DESC_REGLARELACION
            End If
            If Not rowReg.IsDESC_AYUDA_DEPURACIONNull Then
                regla.datos.sAyudaDepuracion = rowReg.DESC_AYUDA_DEPURACION
            End If
            If Not rowReg.IsDESC_AYUDA_DEPURACION2Null Then
                regla.datos.sAyudaDepuracion2 = rowReg.DESC_AYUDA_DEPURACION2
            End If
            If Not rowReg.IsDESC_FORMULANull Then
                regla.datos.sDescFormula = rowReg.DESC_FORMULA
            End If
            If Not rowReg.IsDESC_FORMULA2Null Then
                regla.datos.sDescFormula2 = rowReg.DESC_FORMULA2
            End If
            If Not rowReg.IsDESC_CONCEPTONull Then
                regla.datos.sDescConcepto = rowReg.DESC_CONCEPTO
            End If
            If Not rowReg.IsDESC_CONCEPTO2Null Then
                regla.datos.sDescConcepto2 = rowReg.DESC_CONCEPTO2
            End If
            ' Compiling also stores the expression in datos.sExpresion again, through the
            ' override.
            regla.CargarCompilarExpresion(rowReg.EXPRESION, cuest)
            cjt.AnadirRegla(regla)
        Next


    End Sub

#End Region

#End Region

End Class

''' <summary>
''' Compile-once, evaluate-many state for an expression. The subclass constructor chooses the syntax
''' through InicializarSimbolosCompilacion, and CargarCompilarExpresion compiles and remembers the
''' formula values. CompletarDependenciasVarsExpresion can then list the variable keys. Evaluar
''' fills the result, its values and any reason, always evaluating against the FormulValor given at
''' compile time.
''' </summary>
Public MustInherit Class ExpresionEvaluable

#Region " Miembros privados "

    Private sDefinicionExpresion As String
    Private fv As FormulValor '** == Nothing -> NO SE EVALUA LA EXPRESION
    ''' <summary>
    ''' Variable keys that the compiled expression reads, filled by
    ''' CompletarDependenciasVarsExpresion; the same list instance is handed out.
    ''' </summary>
    Private aClaves As New ArrayList()
    ''' <summary>
    ''' Stays NO_EVALUABLE until Evaluar or the ResultadoEvaluacion setter changes it.
    ''' </summary>
    Private iResultadoTest As eRESULTADO_EVALUACION = eRESULTADO_EVALUACION.NO_EVALUABLE
    Private iValor As IValorCampExpr
    Private iValorIzq As IValorCampExpr
    Private iValorDer As IValorCampExpr
    ''' <summary>
    ''' True only when the last compile succeeded; Evaluar does not run the evaluator otherwise.
    ''' </summary>
    Private bExpresionDefinida As Boolean = False
    ''' <summary>
    ''' Each instance owns its own evaluator, which is also used as the compiler through a CType
    ''' cast.
    ''' </summary>
    Private evaluador As New clsEvaluadorExpresiones
    Private sMotivoNoEvaluación As String

#End Region

#Region " Constructor "

    Sub New()
        Me.sDefinicionExpresion = ""
    End Sub

#End Region

#Region " Propiedades públicas "

    Public Property DefinicionExpresion() As String
        Get
            Return sDefinicionExpresion
        End Get
        Set(ByVal Value As String)
            sDefinicionExpresion = Value
        End Set
    End Property

    Public ReadOnly Property FormulValor() As FormulValor
        Get
            Return Me.fv
        End Get
    End Property

    Public ReadOnly Property ClavesUtilizadas() As ArrayList
        Get
            Return aClaves
        End Get
    End Property

    Public ReadOnly Property ExpresionDefinida() As Boolean
        Get
            Return bExpresionDefinida
        End Get
    End Property

    ''' <summary>
    ''' Setting a result by hand discards the values and the reason from the last evaluation, so
    ''' they never describe a different result.
    ''' </summary>
    Public Property ResultadoEvaluacion() As eRESULTADO_EVALUACION
        Get
            Return Me.iResultadoTest
        End Get
        Set(ByVal value As eRESULTADO_EVALUACION)
            iResultadoTest = value
            sMotivoNoEvaluación = ""
            iValor = Nothing
            iValorDer = Nothing
            iValorIzq = Nothing
        End Set
    End Property

    Public ReadOnly Property ResultadoEvaluacionValor() As IValorCampExpr
        Get
            Return iValor
        End Get
    End Property

    Public ReadOnly Property MotivoNoEvaluacion() As String
        Get
            Return Me.sMotivoNoEvaluación
        End Get
    End Property

    Public ReadOnly Property ResultadoEvaluacionValorDerecho() As IValorCampExpr
        Get
            Return Me.iValorDer
        End Get
    End Property

    Public ReadOnly Property ResultadoEvaluacionValorIzquierdo() As IValorCampExpr
        Get
            Return Me.iValorIzq
        End Get
    End Property

#End Region

#Region " Métodos protegidos "

    ''' <summary>
    ''' Loads the operators and functions for a syntax, named by the enum member's text. This must
    ''' run before compiling.
    ''' </summary>
    Protected Sub InicializarSimbolosCompilacion(ByVal eTipo As eTipoSintaxis)

        CType(evaluador, clsCompiladorExpresiones).CargarOperadoresFunciones(eTipo.ToString())

    End Sub

#End Region

#Region " Métodos públicos "

    ''' <summary>
    ''' Records whether the compile succeeded and discards the error position and message. The
    ''' formula values and the text are stored even when the compile fails, so Evaluar later reports
    ''' NO_COMPILADA instead of evaluating.
    ''' </summary>
    Public Overridable Sub CargarCompilarExpresion( _
                                    ByVal sExpresion As String, _
                                    ByVal fvExp As FormulValor _
                                    )

        Dim iPosError As Integer
        Dim sMsgError As String = Nothing

        bExpresionDefinida = False
        bExpresionDefinida = CType(evaluador, clsCompiladorExpresiones).CompilarExpresion(sExpresion, fvExp, iPosError, sMsgError)
        Me.fv = fvExp
        sDefinicionExpresion = sExpresion

    End Sub

    ''' <summary>
    ''' Rebuilds ClavesUtilizadas from the compiled expression's dependencies, keeping only those of
    ''' type VAR and the first string ID of each. With no formula values it returns and leaves the
    ''' previous list as it is. After a failed compile the list ends empty.
    ''' </summary>
    Public Sub CompletarDependenciasVarsExpresion()

        If Me.fv Is Nothing Then
            Exit Sub
        End If

        aClaves.Clear()

        If bExpresionDefinida Then
            Dim dependencias As IDependencies
            Dim dep As IDependencia

            dependencias = CType(evaluador, clsCompiladorExpresiones).DependenciasSinCompilar(Me.fv)
            dependencias = dependencias.GetTipus("VAR")

            For Each dep In dependencias
                aClaves.Add(dep.IdStr(0))
            Next
        End If

    End Sub

    ''' <summary>
    ''' Clears the previous outputs, then evaluates. A NO_EVALUABLE result takes its reason from the
    ''' exception on the returned value, and any other result records the left and right values. An
    ''' uncompiled expression gives NO_COMPILADA without calling the evaluator.
    ''' </summary>
    Public Function Evaluar() As eRESULTADO_EVALUACION

        sMotivoNoEvaluación = ""
        iValor = Nothing
        iValorIzq = Nothing
        iValorDer = Nothing

        If bExpresionDefinida Then
            iResultadoTest = evaluador.Evaluar(fv, iValor)
            If iResultadoTest = eRESULTADO_EVALUACION.NO_EVALUABLE Then
                sMotivoNoEvaluación = CEvalExpr.EEvalException2Str(iValor.Exception)
            Else
                iValorDer = evaluador.ValorCampExprParteDerecha()
                iValorIzq = evaluador.ValorCampExprParteIzquierda()
            End If
        Else
            iResultadoTest = eRESULTADO_EVALUACION.NO_COMPILADA
        End If
        Return iResultadoTest
    End Function

#End Region

End Class

''' <summary>
''' Plain values of one rule or relation as read from the dataset. Inicializar sets the defaults
''' that stay in place when optional columns are null.
''' </summary>
Public Structure DatosReglaRelacion
    Public sCodigoReglaRel As String
    Public lIdRegRel As Long
    Public sCodCondicion As String
    Public bAsociadaSi As Boolean
    Public iOrden As Integer
    Public sExpresion As String
    Public iSITU As Integer
    Public sDescReglaReglacion As String
    Public sAyudaDepuracion As String
    Public sAyudaDepuracion2 As String
    Public sDescFormula As String
    Public sDescFormula2 As String
    Public sDescConcepto As String
    Public sDescConcepto2 As String

    Public Sub Inicializar()

        sCodigoReglaRel = String.Empty
        ' -1 marks no ID, the same value ObtenerIdReglaCodigo returns when no rule is found.
        lIdRegRel = -1
        sCodCondicion = String.Empty
        ' Stays True when the ASOCIADA_AL_SI column is null.
        bAsociadaSi = True
        iOrden = 0
        sExpresion = String.Empty
        iSITU = 0
        sDescReglaReglacion = String.Empty
        sAyudaDepuracion = String.Empty
        sAyudaDepuracion2 = String.Empty
        sDescFormula = String.Empty
        sDescFormula2 = String.Empty
        sDescConcepto = String.Empty
        sDescConcepto2 = String.Empty

    End Sub

End Structure

''' <summary>
''' One rule or relation. The constructor flag chooses which syntax its expression is compiled with,
''' and datos mirrors its dataset row.
''' </summary>
Public Class ReglaRelacion

    Inherits ExpresionEvaluable

#Region " Miembros públicos "

    Public datos As DatosReglaRelacion

#End Region

#Region " Constructor "

    Public Sub New(ByVal bEsRegla As Boolean)

        datos.Inicializar()

        If bEsRegla Then
            MyBase.InicializarSimbolosCompilacion(eTipoSintaxis.ReglasD2)
        Else
            MyBase.InicializarSimbolosCompilacion(eTipoSintaxis.RelacionesD2)
        End If

    End Sub

#End Region

#Region " Métodos Redefinidos "

    ''' <summary>
    ''' Keeps datos.sExpresion in step with the compiled text, whatever the outcome of the compile.
    ''' </summary>
    Public Overrides Sub CargarCompilarExpresion( _
                    ByVal sExpresion As String, _
                    ByVal cuestExp As FormulValor)

        MyBase.CargarCompilarExpresion(sExpresion, cuestExp)
        Me.datos.sExpresion = sExpresion

    End Sub

#End Region

End Class

''' <summary>
''' Cache of loaded workflows keyed by questionnaire instance. A workflow is built once per key and
''' reused until it is removed.
''' </summary>
Public Class ReglasGlob

#Region " Miembros privados "

    Private wkfCuestionarios As New Dictionary(Of InfoCuest, ConjuntosWorkflow)

#End Region

#Region " Métodos Públicos "

    Public Sub InicializarWorkflows()

        ' Clears every cached workflow's sets before dropping the cache.
        For Each wkf As ConjuntosWorkflow In wkfCuestionarios.Values
            wkf.Clear()
        Next

        wkfCuestionarios.Clear()

    End Sub

    ''' <summary>
    ''' Drops one entry without clearing its sets, so a caller still holding the workflow keeps
    ''' using it. A missing key does nothing.
    ''' </summary>
    Public Sub InicializarWorkflowsCuestionario(ByVal idCuest As InfoCuest)

        If wkfCuestionarios.ContainsKey(idCuest) Then
            wkfCuestionarios.Remove(idCuest)
        End If

    End Sub

    ''' <summary>
    ''' Removes every cached workflow whose instance belongs to the company code. Keys and values
    ''' are copied into parallel arrays first because a Dictionary cannot be changed while it is
    ''' being enumerated. Keys and Values list entries in the same order, so index i pairs them. An
    ''' empty cache gives zero-length arrays, and the loop does not run.
    ''' </summary>
    Public Sub InicializarWorkflowsEmpresa(ByVal sCodEmpresa As String)
        Dim listaId(wkfCuestionarios.Count - 1) As InfoCuest
        Dim listaWkf(wkfCuestionarios.Count - 1) As ConjuntosWorkflow
        wkfCuestionarios.Keys.CopyTo(listaId, 0)
        wkfCuestionarios.Values.CopyTo(listaWkf, 0)
        For i As Integer = 0 To listaId.Length - 1
            Dim idInstCuest As InfoCuest = listaId(i)
            If sCodEmpresa = idInstCuest.COD_ID_EMPRESA Then
                listaWkf(i).Clear()
                wkfCuestionarios.Remove(idInstCuest)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the cached workflow for idCuest without reloading, ignoring the datasets passed in.
    ''' Otherwise it builds the workflow, loading rules before binding explanations so
    ''' ActualizarExplicacionesRelacion can resolve rule IDs. The workflow is cached only after both
    ''' steps succeed, so a load that throws leaves nothing cached.
    ''' </summary>
    Public Function CargarReglasCuestionarioDS(ByVal idCuest As InfoCuest, _
                                               ByVal cuest As FormulValor, _
                                               ByVal dsInstCuest As DSTInstCuestD2, _
                                               ByVal dsWkf As DSTWorkflowDepuracion _
                                               ) _
             As ConjuntosWorkflow

        Dim wkf As ConjuntosWorkflow = Me.ObtenerWorkflowCuestionario(idCuest)

        If wkf Is Nothing Then
            wkf = New ConjuntosWorkflow()
            wkf.CargarReglasCuestionarioDS(dsWkf, cuest)
            wkf.CargarExplicacionesCuestionarioDS(idCuest, dsInstCuest)
            wkfCuestionarios.Add(idCuest, wkf)
        End If

        Return wkf

    End Function

    Public Function ObtenerWorkflowCuestionario( _
                    ByVal idCuest As InfoCuest) _
             As ConjuntosWorkflow

        If wkfCuestionarios.ContainsKey(idCuest) Then
            Return wkfCuestionarios.Item(idCuest)
        Else
            Return Nothing
        End If

    End Function

#End Region

End Class

''' <summary>
''' The member name itself is passed as text to CargarOperadoresFunciones, so renaming a member
''' changes which symbols are loaded.
''' </summary>
Public Enum eTipoSintaxis
    ReglasD2
    RelacionesD2
    CondicionesD2
End Enum
