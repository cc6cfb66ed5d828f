' Reads a billing-data XML fragment held as text, taking the recipient's document number, IRPF
' flag and province code from it and building a short and a detailed description of the recipient.
' CargarDatos is the only method that fills this state. It stores the input in strXml and walks
' nested nodes with XmlTexto.LeeNodo. For each missing required node it throws an exception
' carrying a localized message. Callers must run CargarDatos before reading CIFSociedad,
' AplicarIRPF or CodigoProvinciaSociedad; until then these hold an empty string or 0.
Imports RalvaRia.Util

Friend Class ceDocEntradaDatosFacturacion

    Private _strXml As String
    Private _CIFSociedad As String
    Private _Descripcion As String
    Private _DescripcionDetallada As String

    ''' <summary>
    ''' Raw text of IRPF/Aplicar_IRPF, kept unparsed; it stays empty when either node is absent.
    ''' </summary>
    Private _AplicarIRPF As String

    ''' <summary>
    ''' Province code parsed from Domicilio/Cod_Provincia; 0 until CargarDatos gets that far.
    ''' </summary>
    Private _CodigoProvinciaSociedad As Integer

    Public Sub New()
        Inicializa()
    End Sub

    Public Property strXml() As String
        Get
            Return _strXml
        End Get
        Set(value As String)
            _strXml = value
        End Set
    End Property

    Public ReadOnly Property CIFSociedad() As String
        Get
            Return _CIFSociedad
        End Get
    End Property

    Public Property Descripcion() As String
        Get
            Return _Descripcion
        End Get
        Set(value As String)
            _Descripcion = value
        End Set
    End Property

    Public Property DescripcionDetallada() As String
        Get
            Return _DescripcionDetallada
        End Get
        Set(value As String)
            _DescripcionDetallada = value
        End Set
    End Property

    Public ReadOnly Property AplicarIRPF() As String
        Get
            Return _AplicarIRPF
        End Get
    End Property

    Public ReadOnly Property CodigoProvinciaSociedad() As Integer
        Get
            Return _CodigoProvinciaSociedad
        End Get
    End Property

    Private Sub Inicializa()
        _strXml = String.Empty
        _CIFSociedad = String.Empty
        _Descripcion = String.Empty
        _DescripcionDetallada = String.Empty
        _AplicarIRPF = String.Empty

        ' Assigning Nothing to an Integer stores 0.
        _CodigoProvinciaSociedad = Nothing
    End Sub


    ''' <summary>
    ''' Returns True, or throws when a required node is missing or the province code is not numeric,
    ''' so False is never returned. Fields assigned before the failing step keep their new values;
    ''' for example, _strXml and _CIFSociedad are already updated when Domicilio turns out to be
    ''' missing.
    ''' </summary>
    Public Function CargarDatos(strDatos_Facturacion As String) As Boolean
        Dim Ok As Boolean
        Dim Destinatario, TipoPersonalidad, Nombre, Apellidos, IdentificadorAdministrativo, Tipo,
            numerodocumento, strIRPF, AplicarIRPF, Domicilio, codigoprovincia, Descripcion, NombreCompleto As String

        Dim Nodo As New XmlTexto
        Destinatario = String.Empty
        TipoPersonalidad = String.Empty
        Nombre = String.Empty
        Apellidos = String.Empty
        IdentificadorAdministrativo = String.Empty
        Tipo = String.Empty
        numerodocumento = String.Empty
        strIRPF = String.Empty
        AplicarIRPF = String.Empty
        Domicilio = String.Empty
        codigoprovincia = String.Empty

        _strXml = strDatos_Facturacion
        Dim Datos As String = _strXml

        Ok = False
        ' All recipient lookups below read from this fragment, so its absence stops parsing at
        ' once.
        If Not Nodo.LeeNodo(Datos, "Destinatario", Destinatario, True, "") Then _
            Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "Datos_Facturacion/Destinatario", Nothing, Nothing))

        Nodo.LeeNodo(Destinatario, "Tipo_Personalidad", TipoPersonalidad, False, "")
        Nodo.LeeNodo(Destinatario, "Nombre", Nombre, False, "")
        Nodo.LeeNodo(Destinatario, "Apellidos", Apellidos, False, "")
        ' Either Nombre or Apellidos may be absent, but not both; one of them alone is accepted.
        If ValorNulo(Nombre) And ValorNulo(Apellidos) Then
            Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "Datos_Facturacion/Destinatario/Nombre Datos_Facturacion/Destinatario/Apellidos", Nothing, Nothing))
        End If
        If Not Nodo.LeeNodo(Destinatario, "Identificador_Administrativo", IdentificadorAdministrativo, False, "") Then _
            Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "Datos_Facturacion/Destinatario/Identificador_Administrativo", Nothing, Nothing))
        If Not Nodo.LeeNodo(IdentificadorAdministrativo, "Tipo", Tipo, False, "") Then _
            Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "Datos_Facturacion/Destinatario/Identificador_Administrativo/Tipo", Nothing, Nothing))
        If Not Nodo.LeeNodo(IdentificadorAdministrativo, "Numero_Documento", numerodocumento, False, "") Then _
            Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "Datos_Facturacion/Destinatario/Identificador_Administrativo/Numero_Documento", Nothing, Nothing))
        _CIFSociedad = numerodocumento
        ' IRPF is optional; when IRPF or Aplicar_IRPF is absent, _AplicarIRPF keeps its prior
        ' value, which is empty after construction.
        If Nodo.LeeNodo(Datos, "IRPF", strIRPF, False, "") Then
            If Nodo.LeeNodo(strIRPF, "Aplicar_IRPF", AplicarIRPF, False, "") Then
                _AplicarIRPF = AplicarIRPF
            End If
        End If


        If Not Nodo.LeeNodo(Datos, "Domicilio", Domicilio, False, "") Then _
            Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "Datos_Facturacion/Domicilio", Nothing, Nothing))

        If Not Nodo.LeeNodo(Domicilio, "Cod_Provincia", codigoprovincia, False, "") Then _
            Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "Datos_Facturacion/Domicilio/Cod_Provincia", Nothing, Nothing))

        ' Checked before CInt so that a non-numeric code raises the localized content error rather
        ' than a conversion exception; "08" passes and becomes 8.
        If Not IsNumeric(codigoprovincia) Then _
            Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.ContenidoNodoNoCorrecto, "Datos_Facturacion/Domicilio/Cod_Provincia", Nothing, Nothing))

        _CodigoProvinciaSociedad = CInt(codigoprovincia)

        ' Short description example: Nombre "N", Apellidos "A" and document "D" give "N A. D.";
        ' without surnames the result is "N. D.".
        NombreCompleto = Nombre
        If Not ValorNulo(Apellidos) Then
            NombreCompleto = NombreCompleto & " " & Apellidos
        End If
        Descripcion = NombreCompleto
        Descripcion = Descripcion & "."
        Descripcion = Descripcion & " " + numerodocumento + "."
        _Descripcion = Descripcion

        ' Personality "1" labels the name with the Nombre message; any other value, including
        ' empty, uses Denominacion.
        If TipoPersonalidad = "1" Then
            Descripcion = Idioma.ObtenerMensaje(cIdioma.enumMensajes.Nombre, NombreCompleto, Nothing, Nothing) & Environment.NewLine
        Else
            Descripcion = Idioma.ObtenerMensaje(cIdioma.enumMensajes.Denominacion, NombreCompleto, Nothing, Nothing) & Environment.NewLine
        End If

        ' Identifier type picks the label for the document number: 1 DNI, 2 CIF, 3 NIF, 4
        ' passport; any other type appends the bare number. Every line ends in
        ' Environment.NewLine, so the detailed text carries a trailing line break.
        Select Case Tipo
            Case "1" : Descripcion = Descripcion & Idioma.ObtenerMensaje(cIdioma.enumMensajes.DNI, numerodocumento, Nothing, Nothing) & Environment.NewLine
            Case "2" : Descripcion = Descripcion & Idioma.ObtenerMensaje(cIdioma.enumMensajes.CIF, numerodocumento, Nothing, Nothing) & Environment.NewLine
            Case "3" : Descripcion = Descripcion & Idioma.ObtenerMensaje(cIdioma.enumMensajes.NIF, numerodocumento, Nothing, Nothing) & Environment.NewLine
            Case "4" : Descripcion = Descripcion & Idioma.ObtenerMensaje(cIdioma.enumMensajes.Pasaporte, numerodocumento, Nothing, Nothing) & Environment.NewLine
            Case Else : Descripcion = Descripcion & numerodocumento & Environment.NewLine
        End Select
        _DescripcionDetallada = Descripcion

        Ok = True

        Return Ok
    End Function

End Class
