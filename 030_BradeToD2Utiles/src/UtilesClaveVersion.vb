Imports BradeTo.D2.Comunes.DataSets
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.Cyrania

Public Class UtilesClaveVersion
    ''' <summary>
    ''' Parses the raw XML bytes into a document and delegates to the XmlDocument overload; the
    ''' memory stream is disposed once loading ends.
    ''' </summary>
    Public Shared Function CalculaClaveVersionMetadatos(ficheroXML As Byte()) As String
        Dim xmlDoc As New Xml.XmlDocument
        Using ms As New IO.MemoryStream(ficheroXML)
            xmlDoc.Load(ms)
        End Using
        Return CalculaClaveVersionMetadatos(xmlDoc)
    End Function

    ''' <summary>
    ''' Gives the metadata version only when a version key could be computed and it is flagged as a
    ''' D2 deposit; every other case returns String.Empty, so these overloads never return Nothing.
    ''' </summary>
    Public Shared Function CalculaClaveVersionMetadatos(xmlDoc As Xml.XmlDocument) As String
        Dim clave As ClaveVersion = CalculaClaveVersion(xmlDoc)
        If clave Is Nothing Then
            Return String.Empty
        Else
            If clave.DepositoD2 Then
                Return clave.Datos.VersionMetadatos
            Else
                Return String.Empty
            End If

        End If
    End Function

    ''' <summary>
    ''' Same rule as the document overload, starting from keys already extracted.
    ''' </summary>
    Public Shared Function CalculaClaveVersionMetadatos(infoClaves As ClavesD2Persistencia.InfoClavesD2) As String
        Dim clave As ClaveVersion = CalculaClaveVersion(infoClaves)
        If clave Is Nothing Then
            Return String.Empty
        Else
            If clave.DepositoD2 Then
                Return clave.Datos.VersionMetadatos
            Else
                Return String.Empty
            End If

        End If
    End Function

    ''' <summary>
    ''' Same rule again, starting from a FormulValor already filled with C-prefixed variables.
    ''' </summary>
    Public Shared Function CalculaClaveVersionMetadatos(fv As FormulValor) As String
        Dim clave As ClaveVersion = CalculaClaveVersion(fv)
        If clave Is Nothing Then
            Return String.Empty
        Else
            If clave.DepositoD2 Then
                Return clave.Datos.VersionMetadatos
            Else
                Return String.Empty
            End If

        End If
    End Function

    Public Shared Function CalculaClaveVersion(xmlDoc As Xml.XmlDocument) As ClaveVersion
        Dim infoClaves As ClavesD2Persistencia.InfoClavesD2
        ' Only the second flag is True when reading the keys from the document; the resulting key
        ' set is then turned into a version key.
        infoClaves = ClavesD2Persistencia.ConsultarXML(xmlDoc, True, False, False, False, False, False)
        Return CalculaClaveVersion(infoClaves)
    End Function
    Public Shared Function CalculaClaveVersion(infoClaves As ClavesD2Persistencia.InfoClavesD2) As ClaveVersion
        ' Each key becomes a variable whose name carries a "C" prefix, so key "1101" is later
        ' looked up as "C1101" by DameClave and CalculaClaveVersion.
        Dim fv As New FormulValor(New Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania)
        For Each clave As KeyValuePair(Of String, String) In infoClaves.Claves
            Dim valorCampo As ValorCampExpr
            valorCampo = New ValorCampExpr(clave.Value)
            valorCampo.Nom = "C" + clave.Key
            fv.AddVar(valorCampo)
        Next
        Return CalculaClaveVersion(fv)
    End Function

    Private Shared Function CalculaClaveVersion(fv As FormulValor) As ClaveVersion
        ' Without a value for C8081220 no version key exists and Nothing is returned, which the
        ' metadata overloads turn into String.Empty.
        Dim valor As String = DameClave(fv, "C8081220")
        If String.IsNullOrEmpty(valor) Then
            Return Nothing
        End If
        Dim sb As New System.Text.StringBuilder
        ' The hash text is one "code-value;" piece per code, in the order
        ' DameCodigosHashClaveVersion returns them. The four date codes are replaced by a date
        ' built from three day, month and year fields. An absent field appends as empty, giving
        ' "code-;".
        For Each clave As String In BradeTo.D2.Comunes.DataSets.CodigoClave.DameCodigosHashClaveVersion()
            sb.Append(clave + "-")
            Select Case clave
                Case "C1101"
                    sb.Append(CalculaCampoFecha(fv, "C11013", "C11012", "C11011") + ";")
                Case "C11019"
                    sb.Append(CalculaCampoFecha(fv, "C110139", "C110129", "C110119") + ";")
                Case "C1102"
                    sb.append(CalculaCampoFecha(fv, "C11023", "C11022", "C11021") + ";")
                Case "C11029"
                    sb.append(CalculaCampoFecha(fv, "C110239", "C110229", "C110219") + ";")
                Case else
                    sb.Append(DameClave(fv, clave) + ";")
            End Select
        Next
        ' The C8081220 value and the built text together form the version key.
        Return new ClaveVersion(valor, sb.ToString)
    End Function

    ''' <summary>
    ''' Returns Nothing rather than an empty string when the field is absent. Callers comparing with
    ''' String.Empty still treat that as empty, because VB string comparison equates Nothing and "".
    ''' </summary>
    Public Shared Function DameClave(fv As FormulValor, clave As String) As String
        Dim campo As IValorCampExpr = fv.GetCamp(clave)
        If campo IsNot Nothing Then
            Return campo.ValStr
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Devuelve la cadena de una fecha de los tres campos DIA MES AÑO. Si alguno es vacio devolverá vacio.
    ''' </summary>
    ''' <param name="fv">Formulvalor de donde se calcula</param>
    ''' <param name="CodigoClaveDia">Código de clave del DIA</param>
    ''' <param name="CodigoClaveMes">Código de clave del MES</param>
    ''' <param name="CodigoClaveAno">Código de clave del AÑO</param>
    Public Shared Function CalculaCampoFecha(fv As FormulValor, CodigoClaveDia As String, CodigoClaveMes As String, CodigoClaveAno As String) As String
        Dim DDCampoStr = DameClave(fv, CodigoClaveDia)
        Dim MMCampoStr = DameClave(fv, CodigoClaveMes)
        Dim AACampoStr = DameClave(fv, CodigoClaveAno)
        ' All three parts must be non-empty; an absent field returns Nothing, which VB compares
        ' equal to String.Empty, so the date becomes empty.
        If DDCampoStr <> String.Empty AndAlso MMCampoStr <> String.Empty AndAlso AACampoStr <> String.Empty Then
            ' A year below 2000 gets 2000 added. For example, day "5", month "3" and year "21"
            ' give "05.03.2021", while year "2019" is kept as is. A non-numeric year throws
            ' InvalidCastException.
            If CType(AACampoStr, Integer) < 2000 Then
                AACampoStr = CType(AACampoStr, Integer) + 2000
            End If
            'Año reducido
            Return DDCampoStr.PadLeft(2, "0"c) + "." + MMCampoStr.PadLeft(2, "0"c) + "." + AACampoStr
        Else
            Return String.Empty
        End If
    End Function
End Class
