Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos
Imports BradeTo.D2.Utiles
Imports Galvelor.AlviLia

Friend Class Persistencia


#Region "Carga Cuestionario"

  Friend Shared Function CargaCuestionario(ByVal idCuest As BradeTo.D2.Depuracion.Interfaz.InfoCuest, ByVal xmlDoc As System.Xml.XmlDocument) As Comunes.DataSets.DSTInstCuestD2
    Dim ds As New Comunes.DataSets.DSTInstCuestD2

    ' Generamos la fila de ejercicio del cuestionario
    Dim rowCuest As Comunes.DataSets.DSTInstCuestD2.CDROM_INST_CUESTIONARIOSRow = ds.CDROM_INST_CUESTIONARIOS.NewCDROM_INST_CUESTIONARIOSRow
    rowCuest.COD_ID_EMPRESA = idCuest.COD_ID_EMPRESA
    rowCuest.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO

    rowCuest.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO
    rowCuest.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE

    ' The metadata fiscal year is used here, not the deposit year. The key rows in CargarClaves
    ' copy these same six identifying fields, so both must stay in step.
    rowCuest.COD_EJERCICIO = idCuest.COD_EJERCICIO_METADATOS
    rowCuest.COD_TRIMESTRE = idCuest.COD_TRIMESTRE

    ' Parche, porque la situacion deberia estar ya en la info cuest, pero no esta
    rowCuest.SITU = 0

    ds.CDROM_INST_CUESTIONARIOS.AddCDROM_INST_CUESTIONARIOSRow(rowCuest)

    ' Cargamos las claves
    CargarClaves(idCuest, ds, xmlDoc)

    Return ds
  End Function

  ''' --------------------------------------------------------------------- 
  ''' <summary>
  ''' Carga las claves del cuestionario en el DS
  ''' </summary>
  ''' <history>
  ''' 18/05/2009  Creado
  ''' </history>
  ''' --------------------------------------------------------------------- 
  Private Shared Sub CargarClaves(ByVal idCuest As Interfaz.InfoCuest, ByVal dsDep As Comunes.DataSets.DSTInstCuestD2, ByVal xmlDoc As System.Xml.XmlDocument)
    ' Cargamos las claves del xml en el dsDep
    Dim infoClaves As Comunes.DataSets.ClavesD2Persistencia.InfoClavesD2 = Comunes.DataSets.ClavesD2Persistencia.ConsultarXML(xmlDoc, True, False, False, False, False, False)

    Dim dr As Comunes.DataSets.DSTInstCuestD2.CDROM_INST_CLAVESRow
    For Each par As KeyValuePair(Of String, String) In infoClaves.Claves
      Dim codigoClave As String = par.Key
      Dim Valor As String = par.Value


      dr = dsDep.CDROM_INST_CLAVES.NewCDROM_INST_CLAVESRow
      dr.COD_ID_EMPRESA = idCuest.COD_ID_EMPRESA
      dr.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
      dr.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO
      dr.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
      dr.COD_EJERCICIO = idCuest.COD_EJERCICIO_METADATOS
      dr.COD_TRIMESTRE = idCuest.COD_TRIMESTRE
      ' Each key read from the XML becomes one row, with its value kept as the original string.
      dr.COD_CLAVE = codigoClave
      dr.VALOR = Valor

      dsDep.CDROM_INST_CLAVES.AddCDROM_INST_CLAVESRow(dr)
    Next


  End Sub
#End Region

#Region "Carga valores de los formularios en el FormulValor"


#Region "Pasar de IdCuest a IdFormulCyrania"

  ''' --------------------------------------------------------------------- 
  ''' <summary>
  ''' Del infoCuest saco los datos de la persistencia de formularios Est
  ''' </summary>
  ''' <history>
  ''' 18/05/2009  Creado
  ''' </history>
  ''' --------------------------------------------------------------------- 
  Friend Shared Function DameFormulValor(ByVal idCuest As BradeTo.D2.Depuracion.Interfaz.InfoCuest) As FormulValor
    Dim idFormul As Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania = DameIdFormulCyrania(idCuest)
    Dim fv As New Galvelor.AlviLia.FormulValor(idFormul)
    AgregarClavesFV(fv, idCuest)
    Return fv
  End Function

  Private Shared Function DameIdFormulCyrania(ByVal idCuest As BradeTo.D2.Depuracion.Interfaz.InfoCuest) As Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania
    Dim idFormul As New Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania

    idFormul.Empresa = idCuest.COD_ID_EMPRESA
    idFormul.Tipo = idCuest.COD_TIPO_CUESTIONARIO
    idFormul.SubTipo = idCuest.COD_SUBTIPO_CUESTIONARIO
    idFormul.PlanContable = idCuest.COD_PLAN_CONTABLE.ToString
    idFormul.Ejercicio = idCuest.COD_EJERCICIO_METADATOS.ToString
    idFormul.Trimestre = idCuest.COD_TRIMESTRE.ToString

    ' With plan 1, type "A", subtype "N" and year 10, this gives "PC1, A/N, 10". The quarter is
    ' appended only when its text is not empty.
    Dim descripcion As String = "PC" & idFormul.PlanContable & ", "
    descripcion &= idFormul.Tipo & "/" & idFormul.SubTipo & ", "
    descripcion &= idFormul.Ejercicio
    If idFormul.Trimestre <> String.Empty Then descripcion &= ", " & idFormul.Trimestre

    idFormul.Descripcion = descripcion

    Return idFormul
  End Function

#End Region

#Region "Agregar claves de un cuestionario a una FV"
  ''' --------------------------------------------------------------------- 
  ''' <summary>
  ''' Cargamos las claves del cuestionario en el formulValor
  ''' </summary>
  ''' <history>
  ''' 18/05/2009  Creado
  ''' 13/02/2010  Quitamos la carga de claves grandes
  ''' </history>
  ''' --------------------------------------------------------------------- 
  Private Shared Sub AgregarClavesFV(ByVal fv As FormulValor, ByVal idCuest As BradeTo.D2.Depuracion.Interfaz.InfoCuest)
    Dim ds As DSTClaves = Claves.DameClaves(idCuest)

    ' An empty subtype loads every active key. With a subtype, only that subtype's keys are
    ' loaded, and a subtype missing from the metadata leaves the form value with no fields.
    If idCuest.COD_SUBTIPO_CUESTIONARIO <> String.Empty Then
      'Estamos en modo subtipo
      Dim rowSubtipo As DSTClaves.GTC_T_SUBTIPOS_CUESTIONARIORow = ds.GTC_T_SUBTIPOS_CUESTIONARIO.FindByCOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIO(idCuest.COD_TIPO_CUESTIONARIO, idCuest.COD_SUBTIPO_CUESTIONARIO)
      If Not rowSubtipo Is Nothing Then
        ' Cargamos las claves del subtipo
        For Each rowSC As DSTClaves.GTC_T_CLAVES_SUBTIPOS_CUESTRow In rowSubtipo.GetGTC_T_CLAVES_SUBTIPOS_CUESTRows
          ' Each subtype link points to its parent key row, and that row holds the type,
          ' decimals and zero rules.
          Dim row As DSTClaves.GTC_T_CLAVESRow = rowSC.GTC_T_CLAVESRowParent

          ' Comprobamos que la clave este activa
          If EstaActiva(row, idCuest.COD_EJERCICIO_METADATOS) Then

            AgregarClave(row, fv)
          End If
        Next

      End If
    Else
      ' Cargamos todas las claves activas
      For Each row As DSTClaves.GTC_T_CLAVESRow In ds.GTC_T_CLAVES
        ' Comprobamos que la clave este activa
        If EstaActiva(row, idCuest.COD_EJERCICIO_METADATOS) Then
          AgregarClave(row, fv)
        End If
      Next

    End If

  End Sub

  ''' --------------------------------------------------------------------- 
  ''' <summary>
  ''' Comprueba si la clave esta activa para el ejercicio dado
  ''' </summary>
  ''' <history>
  ''' 19/05/2009  Creado
  ''' </history>
  ''' --------------------------------------------------------------------- 
  Friend Shared Function EstaActiva(ByVal clave As DataSetsCDRom.Metadatos.DSTClaves.GTC_T_CLAVESRow, ByVal ejercicio As Integer) As Boolean
    ' A zero or negative fiscal year turns off filtering, so every key counts as active.
    If ejercicio <= 0 Then
      Return True ' Si no nos dan el ejercicio siempre retornamos true
    End If
    ' A key is active when COD_EJERCICIO <= ejercicio < EJERCICIO_BAJA. For example, a key
    ' reported from 10 and withdrawn at 14 is active for 10 to 13 and inactive from 14 on.
    If clave.COD_EJERCICIO > ejercicio Then Return False ' Si la reporta en un ejercicio mas pequeno no vale

    ' La reporta a partir de su ejercicio de reporte, miramos si esta de baja en este ejercicio o no
    If Not clave.IsEJERCICIO_BAJANull Then
      If clave.EJERCICIO_BAJA <= ejercicio Then
        Return False ' Baja
      End If
    End If

    'Ok, clave activa
    Return True
  End Function

  ''' --------------------------------------------------------------------- 
  ''' <summary>
  ''' Hacemos la carga de la clave
  ''' </summary>
  ''' <history>
  ''' 07/05/2009  Creado
  ''' 22/05/2009  Asignamos el valor Decimals
  ''' 07/01/2013  Incorpora la gestion de los valores BOOL
  ''' </history>
  ''' --------------------------------------------------------------------- 
  Private Shared Sub AgregarClave(ByVal clave As DataSetsCDRom.Metadatos.DSTClaves.GTC_T_CLAVESRow, ByVal fv As FormulValor)
    Dim camp As New Galvelor.AlviLia.ValorCampExpr()
    ' CInt drops leading zeros, so code "0123" gives field "C123". A non-numeric code throws
    ' here.
    Dim nombre As String = "C" & CInt(clave.COD_CLAVE.ToString())
    Select Case clave.COD_TIPO_CLAVE
      Case 0
        camp.Init(nombre, Galvelor.AlviLia.EVisuTipus.eRadioButtonBool)
      Case 1
        camp.Init(nombre, Galvelor.AlviLia.EVisuTipus.eTextBox)
      Case 2
        camp.Init(nombre, Galvelor.AlviLia.EVisuTipus.eCombo)
      Case 3
        camp.Init(nombre, Galvelor.AlviLia.EVisuTipus.eTextBoxBig)
      Case 4
        camp.Init(nombre, Galvelor.AlviLia.EVisuTipus.eTextBoxBig2)
      Case 5
        camp.Init(nombre, Galvelor.AlviLia.EVisuTipus.eCombo2)
    End Select
    camp.Descripcion = clave.DESCRIPCION
    ' Convert.ToBoolean maps any nonzero value to True.
    camp.Temporal = Convert.ToBoolean(clave.TEMPORAL)
    If Not clave.IsDECIMALESNull Then
      ' A null DECIMALES means the field is shown with no decimals.
      camp.Decimals = Convert.ToInt32(clave.DECIMALES)
    Else
      camp.Decimals = 0
    End If
    camp.FiltreZeros = True
    If Not clave.IsGUARDAR_CEROSNull Then
      ' NulSiZero is the inverse of GUARDAR_CEROS. When the column is null, zeros are stored as
      ' null.
      camp.NulSiZero = Not Convert.ToBoolean(clave.GUARDAR_CEROS)
    Else
      camp.NulSiZero = True
    End If
    fv.SetCamp(camp)
  End Sub
#End Region

#End Region

  ''' --------------------------------------------------------------------- 
  ''' <summary>
  ''' Pasamos todas las claves del DS actual a FI
  ''' </summary>
  ''' <history>
  ''' 18/05/2009  Creado
  ''' </history>
  ''' --------------------------------------------------------------------- 
  Friend Shared Sub GuardaCuestionarioID(ByVal idCuest As BradeTo.D2.Depuracion.Interfaz.InfoCuest, ByVal ds As Comunes.DataSets.DSTInstCuestD2)

    ' InfoClavesD2 is started from Nothing, so any field not set below, including
    ' TipoCuestionario for an unlisted subtype, keeps its default value.
    Dim info As D2.Comunes.DataSets.ClavesD2Persistencia.InfoClavesD2 = Nothing
    info.CIF = idCuest.CIF
    info.RazonSocial = idCuest.RAZON_SOCIAL
    info.Descripcion = idCuest.DESCRIPCION

    ' Subtype codes map to the descriptive names written to the key file. "CESEF" is a full
    ' string, not a single letter.
    Select Case idCuest.COD_SUBTIPO_CUESTIONARIO
      Case "N"
        info.TipoCuestionario = "Normal"
      Case "R"
        info.TipoCuestionario = "Abreviado"
      Case "P"
        info.TipoCuestionario = "Pymes"
      Case "M"
        info.TipoCuestionario = "Mixto"
      Case "C"
        info.TipoCuestionario = "Consolidado"
      Case "CESEF"
        info.TipoCuestionario = "ConsolidadoESEF"
      Case "E"
        info.TipoCuestionario = "Emprendedor"
    End Select
    ' The language is always written as Castellano, whatever the questionnaire holds.
    info.IdiomaCuestionario = "Castellano"
    info.MemoriaNormalizada = idCuest.MEMORIA_NORMALIZADA
    ' The file records the deposit year, while the loaded rows use the metadata fiscal year.
    info.EjercicioDepos = idCuest.COD_EJERCICIO_DEPOSITO

    info.Claves = New Dictionary(Of String, String)
    For Each dr As Comunes.DataSets.DSTInstCuestD2.CDROM_INST_CLAVESRow In ds.CDROM_INST_CLAVES
      If dr.RowState <> DataRowState.Deleted Then
        ' Deleted rows are skipped because their column values can no longer be read.
        ' Dictionary.Add throws on a repeated COD_CLAVE, so each key code may appear only once
        ' among the remaining rows.
        info.Claves.Add(dr.COD_CLAVE, dr.VALOR)
      End If
    Next

    Dim xmlDoc As New Xml.XmlDocument
    xmlDoc = Comunes.DataSets.ClavesD2Persistencia.GenerarXML(info, True, False)
    ' Guardamos el XMLDoc en el fichero de claves de la empresa
    Dim path As String = PathTrabajo.DameFicheroClaves(idCuest.COD_ID_EMPRESA)
    ' Save replaces any existing key file for the company at this path.
    xmlDoc.Save(path)
  End Sub

  Private Shared Function AgregarNodo(ByVal xmldoc As Xml.XmlDocument, ByVal nodoRaiz As Xml.XmlNode, ByVal nombre As String) As Xml.XmlNode
    Dim node As Xml.XmlNode = Nothing

    ' Se crea el nuevo nodo.
    node = xmldoc.CreateNode(Xml.XmlNodeType.Element, nombre, xmldoc.NamespaceURI)
    nodoRaiz.AppendChild(node)

    Return (node)

  End Function

  Private Shared Function AgregarNodo(ByVal xmldoc As Xml.XmlDocument, ByVal nodoRaiz As Xml.XmlNode, ByVal nombre As String, ByVal valor As String) As Xml.XmlNode
    Dim node As Xml.XmlNode = Nothing

    ' Se crea el nuevo nodo.
    node = xmldoc.CreateNode(Xml.XmlNodeType.Element, nombre, xmldoc.NamespaceURI)
    nodoRaiz.AppendChild(node)
    ' The text is set after appending, and InnerText escapes XML special characters.
    node.InnerText = valor

    Return (node)

  End Function

  Private Shared Function AgregarAtributo(ByVal xmldoc As Xml.XmlDocument, ByVal nodoRaiz As Xml.XmlNode, ByVal nombre As String, ByVal valor As String) As Xml.XmlNode
    Dim node As Xml.XmlAttribute = Nothing


    ' Se crea el nuevo atributo.
    node = xmldoc.CreateAttribute(nombre)
    nodoRaiz.Attributes.Append(node)
    ' On an attribute, InnerText sets its value.
    node.InnerText = valor

    Return (node)

  End Function


End Class

Public Structure ClaveNoImportadaEnFV
  Dim codigoClave As String
  Dim valorXBRL As String
  Dim Descripcion As String
End Structure
