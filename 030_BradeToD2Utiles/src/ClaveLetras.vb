Imports BradeTo.D2.Comunes.DataSets
Imports Galvelor.AlviLia

''' <summary>
''' Clave de letras del depósito (C8081010) y valores de las claves que dicen si hay datos de
''' titulares reales (C8080827) y de servicios a terceros (C8080831).
''' </summary>
Public Class ClaveLetras

    ''' <summary>
    ''' Posiciones 5 en adelante de la clave de letras: clave de la que sale el carácter y primer
    ''' ejercicio en que figura. Las leen TipoCuest (0 a 4) y HayAdjuntos (6 gestión, 7 auditoría,
    ''' 8 autocartera, 9 convocatoria, 10 SICAV, 21 ESEF, 23 ISPXP). La de titular real entró en
    ''' 2018 delante de la última de entonces, que antes era la 19.
    ''' </summary>
    Private Shared ReadOnly Indicadores As String(,) = {
        {"C9000000", "0"}, {"C8080807", "0"}, {"C8080817", "0"}, {"C8080809", "0"}, {"C8080823", "0"},
        {"C8080821", "0"}, {"C8080825", "0"}, {"C8080812", "0"}, {"C8080836", "0"}, {"C8080837", "0"},
        {"C8080819", "0"}, {"C8080811", "0"}, {"C8080828", "0"}, {"C8080829", "0"},
        {"C8080827", "2018"}, {"C8080826", "0"}, {"C8080834", "2020"}, {"C8080831", "2019"}, {"C8080838", "2025"}}

    ''' <summary>
    ''' Cinco dígitos del modelo de Balance, Cuenta de resultados, Memoria, Patrimonio neto y Flujos
    ''' de efectivo (1 Normal, 2 Abreviado, 3 Pymes, 4 Consolidado, 5 ConsolidadoESEF, 6 Emprendedor,
    ''' 0 no se presenta) según el subtipo del cuestionario, y después un carácter por indicador: su
    ''' primer carácter, o 0 si está vacío o el formulario no lo tiene.
    ''' </summary>
    Public Shared Function CalculaClaveDeLetras(ByVal fv As FormulValor, ByVal ejercicio As Integer) As String
        Dim clave As New System.Text.StringBuilder(ModelosApartados(SubtipoCuest.Parse(Valor(fv, "ID_SUBTIPOCUEST"))))
        For i As Integer = 0 To Indicadores.GetLength(0) - 1
            If ejercicio >= CInt(Indicadores(i, 1)) Then
                Dim v As String = Valor(fv, Indicadores(i, 0))
                clave.Append(If(v = String.Empty, "0", v.Substring(0, 1)))
            End If
        Next
        Return clave.ToString
    End Function

    ''' <summary>
    ''' "1" si hay algún dato de titulares reales (C8210000 a C8234002, lo que borra BorraTR), "0"
    ''' si no. Sin incluirFechaCambio no cuentan el tipo de actualización ni la fecha del cambio
    ''' (C8234001, C8234002); con sinCovid no cuentan las claves Covid que caen en ese rango
    ''' (C8220000 a C8220170).
    ''' </summary>
    Public Shared Function DameValorTR(ByVal fv As FormulValor, ByVal incluirFechaCambio As Boolean, ByVal sinCovid As Boolean) As String
        For i As Integer = 8210000 To 8234002
            If Not incluirFechaCambio AndAlso i >= 8234001 Then Exit For
            If sinCovid AndAlso i >= 8220000 AndAlso i <= 8220170 Then Continue For
            If Valor(fv, "C" & i) <> String.Empty Then Return "1"
        Next
        Return "0"
    End Function

    ''' <summary>
    ''' "1" si hay algún dato de servicios a terceros, "0" si no. Con todasLasClaves se miran todas
    ''' las que borra BorraSR (C831000 a C831999 y las laborales C8310109 a C8310609); sin él, las de
    ''' la declaración que el depósito guarda como SR (C831001 a C831071 y C8310109 a C8310709).
    ''' </summary>
    Public Shared Function DameValorSR(ByVal fv As FormulValor, ByVal todasLasClaves As Boolean) As String
        Dim claves As New List(Of String)
        If todasLasClaves Then
            For i As Integer = 831000 To 831999
                claves.Add("C" & i)
            Next
            For fila As Integer = 1 To 6
                claves.Add("C8310" & fila & "09")
            Next
        Else
            claves.AddRange({"C831001", "C831002", "C831003", "C831004", "C831005", "C831006"})
            For fila As Integer = 1 To 7
                claves.Add("C8310" & fila & "0")
                claves.Add("C8310" & fila & "1")
                claves.Add("C8310" & fila & "09")
            Next
        End If
        For Each clave As String In claves
            If Valor(fv, clave) <> String.Empty Then Return "1"
        Next
        Return "0"
    End Function

    Private Shared Function ModelosApartados(ByVal subtipo As SubtipoCuest.Subtipos) As String
        Select Case subtipo
            Case SubtipoCuest.Subtipos.Abreviado
                Return "22220"
            Case SubtipoCuest.Subtipos.Pymes
                Return "33330"
            Case SubtipoCuest.Subtipos.Mixto
                ' Balance, memoria y patrimonio neto abreviados con la cuenta de resultados normal.
                Return "21220"
            Case SubtipoCuest.Subtipos.Consolidado
                Return "44444"
            Case SubtipoCuest.Subtipos.ConsolidadoESEF
                Return "55555"
            Case SubtipoCuest.Subtipos.Emprendedor
                Return "66660"
            Case Else
                Return "11111"
        End Select
    End Function

    Private Shared Function Valor(ByVal fv As FormulValor, ByVal clave As String) As String
        Dim camp As IValorCampExpr = fv.GetCamp(clave)
        If camp Is Nothing OrElse camp.ValStr Is Nothing Then Return String.Empty
        Return camp.ValStr.Trim
    End Function

End Class
