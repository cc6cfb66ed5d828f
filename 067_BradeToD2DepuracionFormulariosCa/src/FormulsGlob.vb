Imports BradeTo.D2.Comunes.DataSets
Imports BradeTo.D2.Depuracion.Interfaz
Imports BradeTo.D2.Utiles
Imports Galvelor.AlviLia

''' <summary>
''' Caché de los cuestionarios de los depósitos abiertos: el FormulValor de cada InfoCuest y, por
''' depósito (COD_ID_EMPRESA), el DSTInstCuestD2 con sus claves y resultados, que se guarda en su
''' DEPOSITO.XML.
''' </summary>
Public Class FormulsGlob
    Inherits Galvelor.AlviLia.EntornDepuracio

    Private htFormulValors As New Dictionary(Of InfoCuest, FormulValor)
    Private htDsEmpresas As New Dictionary(Of String, DSTInstCuestD2)

    ''' <summary>
    ''' Vacía la caché sin guardar nada.
    ''' </summary>
    Public Sub Inicializa()
        htFormulValors.Clear()
        htDsEmpresas.Clear()
        MyBase.InvalidaDades()
    End Sub

    ''' <summary>
    ''' Carga en la caché el cuestionario con las claves del XML del depósito, sustituyendo lo que
    ''' hubiera del mismo depósito. Devuelve las claves del XML que el formulario no tiene.
    ''' </summary>
    Public Function CargaCuestionario(ByVal idCuest As InfoCuest, ByVal xmlDoc As System.Xml.XmlDocument) As List(Of ClaveNoImportadaEnFV)
        Dim ds As DSTInstCuestD2 = Persistencia.CargaCuestionario(idCuest, xmlDoc)
        Dim fv As FormulValor = Persistencia.DameFormulValor(idCuest)
        fv.EntornDepuracio = Me

        Dim noImportadas As New List(Of ClaveNoImportadaEnFV)
        For Each row As DSTInstCuestD2.CDROM_INST_CLAVESRow In ds.CDROM_INST_CLAVES
            If Not fv.ExistVar("C" & row.COD_CLAVE) Then
                Dim cli As New ClaveNoImportadaEnFV
                cli.codigoClave = row.COD_CLAVE
                cli.valorXBRL = row.VALOR
                cli.Descripcion = "La clave no existe en el formulario"
                noImportadas.Add(cli)
            End If
        Next
        fv.SetDataset(ds, ds.CDROM_INST_CLAVES.TableName, ds.CDROM_INST_CLAVES.COD_CLAVEColumn.ColumnName, ds.CDROM_INST_CLAVES.VALORColumn.ColumnName)
        ds.AcceptChanges()

        For Each id As InfoCuest In htFormulValors.Keys.Where(Function(k) k.COD_ID_EMPRESA = idCuest.COD_ID_EMPRESA).ToList
            htFormulValors.Remove(id)
        Next
        htFormulValors.Add(idCuest, fv)
        htDsEmpresas(idCuest.COD_ID_EMPRESA) = ds
        Return noImportadas
    End Function

    ''' <summary>
    ''' Un cuestionario que no está en la caché se carga del DEPOSITO.XML de su depósito, o vacío si
    ''' el depósito aún no tiene ese fichero.
    ''' </summary>
    Public Function DameFormulValor(ByVal idCuest As InfoCuest) As FormulValor
        If Not htFormulValors.ContainsKey(idCuest) Then
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim fichero As String = PathTrabajo.DameFicheroClaves(idCuest.COD_ID_EMPRESA)
            If IO.File.Exists(fichero) Then xmlDoc.Load(fichero)
            CargaCuestionario(idCuest, xmlDoc)
        End If
        ' La clave guarda la cabecera con la que se guarda (descripción, CIF): la del último que pide.
        Dim fv As FormulValor = htFormulValors(idCuest)
        htFormulValors.Remove(idCuest)
        htFormulValors.Add(idCuest, fv)
        Return fv
    End Function

    ''' <summary>
    ''' Nothing si el depósito no está en la caché.
    ''' </summary>
    Public Function DameDsCuestionariosModificables(ByVal identificadorEmpresa As String) As DSTInstCuestD2
        If htDsEmpresas.ContainsKey(identificadorEmpresa) Then
            Return htDsEmpresas(identificadorEmpresa)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Pasa los valores de los FormulValor del depósito a su DataSet (las claves vacías o que el
    ''' formulario no tiene se borran) y escribe su DEPOSITO.XML.
    ''' </summary>
    Public Sub GuardarCuestModificables(ByVal identificadorEmpresa As String)
        If Not htDsEmpresas.ContainsKey(identificadorEmpresa) Then Return
        Dim ds As DSTInstCuestD2 = htDsEmpresas(identificadorEmpresa)
        For Each par As KeyValuePair(Of InfoCuest, FormulValor) In htFormulValors
            Dim id As InfoCuest = par.Key
            If id.COD_ID_EMPRESA <> identificadorEmpresa Then Continue For
            Dim filas As DataRow() = ds.CDROM_INST_CLAVES.Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso
                r.COD_TIPO_CUESTIONARIO = id.COD_TIPO_CUESTIONARIO AndAlso r.COD_SUBTIPO_CUESTIONARIO = id.COD_SUBTIPO_CUESTIONARIO AndAlso
                r.COD_PLAN_CONTABLE = id.COD_PLAN_CONTABLE AndAlso r.COD_EJERCICIO = id.COD_EJERCICIO_METADATOS AndAlso
                r.COD_TRIMESTRE = id.COD_TRIMESTRE).ToArray
            Dim valoresFila As Object() = {id.COD_ID_EMPRESA, id.COD_TIPO_CUESTIONARIO, id.COD_SUBTIPO_CUESTIONARIO, id.COD_PLAN_CONTABLE, id.COD_EJERCICIO_METADATOS, id.COD_TRIMESTRE}
            par.Value.GetDataset(filas, ds.CDROM_INST_CLAVES, ds.CDROM_INST_CLAVES.COD_CLAVEColumn.ColumnName, ds.CDROM_INST_CLAVES.VALORColumn.ColumnName, valoresFila, True)
            Persistencia.GuardaCuestionarioID(id, ds)
            par.Value.ResetModificat()
        Next
        ds.AcceptChanges()
    End Sub

End Class
