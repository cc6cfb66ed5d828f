Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Comunes.Datos.DataSets.Depuracion
Imports Galvelor.alviLia
Imports Galvelor.alviLia.Cyrania.CuestCyrania

''' <summary>
''' Cache of the questionnaires of one company. Each questionnaire lives in htFormulValors under its
''' IDInstCuest, and its rows live in one of two datasets, depending on whether it was loaded as
''' editable or read-only.
''' </summary>
Public Class FormulsEmpresa
    Friend dsInstCuestModificables As DSTInstCuestCDRom 'Dataset de InstCuests modificables (Cuestionarios en BD Temporal)
    Friend dsInstCuestConsulta As DSTInstCuestCDRom 'Dataset de InstCuests en consulta (Cuestionarios en BD Global)
    Friend htFormulValors As Dictionary(Of IDInstCuest, FormulValor) 'Hashtable con los FormulValors, con el idInstCuest como clave
    Friend vFormulsGlob As FormulsGlob
    ''' <summary>
    ''' Holds the SITU read at load time for each questionnaire; -1 when it was null.
    ''' </summary>
    Private htSituInicial As Dictionary(Of IDInstCuest, Integer) 'Hash que guarda la situación inicial de cada InstCuest.
    Private identificadorEmpresa As String 'Nombre de la empresa que se ha pasado en el constructor
    Private iCuestionario As ICuestionario
    ''' <summary>
    ''' Chooses which dataset a loaded questionnaire is merged into and whether its FormulValor is
    ''' editable.
    ''' </summary>
    Private Enum TipoCarga
        Consulta = 0
        Modificacion
    End Enum

    Public Sub New(FormulsGlob As FormulsGlob, idEmpresa As String, iCuest As ICuestionario)
        'Asignamos el identificador de la empresa
        identificadorEmpresa = idEmpresa
        'Inicializamos la hashtable de FormulsValors
        htFormulValors = New Dictionary(Of IDInstCuest, FormulValor)
        'Inicializamos los dataset de cuestionarios.
        dsInstCuestModificables = New DSTInstCuestCDRom
        dsInstCuestConsulta = New DSTInstCuestCDRom
        'Inicializamos el Diccionario de situaciones iniciales vacío.
        htSituInicial = New Dictionary(Of IDInstCuest, Integer)
        vFormulsGlob = FormulsGlob
        iCuestionario = iCuest
    End Sub

    ''' <summary>
    ''' Empties both datasets and both dictionaries without saving anything.
    ''' </summary>
    Friend Sub Inicializar()
        htFormulValors.Clear()
        dsInstCuestModificables.Clear()
        dsInstCuestConsulta.Clear()
        htSituInicial.Clear()
    End Sub

    Public Sub CambiaSubtipoCuestionario(idInstCuest As IDInstCuest, nuevoSubtipo As String)
        If htFormulValors.ContainsKey(idInstCuest) Then
            Dim nuevoIdInstCuest As New IDInstCuest
            nuevoIdInstCuest.COD_ID_EMPRESA = idInstCuest.COD_ID_EMPRESA
            nuevoIdInstCuest.COD_PLAN_CONTABLE = idInstCuest.COD_PLAN_CONTABLE
            nuevoIdInstCuest.COD_EJERCICIO = idInstCuest.COD_EJERCICIO
            nuevoIdInstCuest.COD_TRIMESTRE = idInstCuest.COD_TRIMESTRE
            nuevoIdInstCuest.COD_TIPO_CUESTIONARIO = idInstCuest.COD_TIPO_CUESTIONARIO
            nuevoIdInstCuest.COD_SUBTIPO_CUESTIONARIO = nuevoSubtipo
            Dim fv As FormulValor = htFormulValors.Item(idInstCuest)
            Dim idFormulCuest As IdFormulCyrania = fv.IdFormul
            ' The identifier is read, changed and assigned back so that the FormulValor carries
            ' the new subtype.
            idFormulCuest.SubTipo = nuevoSubtipo
            fv.IdFormul = idFormulCuest
            ' The key changes, so the entry is removed and added again. Add throws
            ' ArgumentException if another cached questionnaire already has the new key.
            htFormulValors.Remove(idInstCuest)
            htFormulValors.Add(nuevoIdInstCuest, fv)
            Dim sitInicial As Integer = htSituInicial.Item(idInstCuest)
            htSituInicial.Remove(idInstCuest)
            htSituInicial.Add(nuevoIdInstCuest, sitInicial)
            ' The questionnaire is in only one of the two datasets; the filter matches nothing in
            ' the other, so that call changes no rows.
            ModificaCamposIdentificativosDs(dsInstCuestModificables, idInstCuest, nuevoIdInstCuest)
            ModificaCamposIdentificativosDs(dsInstCuestConsulta, idInstCuest, nuevoIdInstCuest)
        End If
    End Sub

    Public Sub CambiaIdEmpresa(idInstCuest As IDInstCuest, nuevoIdEmpresa As String)
        'Esto hay que hacerlo así xq no se puede iterar la hashtable y modificarla a la vez.
        Dim todosLosIdsInstCuest As New List(Of IDInstCuest)
        Dim idInstCuestCursor As IDInstCuest
        For Each idInstCuestCursor In htFormulValors.Keys
            todosLosIdsInstCuest.Add(idInstCuestCursor)
        Next

        'Iteramos sobre todos los idInstCuest que tengamos, buscando los de la misma empresa.
        For Each idInstCuestCursor In todosLosIdsInstCuest
            ' The trimestre is not compared, so every quarter of the same questionnaire, plan,
            ' year and company is moved to the new company in one call.
            If idInstCuestCursor.COD_TIPO_CUESTIONARIO = idInstCuest.COD_TIPO_CUESTIONARIO _
                AndAlso idInstCuestCursor.COD_SUBTIPO_CUESTIONARIO = idInstCuest.COD_SUBTIPO_CUESTIONARIO _
                AndAlso idInstCuestCursor.COD_PLAN_CONTABLE = idInstCuest.COD_PLAN_CONTABLE _
                AndAlso idInstCuestCursor.COD_EJERCICIO = idInstCuest.COD_EJERCICIO _
                AndAlso idInstCuestCursor.COD_ID_EMPRESA = idInstCuest.COD_ID_EMPRESA Then 'Hemos encontrando un idInstCuest con la misma empresa.
                'Entonces hay que cambiar todo lo relativo a la anterior empresa, por la nueva que nos llega.
                Dim nuevoIdInstCuest As New IDInstCuest
                ' Only updated when at least one cached questionnaire matches; with no match the
                ' company identifier stays as it was.
                identificadorEmpresa = nuevoIdEmpresa
                nuevoIdInstCuest.COD_ID_EMPRESA = nuevoIdEmpresa
                nuevoIdInstCuest.COD_PLAN_CONTABLE = idInstCuestCursor.COD_PLAN_CONTABLE
                nuevoIdInstCuest.COD_EJERCICIO = idInstCuestCursor.COD_EJERCICIO
                nuevoIdInstCuest.COD_TRIMESTRE = idInstCuestCursor.COD_TRIMESTRE
                nuevoIdInstCuest.COD_TIPO_CUESTIONARIO = idInstCuestCursor.COD_TIPO_CUESTIONARIO
                nuevoIdInstCuest.COD_SUBTIPO_CUESTIONARIO = idInstCuestCursor.COD_SUBTIPO_CUESTIONARIO

                Dim fv As FormulValor = htFormulValors.Item(idInstCuestCursor)
                Dim idFormulCuest As IdFormulCyrania = fv.IdFormul
                ' Cif in the FormulValor identifier follows the new company, just as
                ' COD_ID_EMPRESA does in the key.
                idFormulCuest.Cif = nuevoIdEmpresa
                fv.IdFormul = idFormulCuest
                htFormulValors.Remove(idInstCuestCursor)
                htFormulValors.Add(nuevoIdInstCuest, fv)
                ' Item throws KeyNotFoundException when the key has no initial situation.
                ' DescargarCuestionariosModificables removes only the keys of the editable
                ' questionnaires it unloads.
                Dim sitInicial As Integer = htSituInicial.Item(idInstCuestCursor)
                htSituInicial.Remove(idInstCuestCursor)
                htSituInicial.Add(nuevoIdInstCuest, sitInicial)
                ModificaCamposIdentificativosDs(dsInstCuestModificables, idInstCuestCursor, nuevoIdInstCuest)
                ModificaCamposIdentificativosDs(dsInstCuestConsulta, idInstCuestCursor, nuevoIdInstCuest)
            End If
        Next
    End Sub

    Friend Function DameDsCuestionariosModificables() As DSTInstCuestCDRom
        Return dsInstCuestModificables
    End Function

    Friend Function DameDsCuestionariosConsulta() As DSTInstCuestCDRom
        Return dsInstCuestConsulta
    End Function

    Friend Sub DescargarCuestionariosModificables()
        'La descarga de los Cuestionarios Modificables consiste en quitar todos los formulsValors cuyos cuestionarios
        'sean modificables y limpiar el dataSet de consulta de cuestionarios modificables.
        'Recuperamos todos los Idinstcuest de los formulsValor modificables
        Dim FValor As KeyValuePair(Of IDInstCuest, FormulValor)
        Dim keysToDelete As New List(Of IDInstCuest)
        Dim idInstCuest As IDInstCuest
        For Each FValor In htFormulValors
            idInstCuest = FValor.Key
            If FValor.Value.Modificable Then
                keysToDelete.Add(idInstCuest)
            End If
        Next

        'Eliminamos los formulsvalors modificables
        For Each idInstCuest In keysToDelete
            htFormulValors.Remove(idInstCuest)
            htSituInicial.Remove(idInstCuest)
        Next

        dsInstCuestModificables.Clear()
        ' Only the initial situations of the unloaded editable questionnaires are removed (in the loop above).
    End Sub

    Friend Sub DescargarCuestionariosConsulta()
        'La descarga de los Cuestionarios de consulta consiste en quitar todos los formulsValors cuyos cuestionarios
        'sean de solo lectura y limpiar el dataSet de consulta de cuestionarios en consulta..
        'Recuperamos todos los Idinstcuest de los formulsValor de solo lectura
        Dim FValor As KeyValuePair(Of IDInstCuest, FormulValor)
        Dim keysToDelete As New List(Of IDInstCuest)
        Dim idInstCuest As IDInstCuest
        For Each FValor In htFormulValors
            idInstCuest = FValor.Key
            If FValor.Value.Modificable = False Then
                keysToDelete.Add(idInstCuest)
            End If
        Next

        'Eliminamos los formulsvalors de solo lectura
        For Each idInstCuest In keysToDelete
            htFormulValors.Remove(idInstCuest)
        Next

        ' Initial situations are kept here, unlike when unloading the editable questionnaires.
        dsInstCuestConsulta.Clear()
    End Sub

    Friend Sub GuardarCuestionariosModificables(forzarGrabacion As Boolean)

        Dim tablaClaves As String = dsInstCuestModificables.CDROM_INST_CLAVES.TableName
        Dim clave As String = dsInstCuestModificables.CDROM_INST_CLAVES.COD_CLAVEColumn.ColumnName
        Dim valor As String = dsInstCuestModificables.CDROM_INST_CLAVES.VALORColumn.ColumnName

        Dim drClaves As DSTInstCuestCDRom.CDROM_INST_CLAVESRow
        Dim cadenaFiltro As String
        Dim fvsCopy As New Dictionary(Of IDInstCuest, FormulValor)
        'Creamos una copia del diccionario de formulValors, para que no nos provoque errores
        'al borrar objetos al recorrer la coleccion actual.
        Dim kvp As KeyValuePair(Of IDInstCuest, FormulValor)
        ' The copy holds the same FormulValor objects, so changes made through it apply to the
        ' cached ones.
        For Each kvp In htFormulValors
            fvsCopy.Add(kvp.Key, kvp.Value)
        Next

        'Iteramos sobre la colección de formulValors
        Dim fv As FormulValor
        Dim idInstCuest As IDInstCuest
        For Each kvp In fvsCopy
            idInstCuest = kvp.Key
            fv = kvp.Value
            If fv.Modificable Then 'Solo se graban los formulSValors que sean modificables
                ' forzarGrabacion saves every editable questionnaire, even unmodified ones.
                If fv.Modificat OrElse forzarGrabacion Then
                    ' This row is never added to CDROM_INST_CLAVES; only its ItemArray is passed
                    ' on as the key values for the questionnaire.
                    drClaves = dsInstCuestModificables.CDROM_INST_CLAVES.NewCDROM_INST_CLAVESRow

                    drClaves.COD_ID_EMPRESA = idInstCuest.COD_ID_EMPRESA
                    drClaves.COD_PLAN_CONTABLE = idInstCuest.COD_PLAN_CONTABLE
                    drClaves.COD_TIPO_CUESTIONARIO = idInstCuest.COD_TIPO_CUESTIONARIO
                    drClaves.COD_SUBTIPO_CUESTIONARIO = idInstCuest.COD_SUBTIPO_CUESTIONARIO
                    drClaves.COD_EJERCICIO = idInstCuest.COD_EJERCICIO
                    drClaves.COD_TRIMESTRE = idInstCuest.COD_TRIMESTRE
                    drClaves.COD_CLAVE = "0"
                    drClaves.SetVALORNull()

                    cadenaFiltro = dsInstCuestModificables.CDROM_INST_CLAVES.COD_ID_EMPRESAColumn.ColumnName & " = '" & idInstCuest.COD_ID_EMPRESA & "' AND " & dsInstCuestModificables.CDROM_INST_CLAVES.COD_TIPO_CUESTIONARIOColumn.ColumnName & " = '" & idInstCuest.COD_TIPO_CUESTIONARIO & "' AND " & dsInstCuestModificables.CDROM_INST_CLAVES.COD_SUBTIPO_CUESTIONARIOColumn.ColumnName & " = '" & idInstCuest.COD_SUBTIPO_CUESTIONARIO & "' AND " & dsInstCuestModificables.CDROM_INST_CLAVES.COD_PLAN_CONTABLEColumn.ColumnName & _
                    " = " & idInstCuest.COD_PLAN_CONTABLE.ToString & " AND " & dsInstCuestModificables.CDROM_INST_CLAVES.COD_EJERCICIOColumn.ColumnName & " = " & idInstCuest.COD_EJERCICIO.ToString & " AND " & _
                    dsInstCuestModificables.CDROM_INST_CLAVES.COD_TRIMESTREColumn.ColumnName & " = " & idInstCuest.COD_TRIMESTRE.ToString

                    fv.GetDataset(dsInstCuestModificables, cadenaFiltro, tablaClaves, clave, valor, drClaves.ItemArray, True)
                    'Seleccionamos la transacción original
                    fv.BeginTransValor("Original")

                    iCuestionario.GuardaCuestionarioID(idInstCuest, dsInstCuestModificables)
                End If
            End If
        Next

        'Para acabar, aceptamos los cambios que esten hechos en todos los cuestionarios modificables de este InstCuestsManager.
        dsInstCuestModificables.AcceptChanges()

        'Finalmente, hacemos el ResetModificat de todos los FormulValors
        For Each fv In htFormulValors.Values
            fv.ResetModificat()
        Next
    End Sub

    Friend Function DameFormulValor(idInstCuest As IDInstCuest, Modificable As Boolean) As FormulValor
        Dim vTipoCarga As TipoCarga
        If Modificable Then
            vTipoCarga = TipoCarga.Modificacion
        Else
            vTipoCarga = TipoCarga.Consulta
        End If

        Dim fVal As FormulValor
        If htFormulValors.ContainsKey(idInstCuest) = False Then 'Si no existe en caché hay que cargarlo.
            fVal = CargaCuestionarioEnCache(idInstCuest, vTipoCarga, htSituInicial, True)
        Else 'Si existe en la caché hay que trabajar con él.
            fVal = htFormulValors.Item(idInstCuest)
            ' Asking for a read-only questionnaire that is cached as editable returns the editable
            ' one unchanged; only read-only to editable triggers a reload.
            If Modificable And fVal.Modificable = False Then 'si solicitamos un cuestionario modificable y el que existe en caché no es modificable, lo eliminamos y lo volvemos a cargar.
                ' The entry must be removed before loading, because
                ' LlenaFormulValorConValoresDeClaves throws when the key is already cached. The
                ' old FormulValor is passed back in, so references already handed out keep
                ' pointing at the reloaded object.
                htFormulValors.Remove(idInstCuest)
                ' FindBy returns Nothing if the questionnaire's row is not in the read-only
                ' dataset, and calling Delete on it then fails.
                dsInstCuestConsulta.CDROM_INST_CUESTIONARIOS.FindByCOD_ID_EMPRESACOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIOCOD_PLAN_CONTABLECOD_EJERCICIOCOD_TRIMESTRE(idInstCuest.COD_ID_EMPRESA, idInstCuest.COD_TIPO_CUESTIONARIO, idInstCuest.COD_SUBTIPO_CUESTIONARIO, idInstCuest.COD_PLAN_CONTABLE, idInstCuest.COD_EJERCICIO, idInstCuest.COD_TRIMESTRE).Delete()
                dsInstCuestConsulta.AcceptChanges()
                fVal = CargaCuestionarioEnCache(idInstCuest, vTipoCarga, htSituInicial, True, fVal)
            End If
        End If

        Return fVal
    End Function

    Friend Function DameSituInicial(idInstCuest As IDInstCuest) As Integer
        Dim sitInicial As Integer
        If htSituInicial.ContainsKey(idInstCuest) Then
            sitInicial = htSituInicial.Item(idInstCuest)
        Else
            ' -1 also stands for a null SITU, so callers cannot tell "never loaded" from "no
            ' situation".
            sitInicial = -1
        End If
        Return sitInicial
    End Function

    Private Function CargaCuestionarioEnCache(idInstCuest As IDInstCuest, TipoCarga As TipoCarga, ByRef htSituInicial As Dictionary(Of IDInstCuest, Integer), bloquear As Boolean, Optional ByVal fv As FormulValor = Nothing) As FormulValor

        'Primero accedemos a la BD a por los datos del cuestionario y creamos el dataset correspondiente
        Dim dstic As DSTInstCuestCDRom
        dstic = iCuestionario.ConsultaCuestionarioID(idInstCuest)
        ' Nothing is returned when the query gives no dataset, and nothing is cached or recorded
        ' for that key.
        If dstic Is Nothing Then
            Return Nothing
        End If

        'Guardamos la situación del cuestionario la primera vez que se carga, para poder mostrarla al final
        Dim sitInicial As Integer
        ' Only the first row of CDROM_INST_CUESTIONARIOS is read; an empty table makes this index
        ' fail. A null SITU is stored as -1.
        If dstic.CDROM_INST_CUESTIONARIOS(0).IsSITUNull Then
            sitInicial = -1
        Else
            sitInicial = CType(dstic.CDROM_INST_CUESTIONARIOS(0).SITU, Integer)
        End If

        ' Every load overwrites the stored situation, so reloading as editable records the
        ' situation read at that moment.
        If htSituInicial.ContainsKey(idInstCuest) Then
            htSituInicial.Item(idInstCuest) = sitInicial
        Else
            htSituInicial.Add(idInstCuest, sitInicial)
        End If

        'Creamos el formulValor para el cuestionario
        If fv Is Nothing Then
            fv = CreaFormulValor(vFormulsGlob, dstic.CDROM_INST_CUESTIONARIOS(0))
        End If
        'Si llegamos aquí, el formul se ha creado. Llenamos la copia de tablas con los datos y añadimos el formulValor correspondiente
        LlenaFormulValorConValoresDeClaves(dstic, fv, idInstCuest, TipoCarga)

        'Si la carga es de modificación, seleccionamos la transacción original
        If TipoCarga = TipoCarga.Modificacion Then
            fv.BeginTransValor("Original")
        End If

        'Dependiendo del tipo de carga, hay que mezclarlas con el dataset adecuado, o directamente crear un dataset para los Cuestionarios de consulta.
        If TipoCarga = TipoCarga.Modificacion Then
            'Añado al dataset los datos del cuestionario
            dsInstCuestModificables.Merge(dstic, True)
            'Ahora debemos aceptar los cambios en el dataset para este cuestionario que acabamos de mezclar, para que no salga modificado al grabar.
            AceptaCambiosCuestionario(dsInstCuestModificables, idInstCuest)
        ElseIf TipoCarga = TipoCarga.Consulta Then
            'Añado al dataset los datos del cuestionario
            dsInstCuestConsulta.Merge(dstic, True)
            ' Read-only data is never saved, so all its changes can be accepted at once.
            dsInstCuestConsulta.AcceptChanges()
        End If
        Return fv
    End Function

    Private Function CreaFormulValor(vFormulsGlob As FormulsGlob, filaInstCuest As DSTInstCuestCDRom.CDROM_INST_CUESTIONARIOSRow) As FormulValor
        'creamos el idInstCuest con los datos de la fila del InstCuest
        Dim idInstCuest As New IDInstCuest
        With filaInstCuest
            idInstCuest.COD_ID_EMPRESA = .COD_ID_EMPRESA
            idInstCuest.COD_TIPO_CUESTIONARIO = .COD_TIPO_CUESTIONARIO
            idInstCuest.COD_SUBTIPO_CUESTIONARIO = .COD_SUBTIPO_CUESTIONARIO
            idInstCuest.COD_PLAN_CONTABLE = .COD_PLAN_CONTABLE
            idInstCuest.COD_EJERCICIO = .COD_EJERCICIO
            idInstCuest.COD_TRIMESTRE = .COD_TRIMESTRE
        End With
        Dim FVREt As FormulValor
        FVREt = iCuestionario.DameFormulValor(idInstCuest)
        FVREt.EntornDepuracio = vFormulsGlob
        Return FVREt
    End Function

    Private Sub LlenaFormulValorConValoresDeClaves(dsInstCuest As DSTInstCuestCDRom, FV As FormulValor, idInstCuest As IDInstCuest, TipoCarga As TipoCarga)
        'Llenamos el FormulValor con el dataset del cuestionario
        If Not htFormulValors.ContainsKey(idInstCuest) Then
            If TipoCarga = TipoCarga.Consulta Then
                Llena(dsInstCuest, FV, False)
            ElseIf TipoCarga = TipoCarga.Modificacion Then
                Llena(dsInstCuest, FV, True)
            End If
            'y lo añadimos a la coleccion de formulValors
            htFormulValors.Add(idInstCuest, FV)
        Else
            ' A second load of a cached key is refused, so callers must remove the entry first.
            Throw New Exception("Ya existe el FormulCYRANIA dentro de formulsEmpresa.")
        End If
    End Sub

    Private Sub Llena(DsInstCuest As DSTInstCuestCDRom, FV As FormulValor, Modificable As Boolean)
        Dim tablaClaves As String = DsInstCuest.CDROM_INST_CLAVES.TableName
        Dim clave As String = DsInstCuest.CDROM_INST_CLAVES.COD_CLAVEColumn.ColumnName
        Dim valor As String = DsInstCuest.CDROM_INST_CLAVES.VALORColumn.ColumnName
        FV.SetDataset(DsInstCuest, tablaClaves, clave, valor)
        FV.Modificable = Modificable

    End Sub

    ''' <summary>
    ''' Builds a DataTable.Select expression: string keys go in single quotes and numeric keys bare.
    ''' For example, a company 'A1', type 'T', subtype 'S', plan 1, year 5 and quarter 2 give:
    ''' empresa = 'A1' AND tipo = 'T' AND subtipo = 'S' AND plan = 1 AND ejercicio = 5 AND trimestre
    ''' = 2, using the real column names.
    ''' </summary>
    Private Function Filtro(dsInstCuest As DSTInstCuestCDRom, idInstCuest As IDInstCuest) As String
        Return dsInstCuest.CDROM_INST_CUESTIONARIOS.COD_ID_EMPRESAColumn.ColumnName & " = '" & idInstCuest.COD_ID_EMPRESA & "' AND " & dsInstCuest.CDROM_INST_CUESTIONARIOS.COD_TIPO_CUESTIONARIOColumn.ColumnName & " = '" & idInstCuest.COD_TIPO_CUESTIONARIO & "' AND " & dsInstCuest.CDROM_INST_CUESTIONARIOS.COD_SUBTIPO_CUESTIONARIOColumn.ColumnName & " = '" & idInstCuest.COD_SUBTIPO_CUESTIONARIO & "' AND " & dsInstCuest.CDROM_INST_CUESTIONARIOS.COD_PLAN_CONTABLEColumn.ColumnName & " = " & idInstCuest.COD_PLAN_CONTABLE.ToString & " AND " & dsInstCuest.CDROM_INST_CUESTIONARIOS.COD_EJERCICIOColumn.ColumnName & " = " & idInstCuest.COD_EJERCICIO.ToString & " AND " & dsInstCuest.CDROM_INST_CUESTIONARIOS.COD_TRIMESTREColumn.ColumnName & " = " & idInstCuest.COD_TRIMESTRE.ToString
    End Function

    ''' <summary>
    ''' Applies the same filter to all five tables, so each of them must have the six key columns.
    ''' Rows of other questionnaires keep their row state.
    ''' </summary>
    Private Sub AceptaCambiosCuestionario(dsInstCuest As DSTInstCuestCDRom, idInstCuest As IDInstCuest)
        'Sacamos el filtro correspondiente al cuestionario que hemos mezclado recientemente
        Dim cadenaFiltro As String = Filtro(dsInstCuest, idInstCuest)

        'Seleccionamos las filas correspondiente en cada una de los datasets del cuestionario. (todas las queries siempre filtran por clave)
        'Cada dataset tiene que acabar la ahora de seleccionar filas con la aplicación de AcceptChanges
        Dim filas As DataRow() = dsInstCuest.CDROM_INST_CUESTIONARIOS.Select(cadenaFiltro)
        Dim i As Integer
        For i = 0 To filas.Length - 1
            CType(filas(i), DSTInstCuestCDRom.CDROM_INST_CUESTIONARIOSRow).AcceptChanges()
        Next
        Dim filas2 As DataRow() = dsInstCuest.CDROM_INST_CLAVES.Select(cadenaFiltro)
        Dim ii As Integer
        For ii = 0 To filas2.Length - 1
            CType(filas2(ii), DSTInstCuestCDRom.CDROM_INST_CLAVESRow).AcceptChanges()
        Next
        Dim filas3 As DataRow() = dsInstCuest.CDROM_RESULTADO_CONJUNTOS.Select(cadenaFiltro)
        Dim iii As Integer
        For iii = 0 To filas3.Length - 1
            CType(filas3(iii), DSTInstCuestCDRom.CDROM_RESULTADO_CONJUNTOSRow).AcceptChanges()
        Next
        Dim filas4 As DataRow() = dsInstCuest.CDROM_RESULTADO_REGRELS.Select(cadenaFiltro)
        Dim iiii As Integer
        For iiii = 0 To filas4.Length - 1
            CType(filas4(iiii), DSTInstCuestCDRom.CDROM_RESULTADO_REGRELSRow).AcceptChanges()
        Next
        Dim filas5 As DataRow() = dsInstCuest.CDROM_EXPLICACION_RELACIONES.Select(cadenaFiltro)
        Dim iiiii As Integer
        For iiiii = 0 To filas5.Length - 1
            CType(filas5(iiiii), DSTInstCuestCDRom.CDROM_EXPLICACION_RELACIONESRow).AcceptChanges()
        Next

    End Sub

    ''' <summary>
    ''' All six key columns of every row of the old questionnaire are overwritten one row at a time,
    ''' so parent and child rows disagree until the last table is done. Constraints stay off for
    ''' that span. Setting EnforceConstraints back to True at the end revalidates the whole dataset
    ''' and throws ConstraintException if any row still breaks a key or relation. The rows are left
    ''' Modified, since no AcceptChanges is done here.
    ''' </summary>
    Private Sub ModificaCamposIdentificativosDs(dsInstCuest As DSTInstCuestCDRom, idInstCuestAntiguo As IDInstCuest, idInstCuest As IDInstCuest)
        'Desactivamos las restricciones de clave foranea, ya que le vamos a machacar la empresa con todos sus datos.
        dsInstCuest.EnforceConstraints = False

        'Sacamos el filtro correspondiente al cuestionario que hemos mezclado recientemente
        Dim cadenaFiltro As String = Filtro(dsInstCuest, idInstCuestAntiguo)

        'Seleccionamos las filas correspondiente en cada una de los datasets del cuestionario. (todas las queries siempre filtran por clave)
        'Cada dataset tiene que acabar la ahora de seleccionar filas con la aplicación de AcceptChanges
        Dim filas As DataRow() = dsInstCuest.CDROM_INST_CUESTIONARIOS.Select(cadenaFiltro)
        Dim i As Integer
        For i = 0 To filas.Length - 1
            With CType(filas(i), DSTInstCuestCDRom.CDROM_INST_CUESTIONARIOSRow)
                .COD_ID_EMPRESA = idInstCuest.COD_ID_EMPRESA
                .COD_PLAN_CONTABLE = idInstCuest.COD_PLAN_CONTABLE
                .COD_EJERCICIO = idInstCuest.COD_EJERCICIO
                .COD_TRIMESTRE = idInstCuest.COD_TRIMESTRE
                .COD_TIPO_CUESTIONARIO = idInstCuest.COD_TIPO_CUESTIONARIO
                .COD_SUBTIPO_CUESTIONARIO = idInstCuest.COD_SUBTIPO_CUESTIONARIO
            End With
        Next
        Dim filas2 As DataRow() = dsInstCuest.CDROM_INST_CLAVES.Select(cadenaFiltro)
        Dim ii As Integer
        For ii = 0 To filas2.Length - 1
            With CType(filas2(ii), DSTInstCuestCDRom.CDROM_INST_CLAVESRow)
                .COD_ID_EMPRESA = idInstCuest.COD_ID_EMPRESA
                .COD_PLAN_CONTABLE = idInstCuest.COD_PLAN_CONTABLE
                .COD_EJERCICIO = idInstCuest.COD_EJERCICIO
                .COD_TRIMESTRE = idInstCuest.COD_TRIMESTRE
                .COD_TIPO_CUESTIONARIO = idInstCuest.COD_TIPO_CUESTIONARIO
                .COD_SUBTIPO_CUESTIONARIO = idInstCuest.COD_SUBTIPO_CUESTIONARIO
            End With
        Next
        Dim filas3 As DataRow() = dsInstCuest.CDROM_RESULTADO_CONJUNTOS.Select(cadenaFiltro)
        Dim iii As Integer
        For iii = 0 To filas3.Length - 1
            With CType(filas3(iii), DSTInstCuestCDRom.CDROM_RESULTADO_CONJUNTOSRow)
                .COD_ID_EMPRESA = idInstCuest.COD_ID_EMPRESA
                .COD_PLAN_CONTABLE = idInstCuest.COD_PLAN_CONTABLE
                .COD_EJERCICIO = idInstCuest.COD_EJERCICIO
                .COD_TRIMESTRE = idInstCuest.COD_TRIMESTRE
                .COD_TIPO_CUESTIONARIO = idInstCuest.COD_TIPO_CUESTIONARIO
                .COD_SUBTIPO_CUESTIONARIO = idInstCuest.COD_SUBTIPO_CUESTIONARIO
            End With
        Next
        Dim filas4 As DataRow() = dsInstCuest.CDROM_RESULTADO_REGRELS.Select(cadenaFiltro)
        Dim iiii As Integer
        For iiii = 0 To filas4.Length - 1
            With CType(filas4(iiii), DSTInstCuestCDRom.CDROM_RESULTADO_REGRELSRow)
                .COD_ID_EMPRESA = idInstCuest.COD_ID_EMPRESA
                .COD_PLAN_CONTABLE = idInstCuest.COD_PLAN_CONTABLE
                .COD_EJERCICIO = idInstCuest.COD_EJERCICIO
                .COD_TRIMESTRE = idInstCuest.COD_TRIMESTRE
                .COD_TIPO_CUESTIONARIO = idInstCuest.COD_TIPO_CUESTIONARIO
                .COD_SUBTIPO_CUESTIONARIO = idInstCuest.COD_SUBTIPO_CUESTIONARIO
            End With
        Next
        Dim filas5 As DataRow() = dsInstCuest.CDROM_EXPLICACION_RELACIONES.Select(cadenaFiltro)
        Dim iiiii As Integer
        For iiiii = 0 To filas5.Length - 1
            With CType(filas5(iiiii), DSTInstCuestCDRom.CDROM_EXPLICACION_RELACIONESRow)
                .COD_ID_EMPRESA = idInstCuest.COD_ID_EMPRESA
                .COD_PLAN_CONTABLE = idInstCuest.COD_PLAN_CONTABLE
                .COD_EJERCICIO = idInstCuest.COD_EJERCICIO
                .COD_TRIMESTRE = idInstCuest.COD_TRIMESTRE
                .COD_TIPO_CUESTIONARIO = idInstCuest.COD_TIPO_CUESTIONARIO
                .COD_SUBTIPO_CUESTIONARIO = idInstCuest.COD_SUBTIPO_CUESTIONARIO
            End With
        Next

        dsInstCuest.EnforceConstraints = True
    End Sub


End Class
