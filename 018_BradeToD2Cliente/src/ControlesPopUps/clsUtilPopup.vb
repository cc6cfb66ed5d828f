' Copies values between the popup's key-bound text boxes and the global formula value of a
' questionnaire, in both directions. Both public methods walk the controls of the given
' TableLayoutPanel and match each box by its Clave against the fields of the FormulValor taken
' from the debugging manager singleton. InicializarCamposEdits fills each box from its field. It
' also looks up the key's row in the cached key metadata to set the description, help text and
' either a numeric range or a text length. RecuperarValoresCamposEdits writes the box texts back
' into the same fields. Descriptions and help texts go through EjecutaMacros, which swaps year
' placeholders for the deposit year and the two years before it.
Imports BradeTo.D2.Depuracion.Formularios.GestorDepuracion
Imports BradeTo.D2.Depuracion.Interfaz

Namespace ControlesPopUps
Public Class clsUtilPopup
    ''' <summary>
    ''' Recupera los valores de la tabla de propiedades y lo mete en el formulario
    ''' </summary>
    Public Shared Sub RecuperarValoresCamposEdits(ByVal idCuest As InfoCuest, ByVal tableLayout As TableLayoutPanel)

        Dim cuadroTexto As ControlesPopUps.usrTxtEditClave
        Dim cuadroTextoClave As ControlesPopUps.usrTxtEditClaveTexto

        ' The same FormulValor is used for every box, so all fields read and written here belong
        ' to this one questionnaire.
        Dim formulValor As Galvelor.AlviLia.FormulValor = singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest)

        Dim valCamp As Galvelor.AlviLia.IValorCampExpr

        ' Only the two key-bound text box types are handled; every other control in the panel is
        ' passed over.
        For Each control As Control In tableLayout.Controls

            If TypeOf control Is ControlesPopUps.usrTxtEditClave Then

                cuadroTexto = CType(control, ControlesPopUps.usrTxtEditClave)

                'Ponemos el valor
                valCamp = formulValor.GetCamp(CType(cuadroTexto, ControlesPopUps.usrTxtEditClave).Clave)
                ' If GetCamp finds no field for the Clave, the box text is dropped and nothing is
                ' written for it.
                If Not valCamp Is Nothing Then valCamp.ValStr = CType(cuadroTexto, ControlesPopUps.usrTxtEditClave).Text


            ElseIf TypeOf control Is ControlesPopUps.usrTxtEditClaveTexto Then

                cuadroTextoClave = CType(control, ControlesPopUps.usrTxtEditClaveTexto)

                'Ponemos el valor
                valCamp = formulValor.GetCamp(CType(cuadroTextoClave, ControlesPopUps.usrTxtEditClaveTexto).Clave)
                If Not valCamp Is Nothing Then valCamp.ValStr = CType(cuadroTextoClave, ControlesPopUps.usrTxtEditClaveTexto).Text


            End If

        Next

    End Sub

    ''' <summary>
    ''' Inicializa los controles del formulario con sus propiedades y sus valores si los hubiera
    ''' </summary>
    Public Shared Sub InicializarCamposEdits(ByVal idCuest As BradeTo.D2.Depuracion.Interfaz.InfoCuest, ByVal tableLayout As TableLayoutPanel)

        ' The quarter code is reset to 0 before idCuest is passed to the key cache and to the
        ' formula lookup below.
        idCuest.COD_TRIMESTRE = 0

        ' Key metadata for this questionnaire, looked up later by accounting plan, questionnaire
        ' type and key code.
        Dim dsClaves As Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTClaves = BradeTo.D2.Depuracion.Formularios.Cache.Claves.DameClaves(idCuest)
        Dim filClave As Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTClaves.GTC_T_CLAVESRow
        Dim longMaximo As Integer
        Dim longMinimo As Integer

        Dim cuadroTexto As ControlesPopUps.usrTxtEditClave
        Dim cuadroTextoClave As ControlesPopUps.usrTxtEditClaveTexto

        Dim formulValor As Galvelor.AlviLia.FormulValor = singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest)

        Dim valCamp As Galvelor.AlviLia.IValorCampExpr

        For Each control As Control In tableLayout.Controls

            If TypeOf control Is ControlesPopUps.usrTxtEditClave Then

                cuadroTexto = CType(control, ControlesPopUps.usrTxtEditClave)

                'Ponemos el valor
                valCamp = formulValor.GetCamp(CType(cuadroTexto, ControlesPopUps.usrTxtEditClave).Clave)
                ' The value is loaded first, so a box keeps its value even when no metadata row is
                ' found for its key below.
                If Not valCamp Is Nothing Then CType(cuadroTexto, ControlesPopUps.usrTxtEditClave).Text = valCamp.ValStr

                'Ponemos las propiedades
                filClave = dsClaves.GTC_T_CLAVES.FindByCOD_PLAN_CONTABLECOD_TIPO_CUESTIONARIOCOD_CLAVE(CType(idCuest.COD_PLAN_CONTABLE, Decimal), idCuest.COD_TIPO_CUESTIONARIO, CType(CType(cuadroTexto, ControlesPopUps.usrTxtEditClave).Clave.Substring(1), Decimal))
                ' Without a matching row, the box gets no properties and its maximum length is
                ' left as it was.
                If Not filClave Is Nothing Then
                    Dim propiedadesEditCtrl As stPropiedadesEdit = Nothing
                    With propiedadesEditCtrl
                        .clave = filClave.COD_CLAVE.ToString
                        .descripcion = filClave.DESCRIPCION
                        ' EjecutaMacros rewrites the field in place through its ByRef parameter.
                        EjecutaMacros(.descripcion, idCuest.COD_EJERCICIO_DEPOSITO)
                        If Not filClave.IsAYUDANull() Then
                            .descripcionAyuda = filClave.AYUDA
                            EjecutaMacros(.descripcionAyuda, idCuest.COD_EJERCICIO_DEPOSITO)
                        Else
                            .descripcionAyuda = String.Empty
                        End If
                        ' Each bound is kept both as a value and as the length of its string form.
                        ' A missing bound gives length 0 and clears its flag.
                        If Not filClave.IsMAXIMONull() Then
                            longMaximo = filClave.MAXIMO.ToString.Length()
                            .rangoMaximo = filClave.MAXIMO
                            .tieneRangoMaximo = True
                        Else
                            longMaximo = 0
                            .rangoMaximo = Nothing
                            .tieneRangoMaximo = False
                        End If
                        If Not filClave.IsMINIMONull() Then
                            longMinimo = filClave.MINIMO.ToString.Length()
                            .rangoMinimo = filClave.MINIMO
                            .tieneRangoMinimo = True
                        Else
                            longMinimo = 0
                            .rangoMinimo = Nothing
                            .tieneRangoMinimo = False
                        End If
                    End With

                    CType(cuadroTexto, ControlesPopUps.usrTxtEditClave).PropiedadesEdit = propiedadesEditCtrl

                    ' The text length is limited only when both bounds exist, and it takes the
                    ' longer of the two strings. For example, MAXIMO 999999 (6 characters) and
                    ' MINIMO -50 (3 characters) give a maximum length of 6. If only one bound is
                    ' present, the default of 15 applies.
                    If longMaximo > 0 AndAlso longMinimo > 0 Then
                        ' The key box is set through its TextoCadena type to reach LongitudMaxima.
                        CType(cuadroTexto, Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena).LongitudMaxima = Math.Max(longMaximo, longMinimo)
                    Else
                        'Establecemos por defecto 15
                        CType(cuadroTexto, Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena).LongitudMaxima = 15
                    End If

                End If

            ElseIf TypeOf control Is ControlesPopUps.usrTxtEditClaveTexto Then

                cuadroTextoClave = CType(control, ControlesPopUps.usrTxtEditClaveTexto)

                'Ponemos el valor
                valCamp = formulValor.GetCamp(CType(cuadroTextoClave, ControlesPopUps.usrTxtEditClaveTexto).Clave)
                If Not valCamp Is Nothing Then CType(cuadroTextoClave, ControlesPopUps.usrTxtEditClaveTexto).Text = valCamp.ValStr

                'Ponemos las propiedades
                filClave = dsClaves.GTC_T_CLAVES.FindByCOD_PLAN_CONTABLECOD_TIPO_CUESTIONARIOCOD_CLAVE(CType(idCuest.COD_PLAN_CONTABLE, Decimal), idCuest.COD_TIPO_CUESTIONARIO, CType(CType(cuadroTextoClave, ControlesPopUps.usrTxtEditClaveTexto).Clave.Substring(1), Decimal))
                If Not filClave Is Nothing Then
                    Dim propiedadesEditCtrl As stPropiedadesEdit = Nothing
                    With propiedadesEditCtrl
                        .clave = filClave.COD_CLAVE.ToString
                        .descripcion = filClave.DESCRIPCION
                        EjecutaMacros(.descripcion, idCuest.COD_EJERCICIO_DEPOSITO)
                        If Not filClave.IsAYUDANull() Then
                            .descripcionAyuda = filClave.AYUDA
                            EjecutaMacros(.descripcionAyuda, idCuest.COD_EJERCICIO_DEPOSITO)
                        Else
                            .descripcionAyuda = String.Empty
                        End If
                        ' Text boxes get a character length limit from LONG_MAX instead of a
                        ' numeric range, and no LongitudMaxima is set on them here.
                        If Not filClave.IsLONG_MAXNull() Then
                            .longitudMaxima = filClave.LONG_MAX
                            .tieneLongitudMaxima = True
                        Else
                            .longitudMaxima = Nothing
                            .tieneLongitudMaxima = False
                        End If
                    End With

                    CType(cuadroTextoClave, ControlesPopUps.usrTxtEditClaveTexto).PropiedadesEdit = propiedadesEditCtrl
                End If

            End If

        Next

    End Sub

    Private Shared Sub EjecutaMacros(ByRef descripcion As String, ByVal ejercicio As Integer)

        descripcion = descripcion.Replace("@EJERACT", CType(ejercicio, String))
        descripcion = descripcion.Replace("@EJERANT", CType(ejercicio - 1, String))
        descripcion = descripcion.Replace("@EJERAA", CType(ejercicio - 2, String))

    End Sub

End Class
End Namespace
