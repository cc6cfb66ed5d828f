Imports Galvelor.AlviLia.Cyrania.CuestCyrania
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos
Imports Bradeto.IURE.Comunes.DataSets
Imports Galvelor.AlviLia
Imports Bradeto.IURE.Comunes.DataSets.Persistencia
Imports System.Data
Imports System.Xml
Imports BradeTo.D2.Depuracion.Interfaz

''' <summary>
''' Moves questionnaires between their XML file, the DSTInstCuestD2 data set used for validation and
''' the FormulValor structure.
''' </summary>
Friend Class Persistencia

    ''' <summary>
    ''' Builds a data set with one CDROM_INST_CUESTIONARIOS row, plus one CDROM_INST_CLAVES row for
    ''' each key that has a value. All rows carry the same company, type, subtype, plan, metadata
    ''' year and quarter.
    ''' </summary>
    Friend Shared Function CargaCuestionario(ByVal idCuest As InfoCuest, ByVal xmlDoc As XmlDocument) As DSTInstCuestD2

        Dim dsDep As DSTInstCuestD2 = New DSTInstCuestD2()

        'Creamos la instancia
        Dim instCuestRow As DSTInstCuestD2.CDROM_INST_CUESTIONARIOSRow = dsDep.CDROM_INST_CUESTIONARIOS.NewCDROM_INST_CUESTIONARIOSRow()

        'Rellenamos valores para la depuración
        instCuestRow.COD_ID_EMPRESA = idCuest.COD_ID_EMPRESA
        instCuestRow.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
        instCuestRow.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO
        instCuestRow.COD_PLAN_CONTABLE = CDec(idCuest.COD_PLAN_CONTABLE)
        instCuestRow.COD_EJERCICIO = CDec(idCuest.COD_EJERCICIO_METADATOS)
        instCuestRow.COD_TRIMESTRE = CDec(idCuest.COD_TRIMESTRE)
        ' New instances start with SITU 0.
        instCuestRow.SITU = 0
        dsDep.CDROM_INST_CUESTIONARIOS.AddCDROM_INST_CUESTIONARIOSRow(instCuestRow)

        ' Añadimos las claves
        CargarClaves(idCuest, dsDep, xmlDoc)

        Return dsDep

    End Function

    ' Necesario para evitar los elementos existentes sin valor.
    Private Shared Sub CargarClaves(ByVal idCuest As InfoCuest, ByVal dsDep As DSTInstCuestD2, ByVal xmlDoc As XmlDocument)

        Dim infoForm As InfoFormulario = ConsultarXML(xmlDoc, True)

        For Each Clave As KeyValuePair(Of String, String) In infoForm.Claves

            Dim sCodigo As String = Clave.Key
            Dim sDescripcion As String = Clave.Value

            ' In Visual Basic a Nothing string compares equal to "", so keys with a null value are
            ' skipped as well as empty ones.
            If sDescripcion <> "" Then 'Hay que insertar los que tengan valor. No el resto.

                Dim CDROMinstValRow As DSTInstCuestD2.CDROM_INST_CLAVESRow = dsDep.CDROM_INST_CLAVES.NewCDROM_INST_CLAVESRow()

                CDROMinstValRow.COD_ID_EMPRESA = idCuest.COD_ID_EMPRESA
                CDROMinstValRow.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
                CDROMinstValRow.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO
                CDROMinstValRow.COD_PLAN_CONTABLE = CDec(idCuest.COD_PLAN_CONTABLE)
                CDROMinstValRow.COD_EJERCICIO = CDec(idCuest.COD_EJERCICIO_METADATOS)
                CDROMinstValRow.COD_TRIMESTRE = CDec(idCuest.COD_TRIMESTRE)
                CDROMinstValRow.COD_CLAVE = sCodigo.ToString()
                CDROMinstValRow.VALOR = sDescripcion
                dsDep.CDROM_INST_CLAVES.AddCDROM_INST_CLAVESRow(CDROMinstValRow)

            End If

        Next
    End Sub


    ''' <summary>
    ''' Carga en las memorias el formVal según el tipo de cuestionario.
    ''' </summary>
    Friend Shared Function DameFormulValor(ByVal idCuest As InfoCuest) As FormulValor

        ' The FormulValor is identified by the questionnaire and receives only the keys active in
        ' its metadata year.
        Dim id As IdFormulCyrania = DameIdFormulCyrania(idCuest)
        Dim fv As FormulValor = New FormulValor(id)

        AgregarClavesFV(fv, idCuest)
        Return fv

    End Function

    Private Shared Function DameIdFormulCyrania(ByVal idCuest As InfoCuest) As IdFormulCyrania

        Dim id = New IdFormulCyrania()

        id.Empresa = idCuest.COD_ID_EMPRESA
        id.Tipo = idCuest.COD_TIPO_CUESTIONARIO
        id.SubTipo = idCuest.COD_SUBTIPO_CUESTIONARIO
        id.PlanContable = idCuest.COD_PLAN_CONTABLE.ToString()
        id.Ejercicio = idCuest.COD_EJERCICIO_METADATOS.ToString()
        id.Trimestre = idCuest.COD_TRIMESTRE.ToString()

        ' Builds a label such as "PC1, A/B, 10, 3" from plan 1, type A, subtype B, year 10 and
        ' quarter 3. The quarter part is left out when Trimestre is empty.
        Dim sDesc As String = "PC" + id.PlanContable + ", "
        sDesc += id.Tipo + "/" + id.SubTipo + ", "
        sDesc += id.Ejercicio

        If id.Trimestre <> String.Empty Then sDesc += ", " + id.Trimestre
        id.Descripcion = sDesc
        Return id

    End Function


    Private Shared Sub AgregarClavesFV(ByVal fv As FormulValor, ByVal idCuest As InfoCuest)

        Dim cvs As DSTClaves = Claves.DameClaves(idCuest)

        ' Ponemos las claves
        If idCuest.COD_SUBTIPO_CUESTIONARIO <> String.Empty Then

            ' Only keys linked to this type and subtype are considered. If the pair is not found,
            ' the form gets no keys at all.
            Dim row As DSTClaves.GTC_T_SUBTIPOS_CUESTIONARIORow
            row = cvs.GTC_T_SUBTIPOS_CUESTIONARIO.FindByCOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIO(idCuest.COD_TIPO_CUESTIONARIO, idCuest.COD_SUBTIPO_CUESTIONARIO)

            If Not row Is Nothing Then

                Dim _rows() As DSTClaves.GTC_T_CLAVES_SUBTIPOS_CUESTRow = row.GetGTC_T_CLAVES_SUBTIPOS_CUESTRows()

                For Each rCS As DSTClaves.GTC_T_CLAVES_SUBTIPOS_CUESTRow In _rows

                    Dim r As DSTClaves.GTC_T_CLAVESRow = rCS.GTC_T_CLAVESRowParent

                    If EstaActiva(r, idCuest.COD_EJERCICIO_METADATOS) Then AgregarClave(r, fv)

                Next

            End If

        Else

            ' Without a subtype, every key in GTC_T_CLAVES is considered.
            Dim r As DSTClaves.GTC_T_CLAVESRow

            For Each r In cvs.GTC_T_CLAVES

                If EstaActiva(r, idCuest.COD_EJERCICIO_METADATOS) Then AgregarClave(r, fv)

            Next

        End If


    End Sub

    ''' <summary>
    ''' Returns whether a key applies to a year. A year of zero or less disables the filter.
    ''' Otherwise a key is active from COD_EJERCICIO up to, but not including, EJERCICIO_BAJA. For
    ''' example, COD_EJERCICIO 5 and EJERCICIO_BAJA 8 make it active for 5, 6 and 7, and inactive
    ''' for 4 and 8.
    ''' </summary>
    Friend Shared Function EstaActiva(ByVal clave As DSTClaves.GTC_T_CLAVESRow, ByVal ejercicio As Integer) As Boolean

        EstaActiva = True

        ' Caso 1:
        ' Si la clave es importada de un ejercicio posterior a la depuración no la tengo actualizada
        If ejercicio <= 0 Then
            Return True
        ElseIf clave.COD_EJERCICIO > ejercicio Then
            Return False
        ElseIf Not clave.IsEJERCICIO_BAJANull AndAlso clave.EJERCICIO_BAJA <= ejercicio Then
            ' Caso 2:
            ' Si la clave es de baja, y el ejercicio actual es posterior a ese año, no la debemos 'coger'
            Return False

        Else
            Return True
        End If

    End Function

    Private Shared Sub AgregarClave(ByVal clave As DSTClaves.GTC_T_CLAVESRow, ByVal fv As FormulValor)

        ' The field is named "C" plus the key code as an integer. CInt drops leading zeros, so
        ' "007" gives "C7", and a non-numeric code throws InvalidCastException.
        Dim xClave As ValorCampExpr = New ValorCampExpr()

        ' Inicializa la clave
        Dim sc As String = "C" & CInt(clave.COD_CLAVE.ToString)
        ' Any COD_TIPO_CLAVE outside 0 to 5 leaves the field without an Init call.
        Select Case clave.COD_TIPO_CLAVE
            Case 1
                xClave.Init(sc, EVisuTipus.Alfanumerico)
            Case 4
                xClave.Init(sc, EVisuTipus.Fecha)
            Case 0
                xClave.Init(sc, EVisuTipus.Entero)
            Case 2
                xClave.Init(sc, EVisuTipus.Numerico)
            Case 5
                xClave.Init(sc, EVisuTipus.Memo)
            Case 3
                xClave.Init(sc, EVisuTipus.Booleano)
        End Select

        xClave.Descripcion = clave.DESCRIPCION
        xClave.Temporal = clave.TEMPORAL

        ' A null DECIMALES means no decimal places.
        If Not clave.IsDECIMALESNull Then
            xClave.Decimals = clave.DECIMALES
        Else
            xClave.Decimals = 0
        End If

        xClave.FiltreZeros = True

        ' A GUARDAR_CEROS of True keeps zeros as values. When it is null, zeros are stored as
        ' null.
        If Not clave.IsGUARDAR_CEROSNull Then
            xClave.NulSiZero = Not clave.GUARDAR_CEROS
        Else
            xClave.NulSiZero = True
        End If

        fv.SetCamp(xClave)

    End Sub

    ''' <summary>
    ''' Esta función tiene como función exportar con depuración los formularios importados mediante XBRL
    ''' </summary>
    ''' <param name="idCuest">Identificador del cuestionario a guardar</param>
    ''' <param name="fichero">Fichero donde tiene que guardarse</param>
    Friend Shared Sub GuardaCuestionarioID(ByVal idCuest As InfoCuest, ByVal fichero As String, ByVal ds As DSTInstCuestD2, _
                                      ByVal version As String)

        ' Builds the form data from the identifier and from the data set's keys, then writes it to
        ' fichero with XmlDocument.Save, which replaces any existing file.
        Dim infoForm As InfoFormulario

        With infoForm

            .CIF = idCuest.CIF
            .RazonSocial = idCuest.RAZON_SOCIAL
            .Descripcion = idCuest.DESCRIPCION
            .TipoCuestionario = idCuest.COD_TIPO_CUESTIONARIO
            .SubtipoCuestionario = idCuest.COD_SUBTIPO_CUESTIONARIO
            .IdiomaCuestionario = "Castellano"
            ' Ejercicio takes the deposit year and EjercicioMetadatos takes the metadata year.
            ' CargaCuestionario fills its rows with the metadata year only.
            .Ejercicio = idCuest.COD_EJERCICIO_DEPOSITO
            .EjercicioMetadatos = idCuest.COD_EJERCICIO_METADATOS
            .Version = version
            .Claves = New Dictionary(Of String, String)
            For Each cv As DSTInstCuestD2.CDROM_INST_CLAVESRow In ds.CDROM_INST_CLAVES
                ' Reading the columns of a deleted row throws DeletedRowInaccessibleException, so
                ' those rows are skipped. Add throws ArgumentException if two remaining rows share
                ' a COD_CLAVE.
                If cv.RowState <> DataRowState.Deleted Then
                    .Claves.Add(cv.COD_CLAVE, cv.VALOR)
                End If
            Next
        End With

        ' El documento a generar
        Dim docXml As XmlDocument = New XmlDocument()

        ' Generamos el xml
        Dim doc As XmlDocument = GenerarXML(infoForm, True, False)

        ' Lo guardamos en fichero
        doc.Save(fichero)

    End Sub

    ''' <summary>
    ''' Método que se ocupa de añadir un nodo al xml especificado
    ''' </summary>
    ''' <param name="xmldoc">Documento en donde se agrega el nodo</param>
    ''' <param name="nodoRaiz">Nodo del documento a agregar</param>
    ''' <param name="nombre">Nombre</param>
    ''' <returns>XmlNode</returns>
    Private Shared Function AgregarNodo(ByVal xmldoc As XmlDocument, _
                                       ByVal nodoRaiz As XmlNode, _
                                       ByVal nombre As String) As XmlNode
        Dim nuevoNodo As XmlNode = Nothing
        nuevoNodo = xmldoc.CreateNode(XmlNodeType.Element, nombre, xmldoc.NamespaceURI)
        nodoRaiz.AppendChild(nuevoNodo)
        Return nuevoNodo
    End Function

    ''' <summary>
    ''' Método que se ocupa de agregar un node al xml especificado
    ''' </summary>
    ''' <param name="xmldoc">documento en donde se agrega el nodo</param>
    ''' <param name="nodoRaiz">Nodo del documento a agregar</param>
    ''' <param name="nombre">Nombre</param>
    ''' <param name="valor">Valor</param>
    ''' <returns>A Xml Node</returns>
    Private Shared Function AgregarNodo(ByVal xmldoc As XmlDocument, _
                                       ByVal nodoRaiz As XmlNode, _
                                       ByVal nombre As String, _
                                       ByVal valor As String) As XmlNode
        Dim nuevoNodo As XmlNode = Nothing
        nuevoNodo = xmldoc.CreateNode(XmlNodeType.Element, nombre, xmldoc.NamespaceURI)
        nodoRaiz.AppendChild(nuevoNodo)
        nuevoNodo.InnerText = valor
        Return nuevoNodo
    End Function

    ''' <summary>
    ''' Método que se ocupa de agregar un atributo a un nodo del xml especificado
    ''' </summary>
    ''' <param name="xmldoc">documento en donde se agrega el nodo</param>
    ''' <param name="nodoRaiz">Nodo del documento a agregar</param>
    ''' <param name="nombre">Nombre</param>
    ''' <param name="valor">Valor</param>    
    ''' <returns>A xml node</returns>
    Private Shared Function AgregarAtributo(ByVal xmldoc As XmlDocument, _
                                           ByVal nodoRaiz As XmlNode, _
                                           ByVal nombre As String, _
                                           ByVal valor As String) As XmlNode
        Dim nuevoAttr As XmlAttribute = Nothing
        nuevoAttr = xmldoc.CreateAttribute(nombre)
        nodoRaiz.Attributes.Append(nuevoAttr)
        nuevoAttr.InnerText = valor
        Return nuevoAttr
    End Function


End Class


Public Structure ClaveNoImportadaEnFV
    Public codigoClave As String
    Public valorXBRL As String
    Public Descripcion As String
End Structure
