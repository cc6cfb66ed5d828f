' Imports questionnaire values from an exchange file into the questionnaires being reviewed. The
' constructor classifies each key of the current plan and questionnaire type as belonging to the
' current period, the previous period or both. CargaDatosFichero reads the file into one
' DSTClaveValor per quarter, and every other public member reads that dictionary, so
' CargaDatosFichero must succeed first. ImportarClavesCuestionario walks each field of the current
' forms, filters it by the key's classification and the requested import type, and writes the
' file's value.
Imports Cyrania.CDRom.Metadatos.Negocio
Imports Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Metadatos.Interfaz
Imports Cyrania.CDRom.Comunes.Datos.DataSets
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos
Imports Cyrania.CDRom.Comunes.Productos
Imports Galvelor.AlviLia

Public Class clsImportacionDisquete
    Public Enum enumEjercicioImportacion
        Actual = 0
        Anterior = 1
        Todo = 2
    End Enum

    ''' <summary>
    ''' Value every product in the file must carry under ClaveCodigoSecreto for CompruebaCodigo to
    ''' pass.
    ''' </summary>
    Private _codigoSecreto As String
    Private _importacionDesdeDepuracion As Boolean
    ''' <summary>
    ''' One entry per quarter in the file, or a single entry under 0 for "CBA"; rebuilt on each
    ''' CargaDatosFichero call.
    ''' </summary>
    Private _diccDsClaveValor As Dictionary(Of Integer, Cyrania.CDRom.Comunes.Datos.DataSets.Bd.DSTClaveValor)
    ''' <summary>
    ''' Taken from the first product only; it decides whether existing values are kept and whether
    ''' missing keys are cleared.
    ''' </summary>
    Private _tipoProducto As eTipoProducto

    Public Sub New(ByVal codigoSecreto As String, _
                   ByVal importacionDesdeDepuracion As Boolean)

        _codigoSecreto = codigoSecreto
        _importacionDesdeDepuracion = importacionDesdeDepuracion

        ' Uses the global questionnaire identifier, not any id later passed to the import methods.
        ' infoClaves already exists here because field initializers run before the constructor
        ' body.
        CargarMetadatosClaves(clsDatosGlobales.IdCuest, clsDatosGlobales.ImportadorClaves)

    End Sub

    ''' <summary>
    ''' Maps a numeric key code to the current period, the previous period or both; codes absent
    ''' from the map are treated as both.
    ''' </summary>
    Private infoClaves As New Dictionary(Of Decimal, eTipoClave)

    ''' <summary>
    ''' Throws when the file is missing, holds no products, holds more than one product for "CBA",
    ''' or holds a product that is neither Pregrabado nor CD. Returns True only when the first
    ''' product is Pregrabado.
    ''' </summary>
    Public Function CargaDatosFichero(ByVal idCuest As Cyrania.CDRom.Depuracion.Interfaz.IDInstCuest, _
                                      ByVal rutaFicheroIntercambio As String) As Boolean

        If System.IO.File.Exists(rutaFicheroIntercambio) = False Then Throw New Exception(String.Format(My.Resources.Missatges.FicheroNoEncontrado, rutaFicheroIntercambio))

        Dim datosProductos As List(Of datosProducto) = Cyrania.CDRom.Comunes.Productos.FicheroIntercambio.RecuperaContenido(rutaFicheroIntercambio, _
                                                                                                                        idCuest.COD_ID_EMPRESA, _
                                                                                                                        clsDatosGlobales.CodigoAcceso)

        If datosProductos.Count = 0 Then Throw New Exception(String.Format(My.Resources.Missatges.FicheroIntercambioSinProductos, rutaFicheroIntercambio))

        If idCuest.COD_TIPO_CUESTIONARIO = "CBA" AndAlso datosProductos.Count > 1 Then Throw New Exception(String.Format(My.Resources.Missatges.FicheroIntercambioConVariosProductos, rutaFicheroIntercambio))

        ' Se comprueba que la clase de los datosProducto que hay en el fichero es la esperada
        For Each dp As datosProducto In datosProductos
            If dp.tipoProducto <> eTipoProducto.Pregrabado And dp.tipoProducto <> eTipoProducto.CD Then
                Throw New Exception(My.Resources.Missatges.ProductoNoEsperado)
            End If
        Next

        Dim dsClaveValor As Cyrania.CDRom.Comunes.Datos.DataSets.Bd.DSTClaveValor
        Dim filaClaveValor As Cyrania.CDRom.Comunes.Datos.DataSets.Bd.DSTClaveValor.CLAVE_VALORRow

        _diccDsClaveValor = New Dictionary(Of Integer, Cyrania.CDRom.Comunes.Datos.DataSets.Bd.DSTClaveValor)

        For Each producto As datosProducto In datosProductos

            dsClaveValor = Cyrania.CDRom.Comunes.Productos.FicheroIntercambio.Producto2DsClaveValor(producto)

            'Si se trata de un cuestionario Bancaire solo se puede recoger un producto
            If idCuest.COD_TIPO_CUESTIONARIO = "CBA" Then

                _diccDsClaveValor.Add(0, dsClaveValor)

            Else

                ' Each non-"CBA" product is filed under the integer value of its quarter key, e.g.
                ' VALOR "3" goes under 3; two products with the same quarter make Dictionary.Add
                ' throw.
                filaClaveValor = dsClaveValor.CLAVE_VALOR.FindByCLAVE(clsDatosGlobales.ClaveTrimestre)
                _diccDsClaveValor.Add(CInt(filaClaveValor.VALOR), dsClaveValor)

            End If


        Next

        _tipoProducto = datosProductos.Item(0).tipoProducto

        Return (_tipoProducto = eTipoProducto.Pregrabado)

    End Function

    ''' <summary>
    ''' Passes only if every loaded product has a non-empty CIF equal to the company identifier,
    ''' ignoring letter case; the first mismatch returns False.
    ''' </summary>
    Public Function CompruebaCIF(ByVal idCuest As Cyrania.CDRom.Depuracion.Interfaz.IDInstCuest) As Boolean

        Dim valor As String = String.Empty

        For Each clClaveValor As Bd.DSTClaveValor In _diccDsClaveValor.Values

            ObtenerCampoValor(clClaveValor, clsDatosGlobales.ClaveCifEmpresa, valor)

            If valor = String.Empty Then Return False
            If valor.ToUpper() <> idCuest.COD_ID_EMPRESA.ToUpper() Then Return False

        Next

        Return True

    End Function

    ''' <summary>
    ''' Same pattern as CompruebaCIF, but the comparison with the stored code is exact and
    ''' case-sensitive.
    ''' </summary>
    Public Function CompruebaCodigo() As Boolean

        Dim valor As String = String.Empty

        For Each clClaveValor As Bd.DSTClaveValor In _diccDsClaveValor.Values

            ObtenerCampoValor(clClaveValor, clsDatosGlobales.ClaveCodigoSecreto, valor)

            If valor = String.Empty Then Return False
            If valor <> _codigoSecreto Then Return False

        Next

        Return True

    End Function

    ''' <summary>
    ''' Each product's ejercicio value goes through CInt, so a non-numeric value throws instead of
    ''' returning False.
    ''' </summary>
    Public Function CompruebaEjercicio(ByVal idCuest As Cyrania.CDRom.Depuracion.Interfaz.IDInstCuest) As Boolean

        Dim valor As String = String.Empty

        For Each clClaveValor As Bd.DSTClaveValor In _diccDsClaveValor.Values

            ObtenerCampoValor(clClaveValor, clsDatosGlobales.ClaveEjercicio, valor)
            If valor = String.Empty Then Return False
            If CInt(valor) <> idCuest.COD_EJERCICIO Then Return False

        Next

        Return True

    End Function

    ''' <summary>
    ''' Reads only the entry under 0, so it needs a "CBA" file or a product whose quarter value is
    ''' 0; otherwise Item throws KeyNotFoundException.
    ''' </summary>
    Public Function DameSubtipoCuestionario() As String

        Dim valor As String = String.Empty
        ObtenerCampoValor(_diccDsClaveValor.Item(0), _
                          clsDatosGlobales.ClaveSubtipoCuestionario, _
                          valor)

        Return valor

    End Function

    Public Function ObtenerTrimestresFichero() As List(Of Integer)

        Dim trimestres As New List(Of Integer)

        For Each trimestre As Integer In _diccDsClaveValor.Keys
            trimestres.Add(trimestre)
        Next

        Return trimestres

    End Function

    ''' <summary>
    ''' Writes file values into the current forms one quarter at a time. A Nothing
    ''' trimestresImportar means every quarter in the file; sobreescribir matters only for
    ''' Pregrabado products, since CD products always overwrite.
    ''' </summary>
    Public Sub ImportarClavesCuestionario(ByVal idCuest As Cyrania.CDRom.Depuracion.Interfaz.IDInstCuest, _
                                          ByVal tipoImportacion As enumEjercicioImportacion, _
                                          ByVal trimestresImportar As List(Of Integer), _
                                          ByVal sobreescribir As Boolean)

        Dim cod_clave As String
        Dim cod_clave_decimal As Decimal
        Dim valor As String
        Dim iter As IDictionaryEnumerator
        Dim valCmp As ValorCampExpr
        Dim clValor As eTipoClave
        Dim esCBT As Boolean
        Dim ultimoPeriodoImportado As Integer
        Dim primerTrimestre As Integer, ultimoTrimestre As Integer

        ' Stays 1 if nothing is imported; otherwise it ends as the highest quarter imported,
        ' because the loop runs upward.
        ultimoPeriodoImportado = 1

        ' "CBT" questionnaires are processed for quarters 1 to 4; every other type only for
        ' quarter 0.
        esCBT = idCuest.COD_TIPO_CUESTIONARIO = "CBT"
        If esCBT = True Then
            primerTrimestre = 1
            ultimoTrimestre = 4
        Else
            primerTrimestre = 0
            ultimoTrimestre = 0
        End If

        Dim formulValorActual As FormulValor
        Dim clClaveValor As Bd.DSTClaveValor

        For trimestre As Integer = primerTrimestre To ultimoTrimestre

            idCuest.COD_TRIMESTRE = trimestre

            formulValorActual = singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True)

            ' Quarters without a loaded form or without file data are skipped.
            If formulValorActual IsNot Nothing AndAlso _diccDsClaveValor.ContainsKey(trimestre) Then

                clClaveValor = _diccDsClaveValor.Item(trimestre)

                If trimestresImportar Is Nothing OrElse trimestresImportar.Contains(trimestre) Then

                    ultimoPeriodoImportado = trimestre

                    iter = formulValorActual.GetEnumerator

                    While iter.MoveNext
                        ' valCmp es cada uno de los campos (ValorCampExpr)
                        valCmp = DirectCast(iter.Value, ValorCampExpr)

                        cod_clave = valCmp.Nom

                        ' Only fields named "C" followed by a number are considered, e.g. "C120"
                        ' gives code 120; other field names are ignored.
                        If cod_clave.StartsWith("C") AndAlso Decimal.TryParse(cod_clave.Substring(1), cod_clave_decimal) Then

                            If infoClaves.ContainsKey(cod_clave_decimal) Then
                                clValor = infoClaves.Item(cod_clave_decimal)
                            Else
                                clValor = eTipoClave.Todas
                            End If

                            If clValor = eTipoClave.Todas OrElse tipoImportacion = enumEjercicioImportacion.Todo _
                               OrElse (clValor = eTipoClave.Actual AndAlso tipoImportacion = enumEjercicioImportacion.Actual) _
                               OrElse (clValor = eTipoClave.Anterior AndAlso tipoImportacion = enumEjercicioImportacion.Anterior) Then

                                valor = String.Empty
                                If ObtenerCampoValor(clClaveValor, cod_clave, valor) Then
                                    ' An existing non-empty value is kept only for Pregrabado
                                    ' products when sobreescribir is False.
                                    If valCmp.ValStr = String.Empty OrElse _tipoProducto <> eTipoProducto.Pregrabado OrElse sobreescribir Then
                                        'Asignamos los valores a las claves en los formularios
                                        clsCuestionario.CambiaValorClave(idCuest, cod_clave, valor)
                                    End If
                                ElseIf _tipoProducto = eTipoProducto.CD Then
                                    'Solo se consideran ausentes en los productos en CD
                                    clsCuestionario.CambiaValorClave(idCuest, cod_clave, String.Empty)
                                End If
                            End If
                        End If
                    End While

                End If
            End If

        Next

        ' After the loop idCuest.COD_TRIMESTRE is 0 for non-"CBT" types, so the import mark is set
        ' on that identifier.
        If Not esCBT Then
            'se establece que se ha grabado el pregrabado no a nivel de trimestre sino de cuestionario
            clsCuestionario.EstablecerImportacionCB(idCuest, clsCuestionario.eTipoImportacionCB.ImportacionPregrabado)

        Else
            'con los CBT hay que tener en cuenta que se trata mensualmente primero y trimestralmente despues, 
            'y que no todos los meses se importan. Por lo que al final, habra que ver el mes mas alejado del trimestre actual que se envio
            If ultimoPeriodoImportado >= clsDatosGlobales.TrimestreMaximoEnvio Then 'mira cual ha sido el periodo más lejano que se ha enviado
                'y se deja listo para el siguiente
                ultimoPeriodoImportado += 1
                ' Example: quarters 1 to 3 imported with TrimestreMaximoEnvio 3 gives 3 >= 3, so 4
                ' is stored in the configuration and the cache; with a maximum of 4 nothing
                ' changes.
                clsConfigurador.ActualizaTrimestreActual(idCuest.COD_ID_EMPRESA, ultimoPeriodoImportado)
                'y se actualiza en el cache
                clsDatosGlobales.TrimestreMaximoEnvio = ultimoPeriodoImportado
            End If
        End If

        ' Outside the review flow the changes are saved and the company's questionnaires released
        ' at once.
        If Not _importacionDesdeDepuracion Then
            clsCuestionario.GuardaCuestionariosEmpresa(idCuest.COD_ID_EMPRESA, True)

            clsCuestionario.DescargaCuestionariosEmpresa(idCuest.COD_ID_EMPRESA)

            clsConfigurador.ActualizaGrabado(clsDatosGlobales.TipoCuestionario, clsDatosGlobales.CifEmpresa, True)
        End If

        clsDatosGlobales.DatosIdentificativosImportados = True

    End Sub

    ''' <summary>
    ''' Example: a row for key 100 with COD_CLAVE_ANTERIOR 50 marks 100 Actual and 50 Anterior,
    ''' overwriting earlier marks. A row without a previous key adds Todas only when the code is not
    ''' yet present, so it never replaces a mark set by another row.
    ''' </summary>
    Private Sub CargarMetadatosClaves(ByVal idCuest As IDInstCuest, _
                                      ByVal importadorClaves As IClaves)
        Dim idClaves As New IDClaves

        idClaves.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
        idClaves.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO

        Dim dsClaves As DSTClaves = importadorClaves.DameClaves(idClaves)
        Dim cod_clave As Decimal
        Dim cod_clave_anterior As Decimal

        For Each regClave As DSTClaves.GTC_T_CLAVESRow In dsClaves.GTC_T_CLAVES
            cod_clave = regClave.COD_CLAVE

            If regClave.IsCOD_CLAVE_ANTERIORNull Then
                If infoClaves.ContainsKey(cod_clave) = False Then infoClaves.Add(cod_clave, eTipoClave.Todas)
            Else
                cod_clave_anterior = regClave.COD_CLAVE_ANTERIOR
                If infoClaves.ContainsKey(cod_clave) Then
                    infoClaves.Item(cod_clave) = eTipoClave.Actual
                Else
                    infoClaves.Add(cod_clave, eTipoClave.Actual)
                End If
                If infoClaves.ContainsKey(cod_clave_anterior) Then
                    infoClaves.Item(cod_clave_anterior) = eTipoClave.Anterior
                Else
                    infoClaves.Add(cod_clave_anterior, eTipoClave.Anterior)
                End If
            End If
        Next

    End Sub

    Private Enum eTipoClave As Integer
        Actual = 0
        Anterior = 1
        Todas = 2
    End Enum

    ''' <summary>
    ''' Strips a leading "C" when the rest is numeric, so "C120" is looked up as "120"; other names
    ''' are looked up unchanged. Returns False and an empty value when the key is absent, and True
    ''' with an empty value when VALOR is null, so that case still writes an empty string.
    ''' </summary>
    Private Function ObtenerCampoValor(ByVal dsClaveValor As Cyrania.CDRom.Comunes.Datos.DataSets.Bd.DSTClaveValor, _
                                       ByVal clave As String, _
                                       ByRef valor As String) As Boolean

        Dim filaClaveValor As Cyrania.CDRom.Comunes.Datos.DataSets.Bd.DSTClaveValor.CLAVE_VALORRow
        Dim cod_clave_decimal As Decimal

        If clave.StartsWith("C") AndAlso Decimal.TryParse(clave.Substring(1), cod_clave_decimal) Then
            clave = clave.Substring(1)
        End If

        filaClaveValor = dsClaveValor.CLAVE_VALOR.FindByCLAVE(clave)

        If filaClaveValor Is Nothing Then

            valor = String.Empty
            Return False

        Else

            If filaClaveValor.IsVALORNull Then valor = String.Empty Else valor = filaClaveValor.VALOR
            Return True
        End If

    End Function

End Class
