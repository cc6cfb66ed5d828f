' Holds a submitter's identity read from an XML text fragment, derives display descriptions from
' it, and can rewrite the fragment with confirmed name and e-mail values. CargaEnLista sets the
' access code and XML, runs the private parser ObtenerDatos, then adds this instance to a caller's
' list and re-sorts it. Any exception is caught and returned as text in CadError. ObtenerDatos
' sets the pending flags that AplicarIdentificacionPresentanteConfirmada later reads to decide
' which nodes to rebuild from the confirmed values in Tramite. CompareTo orders instances by
' Descripcion, which is what List.Sort relies on.
Imports System.Collections.Generic
Imports RalvaRia.Util

Friend Class ceDocIdentificacionPresentante
    Implements IComparable

#Region "Variables Privadas"

    Private _COD_ACCESONIF As String
    ''' <summary>
    ''' Source fragment parsed by ObtenerDatos and replaced by the text that
    ''' AplicarIdentificacionPresentanteConfirmada writes.
    ''' </summary>
    Private _strXml As String
    Private _NombreYApellidos As String
    Private _NIF As String
    Private _Descripcion As String
    Private _DescripcionDetallada As String
    ''' <summary>
    ''' Set by ObtenerDatos when a name part required for the personality type is empty; it decides
    ''' whether AplicarIdentificacionPresentanteConfirmada rebuilds the Presentante node.
    ''' </summary>
    Private _PendienteCompletarNombre As Boolean
    Private _Tipo_Personalidad As String
    Private _Nombre As String
    Private _Apellidos As String

    ''' <summary>
    ''' Read by AplicarIdentificacionPresentanteConfirmada to decide whether the confirmed e-mail is
    ''' written into Datos_Contacto.
    ''' </summary>
    Private _PendienteCompletarCorreoElectronico As Boolean
    Private _Correo_Electronico As String

#End Region

#Region "Propiedades Publicas"

    Public Sub New()

        Inicializa()

    End Sub

    Public Property COD_ACCESONIF() As String
        Get
            Return _COD_ACCESONIF
        End Get
        Set(value As String)
            _COD_ACCESONIF = value
        End Set
    End Property

    Public Property strXml() As String
        Get
            Return _strXml
        End Get
        Set(value As String)
            _strXml = value
        End Set
    End Property

    Public Property NombreYApellidos() As String
        Get
            Return _NombreYApellidos
        End Get
        Set(value As String)
            _NombreYApellidos = value
        End Set
    End Property

    Public Property Nif() As String
        Get
            Return _NIF
        End Get
        Set(value As String)
            _NIF = value
        End Set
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

    Public Property PendienteCompletarNombre() As Boolean
        Get
            Return _PendienteCompletarNombre
        End Get
        Set(value As Boolean)
            _PendienteCompletarNombre = value
        End Set
    End Property

    Public Property Tipo_Personalidad() As String
        Get
            Return _Tipo_Personalidad
        End Get
        Set(value As String)
            _Tipo_Personalidad = value
        End Set
    End Property

    Public Property Nombre() As String
        Get
            Return _Nombre
        End Get
        Set(value As String)
            _Nombre = value
        End Set
    End Property
    Public Property Apellidos() As String
        Get
            Return _Apellidos
        End Get
        Set(value As String)
            _Apellidos = value
        End Set
    End Property


    Public Property PendienteCompletarCorreoElectronico() As Boolean
        Get
            Return _PendienteCompletarCorreoElectronico
        End Get
        Set(value As Boolean)
            _PendienteCompletarCorreoElectronico = value
        End Set
    End Property

    Public Property Correo_Electronico() As String
        Get
            Return _Correo_Electronico
        End Get
        Set(value As String)
            _Correo_Electronico = value
        End Set
    End Property

#End Region

#Region "Funciones Privadas"

    ''' <summary>
    ''' All strings start empty and both flags start False, so an instance that was never loaded has
    ''' an empty Descripcion and sorts before loaded ones.
    ''' </summary>
    Private Sub Inicializa()
        _COD_ACCESONIF = String.Empty
        _strXml = String.Empty
        _NombreYApellidos = String.Empty
        _NIF = String.Empty
        _Descripcion = String.Empty
        _DescripcionDetallada = String.Empty
        _PendienteCompletarNombre = False
        _Tipo_Personalidad = String.Empty
        _Nombre = String.Empty
        _Apellidos = String.Empty

        _PendienteCompletarCorreoElectronico = False
        _Correo_Electronico = String.Empty
    End Sub

    ''' <summary>
    ''' Parses _strXml, so that field must be set first, as CargaEnLista does. It throws a localized
    ''' exception for a missing Presentante, Tipo_Personalidad or Numero_Documento, or for an
    ''' unknown personality type, and returns True when it completes.
    ''' </summary>
    Private Function ObtenerDatos() As Boolean
        Dim Ok As Boolean
        Dim TipoPersonalidad, Presentante, NombrePresentante, ApellidosPresentante As String
        Dim strIdentificadorAdministrativo, Tipo, NIF, DatosContacto, Correo As String
        Dim NombreCompleto, Descripcion, DescripcionDetallada As String

        Dim Nodo As New XmlTexto

        Presentante = String.Empty
        TipoPersonalidad = String.Empty
        NombrePresentante = String.Empty
        ApellidosPresentante = String.Empty
        strIdentificadorAdministrativo = String.Empty
        Tipo = String.Empty
        NIF = String.Empty
        DatosContacto = String.Empty
        Correo = String.Empty
        Dim Datos As String = _strXml

        Ok = False
        If Not Nodo.LeeNodo(Datos, "Presentante", Presentante, True, "") Then _
            Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "Identificacion_Presentante/Presentante", Nothing, Nothing))

        If Not Nodo.LeeNodo(Presentante, "Tipo_Personalidad", TipoPersonalidad, False, "") Then _
            Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "Identificacion_Presentante/Tipo_Personalidad", Nothing, Nothing))
        ' Stored before the personality type is validated, so an unsupported value stays in
        ' _Tipo_Personalidad even though the Select below throws.
        _Tipo_Personalidad = TipoPersonalidad

        ' Nombre and Apellidos are optional here. The raw values go to _Nombre and _Apellidos
        ' before placeholder text replaces empty ones, so those properties keep the real values
        ' while the descriptions show the placeholders.
        Nodo.LeeNodo(Presentante, "Nombre", NombrePresentante, False, "")
        _Nombre = NombrePresentante

        Nodo.LeeNodo(Presentante, "Apellidos", ApellidosPresentante, False, "")
        _Apellidos = ApellidosPresentante

        ' Personality 1 needs both first name and surnames; 2 and 3 need only Nombre, used as the
        ' denomination. Missing parts become localized "pending" text and set the flag; any other
        ' type aborts parsing.
        Select Case _Tipo_Personalidad
            Case "1"
                If ValorNulo(NombrePresentante) Or ValorNulo(ApellidosPresentante) Then
                    _PendienteCompletarNombre = True
                    If ValorNulo(NombrePresentante) Then
                        NombrePresentante = Idioma.ObtenerMensaje(cIdioma.enumMensajes.NombrePendiente, Nothing, Nothing, Nothing)
                    End If
                    If ValorNulo(ApellidosPresentante) Then
                        ApellidosPresentante = Idioma.ObtenerMensaje(cIdioma.enumMensajes.ApellidosPendientes, Nothing, Nothing, Nothing)
                    End If
                Else
                    _PendienteCompletarNombre = False
                End If
            Case "2", "3"
                If ValorNulo(NombrePresentante) Then
                    _PendienteCompletarNombre = True
                    NombrePresentante = Idioma.ObtenerMensaje(cIdioma.enumMensajes.DenominacionPendiente, Nothing, Nothing, Nothing)
                Else
                    _PendienteCompletarNombre = False
                End If
            Case Else
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.DocumentoNoExisteNodo, "Identificacion_Presentante/Tipo_Personalidad", Nothing, Nothing))

        End Select

        ' Identificador_Administrativo and its Tipo are read without checking, so only
        ' Numero_Documento is enforced as required.
        Nodo.LeeNodo(Presentante, "Identificador_Administrativo", strIdentificadorAdministrativo, False, "")
        Nodo.LeeNodo(strIdentificadorAdministrativo, "Tipo", Tipo, False, "")
        If Not Nodo.LeeNodo(strIdentificadorAdministrativo, "Numero_Documento", NIF, False, "") Then _
            Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "Numero_Documento", Nothing, Nothing))

        _PendienteCompletarCorreoElectronico = True
        ' Datos_Contacto is looked up in the whole fragment, not inside Presentante; a found
        ' Correo_Electronico is stored even when it is empty.
        If Nodo.LeeNodo(Datos, "Datos_Contacto", DatosContacto, False, "") Then
            If Nodo.LeeNodo(DatosContacto, "Correo_Electronico", Correo, False, "") Then
                _Correo_Electronico = Correo
                If Not ValorNulo(Correo) Then
                    _PendienteCompletarCorreoElectronico = False
                End If
            End If
        End If
        _PendienteCompletarCorreoElectronico = True

        ' Example: Nombre "N", Apellidos "A" and NIF "D" give NombreYApellidos "N A" and
        ' Descripcion "N A. D", with no trailing period. Pending placeholders take part in these
        ' texts.
        NombreCompleto = NombrePresentante
        If Not ValorNulo(ApellidosPresentante) Then
            NombreCompleto = NombreCompleto & " " & ApellidosPresentante
        End If

        Descripcion = NombreCompleto
        _NombreYApellidos = NombreCompleto
        Descripcion = Descripcion & ". " & NIF
        _Descripcion = Descripcion
        _NIF = NIF

        ' Personality "1" labels the name with the Nombre message and any other value uses
        ' Denominacion. The identifier Tipo then selects the DNI, CIF, NIF or passport label, and
        ' an unknown Tipo appends the bare number.
        If TipoPersonalidad = "1" Then
            DescripcionDetallada = Idioma.ObtenerMensaje(cIdioma.enumMensajes.Nombre, NombreCompleto, Nothing, Nothing) & Environment.NewLine
        Else
            DescripcionDetallada = Idioma.ObtenerMensaje(cIdioma.enumMensajes.Denominacion, NombreCompleto, Nothing, Nothing) & Environment.NewLine
        End If
        Select Case Tipo
            Case "1"
                DescripcionDetallada = DescripcionDetallada & Idioma.ObtenerMensaje(cIdioma.enumMensajes.DNI, NIF, Nothing, Nothing) & Environment.NewLine
            Case "2"
                DescripcionDetallada = DescripcionDetallada & Idioma.ObtenerMensaje(cIdioma.enumMensajes.CIF, NIF, Nothing, Nothing) & Environment.NewLine
            Case "3"
                DescripcionDetallada = DescripcionDetallada & Idioma.ObtenerMensaje(cIdioma.enumMensajes.NIF, NIF, Nothing, Nothing) & Environment.NewLine
            Case "4"
                DescripcionDetallada = DescripcionDetallada & Idioma.ObtenerMensaje(cIdioma.enumMensajes.Pasaporte, NIF, Nothing, Nothing) & Environment.NewLine
            Case Else
                DescripcionDetallada = DescripcionDetallada & NIF & Environment.NewLine
        End Select
        _DescripcionDetallada = DescripcionDetallada

        Ok = True

        Return Ok
    End Function

#End Region

#Region "Funciones Publicas"

    ''' <summary>
    ''' Compares Descripcion with VB string operators, so the order follows the project's Option
    ''' Compare setting; equal descriptions return 0. The method is private but reachable through
    ''' IComparable, which List.Sort uses. DirectCast throws InvalidCastException when the other
    ''' object is of a different type.
    ''' </summary>
    Private Function CompareTo(elOtro As Object) As Integer Implements IComparable.CompareTo
        Dim ElOtro_ceDocIdentificacionPresentante = DirectCast(elOtro, ceDocIdentificacionPresentante)
        If Me.Descripcion > ElOtro_ceDocIdentificacionPresentante.Descripcion Then
            Return 1
        ElseIf ((Me.Descripcion < ElOtro_ceDocIdentificacionPresentante.Descripcion)) Then
            Return -1
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' On failure it returns False with the exception message in CadError, and this instance is not
    ''' added because Add comes after parsing. On success the whole list is re-sorted by Descripcion
    ''' after each addition.
    ''' </summary>
    Public Function CargaEnLista(Lista As List(Of ceDocIdentificacionPresentante), pCOD_ACCESONIF As String,
                                 pstrXml As String, ByRef CadError As String) As Boolean
        Dim Ok As Boolean
        Try
            CadError = String.Empty
            Me._COD_ACCESONIF = pCOD_ACCESONIF
            Me._strXml = pstrXml
            ObtenerDatos()
            Lista.Add(Me)
            Lista.Sort()

            Ok = True
        Catch ex As Exception
            CadError = ex.Message
            Ok = False
        End Try
        Return Ok
    End Function

    ''' <summary>
    ''' Writes only Presentante and then Datos_Contacto into a new XmlTexto writer, whose content
    ''' then replaces _strXml. The confirmed values must already be set in Tramite before this runs.
    ''' The result is always True. _Descripcion and _DescripcionDetallada are left unchanged.
    ''' </summary>
    Public Function AplicarIdentificacionPresentanteConfirmada() As Boolean
        Dim Nodo As New XmlTexto
        Dim Presentante, TipoPersonalidad, NIF, DatosContacto, Correos As String
        Presentante = String.Empty
        TipoPersonalidad = String.Empty
        NIF = String.Empty
        DatosContacto = String.Empty
        Correos = String.Empty

        Nodo.LeeNodo(_strXml, "Presentante", Presentante, False, "")
        Nodo.LeeNodo(_strXml, "Datos_Contacto", DatosContacto, False, "")

        ' When the name was pending, Presentante is rebuilt from the original Tipo_Personalidad,
        ' the confirmed values in Tramite and the original Identificador_Administrativo; otherwise
        ' the original Presentante content is written back as it was.
        If _PendienteCompletarNombre Then
            Nodo.LeeNodo(Presentante, "Tipo_Personalidad", TipoPersonalidad, False, "")
            Nodo.LeeNodo(Presentante, "Identificador_Administrativo", NIF, False, "")

            Nodo.EscribeInicioNodo("Presentante", True)
            Nodo.EscribeNodo("Tipo_Personalidad", TipoPersonalidad, True)
            ' Type 1 writes both first name and surnames and recomputes _NombreYApellidos the way
            ' ObtenerDatos does. Types 2 and 3 write only Nombre. Any other type writes no name
            ' element.
            Select Case TipoPersonalidad
                Case "1"
                    Nodo.EscribeNodo("Nombre", Tramite.PresentanteNombreConfirmado, True)
                    Nodo.EscribeNodo("Apellidos", Tramite.PresentanteApellidosConfirmados, True)
                    _Nombre = Tramite.PresentanteNombreConfirmado
                    _Apellidos = Tramite.PresentanteApellidosConfirmados
                    _NombreYApellidos = _Nombre
                    If Not ValorNulo(_Apellidos) Then
                        _NombreYApellidos &= " " & _Apellidos
                    End If
                Case "2", "3"
                    Nodo.EscribeNodo("Nombre", Tramite.PresentanteNombreConfirmado, True)
                    _Nombre = Tramite.PresentanteNombreConfirmado
                    _NombreYApellidos = _Nombre
            End Select
            Nodo.EscribeNodo("Identificador_Administrativo", NIF, False)
            Nodo.EscribeFinNodo("Presentante")
        Else
            Nodo.EscribeNodo("Presentante", Presentante, False)
        End If

        ' The confirmed address is written through a second writer seeded with the existing
        ' Datos_Contacto content, and that result is then wrapped again as Datos_Contacto in the
        ' main writer.
        If _PendienteCompletarCorreoElectronico Then
            Nodo.LeeNodo(DatosContacto, "Correo_Electronico", Correos, True, "")
            Dim fNodo = New XmlTexto With {
                .Contenido = DatosContacto
            }
            fNodo.EscribeNodo("Correo_Electronico", Tramite.PresentanteCorreoElectronicoConfirmado, True)
            DatosContacto = fNodo.Contenido

            _Correo_Electronico = Tramite.PresentanteCorreoElectronicoConfirmado
            Nodo.EscribeNodo("Datos_Contacto", DatosContacto, False)
        Else
            Nodo.EscribeNodo("Datos_Contacto", DatosContacto, False)
        End If

        _strXml = Nodo.Contenido
        Return True
    End Function
#End Region

End Class
