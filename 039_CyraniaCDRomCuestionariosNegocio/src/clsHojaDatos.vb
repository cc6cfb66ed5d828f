' Builds a semicolon-separated data sheet that lists, for each questionnaire key, its description
' and its value in each of the four quarters, and writes it to a file. GeneraHojaDatos asks
' DameHojaValores for a table filled from the forms of quarters 1 to 4. LlenaClaves takes the keys
' shown on each sheet, LlenaClavesPopUps adds a fixed list of pop-up keys, and
' TransformaDescripcion and TransformaValor reformat three special keys. Excluded keys are then
' deleted, the company's loaded questionnaires are unloaded, and EscribeFichero writes the rows
' sorted by page and order.
Imports Galvelor.alviLia
Imports Galvelor.alviLia.MiroRen
Imports Cyrania.CDRom.Depuracion.Formularios.GestorVisualizacion
Imports Cyrania.CDRom.Comunes.Datos.DataSets
Imports Galvelor.alviLia.Cyrania.CuestCyrania
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Metadatos.Interfaz
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos
Imports Cyrania.CDRom.Comunes.Utils
Imports System.IO

Public Class clsHojaDatos

    Public Shared Sub GeneraHojaDatos(ByVal idCuest As IDInstCuest, ByVal listaClavesExcluir As List(Of String), ByVal rutaFichero As String)
        Dim viewHojaValores As DataView
        Dim dtValores As HojaDatos.DSTHoja.COLUMNASDataTable
        dtValores = DameHojaValores(idCuest, listaClavesExcluir).COLUMNAS
        viewHojaValores = dtValores.DefaultView
        ' The sort is set on the table's DefaultView, which is the same view EscribeFichero walks,
        ' so rows come out by PAGINA and then ORDEN. Rows deleted for exclusion are left out
        ' because that view shows current rows only.
        viewHojaValores.Sort = "PAGINA,ORDEN"
        EscribeFichero(viewHojaValores.Table, rutaFichero)
    End Sub

    Private Shared Function DameHojaValores(ByVal idCuest As IDInstCuest, ByVal listaClavesExcluir As List(Of String)) As HojaDatos.DSTHoja
        Dim form As Formul
        Dim dsHoja = New HojaDatos.DSTHoja
        Dim full As Full
        ' Each quarter is a form of its own in the GestorVisualizacion, so the four are read in
        ' turn and each one fills its VALOR column.
        Dim idTrimestre As IDInstCuest = idCuest
        For trimestre As Integer = 1 To 4
            ' Only the quarter changes between reads; every other part of the identifier comes
            ' from idCuest.
            idTrimestre.COD_TRIMESTRE = trimestre
            form = singletonGestorVisualizacion.Instancia.DameFormul(idTrimestre, False)
            ' Every sheet of the form is scanned, and a single table row per key and page collects
            ' the values of all four quarters.
            For i As Int32 = 0 To form.NumFulls - 1
                full = form.GetFull(i)
                LlenaClaves(form, full, dsHoja)
            Next

            LlenaClavesPopUps(form, dsHoja)
        Next

        For Each clave In listaClavesExcluir
            ' Single quotes in the key are doubled for the filter expression, and every matching
            ' row on any page is deleted.
            Dim filasExcluir = dsHoja.COLUMNAS.Select("NOMBRE_CLAVE='" & Replace(clave, "'", "''") & "'")
            For Each filaExcluir In filasExcluir
                filaExcluir.Delete()
            Next
        Next

        clsCuestionario.DescargaCuestionariosEmpresa(idCuest.COD_ID_EMPRESA)
        ' The other quarters were read as read-only copies: they are unloaded too, since unloading the
        ' editable ones leaves them without their initial situation.
        Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DescargarCuestionariosConsulta(idCuest.COD_ID_EMPRESA)
        Return dsHoja
    End Function

    ''' <summary>
    ''' Adds the values of one sheet to the table, with one row per key and page, where the page is
    ''' the sheet number plus one. Visuals without a field expression are skipped.
    ''' </summary>
    Private Shared Sub LlenaClaves(ByVal form As Formul, ByVal full As Full, ByVal dsHoja As HojaDatos.DSTHoja)
        If full Is Nothing Then Return
        Dim nombreCampo As String
        Dim pagina As Int32
        pagina = full.NumPag + 1
        Dim visual As Visual
        For k As Int32 = 0 To full.NumVisuals - 1
            visual = full.GetVisual(k)
            If visual Is Nothing OrElse visual.CampVisu Is Nothing OrElse visual.CampVisu.VCampExprProp Is Nothing Then Continue For
            Dim ce = visual.CampVisu.VCampExprProp
            Dim idFormul As IdFormulCyrania = form.GetIdFV(visual.NHashCamps)
            nombreCampo = ce.Nom
            Dim orden As Int32
            orden = visual.Ordre
            Dim descr = TransformaDescripcion(ce.Nom, ce.Descripcion)
            ' The row is created the first time a key is seen on a page, with ORDEN set to -1.
            ' Only a quarter 1 value sets the real order, so a key that appears only in later
            ' quarters keeps -1 and sorts first on its page.
            Dim column = (From row In dsHoja.COLUMNAS Where row.NOMBRE_CLAVE = nombreCampo AndAlso row.PAGINA = pagina).FirstOrDefault
            If column Is Nothing Then
                column = dsHoja.COLUMNAS.NewCOLUMNASRow
                column.NOMBRE_CLAVE = nombreCampo
                column.PAGINA = pagina
                column.ORDEN = -1
                column.DESCRIPCION = descr
                dsHoja.COLUMNAS.AddCOLUMNASRow(column)
            End If
            ' The quarter comes from the form identifier of the visual's field; a quarter outside
            ' 1 to 4 is dropped.
            Dim trimestre = Convert.ToInt32(idFormul.Trimestre)
            Dim valor = TransformaValor(visual)
            Select Case trimestre
                Case 1
                    column.VALOR1 = valor
                    column.ORDEN = orden
                Case 2
                    column.VALOR2 = valor
                Case 3
                    column.VALOR3 = valor
                Case 4
                    column.VALOR4 = valor
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Adds the keys of ListaClavesCbtPopupHojaDatos on page 1000, with ORDEN taken from their
    ''' position in the list (1, 2, 3 ...). Each description comes from the CBT key metadata, looked
    ''' up with the key minus its first character; a key that is not found gets an empty
    ''' description.
    ''' </summary>
    Private Shared Sub LlenaClavesPopUps(ByVal form As Formul, ByVal dsHoja As HojaDatos.DSTHoja)
        Dim pagina As Int32 = 1
        Dim idFormul As IdFormulCyrania
        idFormul = form.GetIdFV(0)
        Dim idClavesSolo As New IDClaves
        idClavesSolo.COD_PLAN_CONTABLE = idFormul.PlanContable
        idClavesSolo.COD_TIPO_CUESTIONARIO = idFormul.Tipo
        Dim dsMet = clsDatosGlobales.ImportadorClaves.DameClaves(idClavesSolo)
        Dim descr As String
        Dim clave As DSTClaves.GTC_T_CLAVESRow
        Dim column As HojaDatos.DSTHoja.COLUMNASRow
        For Each codClave As String In clsDatosGlobales.ListaClavesCbtPopupHojaDatos
            clave = dsMet.GTC_T_CLAVES.FindByCOD_PLAN_CONTABLECOD_TIPO_CUESTIONARIOCOD_CLAVE(New Decimal(clsDatosGlobales.PlanContable), "CBT", CDec(codClave.Substring(1)))
            If clave IsNot Nothing Then
                descr = clave.DESCRIPCION
            Else
                descr = String.Empty
            End If
            ' Called once per quarter, so the row is created in the first call and reused
            ' afterwards; ORDEN and DESCRIPCION are set only on creation.
            column = (From row In dsHoja.COLUMNAS Where row.NOMBRE_CLAVE = codClave AndAlso row.PAGINA = 1000).FirstOrDefault
            If column Is Nothing Then
                column = dsHoja.COLUMNAS.NewCOLUMNASRow
                column.NOMBRE_CLAVE = codClave
                column.PAGINA = 1000
                column.ORDEN = pagina
                column.DESCRIPCION = descr
                dsHoja.COLUMNAS.AddCOLUMNASRow(column)
            End If
            ' Every form value holding the key writes to the column of its own quarter, and a
            ' later one with the same quarter overwrites an earlier one.
            For t As Int32 = 0 To form.NumFormulValors - 1
                Dim formulVal As FormulValor = form.GetFormulValor(t)
                Dim valorCampExpr As IValorCampExpr = formulVal.GetCamp(codClave)
                If valorCampExpr IsNot Nothing Then
                    idFormul = formulVal.IdFormul
                    Dim valor As String
                    valor = valorCampExpr.ValStr
                    Select Case Convert.ToInt32(idFormul.Trimestre)
                        Case 1
                            column.VALOR1 = valor
                        Case 2
                            column.VALOR2 = valor
                        Case 3
                            column.VALOR3 = valor
                        Case 4
                            column.VALOR4 = valor
                    End Select
                End If
            Next
            pagina += 1
        Next
    End Sub

    ''' <summary>
    ''' The two yes/no keys and the quarter closing-date key get fixed texts; any other key keeps
    ''' its stored description.
    ''' </summary>
    Private Shared Function TransformaDescripcion(ByVal codCampo As String, ByVal descripcion As String) As String
        Dim valorDevuelto As String
        Select Case codCampo
            Case clsDatosGlobales.ClaveCbtSiNo1
                valorDevuelto = "¿Ha regularizado la contabilidad (amortizaciones, provisiones, etc.)? (SI/NO)"
            Case clsDatosGlobales.ClaveCbtSiNo2
                valorDevuelto = "¿Los datos son erráticos por causa de hechos extraordinarios (fusiones,escisiones,otros)? (SI/NO)"
            Case clsDatosGlobales.ClaveFechaCierreTrimestre
                valorDevuelto = "Fecha de cierre de los datos trimestrales (día/mes/año: dd/mm/aa)"
            Case Else
                valorDevuelto = descripcion
        End Select
        Return valorDevuelto
    End Function

    ''' <summary>
    ''' The yes/no keys take the displayed text instead of the stored value. A closing date of
    ''' exactly six characters is split into pairs with slashes, so 123456 becomes 12/34/56, and any
    ''' other length is returned unchanged.
    ''' </summary>
    Private Shared Function TransformaValor(ByVal visual As Visual) As String
        Dim valorDevuelto As String
        Dim ce = visual.CampVisu.VCampExprProp
        Dim nombreCampo = visual.CampVisu.Nom
        If nombreCampo = clsDatosGlobales.ClaveCbtSiNo1 OrElse nombreCampo = clsDatosGlobales.ClaveCbtSiNo2 Then
            valorDevuelto = visual.StringVisu
        ElseIf nombreCampo = clsDatosGlobales.ClaveFechaCierreTrimestre Then
            Dim valorFechaCierre = ce.ValStr
            If valorFechaCierre.Length = 6 Then
                valorDevuelto = valorFechaCierre.Substring(0, 2) & "/" & valorFechaCierre.Substring(2, 2) & "/" & valorFechaCierre.Substring(4, 2)
            Else
                valorDevuelto = valorFechaCierre
            End If
        Else
            valorDevuelto = ce.ValStr
        End If
        Return valorDevuelto
    End Function

    ''' <summary>
    ''' Creates the target directory if it is missing and overwrites any existing file, writing in
    ''' UTF-8. The output is a line with the company CIF and access code, a blank line, a column
    ''' header, then one line per row of the sorted view, with null fields written as empty.
    ''' </summary>
    Private Shared Sub EscribeFichero(ByVal dtColumnas As DataTable, ByVal rutaFichero As String)
        Dim directorioFichero = My.Computer.FileSystem.GetParentPath(rutaFichero)
        If Not My.Computer.FileSystem.DirectoryExists(directorioFichero) Then
            My.Computer.FileSystem.CreateDirectory(directorioFichero)
        End If
        Using fichero As New StreamWriter(rutaFichero, False, System.Text.Encoding.UTF8)
        fichero.WriteLine("CIF;" + clsDatosGlobales.CifEmpresa + ";CÓDIGO;" + clsDatosGlobales.CodigoAcceso)
        fichero.WriteLine("")
        fichero.WriteLine("CLAVE;CONCEPTO;TRIMESTRE 1;TRIMESTRE 2;TRIMESTRE 3;TRIMESTRE 4")
        Dim columna As HojaDatos.DSTHoja.COLUMNASRow
        For Each vistaFila As DataRowView In dtColumnas.DefaultView
            columna = CType(vistaFila.Row, HojaDatos.DSTHoja.COLUMNASRow)
            Dim clave, descripcion, valor1, valor2, valor3, valor4 As String
            clave = columna.NOMBRE_CLAVE
            If columna.IsDESCRIPCIONNull Then
                descripcion = String.Empty
            Else
                descripcion = columna.DESCRIPCION
            End If
            If columna.IsVALOR1Null Then
                valor1 = String.Empty
            Else
                valor1 = columna.VALOR1
            End If
            If columna.IsVALOR2Null Then
                valor2 = String.Empty
            Else
                valor2 = columna.VALOR2
            End If
            If columna.IsVALOR3Null Then
                valor3 = String.Empty
            Else
                valor3 = columna.VALOR3
            End If
            If columna.IsVALOR4Null Then
                valor4 = String.Empty
            Else
                valor4 = columna.VALOR4
            End If
            fichero.WriteLine(clave & ";" & descripcion & ";" & valor1 & ";" & valor2 & ";" & valor3 & ";" & valor4)
        Next
        fichero.Close()
        End Using
    End Sub

End Class
