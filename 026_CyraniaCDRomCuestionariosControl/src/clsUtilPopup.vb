Option Strict Off
Option Explicit On
Imports Galvelor.garratra.controles
Imports Galvelor.garratra.controles.textboxes
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Galvelor.alviLia
Imports System.Windows.Forms


Imports Cyrania.CDRom.Depuracion.Formularios
Imports Cyrania.Garmenix.Gtc.Comunes


''' <summary>
''' Moves values between the form cache and the usrTxtEditClave controls of a popup
''' TableLayoutPanel.
''' </summary>
Public Class clsUtilPopup
    ''' <summary>
    ''' recupera del formCache todos los valores de los edits y los almacena en clases de negocio
    ''' </summary>
    ''' <param name="idCuest"></param>
    ''' <param name="tableLayout"></param>

    Public Shared Sub RecuperarValoresCamposEdits(idCuest As IDInstCuest, tableLayout As TableLayoutPanel)
        ' Only direct children of tableLayout are visited, since Controls is not recursive.
        ' Controls whose key is not in the cache are skipped.
        Dim campoEdit As usrTxtEditClave

        Dim frmCache As FormulValor
        frmCache = GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True)

        'recorro los controles del tablelayout
        For Each item As Control In tableLayout.Controls
            If TypeOf item Is usrTxtEditClave Then
                campoEdit = CType(item, usrTxtEditClave)

                ' recojo el valor del textBox c
                Dim fieldValue As IValorCampExpr
                fieldValue = frmCache.GetCamp(campoEdit.Clave)

                If Not fieldValue Is Nothing Then
                    'modifico el valor del campo con el texto introducido en el control
                    fieldValue.ValStr = campoEdit.Text
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Writes back only the column of the active quarter: column = trimestreActivo + 1, so
    ''' quarter 2 is column 3. COD_TRIMESTRE is not set here, so the cache used is the one for
    ''' whatever quarter idCuest already carries.
    ''' </summary>
    Public Shared Sub RecuperarValoresCamposEditsTrimestral(ByVal idCuest As IDInstCuest, ByVal trimestreActivo As Integer, tableLayout As TableLayoutPanel)
        Dim campoEdit As usrTxtEditClave

        Dim frmCache As FormulValor
        frmCache = GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True)

        'recorro los controles del tablelayout
        For Each item As Control In tableLayout.Controls
            If TypeOf item Is usrTxtEditClave AndAlso tableLayout.GetColumn(item) - 1 = trimestreActivo Then
                campoEdit = CType(item, usrTxtEditClave)

                ' recojo el valor del textBox c
                Dim fieldValue As IValorCampExpr
                fieldValue = frmCache.GetCamp(campoEdit.Clave)

                If Not fieldValue Is Nothing Then
                    'modifico el valor del campo con el texto introducido en el control
                    fieldValue.ValStr = campoEdit.Text
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Carga en un TableLayoutPanel (panelDetallesTablaLayout) los controles usrTxtEditClave y usrcbxtEditClave inicializando sus valores de:<br/>
    ''' - decimales, con la informacion obtenida de los datos definidos en GTC_T_CLAVES y GTC_T_TIPOS
    ''' </summary>
    ''' <param name="tableLayout">TableLayoutPanel de una ventana PopUp</param>
    Public Shared Sub InicializarCamposEdits(idCuest As IDInstCuest, tableLayout As TableLayoutPanel)
        Dim campoEdit As usrTxtEditClave
        Dim dsClaves As Cyrania.Garmenix.Gtc.Comunes.Datos.DatasetsCdRom.Metadatos.DstClaves
        Dim row As Cyrania.Garmenix.Gtc.Comunes.Datos.DatasetsCdRom.Metadatos.DstClaves.GTC_T_CLAVESRow
        Dim longitudMaximaMaximo As Integer
        Dim longitudMaximaMinimo As Integer

        ' Keys are looked up by accounting plan and questionnaire type only, not by exercise.
        Dim idClaves As New Metadatos.Interfaz.IDClaves
        idClaves.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
        idClaves.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
        ' The cache below is fetched for quarter 0.
        idCuest.COD_TRIMESTRE = 0

        'Obtengo los datos de las Claves
        dsClaves = Negocio.clsDatosGlobales.ImportadorClaves.DameClaves(idClaves)

        Dim frmCache As FormulValor
        frmCache = GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True)

        'recorro los controles del tablelayout y como resultado, cargo las claves de los EDits
        For Each item As Control In tableLayout.Controls
            If TypeOf item Is usrTxtEditClave Then
                campoEdit = CType(item, usrTxtEditClave)

                ' recojo el valor del textBox c
                Dim fieldValue As IValorCampExpr
                fieldValue = frmCache.GetCamp(campoEdit.Clave)

                If Not fieldValue Is Nothing Then
                    ' The text is loaded before the metadata lookup, so a control whose key is
                    ' missing from GTC_T_CLAVES still shows its value but keeps its previous
                    ' properties.
                    campoEdit.Text = fieldValue.ValStr
                End If

                ' The first character of Clave is dropped and the rest must be numeric, e.g.
                ' "X1234" gives 1234; otherwise the conversion throws.
                row = dsClaves.GTC_T_CLAVES.FindByCOD_PLAN_CONTABLECOD_TIPO_CUESTIONARIOCOD_CLAVE(idCuest.COD_PLAN_CONTABLE, idCuest.COD_TIPO_CUESTIONARIO, CDec(campoEdit.Clave.Substring(1)))
                If Not row Is Nothing Then
                    Dim configuracionClave As New stPropiedadesEdit

                    configuracionClave.clave = row.COD_CLAVE.ToString()
                    'descripcion formateadora con macros
                    configuracionClave.descripcion = row.DESCRIPCION
                    ' Passed ByRef so the replaced text is written back into the field.
                    EjecutaMacros(configuracionClave.descripcion, idCuest.COD_EJERCICIO)

                    'descripcion de ayuda con macros
                    If Not row.IsAYUDANull Then
                        configuracionClave.descripcionAyuda = row.AYUDA
                        EjecutaMacros(configuracionClave.descripcionAyuda, idCuest.COD_EJERCICIO)
                    Else
                        configuracionClave.descripcionAyuda = String.Empty
                    End If

                    If Not row.IsMAXIMONull Then
                        ' Length of the formatted value, sign included: MAXIMO 99999 gives 5,
                        ' MINIMO -100 gives 4.
                        longitudMaximaMaximo = row.MAXIMO.ToString.Length
                        configuracionClave.rangoMaximo = row.MAXIMO
                        configuracionClave.tieneRangoMaximo = True
                    Else
                        longitudMaximaMaximo = 0
                        configuracionClave.rangoMaximo = 0
                        configuracionClave.tieneRangoMaximo = False
                    End If
                    If Not row.IsMINIMONull Then
                        longitudMaximaMinimo = row.MINIMO.ToString.Length
                        configuracionClave.rangoMinimo = row.MINIMO
                        configuracionClave.tieneRangoMinimo = True
                    Else
                        longitudMaximaMinimo = 0
                        configuracionClave.rangoMinimo = 0
                        configuracionClave.tieneRangoMinimo = False
                    End If

                    'lo asigno al edit
                    campoEdit.PropiedadesEdit = configuracionClave

                    'asigna la longitud maxima del edit
                    If longitudMaximaMaximo > 0 AndAlso longitudMaximaMinimo > 0 Then
                        ' Only when both limits exist, e.g. 5 and 4 give 5. With one limit or
                        ' none the length falls back to 15.
                        campoEdit.LongitudMaxima = Math.Max(longitudMaximaMaximo, longitudMaximaMinimo)
                    Else
                        campoEdit.LongitudMaxima = 15
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Carga en un TableLayoutPanel (panelDetallesTablaLayout) los controles usrTxtEditClave y usrcbxtEditClave inicializando sus valores de:<br/>
    ''' - decimales, con la informacion obtenida de los datos definidos en GTC_T_CLAVES y GTC_T_TIPOS
    ''' </summary>
    ''' <param name="tableLayout">TableLayoutPanel de una ventana PopUp</param>
    ''' <param name="trimestreActivo">Trimestre que hay seleccionado en la ventana PopUp</param>
    Public Shared Sub InicializarCamposEditsTrimestral(idCuest As IDInstCuest, trimestreActivo As Integer, tableLayout As TableLayoutPanel)
        Dim campoEdit As usrTxtEditClave
        Dim dsClaves As Cyrania.Garmenix.Gtc.Comunes.Datos.DatasetsCdRom.Metadatos.DstClaves
        Dim row As Cyrania.Garmenix.Gtc.Comunes.Datos.DatasetsCdRom.Metadatos.DstClaves.GTC_T_CLAVESRow
        Dim longitudMaximaMaximo As Integer
        Dim longitudMaximaMinimo As Integer

        Dim idClaves As New Metadatos.Interfaz.IDClaves
        idClaves.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
        idClaves.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO

        'Obtengo los datos de las Claves
        dsClaves = Negocio.clsDatosGlobales.ImportadorClaves.DameClaves(idClaves)

        Dim frmCache As FormulValor
        ' Quarter i is shown in column i + 1. The cache for each quarter is fetched with True
        ' only for the active one.
        For i As Integer = 1 To 4
            ' COD_TRIMESTRE is left at 4 when the loop ends.
            idCuest.COD_TRIMESTRE = i
            Dim esTrimestreActivo As Boolean = (i = trimestreActivo)
            frmCache = GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, esTrimestreActivo)

            'recorro los controles del tablelayout y como resultado, cargo las claves de los EDits
            For Each item As Control In tableLayout.Controls
                If TypeOf item Is usrTxtEditClave Then
                    campoEdit = CType(item, usrTxtEditClave)
                    If tableLayout.GetColumn(campoEdit) - 1 = i Then

                        Dim fieldValue As IValorCampExpr
                        fieldValue = frmCache.GetCamp(campoEdit.Clave)
                        If Not fieldValue Is Nothing Then
                            campoEdit.Text = fieldValue.ValStr
                        End If

                        ' Only the active quarter's controls are editable.
                        campoEdit.Enabled = esTrimestreActivo

                        row = dsClaves.GTC_T_CLAVES.FindByCOD_PLAN_CONTABLECOD_TIPO_CUESTIONARIOCOD_CLAVE(idCuest.COD_PLAN_CONTABLE, idCuest.COD_TIPO_CUESTIONARIO, CDec(campoEdit.Clave.Substring(1)))
                        If Not row Is Nothing Then
                            Dim configuracionClave As New stPropiedadesEdit

                            configuracionClave.clave = row.COD_CLAVE.ToString()
                            'descripcion formateadora con macros
                            configuracionClave.descripcion = row.DESCRIPCION
                            EjecutaMacros(configuracionClave.descripcion, idCuest.COD_EJERCICIO)

                            'descripcion de ayuda con macros
                            If Not row.IsAYUDANull Then
                                ' If AYUDA is null, descripcionAyuda keeps the default of a
                                ' new stPropiedadesEdit instead of being set to empty.
                                configuracionClave.descripcionAyuda = row.AYUDA
                                EjecutaMacros(configuracionClave.descripcionAyuda, idCuest.COD_EJERCICIO)
                            End If

                            If Not row.IsMAXIMONull Then
                                ' As in the annual version, the length is that of the
                                ' formatted value, sign and decimals included.
                                longitudMaximaMaximo = row.MAXIMO.ToString.Length
                                configuracionClave.rangoMaximo = row.MAXIMO
                                configuracionClave.tieneRangoMaximo = True
                            Else
                                longitudMaximaMaximo = 0
                                configuracionClave.rangoMaximo = 0
                                configuracionClave.tieneRangoMaximo = False
                            End If
                            If Not row.IsMINIMONull Then
                                longitudMaximaMinimo = row.MINIMO.ToString.Length
                                configuracionClave.rangoMinimo = row.MINIMO
                                configuracionClave.tieneRangoMinimo = True
                            Else
                                longitudMaximaMinimo = 0
                                configuracionClave.rangoMinimo = 0
                                configuracionClave.tieneRangoMinimo = False
                            End If

                            'lo asigno al edit
                            campoEdit.PropiedadesEdit = configuracionClave

                            'asigna la longitud maxima del edit
                            If longitudMaximaMaximo > 0 OrElse longitudMaximaMinimo > 0 Then
                                ' Either limit is enough here, e.g. MAXIMO 1000 with no MINIMO
                                ' gives 4. With neither, LongitudMaxima keeps its previous
                                ' value and gets no default of 15.
                                campoEdit.LongitudMaxima = Math.Max(longitudMaximaMaximo, longitudMaximaMinimo)
                            End If
                        End If
                    End If
                End If
            Next
        Next
    End Sub

    Private Shared Sub EjecutaMacros(ByRef descripcion As String, ejercicio As Integer)
        descripcion = descripcion.Replace("@EJERACT", ejercicio)
        descripcion = descripcion.Replace("@EJERANT", ejercicio - 1)
        descripcion = descripcion.Replace("@EJERAA", ejercicio - 2)
    End Sub


End Class
