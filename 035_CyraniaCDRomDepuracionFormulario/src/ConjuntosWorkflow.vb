#Region " Imports "

Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTWorkflowDepuracion
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Comunes.Datos.DataSets.Depuracion
Imports Cyrania.CDRom.Comunes.Datos.DataSets.Depuracion.DSTInstCuestCDRom


Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.CompiladorExpresiones
Imports Galvelor.AlviLia.Expresions

#End Region


''' <summary>
''' Gestiona la colección de conjuntos del workflow de depuración. Inicializa los elementos del depurador en base al DS del workflow
''' </summary>
Public Class ConjuntosWorkflow
    Inherits ArrayList

#Region " Miembros "

    Public datos As DatosConjuntosWorkflow

    ' Lista de conjuntos para acceder por codigo de base de datos
    Private conjuntosID As New Dictionary(Of Long, ConjuntoReglas)

    ' Ds de explicaciones
    Private explicaciones As CDROM_EXPLICACION_RELACIONESDataTable

    Private IDInstCuestAsociado As IDInstCuest

#End Region

#Region " Constructores "

    Sub New()

        datos.Inicializar()
    End Sub

#End Region

#Region " Métodos "

    ''' <summary>
    ''' Limpia la colección
    ''' </summary>
    Public Overrides Sub Clear()

        ' Each set is cleared before the list itself. The id dictionary is cleared too, so
        ' ObtenerConjuntoId cannot return a set from an earlier load.
        Dim conj As ConjuntoReglas
        For Each conj In Me
            conj.Clear()
        Next

        MyBase.Clear()

        conjuntosID.Clear()

    End Sub

    ''' <summary>
    ''' Carga los conjuntos a partir del ds de metadatos generado por el interfaz de gestión
    ''' </summary>
    ''' <remarks>
    ''' Da por supuesto que el dataset contiene únicamente un workflow y todos los elementos dependientes
    ''' de ese workflow.
    ''' </remarks>
    Public Sub CargarReglasCuestionarioDS(ByVal dsWkf As DSTWorkflowDepuracion, ByVal cuest As Galvelor.AlviLia.FormulValor)

        ' Reloading replaces any sets loaded before.
        Me.Clear()

        ' Exactly one workflow is accepted. With zero or several, nothing is loaded and the
        ' collection stays empty after the Clear above.
        If dsWkf.GTC_T_WORKFLOWS.Count = 0 Then
            Throw New Exception("No existe ningún workflow en el dataset de entrada")
        End If

        If dsWkf.GTC_T_WORKFLOWS.Count > 1 Then
            Throw New Exception("Debe haber un único workflow en el dataset de entrada")
        End If

        ' Cargamos los datos del workflow
        ' -------------------------------
        Dim rowWkf As GTC_T_WORKFLOWSRow
        rowWkf = dsWkf.GTC_T_WORKFLOWS.Item(0)
        Me.CargarDatosWorkflowDS(rowWkf)

        ' 1) Cargamos los datos de cada conjunto del workflow
        ' ---------------------------------------------------
        Dim rowWkfCjt As GTC_T_WORKFLOW_CONJUNTOSRow
        Dim rowCjt As GTC_T_CONJUNTOSRow
        Dim cjt As ConjuntoReglas

        ' Rows come in dataset order, not by ORDEN. AnadirConjunto puts each set in its place
        ' by order.
        For Each rowWkfCjt In rowWkf.GetGTC_T_WORKFLOW_CONJUNTOSRows

            rowCjt = rowWkfCjt.GTC_T_CONJUNTOSRowParent

            cjt = New ConjuntoReglas

            ' Añadimos al conjunto creado, los datos de relación con el workflow
            cjt.datos.iOrden = Convert.ToInt32(rowWkfCjt.ORDEN)
            cjt.datos.aAccesosConjuntos = Me.ObtenerAccesosConjuntoDS(rowCjt)

            ' Añadimos al conjunto creado, todos los demás datos
            Me.CargarDatosConjuntoDS(cjt, rowCjt, cuest)

            ' Every loaded set starts activated and unsigned, with SITU 10.
            cjt.ConjuntoActivado = True
            cjt.Firmado = False
            cjt.SITU = 10

            ' 2) Cargamos las condiciones de cada uno de los conjuntos del workflow
            ' ---------------------------------------------------------------------

            Me.AnadirCondicionesConjunto(cjt, dsWkf, rowCjt, cuest)

            ' 3) Cargamos las reglas y relaciones de cada uno de los conjuntos del workflow
            ' -----------------------------------------------------------------------------

            Me.AnadirReglasConjunto(cjt, rowCjt, cuest)

            ' A set whose ID is already present is ignored. If a set is linked twice to the
            ' workflow, only the first link and its order are kept, although its conditions
            ' and rules have already been compiled.
            Me.AnadirConjunto(cjt)

        Next

    End Sub


    ''' <summary>
    ''' Carga los datos de explicación de reglas que se encuentran en el dataset asociado al formulario
    ''' </summary>
    Public Sub CargarExplicacionesCuestionarioDS(ByVal idCuest As IDInstCuest, ByVal dsCuest As DSTInstCuestCDRom)
        IDInstCuestAsociado = idCuest

        ' Only checks that the questionnaire is in the dataset. The whole explanations table
        ' is kept, and later lookups narrow it down with the key stored in
        ' IDInstCuestAsociado.
        If dsCuest.CDROM_INST_CUESTIONARIOS.FindByCOD_ID_EMPRESACOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIOCOD_PLAN_CONTABLECOD_EJERCICIOCOD_TRIMESTRE(idCuest.COD_ID_EMPRESA, idCuest.COD_TIPO_CUESTIONARIO, idCuest.COD_SUBTIPO_CUESTIONARIO, idCuest.COD_PLAN_CONTABLE, idCuest.COD_EJERCICIO, idCuest.COD_TRIMESTRE) Is Nothing Then
            Throw New Exception("No se encuentra el cuestionario en el dataset de la empresa " & idCuest.COD_ID_EMPRESA)
        End If


        explicaciones = dsCuest.CDROM_EXPLICACION_RELACIONES
    End Sub

    Public Function HayCambiosExplicacionesPendientes() As Boolean
        If Not explicaciones Is Nothing Then
            Dim cambios As DataTable

            ' GetChanges returns Nothing when there are no changes, which counts as no pending
            ' changes, the same as an empty result.
            cambios = explicaciones.GetChanges()
            Return Not (cambios Is Nothing OrElse cambios.Rows.Count = 0)
        End If

        Return False
    End Function


    ''' <summary>
    ''' Devuelve las explicaciones de la relación especificada (si existe) que se pasa como parámetro 
    ''' </summary>
    Public Sub ObtenerExplicacionesRelacion(ByVal sCodRelacion As String, ByRef sExplicacionEmpresa As String, ByRef sExplicacionCB As String)
        ' The outputs are reset first, so a missing row, a null column or an unloaded table
        ' all yield empty strings.
        sExplicacionEmpresa = String.Empty
        sExplicacionCB = String.Empty


        ' Until CargarExplicacionesCuestionarioDS has run, the table is Nothing and the method
        ' only returns the empty strings.
        If Not explicaciones Is Nothing Then
            Dim fila As CDROM_EXPLICACION_RELACIONESRow

            fila = explicaciones.FindByCOD_ID_EMPRESACOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIOCOD_PLAN_CONTABLECOD_EJERCICIOCOD_TRIMESTRECOD_REGLARELACION(IDInstCuestAsociado.COD_ID_EMPRESA, IDInstCuestAsociado.COD_TIPO_CUESTIONARIO, IDInstCuestAsociado.COD_SUBTIPO_CUESTIONARIO, IDInstCuestAsociado.COD_PLAN_CONTABLE, IDInstCuestAsociado.COD_EJERCICIO, IDInstCuestAsociado.COD_TRIMESTRE, sCodRelacion)

            If Not fila Is Nothing Then
                If Not fila.IsEXPLICACION_CBNull() Then sExplicacionCB = fila.EXPLICACION_CB
                If Not fila.IsEXPLICACION_EMPRESANull Then sExplicacionEmpresa = fila.EXPLICACION_EMPRESA
            End If

        End If
    End Sub

    Public Sub ActualizarExplicacionesRelacion(ByVal sCodRelacion As String, ByVal sExplicacionEmpresa As String, ByVal sExplicacionCB As String)
        If Not explicaciones Is Nothing Then
            Dim prmEliminar As Boolean

            ' determinamos si hay que eliminar el registro de la tabla de explicaciones.
            prmEliminar = (sExplicacionEmpresa = String.Empty And sExplicacionCB = String.Empty)

            Dim fila As CDROM_EXPLICACION_RELACIONESRow

            fila = explicaciones.FindByCOD_ID_EMPRESACOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIOCOD_PLAN_CONTABLECOD_EJERCICIOCOD_TRIMESTRECOD_REGLARELACION(IDInstCuestAsociado.COD_ID_EMPRESA, IDInstCuestAsociado.COD_TIPO_CUESTIONARIO, IDInstCuestAsociado.COD_SUBTIPO_CUESTIONARIO, IDInstCuestAsociado.COD_PLAN_CONTABLE, IDInstCuestAsociado.COD_EJERCICIO, IDInstCuestAsociado.COD_TRIMESTRE, sCodRelacion)

            Dim prmNuevaFila As Boolean

            If fila Is Nothing Then
                If prmEliminar Then
                    ' si no hay fila y DBE la pide eliminar, no hay que hacer nada.
                    Return
                End If

                ' obtengo una fila en blanco
                fila = explicaciones.NewCDROM_EXPLICACION_RELACIONESRow
                prmNuevaFila = True
            Else
                If prmEliminar Then
                    ' eliminamos la explicación de la relación de la tabla de explicaciones
                    fila.Delete()
                    Return
                End If


                ' Returns without touching the row when both explanations already match, so no
                ' spurious change is recorded and HayCambiosExplicacionesPendientes stays
                ' false. A null column counts as equal to an empty string, matching how empty
                ' values are stored below.
                If (fila.IsEXPLICACION_CBNull AndAlso sExplicacionCB = String.Empty _
                    OrElse Not fila.IsEXPLICACION_CBNull AndAlso fila.EXPLICACION_CB = sExplicacionCB) _
                    AndAlso (fila.IsEXPLICACION_EMPRESANull AndAlso sExplicacionEmpresa = String.Empty _
                             OrElse Not fila.IsEXPLICACION_EMPRESANull AndAlso fila.EXPLICACION_EMPRESA = sExplicacionEmpresa) _
                Then
                    ' Si los datos son iguales, no hay que actualizar la fila
                    ' las condiciones son muy poquito amigables.
                    Return
                Else
                    ' actualizar la fila 
                    fila.BeginEdit()
                End If


                prmNuevaFila = False
            End If


            ' For an existing row these are the same key values the Find used, so its primary
            ' key does not change.
            fila.COD_ID_EMPRESA = IDInstCuestAsociado.COD_ID_EMPRESA
            fila.COD_TIPO_CUESTIONARIO = IDInstCuestAsociado.COD_TIPO_CUESTIONARIO
            fila.COD_SUBTIPO_CUESTIONARIO = IDInstCuestAsociado.COD_SUBTIPO_CUESTIONARIO
            fila.COD_PLAN_CONTABLE = IDInstCuestAsociado.COD_PLAN_CONTABLE
            fila.COD_EJERCICIO = IDInstCuestAsociado.COD_EJERCICIO
            fila.COD_TRIMESTRE = IDInstCuestAsociado.COD_TRIMESTRE
            fila.COD_REGLARELACION = sCodRelacion

            '2.a Comentario perteneciente al CB (a nivel de CYRANIA)
            If sExplicacionCB <> String.Empty Then
                fila.EXPLICACION_CB = sExplicacionCB
            Else
                fila.SetEXPLICACION_CBNull()
            End If

            ' 2.b. Comentario ampliable del cliente
            If sExplicacionEmpresa <> String.Empty Then
                fila.EXPLICACION_EMPRESA = sExplicacionEmpresa
            Else
                fila.SetEXPLICACION_EMPRESANull()
            End If

            ' Copio el ID_REGREL
            Dim lIdRegrel As Long = ObtenerIdReglaCodigo(sCodRelacion)

            ' -1 means no rule loaded by CargarReglasCuestionarioDS has this code, for example
            ' when explanations are updated before the rules are loaded. ID_REGREL is then
            ' left null. CInt throws OverflowException if the id exceeds the Integer range.
            If lIdRegrel <> -1 Then
                fila.ID_REGREL = CInt(lIdRegrel)
            Else
                fila.SetID_REGRELNull()

            End If

            If prmNuevaFila Then
                ' si se va a crear una fila nueva, la añadimos
                explicaciones.AddCDROM_EXPLICACION_RELACIONESRow(fila)

            Else
                ' si es una fila que ya existía, hemos abierto la posibilidad de editar,
                ' hay que confirmar los cambios.
                fila.EndEdit()
            End If

        End If
    End Sub

    Public Sub BorraExplicaciones(ByVal trimestre As Integer)
        Dim fila As CDROM_EXPLICACION_RELACIONESRow

        If Not explicaciones Is Nothing Then
            For Each fila In explicaciones.Select()
                If fila.COD_TRIMESTRE = trimestre Then
                    fila.Delete()
                End If
            Next
            ' AcceptChanges makes the deletions final in memory, so they are never reported as
            ' pending. It also accepts every other pending change in the table, whatever its
            ' quarter.
            explicaciones.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Filters only by quarter, not by company or by the rest of the questionnaire key. Rows
    ''' with a null CB explanation are skipped. A relation code repeated among the selected rows
    ''' makes Add throw.
    ''' </summary>
    Public Function ObtenerExplicaciones(ByVal trimestre As Integer) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        Dim fila As CDROM_EXPLICACION_RELACIONESRow

        If Not explicaciones Is Nothing Then
            For Each fila In explicaciones
                If fila.RowState <> DataRowState.Deleted AndAlso Not fila.IsEXPLICACION_CBNull AndAlso fila.COD_TRIMESTRE = trimestre Then
                    result.Add(fila.COD_REGLARELACION, fila.EXPLICACION_CB)
                End If
            Next
        End If

        ObtenerExplicaciones = result
    End Function

    ''' <summary>
    ''' Obtiene el objeto conjunto a partir del código del conjunto pasado como parámetro
    ''' </summary>
    ''' <param name="iIdConjunto">
    ''' Código del conjunto a buscar
    ''' </param>
    ''' <returns>
    ''' El objeto conjunto encontrado, o Nothing si no se ha encontrado
    ''' </returns>
    Public Function ObtenerConjuntoId(ByVal iIdConjunto As Long) As ConjuntoReglas
        If Me.conjuntosID.ContainsKey(iIdConjunto) Then
            Return Me.conjuntosID.Item(iIdConjunto)
        Else
            Return Nothing
        End If
    End Function
    Public Function ObtenerConjuntoCodigo(ByVal sCodConjunto As String, ByVal bEsDeReglas As Boolean) As ConjuntoReglas
        Dim conj As ConjuntoReglas

        ' A set is matched by both its code and whether it is a rule set. The first match in
        ' order is returned.
        For Each conj In Me
            If conj.datos.sCodConjunto = sCodConjunto AndAlso conj.datos.bEsDeReglas = bEsDeReglas Then
                Return conj
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Recorre todos los conjuntos que son de reglas del workflow activados y
    ''' pasa todas las reglas del conjunto a la colección del conjunto
    ''' </summary>
    Public Sub PasarReglasConjuntos()
        Dim cjt As ConjuntoReglas

        For Each cjt In Me
            ' Deactivated sets keep their rules where they are.
            If cjt.ConjuntoActivado Then
                cjt.PasarReglasConjunto()
            End If
        Next cjt
    End Sub

    ''' <summary>
    ''' Devuelve el id de regla (CDROM_T_REGLAS_RELACIONES) que tienen el código pasado
    ''' como argumento
    ''' </summary>
    ''' <param name="sCodigo">Código de la regla de la que obtener el id</param>
    ''' <returns>Id de regla o -1 si no existe ninguna regla de reglación con ese código</returns>
    Private Function ObtenerIdReglaCodigo(ByVal sCodigo As String) As Long
        Dim conj As ConjuntoReglas
        Dim regla As ReglaRelacion

        ' Sets are searched in order, so if a code appears in several sets, the one with the
        ' lowest order wins.
        For Each conj In Me
            regla = conj.ObtenerReglaCodigo(sCodigo)
            If Not regla Is Nothing Then
                Return regla.datos.lIdRegRel
            End If
        Next

        Return -1

    End Function

    ''' <summary>
    ''' Carga los datos del workflow a partir de la fila de un DS de formulario de depuración de metadatos
    ''' </summary>
    ''' <param name="rowWkf">
    ''' Fila del workflow de un ds de metadatos
    ''' </param>
    Private Sub CargarDatosWorkflowDS(ByVal rowWkf As GTC_T_WORKFLOWSRow)

        Me.datos.iPlanContable = Convert.ToInt32(rowWkf.COD_PLAN_CONTABLE)
        Me.datos.iEjercicio = Convert.ToInt32(rowWkf.COD_EJERCICIO)
        Me.datos.sTipoCuest = rowWkf.COD_TIPO_CUESTIONARIO
        Me.datos.sSubtipoCuest = rowWkf.COD_SUBTIPO_CUESTIONARIO
        Me.datos.sNombre = rowWkf.COD_WORKFLOW
        Me.datos.iTipo = Convert.ToInt32(rowWkf.TIPO)

    End Sub

    ''' <summary>
    ''' Carga los datos del conjuntos  a partir de la fila de un DS de formulario de depuración de metadatos
    ''' </summary>
    ''' <param name="cjt">
    ''' Objeto conjunto
    ''' </param>
    ''' <param name="cuest">Formulario de depuración</param>
    Private Sub CargarDatosConjuntoDS(ByVal cjt As ConjuntoReglas, _
                                      ByVal rowCjt As GTC_T_CONJUNTOSRow, _
                                      ByVal cuest As Galvelor.AlviLia.FormulValor)

        cjt.datos.iIdConjunto = Convert.ToInt32(rowCjt.ID_CONJUNTO)
        cjt.datos.sCodConjunto = rowCjt.COD_CONJUNTO
        cjt.datos.iVersion = Convert.ToInt32(rowCjt.COD_VERSION)
        cjt.datos.bEsDeReglas = Convert.ToBoolean(rowCjt.ES_DE_REGLAS)
        If Not rowCjt.IsEXPRESION_CONDICIONNull() Then cjt.datos.sExpresionCondicion = rowCjt.EXPRESION_CONDICION
        If Not rowCjt.IsDESC_CONDICIONNull() Then cjt.datos.sDescCondicion = rowCjt.DESC_CONDICION
        cjt.datos.bAccesoDatosExternos = rowCjt.ACCESO_DATOS_EXTERNOS <> 0
        cjt.datos.bAccesoConceptos = rowCjt.ACCESO_CONCEPTOS <> 0
        cjt.datos.bEsExterno = rowCjt.ES_EXTERNO <> 0
        cjt.datos.bEsObligatorio = rowCjt.ES_OBLIGATORIO <> 0
        ' Default helps are on only when ORDEN_AYUDA_ACTIVA is 0.
        cjt.datos.bAyudasDefecto = rowCjt.ORDEN_AYUDA_ACTIVA = 0

        ' Compilamos la condición del grupo
        If Not rowCjt.IsEXPRESION_CONDICIONNull Then
            ' The condition is compiled only when an expression exists. Its description may
            ' still be unset.
            cjt.CargarCompilarCondicionConjunto(rowCjt.EXPRESION_CONDICION, cjt.datos.sDescCondicion, cuest)
        End If

    End Sub

    ''' <summary>
    ''' Añade al conjunto los accesos a conjuntos
    ''' </summary>
    ''' <param name="rowCjt">
    ''' Row del conjunto
    ''' </param>
    Private Function ObtenerAccesosConjuntoDS(ByVal rowCjt As GTC_T_CONJUNTOSRow) As ArrayList

        Dim rowAcc As GTC_T_ACCESOS_CONJUNTOSRow
        Dim dacc As DatosAccesoClavesConjunto = Nothing
        Dim aAccesos As New ArrayList

        For Each rowAcc In rowCjt.GetGTC_T_ACCESOS_CONJUNTOSRows

            dacc.Inicializar()
            dacc.sTipoCuest = rowAcc.COD_TIPO_CUEST_ACCESO
            dacc.iTipoAcceso = Convert.ToInt32(rowAcc.TIPO_ACCESO)
            dacc.bAccesoConceptos = rowAcc.ACCESO_A_CONCEPTOS <> 0
            aAccesos.Add(dacc)

        Next

        ObtenerAccesosConjuntoDS = aAccesos

    End Function

    ''' <summary>
    ''' Añade un conjunto al array
    ''' </summary>
    ''' <param name="cjt">
    ''' Objeto conjunto
    ''' </param>
    ''' <remarks>
    ''' Antes de añadir el conjunto lo inserta en función de su orden/
    ''' </remarks>
    Private Sub AnadirConjunto(ByVal cjt As ConjuntoReglas)

        Dim i As Integer
        Dim iPos As Integer
        Dim cj As ConjuntoReglas

        If Not conjuntosID.ContainsKey(cjt.datos.iIdConjunto) Then

            iPos = -1
            i = 0
            ' Inserts before the first set with a strictly greater order, so sets with equal
            ' orders keep their load order. Example: with orders 1, 3, 3, a new 2 goes to
            ' index 1 and a new 3 goes at the end.
            Do While iPos = -1 AndAlso i < Me.Count

                cj = Me.Item(i)
                If cjt.datos.iOrden < cj.datos.iOrden Then
                    iPos = i
                End If
                i += 1

            Loop

            If iPos = -1 Then
                Me.Add(cjt)
            Else
                Me.Insert(iPos, cjt)
            End If

            Me.conjuntosID.Add(cjt.datos.iIdConjunto, cjt)

        End If

    End Sub

    ''' <summary>
    ''' Añade las condiciones  al conjunto
    ''' </summary>
    ''' <param name="cjt">
    ''' Objeto conjunto
    ''' </param>
    Private Sub AnadirCondicionesConjunto(ByVal cjt As ConjuntoReglas, _
                                          ByVal dsWkf As DSTWorkflowDepuracion, _
                                          ByVal rowCjt As GTC_T_CONJUNTOSRow, _
                                          ByVal cuest As Galvelor.AlviLia.FormulValor)

        Dim rowCond As GTC_T_EXPRESIONCONJUNTOSRow
        Dim rowCondDS As GTC_T_CONDICIONESRow
        Dim cond As Condicion

        For Each rowCond In rowCjt.GetGTC_T_EXPRESIONCONJUNTOSRows

            ' Expression rows without a condition code add no condition. A code that is not
            ' found in GTC_T_CONDICIONES is skipped without error.
            If Not rowCond.IsCOD_CONDICIONNull Then

                rowCondDS = dsWkf.GTC_T_CONDICIONES.FindByCOD_PLAN_CONTABLECOD_TIPO_CUESTIONARIOCOD_EJERCICIOCOD_SUBTIPO_CUESTIONARIOCOD_VERSIONCOD_CONDICION(rowCond.COD_PLAN_CONTABLE, rowCond.COD_TIPO_CUESTIONARIO, rowCond.COD_EJERCICIO, rowCond.COD_SUBTIPO_CUESTIONARIO, rowCond.COD_VERSION, rowCond.COD_CONDICION)
                If Not rowCondDS Is Nothing Then

                    cond = New Condicion
                    cond.datos.sCodigoCondicion = rowCondDS.COD_CONDICION
                    If Not rowCondDS.IsDESC_CONDICIONNull Then cond.datos.sDescCondicion = rowCondDS.DESC_CONDICION
                    cond.CargarCompilarExpresion(rowCondDS.EXPRESION_CONDICION, cuest)
                    cjt.AnadirCondicion(cond)

                End If
            End If
        Next


    End Sub

    ''' <summary>
    ''' Añade las reglas y relaciones del conjunto al conjunto
    ''' </summary>
    ''' <param name="cjt">
    ''' Objeto conjunto
    ''' </param>
    ''' <param name="rowCjt">
    ''' Row del conjunto del ds de metadatos
    ''' </param>
    ''' <remarks>
    ''' Hay que recordar que aunque la fila del ds sea mi fila de conjunto en objetos, las propiedades
    ''' relativas a las reglas-relaciones están en el objeto que asignemos a dicha fila. En este caso un objeto regla
    ''' </remarks>
    Private Sub AnadirReglasConjunto(ByVal cjt As ConjuntoReglas, _
                                     ByVal rowCjt As GTC_T_CONJUNTOSRow, _
                                     ByVal cuest As Galvelor.AlviLia.FormulValor)

        Dim rowRegRel As GTC_T_EXPRESIONCONJUNTOSRow
        Dim rowRegRelDS As GTC_T_REGLASRELACIONESRow
        Dim reg As ReglaRelacion

        ' Every expression row of the set becomes one rule, whether or not it also added a
        ' condition above. Its condition code is kept in sCodCondicion.
        For Each rowRegRel In rowCjt.GetGTC_T_EXPRESIONCONJUNTOSRows

            ' Each expression row must have a parent rule row. Otherwise the next line fails
            ' with NullReferenceException.
            rowRegRelDS = rowRegRel.GTC_T_REGLASRELACIONESRowParent
            reg = New ReglaRelacion(rowRegRelDS.ES_REGLA <> 0)

            ' Añadimos al objeto regla los datos de la glosa, tomados del objeto
            ' GTC_T_REGLASRELACIONESRow
            reg.datos.sCodigoReglaRel = rowRegRelDS.COD_REGLARELACION
            reg.datos.lIdRegRel = Convert.ToInt64(rowRegRelDS.ID_REGREL)

            ' Añadimos al objeto regla los datos de la relación y reglas en el conjunto, tomados del
            ' objeto GTC_T_EXPRESIONCONJUNTOSRow
            If Not rowRegRel.IsCOD_CONDICIONNull() Then reg.datos.sCodCondicion = rowRegRel.COD_CONDICION
            If Not rowRegRel.IsASOCIADA_AL_SINull() Then reg.datos.bAsociadaSi = rowRegRel.ASOCIADA_AL_SI <> 0
            ' Null columns leave the defaults of reg.datos untouched.
            If Not rowRegRel.IsORDENNull() Then reg.datos.iOrden = Convert.ToInt32(rowRegRel.ORDEN)

            ' Añadimos el resto de datos comunes de regla-relacion
            reg.datos.sExpresion = rowRegRelDS.EXPRESION
            If Not rowRegRel.IsSITUNull Then reg.datos.iSITU = Convert.ToInt32(rowRegRel.SITU)
            If Not rowRegRelDS.IsDESC_REGLARELACIONNull Then reg.datos.sDescReglaReglacion = rowRegRelDS.DESC_REGLARELACION
            If Not rowRegRelDS.IsDESC_AYUDA_DEPURACIONNull Then reg.datos.sAyudaDepuracion = rowRegRelDS.DESC_AYUDA_DEPURACION
            If Not rowRegRelDS.IsDESC_AYUDA_DEPURACION2Null Then reg.datos.sAyudaDepuracion2 = rowRegRelDS.DESC_AYUDA_DEPURACION2
            If Not rowRegRelDS.IsDESC_FORMULANull Then reg.datos.sDescFormula = rowRegRelDS.DESC_FORMULA
            If Not rowRegRelDS.IsDESC_FORMULA2Null Then reg.datos.sDescFormula2 = rowRegRelDS.DESC_FORMULA2
            If Not rowRegRelDS.IsDESC_CONCEPTONull Then reg.datos.sDescConcepto = rowRegRelDS.DESC_CONCEPTO
            If Not rowRegRelDS.IsDESC_CONCEPTO2Null Then reg.datos.sDescConcepto2 = rowRegRelDS.DESC_CONCEPTO2

            ' Compilamos las expresiones.
            reg.CargarCompilarExpresion(rowRegRelDS.EXPRESION, cuest)

            cjt.AnadirRegla(reg)

        Next

    End Sub

#End Region

End Class

Public Class ExpresionDesglose
    ''' <summary>
    ''' A new break-down object and a new evaluator are built on every call, so no state is
    ''' shared between calls. iValor is only written when compilation succeeds.
    ''' </summary>
    Public Shared Function EvaluarSubtipo(ByVal fv As FormulValor, ByVal expresion As String, ByVal subtipo As String, ByRef iValor As IValorCampExpr, ByRef motivoNoEvaluacion As String) As eRESULTADO_EVALUACION

        Dim desglose As New clsDesgloseExpresiones
        Dim evExpresion As New clsEvaluadorExpresiones

        Dim result As eRESULTADO_EVALUACION

        Dim error_pos As Integer
        Dim error_str As String = String.Empty
        Dim funcionesDesglose As New Hashtable
        Dim expressionSubtipo As String

        desglose.CargarOperadoresFunciones(eTipoSintaxis.ReglasGTC.ToString())
        evExpresion.CargarOperadoresFunciones(eTipoSintaxis.ReglasGTC.ToString())

        ' Only the keys matter here. They name N and R as the functions the break-down applies
        ' to the subtype.
        funcionesDesglose.Add("N", Nothing)
        funcionesDesglose.Add("R", Nothing)

        desglose.FuncionesDesglose = funcionesDesglose


        desglose.Expresion = expresion
        expressionSubtipo = desglose.StringDesglose(subtipo)

        ' Reset before compiling, so a compile failure returns an empty reason. error_pos and
        ' error_str are not passed back to the caller.
        motivoNoEvaluacion = String.Empty

        If evExpresion.CompilarExpresion(expressionSubtipo, fv, error_pos, error_str) Then
            result = evExpresion.Evaluar(fv, iValor)
            If result = eRESULTADO_EVALUACION.ERROR_EVALUACION Then
                ' The reason is filled only on an evaluation error. Any other result leaves it
                ' empty.
                motivoNoEvaluacion = CEvalExpr.EEvalException2Str(iValor.Exception)
            End If
        Else
            result = eRESULTADO_EVALUACION.ERROR_COMPILACION
        End If

        Return result

    End Function

End Class
