Option Strict Off
Option Explicit On
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Cuestionarios.Negocio.clsDatosGlobales
Imports Cyrania.CDRom.Cuestionarios.Negocio.clsCnaes
Imports Cyrania.CDRom.Cuestionarios.Negocio.clsCnaes25
Imports Cyrania.CDRom.Cuestionarios.Negocio.clsCuestionario
Imports Galvelor.AlviLia
Imports Galvelor.GARRATRA.Controles
Imports Cyrania.CDRom.Depuracion.Formularios

''' <summary>
''' Shared helpers that act on the CNAE09 keys listed in ListaClavesCnae09Tiene25, and only for
''' CBA questionnaires of exercise 2024.
''' </summary>
Public Class clsValidarConversionCNAE09a25



    ''' <summary>Convierte los campos CNAE09 de la importación del cuestionario CBA 2024 que deberian convertirse a CNAE25.</summary>
    ''' <param name="idCuest"></param>
    Public Shared Sub ConvertirCamposCNAE09Importacion(idCuest As IDInstCuest, propietario As IWin32Window)

        ' Any other questionnaire type or exercise returns without reading the cache or
        ' showing any dialog.
        If idCuest.COD_TIPO_CUESTIONARIO = "CBA" AndAlso idCuest.COD_EJERCICIO = 2024 Then
            Dim frmCache As FormulValor
            frmCache = GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True)
            For Each claveCNAE09 As String In ListaClavesCnae09Tiene25

                ' recojo el valor del cnae09
                Dim fieldValue As IValorCampExpr
                Dim valor As String = String.Empty
                fieldValue = frmCache.GetCamp(claveCNAE09)
                ' Keys missing from the cache are skipped, so no prompt is shown for them.
                If Not fieldValue Is Nothing Then
                    ' Import passes True, so an unknown code's message includes the value, and
                    ' cancelling the CNAE25 choice clears both fields.
                    valor = fieldValue.ValStr
                    'convierto el valor del cnae09
                    ConvertirCampoCNAE09(idCuest, claveCNAE09, valor, propietario, True)

                End If
            Next
        End If

    End Sub
    ''' <summary>Convierte y valida los campos CNAE09 al guardar el cuestionario, que deberian convertirse a CNAE25.</summary>
    ''' <param name="idCuest"></param>
    ''' <param name="propietario"></param>
    Public Shared Function ConvertirValidarCamposCNAE09Guardado(idCuest As IDInstCuest, propietario As IWin32Window) As Boolean

        If idCuest.COD_TIPO_CUESTIONARIO = "CBA" AndAlso idCuest.COD_EJERCICIO = 2024 Then
            Dim frmCache As FormulValor
            frmCache = GestorDepuracion.singletonGestorDepuracion.Instancia.DameFormulsGlob.DameFormulValor(idCuest, True)
            For Each claveCNAE09 As String In ListaClavesCnae09Tiene25

                ' recojo el valor del cnae09
                Dim fieldValue As IValorCampExpr
                Dim valor As String = String.Empty
                fieldValue = frmCache.GetCamp(claveCNAE09)
                If Not fieldValue Is Nothing Then
                    valor = fieldValue.ValStr
                    'convierto el valor del cnae09
                    ConvertirCampoCNAE09(idCuest, claveCNAE09, valor, propietario, False)
                    valor = DameValorClave(idCuest, claveCNAE09)

                    'validación del campo que me lleva al cnae25
                    If Not String.IsNullOrEmpty(valor) Then
                        ' valor is read again after conversion, because the
                        ' conversion writes to the cache and not to this variable.
                        Dim claveCNAE25 As String = DameCodClaveCNAE25(claveCNAE09)
                        fieldValue = frmCache.GetCamp(claveCNAE25)
                        ' A CNAE25 key missing from the cache does not block saving; only a
                        ' present but empty one does. Returning here also stops the loop, so
                        ' later keys are not converted in this call.
                        If Not fieldValue Is Nothing AndAlso String.IsNullOrEmpty(fieldValue.ValStr) Then
                            'hemos encontrado una clave CNAE09 relacionada con CNAEA25 que no tiene valor informado. No podemos guardar el cuestionario hasta que se haya informado
                            'me salgo, no momento de hacer el estudio de los datos que debe almacernarse
                            Return False
                        End If
                    End If

                End If
            Next

        End If
        ' Also reached for questionnaires that are not CBA 2024.
        Return True
    End Function
    ''' <summary>Convierte los campos CNAE09 segun lo indicado por el usuario, en informar campos CNAE25.</summary>
    ''' <param name="idCuest"></param>
    ''' <param name="codClaveCNAE09"></param>
    ''' <param name="valor"></param>
    Public Shared Sub ConvertirCampoCNAE09(idCuest As IDInstCuest, codClaveCNAE09 As String, valor As String, propietario As IWin32Window, Optional esImportacion As Boolean = False)


        Dim valorActual As String = valor
        Dim valorCNAE25 As String
        ' An empty value skips the existence check; only a non-empty unknown code opens the
        ' selection dialog.
        If valor <> String.Empty AndAlso Not Negocio.clsCnaes.ExisteCnae(valor) Then
            Dim texto As String
            If esImportacion Then
                texto = String.Format(My.Resources.Missatges.CNAEInexistenteImportacion, valor)
            Else
                texto = My.Resources.Missatges.CNAEInexistente
            End If

            GestorMensajes.Mensaje.MostrarInformacion(texto, My.Resources.Missatges.MsgBox_Caption_CnaeInexistente, propietario)
            Dim frm As New frmSeleccionCnae
            If (frm.ShowDialog() = DialogResult.OK) Then
                valorActual = frm.ValorCnaeSeleccionado
            Else
                ' Cancelling the selection empties the CNAE09 field.
                valorActual = String.Empty
            End If
            'guardo el valor seleccionado
            CambiaValorClave(idCuest, codClaveCNAE09, valorActual)
            frm.Dispose()
            frm = Nothing
        End If

        ' Runs after the existence check, which applies to any key; the CNAE25 pairing applies
        ' only to the listed keys of CBA 2024.
        If idCuest.COD_TIPO_CUESTIONARIO = "CBA" AndAlso idCuest.COD_EJERCICIO = 2024 AndAlso ListaClavesCnae09Tiene25.Contains(codClaveCNAE09) Then
            Dim claveCNAE25 As String = DameCodClaveCNAE25(codClaveCNAE09)

            'si no hay valor CNAE09, insertamos vacio y nos salimos
            If valorActual = String.Empty Then
                ' An empty CNAE09 also empties its paired CNAE25.
                CambiaValorClave(idCuest, claveCNAE25, valorActual)
                Exit Sub
            End If

            Dim listCnae25 As List(Of String) = Cnae9ACnae25(valorActual)
            'si la lista no tiene valores, informamos de que no disponemos de asociaciones entre el CNAE09 y el CNAE25
            If listCnae25.Count = 0 Then
                ' The CNAE25 is left unchanged, so an empty one still makes the save check
                ' fail.
                GestorMensajes.Mensaje.MostrarExclamacion(My.Resources.Missatges.CNAE09NoRelacion05, My.Resources.Missatges.MsgBox_Caption_AsociacionCnae09conCnae25, propietario)
                Exit Sub
            End If

            'dameCnae25 ya existente
            valorCNAE25 = DameValorClave(idCuest, claveCNAE25)

            'cnae25 actual, si no esta en la lista de desplegable, lo borro y lo pido de nuevo
            If String.IsNullOrEmpty(valorCNAE25) OrElse Not listCnae25.Contains(valorCNAE25) Then

                'existe una relacion 1 a 1 entre CNAE09 y CNAE25, almaceno el CNAE25
                If listCnae25.Count = 1 Then
                    ' Reached only when the stored CNAE25 is empty or not among the
                    ' candidates; a valid one is kept without prompting. With a single
                    ' candidate it is stored after an informational message.
                    Dim dicCnaes As Dictionary(Of String, String) = Negocio.clsCnaes25.DameDiccCnaeDesc()
                    Dim valorRelacion As String = String.Empty
                    If dicCnaes.ContainsKey(listCnae25.Item(0)) Then
                        ' Shown as "code: description", or as the bare code when it has no
                        ' description.
                        valorRelacion = listCnae25.Item(0) + ": " + dicCnaes.Item(listCnae25.Item(0))
                    Else
                        valorRelacion = listCnae25.Item(0)
                    End If
                    GestorMensajes.Mensaje.MostrarInformacion(String.Format(My.Resources.Missatges.CNAE09Relacion1a1Con05, valorRelacion), My.Resources.Missatges.MsgBox_Caption_AsociacionCnae09conCnae25, propietario)
                    CambiaValorClave(idCuest, claveCNAE25, listCnae25.Item(0))
                    Exit Sub
                End If

                'si hay varios relacionados, muestro formulario para chequeo
                Using frm As New frmSeleccionCnae25
                frm.CodigoCNAE09 = valorActual
                ' The description comes from the CNAE09 dictionary and stays blank if the code
                ' is not in it.
                Dim diccCnaes As Dictionary(Of String, String) = Negocio.clsCnaes.DameDiccCnaeDesc()
                Dim descripcion As String = String.Empty
                If diccCnaes.ContainsKey(valorActual) Then
                    descripcion = diccCnaes.Item(valorActual)
                End If
                frm.DescripcionCNAE09 = descripcion
                frm.ListaCnaes25 = listCnae25
                If (frm.ShowDialog() = DialogResult.OK) Then
                    'guardo el valor seleccionado
                    CambiaValorClave(idCuest, claveCNAE25, frm.ValorCnaeSeleccionado)
                    Exit Sub
                Else
                    'si la salida es NO, entonces borramos el CNAE09 o el CNAE25 si esta mal
                    'importacion y CANCEL
                    If esImportacion Then
                        'en la importacion, no tengo que chequear el valor del CNAE25, por tanto no me la he jugado con la seleccion
                        CambiaValorClave(idCuest, codClaveCNAE09, String.Empty)
                        ' On import, cancelling clears the pair so no half-converted value
                        ' remains.
                        CambiaValorClave(idCuest, claveCNAE25, String.Empty)
                        Exit Sub
                    Else

                        ' caso de guardado, hay que chequear si el valor es correcto. Si no es correcto, hay que borrarlo
                        valorCNAE25 = DameValorClave(idCuest, claveCNAE25)
                        'si no es vacio y no esta entre los posibles valores del desplegable
                        If Not String.IsNullOrEmpty(valorCNAE25) AndAlso listCnae25.IndexOf(valorCNAE25) < 0 Then
                            ' On save the CNAE09 is kept. Clearing an invalid CNAE25 leaves
                            ' the pair empty, which makes ConvertirValidarCamposCNAE09Guardado
                            ' return False.
                            CambiaValorClave(idCuest, claveCNAE25, String.Empty)
                        End If
                    End If
                End If
                End Using
            End If
        End If
    End Sub



End Class
