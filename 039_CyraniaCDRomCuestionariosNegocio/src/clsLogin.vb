' Classifies a CIF and a company code typed at login against configuration datasets. ValidarCIF
' checks the CIF's format and then looks it up in the configuration. ValidarCifCodigos first
' requires the two typed codes to match, then normalises them and verifies the code for the
' questionnaire type. After that it searches the current configuration, then the previous one,
' then the CIF's earlier code, and the first hit decides the result. ValidarCifCodigo is the
' single-code variant and checks only the current configuration. Both code validators report the
' CIF that owns the code through cifEncontrado.
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Comunes.AccesoRecursos
Public Class clsLogin

    Public Enum enumValidacionCIF
        CIFIncorrecto
        CIFNuevo
        CIFConocidoSinCodigo
        CIFConocidoConCodigo
    End Enum

    Public Enum enumValidacionCIFCodigo
        CodigoNoValido
        CodigosDiferentes
        CodigoUsadoMismoCIF
        CodigoUsadoOtroCIF
        CodigoUsadoOtroCIFAnosAnteriores
        CodigoDistintoCIFAnterior
        CodigoNuevo
    End Enum

    Public Shared Function ValidarCIF(ByVal cif As String, ByVal ds As DSTConfigCuestionarios, ByRef codigoCIF As String) As clsLogin.enumValidacionCIF
        ' Cleared first, so only CIFConocidoConCodigo returns a non-empty code.
        codigoCIF = String.Empty

        If Not Global.Cyrania.CDRom.Comunes.Utils.Cif.ComprobarCIF(cif) Then
            Return enumValidacionCIF.CIFIncorrecto
        End If

        ' With no configuration, any well-formed CIF is treated as new.
        If ds Is Nothing Then
            Return enumValidacionCIF.CIFNuevo
        End If

        Dim fila As DSTConfigCuestionarios.DATOS_EMPRESARow = ds.DATOS_EMPRESA.FindByCIF(cif)
        If fila Is Nothing Then
            Return enumValidacionCIF.CIFNuevo
        End If

        ' IsCODIGONull is tested first because reading a null typed-dataset column throws. A null
        ' code and an empty code are both treated as no code.
        If fila.IsCODIGONull OrElse fila.CODIGO = String.Empty Then
            Return enumValidacionCIF.CIFConocidoSinCodigo
        End If

        codigoCIF = fila.CODIGO.ToString
        Return enumValidacionCIF.CIFConocidoConCodigo
    End Function

    ''' <summary>
    ''' Valida que un código sea válido, comprobando su validez contra el dataset con la
    ''' configuración actual y la configuración anterior del tipo de cuestionario.
    ''' </summary>
    ''' <param name="CIF"></param>
    ''' <param name="codigo1"></param>
    ''' <param name="codigo2"></param>
    ''' <param name="dsConfigActual">Los datos actuales de la empresa desde la configuración</param>
    ''' <param name="cifEncontrado"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ValidarCifCodigos(ByVal CIF As String, ByRef codigo1 As String, ByRef codigo2 As String, tipoCuestionario As Enumeraciones.enumTipoCuestionario, ByVal dsConfigActual As DSTConfigCuestionarios, ByVal dsConfigAnterior As DSTConfigCuestionarios, ByRef cifEncontrado As String) As enumValidacionCIFCodigo
        Dim esValido As Boolean = False
        Dim codigoEncontrado As String

        cifEncontrado = String.Empty

        ' The comparison happens before normalising, so "007" and "7" count as different even
        ' though both would become "7".
        If codigo1 <> codigo2 Then
            Return enumValidacionCIFCodigo.CodigosDiferentes
        End If

        ' Normalising removes leading zeros: "007" becomes "7". Because the parameter is ByRef,
        ' the caller receives the normalised text. A numeric value beyond the Integer range makes
        ' CInt throw OverflowException.
        If IsNumeric(codigo1) Then
            codigo1 = CInt(codigo1).ToString
        End If

        If IsNumeric(codigo2) Then
            codigo2 = CInt(codigo2).ToString
        End If

        ' Any type other than CBA or CBT leaves esValido False, so it returns CodigoNoValido.
        Select Case tipoCuestionario
            Case Enumeraciones.enumTipoCuestionario.CBA   'cba
                esValido = CodigoEmpresa.VerificaCodigoCBA(codigo1)
            Case Enumeraciones.enumTipoCuestionario.CBT 'cbt
                esValido = CodigoEmpresa.VerificaCodigoCBT(codigo1)

        End Select

        If Not esValido Then
            Return enumValidacionCIFCodigo.CodigoNoValido
        End If

        ' The current configuration is checked first, so a code found there never reaches the
        ' previous-period checks.
        cifEncontrado = DameCifParaCodigo(codigo1, dsConfigActual)
        If cifEncontrado <> String.Empty Then
            If cifEncontrado = CIF Then
                Return enumValidacionCIFCodigo.CodigoUsadoMismoCIF
            Else
                Return enumValidacionCIFCodigo.CodigoUsadoOtroCIF
            End If
        End If

        ' Only a code absent from the current configuration gets here. A match on another CIF is
        ' then reported as a use in earlier years.
        cifEncontrado = DameCifParaCodigo(codigo1, dsConfigAnterior)
        If cifEncontrado <> String.Empty Then
            If cifEncontrado = CIF Then
                Return enumValidacionCIFCodigo.CodigoUsadoMismoCIF
            Else
                Return enumValidacionCIFCodigo.CodigoUsadoOtroCIFAnosAnteriores
            End If
        End If


        ' This catches a CIF that had a different code last period. For example, a CIF that had
        ' code 12 and now enters 15 gets CodigoDistintoCIFAnterior for CBA. For CBT the same case
        ' falls through to CodigoNuevo.
        codigoEncontrado = DameCodigoParaCif(CIF, dsConfigAnterior)
        If codigoEncontrado <> String.Empty AndAlso codigoEncontrado <> codigo1 Then
            If tipoCuestionario = Enumeraciones.enumTipoCuestionario.CBA Then
                Return enumValidacionCIFCodigo.CodigoDistintoCIFAnterior
            End If
        End If

        Return enumValidacionCIFCodigo.CodigoNuevo 'Todo correcto
    End Function
    ''' <summary>
    ''' Same checks as ValidarCifCodigos, but without the matching second code and without the
    ''' previous-period dataset.
    ''' </summary>
    Public Shared Function ValidarCifCodigo(ByVal CIF As String, ByRef codigo1 As String, tipoCuestionario As Enumeraciones.enumTipoCuestionario, ByVal dsConfigActual As DSTConfigCuestionarios, ByRef cifEncontrado As String) As enumValidacionCIFCodigo
        Dim esValido As Boolean = False

        cifEncontrado = String.Empty

        If IsNumeric(codigo1) Then
            codigo1 = CInt(codigo1).ToString
        End If

        Select Case tipoCuestionario
            Case Enumeraciones.enumTipoCuestionario.CBA   'cba
                esValido = CodigoEmpresa.VerificaCodigoCBA(codigo1)
            Case Enumeraciones.enumTipoCuestionario.CBT 'cbt
                esValido = CodigoEmpresa.VerificaCodigoCBT(codigo1)

        End Select

        If Not esValido Then
            Return enumValidacionCIFCodigo.CodigoNoValido
        End If

        cifEncontrado = DameCifParaCodigo(codigo1, dsConfigActual)
        If cifEncontrado <> String.Empty Then
            If cifEncontrado = CIF Then
                Return enumValidacionCIFCodigo.CodigoUsadoMismoCIF
            Else
                Return enumValidacionCIFCodigo.CodigoUsadoOtroCIF
            End If
        End If

        Return enumValidacionCIFCodigo.CodigoNuevo 'Todo correcto
    End Function

    Private Shared Function DameCifParaCodigo(ByVal codigo As String, ByVal dsConfig As DSTConfigCuestionarios) As String
        Dim cifEncontrado As String

        If dsConfig Is Nothing Then
            Return String.Empty
        End If

        ' Single quotes are doubled for the DataTable filter syntax, so O'X becomes 'O''X'.
        Dim filtro As String = "CODIGO='" & Replace(codigo, "'", "''") & "'"
        Dim FilasEncontradas As DataRow() = dsConfig.DATOS_EMPRESA.Select(filtro)
        If FilasEncontradas Is Nothing OrElse FilasEncontradas.Length = 0 Then
            cifEncontrado = String.Empty
        Else
            ' When several rows share the code, the CIF of the first row returned by Select is
            ' used.
            cifEncontrado = CType(FilasEncontradas(0), DSTConfigCuestionarios.DATOS_EMPRESARow).CIF
        End If

        Return cifEncontrado
    End Function

    Private Shared Function DameCodigoParaCif(ByVal cif As String, ByVal dsConfig As DSTConfigCuestionarios) As String
        Dim codigoEncontrado As String

        If dsConfig Is Nothing Then
            Return String.Empty
        End If

        Dim filtro As String = "CIF='" & Replace(cif, "'", "''") & "'"
        Dim FilasEncontradas As DataRow() = dsConfig.DATOS_EMPRESA.Select(filtro)
        If FilasEncontradas Is Nothing OrElse FilasEncontradas.Length = 0 Then
            codigoEncontrado = String.Empty
        Else
            Dim filaEncontrada As DSTConfigCuestionarios.DATOS_EMPRESARow = CType(FilasEncontradas(0), DSTConfigCuestionarios.DATOS_EMPRESARow)
            ' A row with a null code gives the same empty result as no row at all.
            If filaEncontrada.IsCODIGONull Then
                codigoEncontrado = String.Empty
            Else
                codigoEncontrado = filaEncontrada.CODIGO
            End If
        End If

        Return codigoEncontrado
    End Function


End Class
