' Holds one company's deposit while it is being edited. It keeps the questionnaire header
' (InfoCuest), the FormulsGlob form cache whose field values the code reads and writes through the
' default Clave property, and the working folders for attached documents. Documents are edited in
' the TMP folders, which PrepararDocumentos fills from the definitive folders and which Guardar
' copies back. PrepararDepuracion must run before any member that uses ControlDepuracion, because
' it wires the field handlers and hands EjecutarTest to the control as its test callback.
' EjecutarTest and every field change rerun chains of Calcula* methods that derive flags, dates,
' the 2D code and the version key from the subtype, the exercise year and the files present.
Imports System.IO
Imports BradeTo.D2.Utiles
Imports BradeTo.D2.Depuracion.Controles
Imports BradeTo.D2.Depuracion.Interfaz
Imports BradeTo.D2.Depuracion.Formularios.GestorDepuracion
Imports BradeTo.D2.Depuracion.Formularios.GestorVisualizacion
Imports BradeTo.D2.Depuracion.Formularios.Cache
Imports Galvelor.AlviLia.MiroRen
Imports Galvelor.AlviLia

Public Class Deposito

#Region "Estructuras para el envío"
    ''' <summary>
    ''' Submission state that is written to and read back from an XML file. XmlSerializer writes
    ''' each public field as its own element, so renaming a field changes the file format, and files
    ''' saved earlier will then no longer fill that field.
    ''' </summary>
    Public Class InfEnvio

        Public Enviado As Boolean = False
        ''' <summary>
        ''' Nothing for a Date is Date.MinValue, so an unsent record carries the minimum date rather
        ''' than an empty value.
        ''' </summary>
        Public FechaEnvio As Date = Nothing
        Public MensajeAPIRenterix As String = String.Empty
        Public Referencia As String = String.Empty
        Public Subsanacion As Boolean = False
        ''' <summary>
        ''' Stored as text with "0" as its start value, while the matching exercise field is an
        ''' Integer that starts at 0.
        ''' </summary>
        Public NumEntradaSubsanacion As String = "0"
        Public EjerEntradaSubsanacion As Integer = 0
        Public PathPdfAcuse As String = String.Empty
        Public PathPdfHuella As String = String.Empty
        Public PathZip As String = String.Empty
        Public Telematicacompleta As Boolean = True

        ''' <summary>
        ''' FileMode.Create truncates an existing file, so each call replaces the whole previous
        ''' record. FileShare.None keeps other readers out while the file is being written.
        ''' </summary>
        Public Sub Serializar(ByVal fichero As String)
            Dim xmlSer As New System.Xml.Serialization.XmlSerializer(Me.GetType)
            Dim fsOut As IO.Stream
            fsOut = New FileStream(fichero, FileMode.Create, FileAccess.Write, FileShare.None)
            xmlSer.Serialize(fsOut, Me)
            fsOut.Close()
        End Sub

        ''' <summary>
        ''' The New InfEnvio created here only supplies the type to the serializer. The instance
        ''' that Deserialize returns replaces it, and the Finally block closes the stream even when
        ''' the XML cannot be read.
        ''' </summary>
        Public Shared Function DesSerializar(ByVal fichero As String) As InfEnvio
            Dim resultado As New InfEnvio
            Dim xmlDeSer As New System.Xml.Serialization.XmlSerializer(resultado.GetType)
            Dim fsIn As IO.Stream
            fsIn = New FileStream(fichero, FileMode.Open, FileAccess.Read, FileShare.Read)
            Try
                ' Deserialize returns Object, and this assignment relies on an implicit conversion
                ' to InfEnvio.
                resultado = xmlDeSer.Deserialize(fsIn)
            Finally
                fsIn.Close()
            End Try
            Return resultado
        End Function

    End Class
#End Region


    ''' <summary>
    ''' Raised from TratamientoModicarClave after the user accepts the question shown when field
    ''' C8234002 changes. The listener decides what assistant to show.
    ''' </summary>
    Public Event MostrarAsistenteTR()

    '--- Atributos --------------------------------------------
    '----------------------------------------------------------
    Private mInfoCuest As InfoCuest
    Private mFormulsGlob As FormulsGlob
    ''' <summary>
    ''' Set by MarcarComoModificado, cleared by Guardar and GuardarSoloClaves, and read by
    ''' HayCambios. It records changes that neither the control nor the document folders can detect.
    ''' </summary>
    Private mmarcadoComoModificado As Boolean
    Private mGestorDepuracion As GestorDepuracion
    Private mGestorVisualizacion As GestorVisualizacion
    Private mControlDepuracion As usrDepuracion

    ''' <summary>
    ''' Stays Nothing until a caller assigns InfoEnvio; no member of this class fills it.
    ''' </summary>
    Private iEnvio As InfEnvio = Nothing
    ''' <summary>
    ''' Built by GeneraClaveVersion from the current values, or rebuilt by LeeClaveVersion from the
    ''' stored field C8081220. RellenaNuevasClavesSR reads it to choose whether to prefill C8080832.
    ''' </summary>
    Private iVersionFormularioCargado As ClaveVersion = Nothing


    '--- Propiedades ------------------------------------------
    '----------------------------------------------------------
    Public Property VersionFormularioCargado As ClaveVersion
        Get
            Return iVersionFormularioCargado
        End Get
        Set(value As ClaveVersion)
            iVersionFormularioCargado = value
        End Set
    End Property

#Region "Datos Cuestionario"

    Public Property InfoEnvio() As InfEnvio
        Get
            Return iEnvio
        End Get
        Set(value As InfEnvio)
            iEnvio = value
        End Set
    End Property
    ''' <summary>
    ''' Backed by COD_ID_EMPRESA, which every path method passes on to Utiles.PathTrabajo. Changing
    ''' it therefore moves the working, document, key and submission locations.
    ''' </summary>
    Public Property Nombre() As String
        Get
            Return mInfoCuest.COD_ID_EMPRESA
        End Get
        Set(ByVal Value As String)
            mInfoCuest.COD_ID_EMPRESA = Value
        End Set
    End Property

    Public Property CIF() As String
        Get
            Return mInfoCuest.CIF
        End Get
        Set(ByVal Value As String)
            mInfoCuest.CIF = Value
        End Set
    End Property

    Public Property RazonSocial() As String
        Get
            Return mInfoCuest.RAZON_SOCIAL
        End Get
        Set(ByVal Value As String)
            mInfoCuest.RAZON_SOCIAL = Value
        End Set
    End Property

    Public Property Descripcion() As String
        Get
            Return mInfoCuest.DESCRIPCION
        End Get
        Set(ByVal Value As String)
            mInfoCuest.DESCRIPCION = Value
        End Set
    End Property

    Public Property Tipo() As String
        Get
            Return mInfoCuest.COD_TIPO_CUESTIONARIO
        End Get
        Set(ByVal Value As String)
            mInfoCuest.COD_TIPO_CUESTIONARIO = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter parses COD_SUBTIPO_CUESTIONARIO and the setter stores NombreCorto of the enum.
    ''' The header keeps the short text form, and every subtype test in this class goes through this
    ''' conversion.
    ''' </summary>
    Public Property SubTipo() As Comunes.DataSets.SubtipoCuest.Subtipos
        Get
            Return Comunes.DataSets.SubtipoCuest.Parse(mInfoCuest.COD_SUBTIPO_CUESTIONARIO)
        End Get
        Set(ByVal Value As Comunes.DataSets.SubtipoCuest.Subtipos)
            mInfoCuest.COD_SUBTIPO_CUESTIONARIO = Comunes.DataSets.SubtipoCuest.NombreCorto(Value)
        End Set
    End Property

    ''' <summary>
    ''' True only for Consolidado and GrupoConsolidable. EsIndividual is its exact negation, so
    ''' every other subtype counts as individual.
    ''' </summary>
    Public ReadOnly Property EsConsolidado As Boolean
        Get
            Return Me.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado OrElse _
                    Me.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.GrupoConsolidable
        End Get
    End Property

    Public ReadOnly Property EsIndividual As Boolean
        Get
            Return (Not EsConsolidado)
        End Get
    End Property

    ''' <summary>
    ''' False only for EntidadSinFinesLucro.
    ''' </summary>
    Public ReadOnly Property TieneCAC() As Boolean
        Get
            Return Me.SubTipo <> Comunes.DataSets.SubtipoCuest.Subtipos.EntidadSinFinesLucro
        End Get
    End Property

    ''' <summary>
    ''' Requires an individual subtype other than EntidadSinFinesLucro: Individual, IndividualPP,
    ''' Pyme and GrupoPrincipal all pass.
    ''' </summary>
    Public ReadOnly Property TieneTR() As Boolean
        Get
            Return Me.EsIndividual AndAlso Me.SubTipo <> Comunes.DataSets.SubtipoCuest.Subtipos.EntidadSinFinesLucro
        End Get
    End Property

    ''' <summary>
    ''' True for Consolidado, GrupoConsolidable and Individual. IndividualPP, Pyme, GrupoPrincipal
    ''' and EntidadSinFinesLucro give False.
    ''' </summary>
    Public ReadOnly Property TieneISPXP As Boolean
        Get
            Return Me.EsConsolidado() OrElse Me.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Individual
        End Get
    End Property

    Public Property PlanContable() As Integer
        Get
            Return mInfoCuest.COD_PLAN_CONTABLE
        End Get
        Set(ByVal Value As Integer)
            mInfoCuest.COD_PLAN_CONTABLE = Value
        End Set
    End Property

    Public Property EjercicioDeposito() As Integer
        Get
            Return mInfoCuest.COD_EJERCICIO_DEPOSITO
        End Get
        Set(ByVal Value As Integer)
            mInfoCuest.COD_EJERCICIO_DEPOSITO = Value
        End Set
    End Property

    Public Property EjercicioMetadatos() As Integer
        Get
            Return mInfoCuest.COD_EJERCICIO_METADATOS
        End Get
        Set(ByVal Value As Integer)
            mInfoCuest.COD_EJERCICIO_METADATOS = Value
        End Set
    End Property

    Public Property MemoriaNormalizada() As Boolean
        Get
            Return mInfoCuest.MEMORIA_NORMALIZADA
        End Get
        Set(ByVal Value As Boolean)
            mInfoCuest.MEMORIA_NORMALIZADA = Value
        End Set
    End Property

    Public ReadOnly Property DebePresentarDocAutocartera() As Boolean
        Get
            Return False
        End Get
    End Property

#End Region

    '--- Propiedades -------------------------------------------
    '-----------------------------------------------------------
    Public ReadOnly Property ControlDepuracion() As usrDepuracion
        Get
            Return mControlDepuracion
        End Get
    End Property

    Public ReadOnly Property GestorVisualizacion() As GestorVisualizacion
        Get
            Return mGestorVisualizacion
        End Get
    End Property

    Public ReadOnly Property IdInstCuest() As InfoCuest
        Get
            Return mInfoCuest
        End Get
    End Property

    Public ReadOnly Property FormulsGlobal() As FormulsGlob
        Get
            Return mFormulsGlob
        End Get
    End Property

    '--- Constructor -------------------------------------------
    '-----------------------------------------------------------
    Public Sub New()
        ' The header is created first because the PlanContable and Tipo setters write straight
        ' into mInfoCuest.
        mInfoCuest = New InfoCuest
        Me.PlanContable = 2007
        Me.Tipo = "CBB"
        mmarcadoComoModificado = False

        ' The same FormulsGlob instance goes to both managers and is used by DameFormulValor, so
        ' the debugging view, the display view and this class all read and write the same cached
        ' field values.
        mFormulsGlob = New FormulsGlob
        mGestorDepuracion = New GestorDepuracion(mFormulsGlob)
        mGestorVisualizacion = New GestorVisualizacion(mFormulsGlob)
    End Sub

    '--- Métodos Cuestionario ----------------------------------
    '-----------------------------------------------------------
    Public Function PathTrabajo() As String
        ' The folder depends only on Nombre. Every document path below appends to it, and the
        ' calls also create missing document folders on demand.
        Return Utiles.PathTrabajo.DameDirectorioDepositoActual(Me.Nombre)
    End Function

    Public Function PathPresentacion() As String
        Return IO.Path.Combine(PathTrabajo, "Presentacion")
    End Function

    Public Function PathEnvio() As String
        Return IO.Path.Combine(PathTrabajo, "Envio")
    End Function

    Public Function PathClaves() As String
        Return Utiles.PathTrabajo.DameFicheroClaves(Me.Nombre)
    End Function

    Public Function PathInfoEnvio() As String
        Return Utiles.PathTrabajo.DameFicheroEnvio(Me.Nombre)
    End Function

    '--- Métodos Cuestionario -------------------------------------
    '--------------------------------------------------------------
    Public Function DameFormulValor() As FormulValor
        Return mFormulsGlob.DameFormulValor(Me.IdInstCuest)
    End Function

    ''' <summary>
    ''' With Vacio True an empty XmlDocument is passed, so the questionnaire loads without stored
    ''' values. Otherwise the key file for the company must exist, or an exception naming the file
    ''' is thrown. ClavesNoCargadas receives whatever CargaCuestionario reports as not imported.
    ''' </summary>
    Public Function CargarFormulValor(ByVal Vacio As Boolean, ByRef ClavesNoCargadas As List(Of ClaveNoImportadaEnFV)) As FormulValor
        Dim Claves As System.Xml.XmlDocument
        Dim ficheroClaves As String
        Dim resultado As FormulValor

        Claves = New System.Xml.XmlDocument
        If Not Vacio Then
            ficheroClaves = Utiles.PathTrabajo.DameFicheroClaves(Me.IdInstCuest.COD_ID_EMPRESA)
            If System.IO.File.Exists(ficheroClaves) Then
                Claves.Load(ficheroClaves)
            Else
                Throw New Exception("El fichero " & ficheroClaves & " no existe.")
            End If
        End If

        ' Must run before any value read below, because it fills the cached FormulValor that
        ' DameFormulValor then returns.
        ClavesNoCargadas = mFormulsGlob.CargaCuestionario(Me.IdInstCuest, Claves)

        resultado = mFormulsGlob.DameFormulValor(Me.IdInstCuest)

        ' Unlike DameClave, these lines do not check GetCamp for Nothing, so the form must define
        ' EJER, D_EJERANT and D_EJERANT2. Example: deposit year 2023 writes "2023", "2022" and
        ' "2021" through implicit conversion to text.
        resultado.GetCamp("EJER").ValStr = Me.IdInstCuest.COD_EJERCICIO_DEPOSITO
        resultado.GetCamp("D_EJERANT").ValStr = (Me.IdInstCuest.COD_EJERCICIO_DEPOSITO - 1)
        resultado.GetCamp("D_EJERANT2").ValStr = (Me.IdInstCuest.COD_EJERCICIO_DEPOSITO - 2)

        ' Placed after loading so that the version key is rebuilt from the values just read,
        ' including the stored C8081220.
        Me.LeeClaveVersion()

        Return resultado
    End Function

    '--- Métodos Depuración ------------------------------------
    '-----------------------------------------------------------
    Public Sub PrepararDepuracion(ByVal usrDep As usrDepuracion)
        ' Every later member that uses ControlDepuracion depends on this assignment. The debugging
        ' panel starts hidden and is only shown by EjecutarTest.
        mControlDepuracion = usrDep
        mControlDepuracion.MostrarDepuracion = False

        ' The singletons point at this deposit's managers, so preparing a second deposit redirects
        ' them away from this one.
        singletonGestorDepuracion.Instancia = mGestorDepuracion
        singletonGestorVisualizacion.Instancia = mGestorVisualizacion

        'Guardo los handler en los diferentes campos en los que me interesa hacer algún proceso extra.
        SuscribirClavesAlEntrar()
        SuscribirClavesAlCambiadoInicio()
        ControlDepuracion.SuscribirValorClavesModificadasAntesValidar(AddressOf TratamientoModicarClave)

        ' EjecutarTest is passed as the callback, which lets the control run the whole
        ' recalculation chain before its own test.
        mControlDepuracion.InicializarDepuracion(IdInstCuest, True, New Cyrania.CDRom.Depuracion.Controles.clsConfiguracionCdRom, AddressOf EjecutarTest)
        ' The window title carries a "(TEST)" prefix only when the PruebasEnvio setting is on;
        ' both titles include the application exercise and Nombre.
        If My.Settings.PruebasEnvio Then
            mControlDepuracion.ParentForm.Text = "(TEST) Depósito digital " & Constantes.EjercicioAplicacion & " - " & Me.Nombre
        Else
            mControlDepuracion.ParentForm.Text = "Depósito digital " & Constantes.EjercicioAplicacion & " - " & Me.Nombre
        End If

        ' When the report is not normalized, its tree node is removed, so the user cannot navigate
        ' to those pages.
        If Not Me.MemoriaNormalizada Then
            mControlDepuracion.NetTramitNet.EliminarNodoArbol("Memoria")
        End If

    End Sub

    Public Sub EjecutarTest(Optional ByVal MostrarDepuracion As Boolean = True)
        ' Order matters. The document step sets flags such as C8080807 and C8080827 that
        ' CalculaClavesPR and CalculaClaveDeLetras read later. RellenaNuevasClavesSR reads
        ' C8080831 before CalculaClavesAutocalculadas recomputes it, so it sees the value from the
        ' previous pass.
        Me.CalculaClavesDependientesDocumentos()
        Me.CalculaClavesDependientesCabecera()
        RellenaNuevasClavesSR()
        Me.CalculaClavesMemoria()
        Me.CalculaClavesAutocalculadas()
        ' The control's own test runs only after every derived field has been written, so its
        ' checks see the recalculated values.
        mControlDepuracion.EjecutarTest()
        If MostrarDepuracion Then
            mControlDepuracion.MostrarDepuracion = True
        End If

    End Sub
    '--- Métodos del cuestionario ---------------
    Public Function CumpleObligatorias() As Boolean
        Return mControlDepuracion.CumpleObligatorias()
    End Function
    Public Function ObligatoriasIncumplidas() As List(Of String)
        Return mControlDepuracion.ObligatoriasIncumplidas
    End Function
    Public Function RecomendadasIncumplidas() As List(Of String)
        Return mControlDepuracion.RecomendadasIncumplidas
    End Function
    Public Sub MarcarComoModificado()
        mmarcadoComoModificado = True
    End Sub
    Public Function HayCambios() As Boolean
        ' The value in the field being edited is committed first so that it counts as a change.
        ' This line needs PrepararDepuracion to have run, because it does not check for Nothing as
        ' Guardar does.
        Me.ControlDepuracion.GuardaValorCampoActivo()
        Return mControlDepuracion.Modificado OrElse Me.HayCambiosDocs OrElse _
                mmarcadoComoModificado
    End Function
    Public Sub Guardar()
        ' Commits the field being edited before anything is derived from it.
        If ControlDepuracion IsNot Nothing Then ControlDepuracion.GuardaValorCampoActivo()
        ' Writes C8081220 before persisting, so the stored questionnaire carries a version key
        ' that matches the values saved with it.
        GeneraClaveVersion()
        Me.EstructurarClaves()
        mmarcadoComoModificado = False

        ' Persists the cached values under Nombre, and only then replaces the definitive document
        ' folders with the TMP ones. Each definitive folder is emptied first by CopiarDirectorio.
        mGestorDepuracion.DameFormulsGlob.GuardarCuestModificables(Me.Nombre)
        CopiarDirectorio(PathDocumentosTMP, PathDocumentos)
        CopiarDirectorio(PathOtrosDocumentosTMP, PathOtrosDocumentos)

    End Sub

    ''' <summary>
    ''' Same sequence as Guardar without copying the TMP folders, so HayCambiosDocs can still return
    ''' True afterwards.
    ''' </summary>
    Public Sub GuardarSoloClaves()
        If ControlDepuracion IsNot Nothing Then ControlDepuracion.GuardaValorCampoActivo()
        GeneraClaveVersion()
        Me.EstructurarClaves()
        mmarcadoComoModificado = False

        mGestorDepuracion.DameFormulsGlob.GuardarCuestModificables(Me.Nombre)
    End Sub

    Private Sub EstructurarClaves()

        ' Copies fields C1010 and C1020 back into the header, so CIF and RazonSocial follow what
        ' was typed in the form.
        Me.CIF = Me.Clave("C1010")
        Me.RazonSocial = Me.Clave("C1020")
        ' La caché de formularios guarda con la cabecera con que se le pidió el formulario la última vez.
        mFormulsGlob.DameFormulValor(Me.IdInstCuest)

    End Sub

    Public Sub Imprimir(ByVal TipoImpresion As usrDepuracion.TipoDeImpresion, ByVal marcaAgua As Boolean)
        ' Printing happens only when committing the active field with the True argument returns
        ' True.
        If ControlDepuracion.GuardaValorCampoActivo(True) Then
            mControlDepuracion.Imprimir(TipoImpresion, marcaAgua)
        End If
    End Sub

#Region "Manejo de documentos"

    Public Function PathDocumentos() As String
        ' The returned path ends with a backslash, which DirectoriosIguales and CopiarDirectorio
        ' rely on when they append file names. A missing folder is created and given user
        ' permissions on first call; the other three path methods follow the same pattern.
        Dim ruta As String = Me.PathTrabajo & "Documentos\"
        If Not Directory.Exists(ruta) Then
            Directory.CreateDirectory(ruta)
            Ficheros.DarPermisosUsuariosDir(ruta)
        End If
        Return ruta
    End Function

    Public Function PathOtrosDocumentos() As String
        Dim ruta As String = Me.PathTrabajo & "Otros Documentos\"
        If Not Directory.Exists(ruta) Then
            Directory.CreateDirectory(ruta)
            Ficheros.DarPermisosUsuariosDir(ruta)
        End If
        Return ruta
    End Function

    Public Function PathDocumentosTMP() As String
        Dim ruta As String = Me.PathTrabajo & "Documentos TMP\"
        If Not Directory.Exists(ruta) Then
            Directory.CreateDirectory(ruta)
            Ficheros.DarPermisosUsuariosDir(ruta)
        End If
        Return ruta
    End Function

    Public Function PathOtrosDocumentosTMP() As String
        Dim ruta As String = Me.PathTrabajo & "Otros Documentos TMP\"
        If Not Directory.Exists(ruta) Then
            Directory.CreateDirectory(ruta)
            Ficheros.DarPermisosUsuariosDir(ruta)
        End If
        Return ruta
    End Function

    Public Sub PrepararDocumentos()
        ' Runs the opposite way to Guardar: the TMP folders are emptied and refilled from the
        ' definitive ones, so editing starts from the saved state.
        CopiarDirectorio(PathDocumentos, PathDocumentosTMP)
        CopiarDirectorio(PathOtrosDocumentos, PathOtrosDocumentosTMP)
    End Sub

    ''' <summary>
    ''' Elimina los ficheros con nombre estándar que no tengan una extensión válida
    ''' </summary>
    Public Sub EliminarFicherosTipadosSobrantes()
        Dim ficheros As String()
        ' A file is deleted only when FicheroOculto is True and its extension is outside TXT, JPG,
        ' JPEG, TIF, TIFF, PDF and ZIP. An exception in the TMP pass skips the definitive pass
        ' entirely.
        Try
            ficheros = Directory.GetFiles(PathDocumentosTMP)
            For Each fich As String In ficheros
                If ValidacionFicheros.FicheroOculto(fich) AndAlso
                    Not ValidacionFicheros.ExtensionValida(fich, "TXT;JPG;JPEG;TIF;TIFF;PDF;ZIP") Then
                    File.Delete(fich)
                End If
            Next

            ficheros = Directory.GetFiles(PathDocumentos)
            For Each fich As String In ficheros
                If ValidacionFicheros.FicheroOculto(fich) AndAlso
                    Not ValidacionFicheros.ExtensionValida(fich, "TXT;JPG;JPEG;TIF;TIFF;PDF;ZIP") Then
                    File.Delete(fich)
                End If
            Next

        Catch ex As Exception
            '--- Ocurre cuando forzamos el final del proceso y hay
            '--- ficheros grandes en conversion ----
        End Try

    End Sub


    ''' <summary>
    ''' Matches on the file name without its extension, ignoring case, so "memoria" finds
    ''' MEMORIA.PDF or Memoria.zip. tipado chooses the standard TMP folder or the other-documents
    ''' TMP folder. nombre must not be Nothing.
    ''' </summary>
    Public Function ExisteFicheroTMP(ByVal nombre As String, ByVal tipado As Boolean) As Boolean
        Dim ficheros As String()

        '---- Miro si existe en documentos ----
        If tipado Then
            '--- estándar ---
            ficheros = Directory.GetFiles(PathDocumentosTMP)
            For Each fich As String In ficheros
                If Path.GetFileNameWithoutExtension(fich).ToUpper = nombre.ToUpper Then
                    Return True
                End If
            Next
        Else
            '--- no estándar ---
            ficheros = Directory.GetFiles(PathOtrosDocumentosTMP)
            For Each fich As String In ficheros
                If Path.GetFileNameWithoutExtension(fich).ToUpper = nombre.ToUpper Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same matching as ExisteFicheroTMP, applied to the definitive folders.
    ''' </summary>
    Public Function ExisteFicheroDef(ByVal nombre As String, ByVal tipado As Boolean) As Boolean
        Dim ficheros As String()

        '---- Miro si existe en documentos ----
        If tipado Then
            '--- estándar ---
            ficheros = Directory.GetFiles(PathDocumentos)
            For Each fich As String In ficheros
                If Path.GetFileNameWithoutExtension(fich).ToUpper = nombre.ToUpper Then
                    Return True
                End If
            Next
        Else
            '--- no estándar ---
            ficheros = Directory.GetFiles(PathOtrosDocumentos)
            For Each fich As String In ficheros
                If Path.GetFileNameWithoutExtension(fich).ToUpper = nombre.ToUpper Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Every file whose base name matches is deleted, so "ACCIONES.pdf" and "ACCIONES.zip" both go
    ''' in a single call.
    ''' </summary>
    Public Sub EliminarFicheroTMP(ByVal nombre As String, ByVal tipado As Boolean)
        Dim ficheros As String()

        '---- Miro si existe en documentos ----
        If tipado Then
            '--- estándar ---
            ficheros = Directory.GetFiles(PathDocumentosTMP)
            For Each fich As String In ficheros
                If Path.GetFileNameWithoutExtension(fich).ToUpper = nombre.ToUpper Then
                    File.Delete(fich)
                End If
            Next
        Else
            '--- no estándar ---
            ficheros = Directory.GetFiles(PathOtrosDocumentosTMP)
            For Each fich As String In ficheros
                If Path.GetFileNameWithoutExtension(fich).ToUpper = nombre.ToUpper Then
                    File.Delete(fich)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Same deletion as EliminarFicheroTMP, applied to the definitive folders.
    ''' </summary>
    Public Sub EliminarFicheroDef(ByVal nombre As String, ByVal tipado As Boolean)
        Dim ficheros As String()

        '---- Miro si existe en documentos ----
        If tipado Then
            '--- estándar ---
            ficheros = Directory.GetFiles(PathDocumentos)
            For Each fich As String In ficheros
                If Path.GetFileNameWithoutExtension(fich).ToUpper = nombre.ToUpper Then
                    File.Delete(fich)
                End If
            Next
        Else
            '--- no estándar ---
            ficheros = Directory.GetFiles(PathOtrosDocumentos)
            For Each fich As String In ficheros
                If Path.GetFileNameWithoutExtension(fich).ToUpper = nombre.ToUpper Then
                    File.Delete(fich)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' True when either TMP folder differs from its definitive folder in file names or in
    ''' last-write times.
    ''' </summary>
    Public Function HayCambiosDocs() As Boolean
        '--- Reviso los TMP para ver que estan todos en definitivo ---

        If Not DirectoriosIguales(PathDocumentosTMP, PathDocumentos) OrElse _
            Not DirectoriosIguales(PathOtrosDocumentosTMP, PathOtrosDocumentos) Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Returns True only after three passes succeed: every origen name exists in destino, every
    ''' destino name exists in origen, and every pair shares the same last-write time. Both paths
    ''' must end with a separator, because names are appended by plain concatenation.
    ''' </summary>
    Private Function DirectoriosIguales(ByVal origen As String, ByVal destino As String) As Boolean
        Dim fichOrigen As String()

        fichOrigen = Directory.GetFiles(origen)
        'Comprueba si Origen tiene algún fichero que no está en destino
        For Each ficheroO As String In fichOrigen
            If Not File.Exists(destino & Path.GetFileName(ficheroO)) Then
                Return False
            End If
        Next


        fichOrigen = Directory.GetFiles(destino)
        'Comprueba si Destino tiene algún fichero que no está en origen
        For Each ficheroO As String In fichOrigen
            If Not File.Exists(origen & Path.GetFileName(ficheroO)) Then
                Return False
            End If
        Next

        'Comprueba si tiene las mismas fechas de modificación
        fichOrigen = Directory.GetFiles(origen)
        ' A file replaced in TMP by another of the same name but a different write time counts as
        ' a difference, even though the name check passed.
        For Each fichOr As String In fichOrigen
            If File.GetLastWriteTime(fichOr) <> File.GetLastWriteTime(destino & Path.GetFileName(fichOr)) Then
                Return False
            End If
        Next


        Return True
    End Function

    Private Sub CopiarDirectorio(ByVal origen As String, ByVal destino As String)

        'borrado de archivos en destino
        Dim NuevoDestino() As String = Directory.GetFiles(destino)
        ' Thumbs.db is neither deleted nor copied. A leftover Thumbs.db in destino therefore never
        ' collides with the copy step, while every other file in destino is removed first.
        For Each archivoDestino As String In NuevoDestino
            If Not archivoDestino.ToUpper.EndsWith("THUMBS.DB") Then
                File.Delete(archivoDestino)
            End If
        Next

        Dim archivos() As String = Directory.GetFiles(origen)
        For Each archivo As String In archivos
            If Not archivo.ToUpper.EndsWith("THUMBS.DB") Then
                ' File.Copy is called without overwrite. It cannot meet an existing file here,
                ' because the loop above emptied destino of everything except Thumbs.db.
                File.Copy(archivo, destino & Path.GetFileName(archivo))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Sums the definitive documents without files whose name starts with ESEF, plus every
    ''' other-document file. Example: MEMORIA.pdf of 100 bytes, ESEF.zip of 500 bytes and one other
    ''' document of 50 bytes give 150; ObtenerTamañoESEF then reports the 500 separately.
    ''' </summary>
    Public Function ObtenerTamañoTotal() As Long
        Dim resultado As Long = 0
        Dim ficheros As String() = Directory.GetFiles(PathDocumentos)
        Dim fichero As System.IO.FileInfo

        For Each documento As String In ficheros
            If Not Path.GetFileName(documento).ToUpper.StartsWith("ESEF") Then
                fichero = New System.IO.FileInfo(documento)
                resultado += fichero.Length
            End If
        Next

        ficheros = Directory.GetFiles(PathOtrosDocumentos)

        For Each documento As String In ficheros
            fichero = New System.IO.FileInfo(documento)
            resultado += fichero.Length
        Next

        Return resultado
    End Function

    ''' <summary>
    ''' Same sum as ObtenerTamañoTotal, taken over the TMP folders.
    ''' </summary>
    Public Function ObtenerTamañoTotal_TMP() As Long
        Dim resultado As Long = 0
        Dim ficheros As String() = Directory.GetFiles(PathDocumentosTMP)
        Dim fichero As System.IO.FileInfo

        For Each documento As String In ficheros
            If Not Path.GetFileName(documento).ToUpper.StartsWith("ESEF") Then
                fichero = New System.IO.FileInfo(documento)
                resultado += fichero.Length
            End If
        Next

        ficheros = Directory.GetFiles(PathOtrosDocumentosTMP)

        For Each documento As String In ficheros
            fichero = New System.IO.FileInfo(documento)
            resultado += fichero.Length
        Next

        Return resultado
    End Function

    ''' <summary>
    ''' Returns the length of the first file listed whose name starts with ESEF, or 0 when there is
    ''' none.
    ''' </summary>
    Public Function ObtenerTamañoESEF() As Long
        Dim ficheros As String() = Directory.GetFiles(PathDocumentos)
        Dim fichero As System.IO.FileInfo

        For Each documento As String In ficheros
            If Path.GetFileName(documento).ToUpper.StartsWith("ESEF") Then
                fichero = New System.IO.FileInfo(documento)
                Return fichero.Length
            End If
        Next

        Return 0

    End Function

    ''' <summary>
    ''' Same as ObtenerTamañoESEF, taken over the TMP folder.
    ''' </summary>
    Public Function ObtenerTamañoESEF_TMP() As Long
        Dim ficheros As String() = Directory.GetFiles(PathDocumentosTMP)
        Dim fichero As System.IO.FileInfo

        For Each documento As String In ficheros
            If Path.GetFileName(documento).ToUpper.StartsWith("ESEF") Then
                fichero = New System.IO.FileInfo(documento)
                Return fichero.Length
            End If
        Next

        Return 0

    End Function

    ''' <summary>
    ''' The loop does not stop at a match, so with several ESEF files the hash of the last one
    ''' listed is returned. With none, the result stays the empty string.
    ''' </summary>
    Public Function ObtenerHuellaESEF() As String
        Dim ficheros As String() = Directory.GetFiles(PathDocumentos)
        ObtenerHuellaESEF = ""
        For Each documento As String In ficheros
            If Path.GetFileName(documento).ToUpper.StartsWith("ESEF") Then
                ObtenerHuellaESEF = CalculoSHA256.ObtnerSHA256Base64(documento)
            End If
        Next

    End Function

    ''' <summary>
    ''' Same as ObtenerHuellaESEF, taken over the TMP folder.
    ''' </summary>
    Public Function ObtenerHuellaESEF_TMP() As String
        Dim ficheros As String() = Directory.GetFiles(PathDocumentosTMP)
        ObtenerHuellaESEF_TMP = ""
        For Each documento As String In ficheros
            If Path.GetFileName(documento).ToUpper.StartsWith("ESEF") Then
                ObtenerHuellaESEF_TMP = CalculoSHA256.ObtnerSHA256Base64(documento)
            End If
        Next

    End Function

#End Region

    '--- Métodos Claves -----------------------------------------
    '------------------------------------------------------------
    Public Default Property Clave(ByVal codigo As String) As String
        Get
            ' Default property, so Me.Clave("C1010") and Me("C1010") are the same call. A code the
            ' form lacks reads as Nothing, and writing to it does nothing.
            Return DameClave(codigo)
        End Get
        Set(ByVal Value As String)
            ModificaClave(codigo, Value)
        End Set
    End Property


    '--- Privado
    Private Function DameClave(ByVal codClave As String) As String
        Dim cv As IValorCampExpr
        ' Reads from the cached FormulValor for the current header, so values written through
        ' ModificaClave are visible here at once.
        cv = mFormulsGlob.DameFormulValor(Me.IdInstCuest).GetCamp(codClave)
        If cv IsNot Nothing Then
            Return cv.ValStr
        Else
            Return Nothing
        End If
    End Function

    '--- Privado
    Private Sub ModificaClave(ByVal codClave As String, ByVal valor As String)
        Dim value As IValorCampExpr
        ' A code the form does not define is skipped silently. The per-subtype and per-year writes
        ' below depend on this when a form lacks some flags.
        value = mFormulsGlob.DameFormulValor(Me.IdInstCuest).GetCamp(codClave)
        If value IsNot Nothing Then
            value.ValStr = valor
        End If
    End Sub

    ''' <summary>
    ''' Fills the four fields with "0" when they are empty. In VB a Nothing string compares equal to
    ''' "", so a field the form lacks also passes the test, and the write to it is then ignored.
    ''' </summary>
    Private Sub RellenaClavesAccionesPropias()

        If Me.ControlDepuracion IsNot Nothing Then ControlDepuracion.GuardaValorCampoActivo()

        If Me.Clave("C8009010") = "" Then
            Me.Clave("C8009010") = "0"
        End If

        If Me.Clave("C8009020") = "" Then
            Me.Clave("C8009020") = "0"
        End If

        If Me.Clave("C8009030") = "" Then
            Me.Clave("C8009030") = "0"
        End If

        If Me.Clave("C8009040") = "" Then
            Me.Clave("C8009040") = "0"
        End If

    End Sub

    ''' <summary>
    ''' Runs only from exercise 2019. It concatenates "code-value;" for each code from
    ''' DameCodigosHashClaveVersion; codes A and B with values "1" and empty give "A-1;B-;".
    ''' </summary>
    Public Sub GeneraClaveVersion()
        Dim jsonClave As System.Text.StringBuilder
        Dim formulario As Formul
        Dim VerSubVersion As String
        Dim pCodsClave As List(Of String)

        'Cargo las claves en un Json
        If Constantes.EjercicioAplicacion >= 2019 Then

            jsonClave = New System.Text.StringBuilder

            pCodsClave = Comunes.DataSets.CodigoClave.DameCodigosHashClaveVersion
            For Each pCodClave As String In pCodsClave
                jsonClave.Append(pCodClave & "-")
                jsonClave.Append(Me.DameClave(pCodClave) & ";")
            Next

            'Versión de log y subVersión de log
            formulario = Me.GestorVisualizacion.DameFormul(Me.IdInstCuest, True)
            ' Example: VerLog 3 and SubVerLog 1 give "3.1". The form is requested from the display
            ' manager for the current header.
            VerSubVersion = formulario.VerLog.ToString & "." & formulario.SubVerLog.ToString

            'Genero la clave
            Me.VersionFormularioCargado = New ClaveVersion(jsonClave.ToString, VerSubVersion,
                                                           formulario.VerFis, Me.SubTipo.ToString)
            ' Stores the JsonCifrado of the new key in C8081220, which is where LeeClaveVersion
            ' looks for it later.
            Me.Clave("C8081220") = VersionFormularioCargado.JsonCifrado
        End If

    End Sub

    Public Sub LeeClaveVersion()
        Dim jsonClave As System.Text.StringBuilder
        Dim pCodsClave As List(Of String)

        ' Reset first, so the property stays Nothing when the exercise is before 2019 or no key
        ' was stored.
        Me.VersionFormularioCargado = Nothing

        'Cargo las claves en un Json
        If Constantes.EjercicioAplicacion >= 2019 AndAlso
            Not String.IsNullOrEmpty(Me.DameClave("C8081220")) Then

            ' The text is built exactly as in GeneraClaveVersion, so ClaveVersion can set the
            ' stored key against the current values. Changing the format in one method without the
            ' other breaks that pairing.
            jsonClave = New System.Text.StringBuilder

            pCodsClave = Comunes.DataSets.CodigoClave.DameCodigosHashClaveVersion
            For Each pCodClave As String In pCodsClave
                jsonClave.Append(pCodClave & "-")
                jsonClave.Append(Me.DameClave(pCodClave) & ";")
            Next

            Me.VersionFormularioCargado = New ClaveVersion(Me.DameClave("C8081220"), jsonClave.ToString)
        End If

    End Sub

    Public Sub GeneraCodigo2D()
        Dim infoClaves2D As Comunes.DataSets.ClavesD2Persistencia.InfoClavesD2
        Dim CodClave As String
        Dim Es2018 As Boolean

        infoClaves2D = New Comunes.DataSets.ClavesD2Persistencia.InfoClavesD2
        ' The flag passed on is True when C8080857 or C8080858 is "1";
        ' CalculaClavesDependientesCabecera sets both to "1" for the Consolidado subtype.
        infoClaves2D.Claves = New System.Collections.Generic.Dictionary(Of String, String)

        'Añado la clave de cuentas consolidadas si es necesario
        Es2018 = Me.Clave("C8080857") = "1" OrElse Me.Clave("C8080858") = "1"

        ' Cargo las claves de 2D
        For Each CodClave In Comunes.DataSets.CodigoClave.DameCodigosClaveDel2D(Es2018, Constantes.EjercicioAplicacion)
            ' Dictionary.Add throws if a code is returned twice. A code missing from the form adds
            ' a Nothing value.
            infoClaves2D.Claves.Add(CodClave, Me.Clave(CodClave))
        Next

        ' Genero el código 2D
        Dim claveModificarPDF As String
        ' The generated XML is compressed and encoded by XML_Zip_B64, and the result is written
        ' straight into C8081210 through ModificaClave.
        claveModificarPDF = Comprimir.XML_Zip_B64(Comunes.DataSets.ClavesD2Persistencia.GenerarXML(infoClaves2D, False, True))
        ModificaClave("C8081210", claveModificarPDF)
    End Sub

#Region "Claves dependientes"

    ''' <summary>
    ''' Called for every change reported by the control. Derived fields are recomputed before the
    ''' rules below run on the changed field.
    ''' </summary>
    Private Sub TratamientoModicarClave(ByVal campo As String, ByVal valor As String)

        CalculaClavesAutocalculadas()

        If campo = "C11021" OrElse campo = "C11011" OrElse
            campo = "C110219" OrElse campo = "C110119" Then
            CalculaClavesCabeceraFechas()
        End If

        ' Most cases keep radio-like groups. Setting one member to "1" writes "0" to the others,
        ' so C9001, C9002 and C9003 end with at most one "1" after a change to any of them.
        Select Case campo
            Case "C9001"
                If valor = "1" Then
                    Me.ModificaClave("C9002", "0")
                    Me.ModificaClave("C9003", "0")
                End If

            Case "C9002"
                If valor = "1" Then
                    Me.ModificaClave("C9001", "0")
                    Me.ModificaClave("C9003", "0")
                End If

            Case "C9003"
                If valor = "1" Then
                    Me.ModificaClave("C9001", "0")
                    Me.ModificaClave("C9002", "0")
                End If


            ' C1013 holds text, so choosing either flag C1011 or C1012 clears it to "". Typing
            ' non-blank text in C1013 clears both flags.
            Case "C1011"    'Razón social corta
                If valor = "1" Then
                    Me.ModificaClave("C1012", "0")
                    Me.ModificaClave("C1013", "")
                End If

            Case "C1012"    'Denominación comercial
                If valor = "1" Then
                    Me.ModificaClave("C1011", "0")
                    Me.ModificaClave("C1013", "")
                End If

            Case "C1013"    'Nombre de uso público
                If Trim(valor) <> String.Empty Then
                    Me.ModificaClave("C1011", "0")
                    Me.ModificaClave("C1012", "0")
                End If

            Case "C8099000"
                If valor = "1" Then
                    Me.ModificaClave("C8099010", "0")
                End If

            Case "C8099010"
                If valor = "1" Then
                    Me.ModificaClave("C8099000", "0")
                End If

            ' C8080828 mirrors C8080829 as "1" or the empty string. No "0" is ever written here.
            Case "C8080829"
                If valor = "1" Then
                    Me.ModificaClave("C8080828", "1")
                Else
                    Me.ModificaClave("C8080828", "")
                End If

            Case "C8080837"
                If valor = "1" Then
                    Me.ModificaClave("C8080836", "0")
                End If

            Case "C8080836"
                If valor = "1" Then
                    Me.ModificaClave("C8080837", "0")
                End If
            Case "C8234002"
                ' The first And is not short-circuited, but the dialog is evaluated last through
                ' AndAlso. It therefore appears only from exercise 2024 and for a subtype with TR,
                ' and the event fires only on Yes.
                If Constantes.EjercicioAplicacion >= 2024 And Comunes.DataSets.SubtipoCuest.TieneTR(Me.SubTipo) AndAlso
                    System.Windows.Forms.MessageBox.Show("¿Desea mostrar el asistente para rellenar los datos de los titulares reales con participación en el capital o por derecho de voto?",
                                                         "Pregunta", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    RaiseEvent MostrarAsistenteTR()
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Runs before a subscribed field takes its new value. Setting cancel to True rejects the
    ''' change, and a case that does not assign cancel leaves the caller's value. C8234002 is
    ''' subscribed but has no case here, so this handler does nothing for it.
    ''' </summary>
    Private Sub TratarCamposSuscritosAlCambiadoInicio(ByVal campo As String, ByVal valorNuevo As String, ByRef cancel As Boolean)
        Select Case campo
            Case "C8009050"  'Autocartera
                ' The test reads the current value, before the change. With it empty and an
                ' ACCIONES file in TMP, the user must accept removal of the attachment or the
                ' change is cancelled.
                If Me.Clave("C8009050") = "" AndAlso Me.ExisteFicheroTMP("ACCIONES", True) Then
                    If MsgBox("Se desasociará el documento de autocartera adjunto. ¿Desea continuar?", MsgBoxStyle.YesNo, "Autocartera") = MsgBoxResult.Yes Then
                        cancel = False
                        Me.EliminarFicheroTMP("ACCIONES", True)
                    Else
                        cancel = True
                    End If
                ElseIf Me.Clave("C8009050") = "" AndAlso Globales.DepositoActual.AccionesPropiasLlena Then
                    If MsgBox("Se eliminarán los campos de Autocartera introducidos. ¿Desea continuar?", MsgBoxStyle.YesNo, "Autocartera") = MsgBoxResult.Yes Then
                        cancel = False
                    Else
                        cancel = True
                    End If
                End If
            Case "C8080829", "C8080828"
                ' Only moving to "2" while the TR value is "1" asks the question. On Yes every
                ' field from C8210000 to C8234002 is cleared.
                If valorNuevo = "2" AndAlso Utiles.ClaveLetras.DameValorTR(DameFormulValor, True, False) = "1" Then
                    If MsgBox("Se eliminará la información de la declaración de Titulares Reales. ¿Desea continuar?", MsgBoxStyle.YesNo, "Titular Real") = MsgBoxResult.Yes Then
                        BorraTR()
                        cancel = False
                    Else
                        cancel = True
                    End If
                End If
            Case "C8080832"
                If valorNuevo = "1" OrElse valorNuevo = "2" Then
                    MessageBox.Show("Sólo deben responder Sí/No los sujetos obligados por la Ley 10/2010, de 28 de abril, artículo 2.1.o) y con declaración de alta vigente inscrita en el registro mercantil por este motivo. En el caso de no estar inscrito, deje el campo en blanco.", "Servicios a Terceros", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                ' The help message appears for any new value of "1" or "2". The clearing question
                ' then depends on the current value being "1" and the SR value being "1".
                If Me.Clave("C8080832") = "1" AndAlso Utiles.ClaveLetras.DameValorSR(DameFormulValor, True) = "1" Then
                    If MsgBox("Se eliminará la información del documento de Servicios a Terceros. ¿Desea continuar?", MsgBoxStyle.YesNo, "Servicios a Terceros") = MsgBoxResult.Yes Then
                        BorraSR()
                        cancel = False
                    Else
                        cancel = True
                    End If
                End If
            Case "C8220000"
                ' Tests the current value of C8220000, not valorNuevo, together with
                ' DameValorApartado1Covid, which is "1" when any field of that section is filled.
                If Me.Clave("C8220000") = "1" AndAlso DameValorApartado1Covid() = "1" Then
                    If MsgBox("Se eliminará la información de los campos del apartado '1. Solicitud de ERTE durante el ejercicio y motivado por la pandemia'. ¿Desea continuar?", MsgBoxStyle.YesNo, "Declaración Covid 19") = MsgBoxResult.Yes Then
                        BorraApartado1Covid()
                        cancel = False
                    Else
                        cancel = True
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Timestamp of the last time the ISPXP popup closed; it starts at Date.MinValue so the first
    ''' entry always shows it.
    ''' </summary>
    Private ultimaVezMostradoPopupISPXP As Date = Date.MinValue
    ''' <summary>
    ''' Runs when the user enters a subscribed field, and is used to open pickers and popups instead
    ''' of typing.
    ''' </summary>
    Private Sub TratarCamposSuscritosAlEntrar(ByVal campo As String)

        Select Case campo

            Case "C2009"

                ' Exercises after EjercicioFinCNAE09 use the newer picker and fill C2014 directly.
                ' Earlier exercises use the older picker for C2001, with conversion when the
                ' exercise is at least EjercicioInicioCNAE25.
                If Constantes.EjercicioAplicacion > Constantes.EjercicioFinCNAE09 Then
                    Dim resultado, textoDescripcion As String
                    Dim f As New BradeTo.D2.Cliente.CNAE.frmSeleccionCnae25
                    If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                        If f.Codigo <> "" Then
                            ' Codes are padded to four digits, so "123" becomes "0123". An empty
                            ' choice clears both the code and the description.
                            resultado = f.Codigo.PadLeft(4, "0")
                            textoDescripcion = f.Descripcion
                        Else
                            resultado = String.Empty
                            textoDescripcion = String.Empty
                        End If
                        'relleno las claves

                        Me.Clave("C2014") = resultado
                        Me.Clave("C2009") = textoDescripcion

                        Dim fv As FormulValor = Me.mFormulsGlob.DameFormulValor(Me.IdInstCuest)
                        ' Moves the cursor to C2014 so that leaving C2009 does not bring the user
                        ' straight back into this picker.
                        Me.ControlDepuracion.NetTramitNet.SituarCampo(fv.IdFormul, "C2014")

                    End If
                Else
                    Dim codigo As String = String.Empty
                    Dim textoDescripcion As String = String.Empty
                    Dim f As New BradeTo.D2.Cliente.CNAE.frmSeleccionCnae
                    If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                        If f.codigo <> "" Then
                            codigo = f.codigo.PadLeft(4, "0")
                            textoDescripcion = f.descripcion
                        Else
                            codigo = String.Empty
                            textoDescripcion = String.Empty
                        End If
                        'relleno las claves

                        Me.Clave("C2001") = codigo
                        Me.Clave("C2009") = textoDescripcion

                        If Constantes.EjercicioAplicacion >= Constantes.EjercicioInicioCNAE25 Then
                            Dim CodigoCnae, DescripcionCnae, MsgErrors As String
                            CodigoCnae = String.Empty
                            DescripcionCnae = Me.Clave("C2009")
                            MsgErrors = ""
                            ' On a failed conversion the message is shown and the method returns
                            ' before C2014 is written and before the cursor moves, while C2001 and
                            ' C2009 keep the values just set.
                            If Not CNAE.clsValidarConversionCNAE09a25.ConvertirCampoCNAE09(Me.Clave("C2001"), CodigoCnae, DescripcionCnae, False, MsgErrors) Then
                                Windows.Forms.MessageBox.Show(MsgErrors, My.Resources.Missatges.MsgBox_Caption_AsociacionCnae09conCnae25, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                                Exit Sub
                            End If
                            Me.Clave("C2014") = CodigoCnae
                            Me.Clave("C2009") = DescripcionCnae
                        End If


                        Dim mfv As FormulValor = Me.mFormulsGlob.DameFormulValor(Me.IdInstCuest)
                        Me.ControlDepuracion.NetTramitNet.SituarCampo(mfv.IdFormul, "C2014")

                    End If
                End If

            ' The popup gets the current header, and the cursor is then placed on C300009.
            Case "C35000"
                Dim frm As New ControlesPopUps.frmPopUpNotaBalanceE() With {.IdCuest = Me.IdInstCuest}
                frm.ShowDialog()

                Dim mfv As FormulValor = Me.mFormulsGlob.DameFormulValor(Me.IdInstCuest)
                Me.ControlDepuracion.NetTramitNet.SituarCampo(mfv.IdFormul, "C300009")

            Case "C8080840"
                ' Shows the popup at most once per second. The timestamp is taken after the dialog
                ' closes, so entering again 0.6 seconds after closing (for example as focus
                ' returns) shows nothing.
                If DateTime.Now.Subtract(ultimaVezMostradoPopupISPXP).TotalSeconds >= 1 Then
                    Dim frm As New BradeTo.D2.Cliente.frmPopUpSituacionRespectoISPXP
                    frm.ShowDialog()
                    ultimaVezMostradoPopupISPXP = DateTime.Now
                End If


        End Select
    End Sub

    ''' <summary>
    ''' Registers the codes whose changes go to TratarCamposSuscritosAlCambiadoInicio, which may
    ''' cancel them. A code added here needs a matching case there to have any effect.
    ''' </summary>
    Private Sub SuscribirClavesAlCambiadoInicio()

        Dim listaClaves As New List(Of String)
        '--- Agrego las claves interesantes ---
        '
        listaClaves.Add("C8009050")
        listaClaves.Add("C8080829")
        listaClaves.Add("C8080828")
        listaClaves.Add("C8080832")
        listaClaves.Add("C8220000")
        listaClaves.Add("C8234002")

        '--- Guardo el método al que se llamara cuando se
        '--- produzca la modificación de una de las claves
        Me.ControlDepuracion.SuscribirValorClavesModificadasAlCambiadoInicio(listaClaves, AddressOf TratarCamposSuscritosAlCambiadoInicio)
    End Sub
    ''' <summary>
    ''' Registers the codes whose entry goes to TratarCamposSuscritosAlEntrar.
    ''' </summary>
    Private Sub SuscribirClavesAlEntrar()

        Dim listaClaves As New List(Of String)
        '--- Agrego las claves interesantes ---
        '
        listaClaves.Add("C2009")
        listaClaves.Add("C35000")
        listaClaves.Add("C8080840")
        '--- Guardo el método al que se llamara cuando se
        '--- produzca la modificación de una de las claves
        Me.ControlDepuracion.SuscribirValorClavesModificadasAlEntrar(listaClaves, AddressOf TratarCamposSuscritosAlEntrar)
    End Sub


    ''' <summary>
    ''' Checks whether a value for the code is stored in the modifiable dataset of this company, not
    ''' whether the form defines it.
    ''' </summary>
    Public Function ExisteClaveEnXML(ByVal codClave As String) As Boolean
        Dim ds As Comunes.DataSets.DSTInstCuestD2

        ds = Me.FormulsGlobal.DameDsCuestionariosModificables(Me.IdInstCuest.COD_ID_EMPRESA)

        ' Stored codes have no leading "C", so "C8080832" is looked up as "8080832".
        If codClave.StartsWith("C") Then codClave = codClave.Substring(1)
        ' The lookup uses the full header key plus the code, so a value saved under another
        ' subtype, plan or exercise is not found.
        Return ds.CDROM_INST_CLAVES.FindByCOD_ID_EMPRESACOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIOCOD_PLAN_CONTABLECOD_EJERCICIOCOD_TRIMESTRECOD_CLAVE _
                 (Me.IdInstCuest.COD_ID_EMPRESA, Me.IdInstCuest.COD_TIPO_CUESTIONARIO, Me.IdInstCuest.COD_SUBTIPO_CUESTIONARIO, _
                  Me.IdInstCuest.COD_PLAN_CONTABLE, Me.IdInstCuest.COD_EJERCICIO_DEPOSITO, Me.IdInstCuest.COD_TRIMESTRE, codClave) IsNot Nothing
    End Function

#Region "Por subtipo"

    ''' <summary>
    ''' Each subtype writes a fixed pattern in four flag groups, with at most one "1" per group. For
    ''' example Individual sets C8080802, C8080804, C8080853 and C8080856; GrupoConsolidable writes
    ''' "0" to all sixteen. A subtype matching no branch skips straight to the shared writes below.
    ''' </summary>
    Public Sub CalculaClavesDependientesCabecera()

        If Me.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Individual Then
            Me.ModificaClave("C8080802", "1")
            Me.ModificaClave("C8080801", "0")
            Me.ModificaClave("C8080850", "0")
            Me.ModificaClave("C8080857", "0")
            Me.ModificaClave("C8080862", "0")
            Me.ModificaClave("C8080804", "1")
            Me.ModificaClave("C8080803", "0")
            Me.ModificaClave("C8080851", "0")
            Me.ModificaClave("C8080858", "0")
            Me.ModificaClave("C8080863", "0")
            Me.ModificaClave("C8080853", "1")
            Me.ModificaClave("C8080854", "0")
            Me.ModificaClave("C8080855", "0")
            Me.ModificaClave("C8080860", "0")
            Me.ModificaClave("C8080856", "1")
            Me.ModificaClave("C8080861", "0")
            Me.ModificaClave("C8080835", "1")
        ElseIf Me.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.IndividualPP Then
            Me.ModificaClave("C8080802", "1")
            Me.ModificaClave("C8080801", "0")
            Me.ModificaClave("C8080850", "0")
            Me.ModificaClave("C8080857", "0")
            Me.ModificaClave("C8080862", "0")
            Me.ModificaClave("C8080804", "0")
            Me.ModificaClave("C8080803", "1")
            Me.ModificaClave("C8080851", "0")
            Me.ModificaClave("C8080858", "0")
            Me.ModificaClave("C8080863", "0")
            Me.ModificaClave("C8080853", "1")
            Me.ModificaClave("C8080854", "0")
            Me.ModificaClave("C8080855", "0")
            Me.ModificaClave("C8080860", "0")
            Me.ModificaClave("C8080856", "1")
            Me.ModificaClave("C8080861", "0")
            Me.ModificaClave("C8080835", "1")
        ElseIf Me.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Pyme Then
            Me.ModificaClave("C8080802", "0")
            Me.ModificaClave("C8080801", "1")
            Me.ModificaClave("C8080850", "0")
            Me.ModificaClave("C8080857", "0")
            Me.ModificaClave("C8080862", "0")
            Me.ModificaClave("C8080804", "0")
            Me.ModificaClave("C8080803", "1")
            Me.ModificaClave("C8080851", "0")
            Me.ModificaClave("C8080858", "0")
            Me.ModificaClave("C8080863", "0")
            Me.ModificaClave("C8080853", "0")
            Me.ModificaClave("C8080854", "1")
            Me.ModificaClave("C8080855", "0")
            Me.ModificaClave("C8080860", "0")
            Me.ModificaClave("C8080856", "0")
            Me.ModificaClave("C8080861", "0")
            Me.ModificaClave("C8080835", "1")

        ElseIf Me.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.GrupoPrincipal Then
            Me.ModificaClave("C8080802", "0")
            Me.ModificaClave("C8080801", "0")
            Me.ModificaClave("C8080850", "1")
            Me.ModificaClave("C8080857", "0")
            Me.ModificaClave("C8080862", "0")
            Me.ModificaClave("C8080804", "0")
            Me.ModificaClave("C8080803", "0")
            Me.ModificaClave("C8080851", "1")
            Me.ModificaClave("C8080858", "0")
            Me.ModificaClave("C8080863", "0")
            Me.ModificaClave("C8080853", "0")
            Me.ModificaClave("C8080854", "0")
            Me.ModificaClave("C8080855", "1")
            Me.ModificaClave("C8080860", "0")
            Me.ModificaClave("C8080856", "0")
            Me.ModificaClave("C8080861", "0")
            ' GrupoPrincipal and EntidadSinFinesLucro also set C9001 to "1".
            Me.ModificaClave("C9001", "1")
            Me.ModificaClave("C8080835", "1")

        ElseIf Me.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado Then
            Me.ModificaClave("C8080802", "0")
            Me.ModificaClave("C8080801", "0")
            Me.ModificaClave("C8080850", "0")
            Me.ModificaClave("C8080857", "1")
            Me.ModificaClave("C8080862", "0")
            Me.ModificaClave("C8080804", "0")
            Me.ModificaClave("C8080803", "0")
            Me.ModificaClave("C8080851", "0")
            Me.ModificaClave("C8080858", "1")
            Me.ModificaClave("C8080863", "0")
            Me.ModificaClave("C8080853", "0")
            Me.ModificaClave("C8080854", "0")
            Me.ModificaClave("C8080855", "0")
            Me.ModificaClave("C8080860", "1")
            Me.ModificaClave("C8080856", "0")
            Me.ModificaClave("C8080861", "1")

        ElseIf Me.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.GrupoConsolidable Then
            ' Every flag of the four groups is set to "0" for this subtype, unlike any other
            ' branch.
            Me.ModificaClave("C8080802", "0")
            Me.ModificaClave("C8080801", "0")
            Me.ModificaClave("C8080850", "0")
            Me.ModificaClave("C8080857", "0")
            Me.ModificaClave("C8080862", "0")
            Me.ModificaClave("C8080804", "0")
            Me.ModificaClave("C8080803", "0")
            Me.ModificaClave("C8080851", "0")
            Me.ModificaClave("C8080858", "0")
            Me.ModificaClave("C8080863", "0")
            Me.ModificaClave("C8080853", "0")
            Me.ModificaClave("C8080854", "0")
            Me.ModificaClave("C8080855", "0")
            Me.ModificaClave("C8080860", "0")
            Me.ModificaClave("C8080856", "0")
            Me.ModificaClave("C8080861", "0")


        ElseIf Me.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.EntidadSinFinesLucro Then
            Me.ModificaClave("C8080802", "0")
            Me.ModificaClave("C8080801", "0")
            Me.ModificaClave("C8080850", "0")
            Me.ModificaClave("C8080857", "0")
            Me.ModificaClave("C8080862", "1")
            Me.ModificaClave("C8080804", "0")
            Me.ModificaClave("C8080803", "0")
            Me.ModificaClave("C8080851", "0")
            Me.ModificaClave("C8080858", "0")
            Me.ModificaClave("C8080863", "1")
            Me.ModificaClave("C8080853", "0")
            Me.ModificaClave("C8080854", "0")
            Me.ModificaClave("C8080855", "0")
            Me.ModificaClave("C8080860", "0")
            Me.ModificaClave("C8080856", "0")
            Me.ModificaClave("C8080861", "0")
            Me.ModificaClave("C9001", "1")
        End If

        ' C8080827 is forced to "1" only in exercise 2017; other years derive it in
        ' CalculaClavesDependientesDocumentos and CalculaClavesTR.
        If Constantes.EjercicioAplicacion = 2017 Then
            Me.ModificaClave("C8080827", "1")
        End If

        If Constantes.EjercicioAplicacion >= 2018 Then
            Me.ModificaClave("C1", "1")
        End If

        Me.ModificaClave("C8080800", "1")

        ' C8080819 is "0" for the two consolidated subtypes and EntidadSinFinesLucro, and "1" for
        ' the rest.
        If Me.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado OrElse
            Me.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.GrupoConsolidable OrElse Me.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.EntidadSinFinesLucro Then
            Me.ModificaClave("C8080819", "0")
        Else
            Me.ModificaClave("C8080819", "1")
        End If


        If Me.MemoriaNormalizada Then
            Me.ModificaClave("C9000000", "1")
        Else
            Me.ModificaClave("C9000000", "0")
        End If

        ' From 2022 this overrides the "1" written above for Individual, IndividualPP, Pyme and
        ' GrupoPrincipal, so C8080835 always ends as "0".
        If Constantes.EjercicioAplicacion >= 2022 Then
            Me.ModificaClave("C8080835", "0")
        End If


        ' Runs last so the four autocartera fields hold "0" rather than empty after every header
        ' recalculation.
        Me.RellenaClavesAccionesPropias()

    End Sub

    Public Sub CalculaClavesCabeceraFechas()

    End Sub

#End Region

#Region "Claves con valor inicial preestablecido"

    ''' <summary>
    ''' Sets start values for a new deposit: C1010 from the header CIF and the period dates from the
    ''' application exercise. Numbers are passed to the String parameter through implicit
    ''' conversion.
    ''' </summary>
    Public Sub CalculaClavesValorInicial()
        Me.ModificaClave("C1010", Me.CIF)
        Me.ModificaClave("C8080811", 1)
        ' When the deposit year equals the application exercise, the current period runs from 1/1
        ' to 31/12 of that year and the previous period covers the year before. Example for 2023:
        ' C11021 and C11011 are "2023", while C110219 and C110119 are "2022".
        If Me.EjercicioDeposito = Constantes.EjercicioAplicacion Then
            Me.ModificaClave("C11023", 1)
            Me.ModificaClave("C11022", 1)
            Me.ModificaClave("C11021", Constantes.EjercicioAplicacion)
            Me.ModificaClave("C11013", 31)
            Me.ModificaClave("C11012", 12)
            Me.ModificaClave("C11011", Constantes.EjercicioAplicacion)
            Me.ModificaClave("C110239", 1)
            Me.ModificaClave("C110229", 1)
            Me.ModificaClave("C110219", Constantes.EjercicioAplicacion - 1)
            Me.ModificaClave("C110139", 31)
            Me.ModificaClave("C110129", 12)
            Me.ModificaClave("C110119", Constantes.EjercicioAplicacion - 1)
        ElseIf Me.EjercicioDeposito = Constantes.EjercicioAplicacion + 1 Then
            Me.ModificaClave("C11021", Me.EjercicioDeposito)
        End If

        ' Year gates stack: from 2017 C8080829 is "1", from 2018 C8080827 is "0", and C8080828 is
        ' "1" from 2021 and empty in 2018 to 2020.
        If Constantes.EjercicioAplicacion >= 2017 Then
            Me.ModificaClave("C8080829", "1")
            If Constantes.EjercicioAplicacion >= 2018 Then
                Me.ModificaClave("C8080827", "0")
                If Constantes.EjercicioAplicacion >= 2021 Then
                    Me.ModificaClave("C8080828", "1")
                Else
                    Me.ModificaClave("C8080828", "")
                End If
            End If
        End If

        Me.RellenaClavesAccionesPropias()

        ' From 2023 an EntidadSinFinesLucro deposit gets a template text in C35000 for the user to
        ' complete. The first And is not short-circuited, so SubTipo is read even for earlier
        ' years.
        If Constantes.EjercicioAplicacion >= 2023 And Me.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.EntidadSinFinesLucro Then
            Me.ModificaClave("C35000", "El importe global de los compromisos financieros, garantías o contingencias que no figuran en el balance es de ... euros, siendo su naturaleza ... y las garantías reales proporcionadas, en su caso, son las siguientes .... Dentro de dicho importe global, los compromisos existentes en materia de pensiones es de ... euros. Así mismo, los compromisos con respecto a empresas ligadas o asociadas ascienden a ...")
        End If


    End Sub

#End Region

#Region "Claves con valor asignado según la existencia de ciertos ficheros"

    ''' <summary>
    ''' valor is "1" when the report is normalized or a MEMORIA file is in TMP, and goes into the
    ''' single field that matches the subtype.
    ''' </summary>
    Public Sub CalculaClavesMemoria()
        Dim valor As String

        ' Example: a Pyme with no normalized report and MEMORIA.pdf in TMP writes "1" to C8080805
        ' and "0" to the other three fields.
        If Me.MemoriaNormalizada OrElse Me.ExisteFicheroTMP("MEMORIA", True) Then
            valor = "1"
        Else
            valor = "0"
        End If


        If Me.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Individual Then
            Me.ModificaClave("C8080806", valor)
            Me.ModificaClave("C8080805", "0")
            Me.ModificaClave("C8080852", "0")
            Me.ModificaClave("C8080859", "0")

        ElseIf Me.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.IndividualPP Then
            Me.ModificaClave("C8080806", valor)
            Me.ModificaClave("C8080805", "0")
            Me.ModificaClave("C8080852", "0")
            Me.ModificaClave("C8080859", "0")

        ElseIf Me.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Pyme Then
            Me.ModificaClave("C8080806", "0")
            Me.ModificaClave("C8080805", valor)
            Me.ModificaClave("C8080852", "0")
            Me.ModificaClave("C8080859", "0")

        ElseIf Me.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.GrupoPrincipal Then
            ' GrupoPrincipal leaves C8080859 untouched, and EntidadSinFinesLucro writes "0" to
            ' three fields without setting any to valor.
            Me.ModificaClave("C8080806", "0")
            Me.ModificaClave("C8080805", "0")
            Me.ModificaClave("C8080852", valor)

        ElseIf Me.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado Then
            Me.ModificaClave("C8080806", "0")
            Me.ModificaClave("C8080805", "0")
            Me.ModificaClave("C8080852", "0")
            Me.ModificaClave("C8080859", valor)

        ElseIf Me.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.GrupoConsolidable Then
            Me.ModificaClave("C8080806", "0")
            Me.ModificaClave("C8080805", "0")
            Me.ModificaClave("C8080852", "0")
            Me.ModificaClave("C8080859", valor)

        ElseIf Me.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.EntidadSinFinesLucro Then
            Me.ModificaClave("C8080806", "0")
            Me.ModificaClave("C8080805", "0")
            Me.ModificaClave("C8080852", "0")
        End If

    End Sub

    ''' <summary>
    ''' GeneraCodigo2D and GeneraClaveVersion run before CalculaClaveDeLetras and
    ''' CalculaClaveVersion, so the 2D code and the version key are built from C8081010 and C8092000
    ''' as they stood before this pass.
    ''' </summary>
    Public Sub CalculaClavesAutocalculadas()
        Me.CalculaNifMasFechaCierre()
        Me.CalculaCamposFecha()
        Me.CalculaFechaCierreInstancia()
        Me.CalculaClaveCodigoPostalInstancia()
        Me.CalculaClavesModeloAutoCartera()
        Me.CalculaClavesTR()
        Me.CalculaClavesSR()
        Me.CalculaClavesPR()
        Me.GeneraCodigo2D()
        Me.GeneraClaveVersion()
        Me.CalculaClaveDeLetras()
        Me.CalculaClaveVersion()
        ' Runs last, so C11021 always ends equal to EjercicioDeposito. CalculaCamposFecha above
        ' built C1102 from the value it had before this write.
        ModificaClave("C11021", EjercicioDeposito)
    End Sub

    Private Sub CalculaClaveDeLetras()
        ' Stores in C8081010 the value computed from the whole current form for the application
        ' exercise.
        Me.ModificaClave("C8081010", Utiles.ClaveLetras.CalculaClaveDeLetras(mFormulsGlob.DameFormulValor(Me.IdInstCuest), Constantes.EjercicioAplicacion))
    End Sub

    Private Sub CalculaClaveVersion()
        Me.ModificaClave("C8092000", My.Application.Info.Version.Major & "." &
                         My.Application.Info.Version.Minor & "." &
                         My.Application.Info.Version.Build & "." &
                         My.Application.Info.Version.Revision)
        Me.ModificaClave("C8092001", "1")
    End Sub

    ''' <summary>
    ''' Trimmed values longer than four characters are cut to their first three, while shorter
    ''' values stay whole and untrimmed. Example: "B12345678" with 31, 12 and 2023 gives "B12" &amp;
    ''' "311223", so "B12311223". The three date fields must exist, since Length, Substring and
    ''' PadLeft are called on them without a Nothing check.
    ''' </summary>
    Private Sub CalculaNifMasFechaCierre()
        Dim NumeroPasaporte As String = Me.Clave("C1010")
        'Siempre nos quedamos con los 3 primeros dígitos
        If NumeroPasaporte <> String.Empty Then
            If Trim(NumeroPasaporte).Length > 4 Then
                NumeroPasaporte = Trim(NumeroPasaporte).Substring(0, 3)
            End If
        End If

        Dim dia As String = Me.Clave("C11013")
        Dim mes As String = Me.Clave("C11012")
        Dim ano As String = Me.Clave("C11011")

        ' Keeps the last two characters of the year: "2023" gives start 2 and so "23", while a
        ' year of one or two characters is used whole.
        Dim inicio As Integer = 0
        If (ano.Length - 2) > 0 Then
            inicio = (ano.Length - 2)
        End If

        Dim fechaCierre As String = dia.PadLeft(2, "0") & mes.PadLeft(2, "0") & ano.Substring(inicio).PadLeft(2, "0")

        Me.ModificaClave("C8081997", NumeroPasaporte & fechaCierre)
    End Sub

    ''' <summary>
    ''' Builds the four display dates: the current and previous closing dates, then the current and
    ''' previous start dates.
    ''' </summary>
    Private Sub CalculaCamposFecha()
        Me.ModificaClave("C1101", CalculaCampoFecha("C11013", "C11012", "C11011"))
        Me.ModificaClave("C11019", CalculaCampoFecha("C110139", "C110129", "C110119"))
        Me.ModificaClave("C1102", CalculaCampoFecha("C11023", "C11022", "C11021"))
        Me.ModificaClave("C11029", CalculaCampoFecha("C110239", "C110229", "C110219"))
    End Sub

    ''' <summary>
    ''' Copies the closing year, month and day into the fields C8080190, C8080020 and C8080030.
    ''' </summary>
    Private Sub CalculaFechaCierreInstancia()
        ModificaClave("C8080190", Me.Clave("C11011"))
        ModificaClave("C8080020", Me.Clave("C11012"))
        ModificaClave("C8080030", Me.Clave("C11013"))
    End Sub

    ''' <summary>
    ''' A code the form lacks reads as Nothing and is left alone; a value without a dot is not
    ''' changed.
    ''' </summary>
    Private Sub CalculaClaveCodigoPostalInstancia()
        Dim codPostal As String = Me.Clave("C8081205")
        If codPostal IsNot Nothing Then
            ' Only a value with a dot is rewritten. Example: "8001.0" gives parteEntera "8001", which is
            ' kept and padded to "08001". "801.25" gives "80125", cut to five characters if
            ' longer.
            Dim posPunto As Integer = codPostal.IndexOf("."c)
            If posPunto <> -1 Then
                Dim parteEntera As String = codPostal.Substring(0, posPunto)
                Dim parteDecimal As String = codPostal.Substring(posPunto + 1)
                If parteEntera.Length >= 4 Then
                    codPostal = parteEntera
                Else
                    codPostal = parteEntera & parteDecimal
                    If codPostal.Length > 5 Then
                        codPostal = codPostal.Substring(0, 5)
                    End If
                End If
                Me.ModificaClave("C8081205", codPostal.PadLeft(5, "0"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns "" unless day, month and year are all non-empty; a missing field reads as Nothing,
    ''' which VB compares equal to "". A non-numeric year throws on conversion.
    ''' </summary>
    Private Function CalculaCampoFecha(ByVal CodigoClaveDia As String, ByVal CodigoClaveMes As String, ByVal CodigoClaveAno As String) As String
        Dim dia As String = Me.Clave(CodigoClaveDia)
        Dim mes As String = Me.Clave(CodigoClaveMes)
        Dim ano As String = Me.Clave(CodigoClaveAno)
        If dia <> String.Empty AndAlso mes <> String.Empty AndAlso ano <> String.Empty Then
            ' Years below 2000 get 2000 added, so "23" becomes "2023", while "2023" stays as it
            ' is.
            If CType(ano, Integer) < 2000 Then
                ano = CType(ano, Integer) + 2000
            End If
            ' Example: day "1", month "7" and year "23" give "01.07.2023".
            Return dia.PadLeft(2, "0") & "." & mes.PadLeft(2, "0") & "." & ano
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Sets each optional document flag from whether a file with that base name exists in the TMP
    ''' folder. The result reflects the files being edited, not the saved ones.
    ''' </summary>
    Public Sub CalculaClavesDependientesDocumentos()
        Dim num, NumDoc As Integer
        Dim control As String
        Dim formv As Galvelor.AlviLia.FormulValor

        '--- Relleno de los documentos OPCIONALES
        '--- hay que ver si se han informado
        'Gestión
        If Me.ExisteFicheroTMP("GESTION", True) Then
            Me.ModificaClave("C8080807", "1")
        Else
            Me.ModificaClave("C8080807", "0")
        End If

        'Auditoría
        If Me.ExisteFicheroTMP("AUDITORIA", True) Then
            Me.ModificaClave("C8080817", "1")
        Else
            Me.ModificaClave("C8080817", "0")
        End If

        'Convocatoria
        If Me.ExisteFicheroTMP("CONVOCATORIA", True) Then
            Me.ModificaClave("C8080823", "1")
        Else
            Me.ModificaClave("C8080823", "0")
        End If

        'Sicav
        If Me.ExisteFicheroTMP("SICAV", True) Then
            Me.ModificaClave("C8080821", "1")
        Else
            Me.ModificaClave("C8080821", "0")
        End If

        'No financiera
        If Me.ExisteFicheroTMP("NOFINANCIERA", True) Then
            Me.ModificaClave("C8080825", "1")
        Else
            Me.ModificaClave("C8080825", "0")
        End If

        'Estructura Titular Real
        If Me.ExisteFicheroTMP("TITULARREAL", True) Then
            ' Without a TITULARREAL file the flag is "0" up to 2016, left as it is in 2017, and
            ' taken from DameValorTR from 2018 on.
            Me.ModificaClave("C8080827", "1")
        Else
            If Constantes.EjercicioAplicacion <= 2016 Then
                Me.ModificaClave("C8080827", "0")
            End If
            If Constantes.EjercicioAplicacion >= 2018 Then
                Me.ModificaClave("C8080827", Utiles.ClaveLetras.DameValorTR(mFormulsGlob.DameFormulValor(Me.IdInstCuest), False, False))
            End If
        End If

        'ESEF
        If Me.ExisteFicheroTMP("ESEF", True) Then
            ' Unlike the other flags, a missing ESEF file gives "2", not "0".
            Me.ModificaClave("C8080834", "1")
        Else
            Me.ModificaClave("C8080834", "2")
        End If

        'ISP XP
        If Me.ExisteFicheroTMP("ISPXP", True) Then
            Me.ModificaClave("C8080838", "1")
        Else
            Me.ModificaClave("C8080838", "0")
        End If

        ' With an audit file, consolidated subtypes get C8080837 and EntidadSinFinesLucro gets
        ' C8080836. Other subtypes decide through InformeAuditoriaObligatorioFct, and without an
        ' audit file both fields become "0".
        If Me.ExisteFicheroTMP("AUDITORIA", True) Then
            If SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado OrElse
                SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.GrupoConsolidable Then
                Me.ModificaClave("C8080836", "0")
                Me.ModificaClave("C8080837", "1")
            ElseIf SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.EntidadSinFinesLucro Then
                Me.ModificaClave("C8080836", "1")
                Me.ModificaClave("C8080837", "0")
            Else
                formv = Me.mFormulsGlob.DameFormulValor(Me.IdInstCuest)
                ' Dim vValor(5) gives six slots, indices 0 to 5, which matches the count 6 passed
                ' to evaluate. The last two hold sums, for example C4001 = 10 and C4002 = 5 give
                ' 15.
                Dim vValor(5) As IValorCampExpr
                vValor(0) = formv.GetCamp("C10000")
                vValor(1) = formv.GetCamp("C100009")
                vValor(2) = formv.GetCamp("C40100")
                vValor(3) = formv.GetCamp("C401009")
                vValor(4) = New Galvelor.AlviLia.ValorCampExpr(0D)
                vValor(4).Valor = formv.GetCamp("C4001").Valor + formv.GetCamp("C4002").Valor
                vValor(5) = New Galvelor.AlviLia.ValorCampExpr(0D)
                vValor(5).Valor = formv.GetCamp("C40019").Valor + formv.GetCamp("C40029").Valor

                If New BradeTo.D2.Depuracion.Formularios.FuncionesSintaxis.InformeAuditoriaObligatorioFct().evaluate(Me.mFormulsGlob.DameFormulValor(Me.IdInstCuest), 6, vValor).Valor = 1 Then
                    Me.ModificaClave("C8080836", "0")
                    Me.ModificaClave("C8080837", "1")
                ElseIf Me.Clave("C8080837") = "1" Then
                    Me.ModificaClave("C8080836", "0")
                Else
                    Me.ModificaClave("C8080836", "1")
                    Me.ModificaClave("C8080837", "0")
                End If
            End If
        Else
            Me.ModificaClave("C8080836", "0")
            Me.ModificaClave("C8080837", "0")
        End If

        '--- Otros documentos
        num = Directory.GetFiles(Me.PathOtrosDocumentosTMP).Length()
        ' The count includes every file, Thumbs.db among them, while the naming loop below skips
        ' Thumbs.db. With one document and a Thumbs.db, C8080814 therefore becomes "2" but only
        ' C8081011 is filled.
        If num > 0 Then
            Me.ModificaClave("C8080812", "1")
            Me.ModificaClave("C8080814", num.ToString)
        Else
            Me.ModificaClave("C8080812", "0")
            Me.ModificaClave("C8080814", "0")
        End If

        '--- Inicializo las claves sin información ------------
        control = "C80810XX"
        ' Clears the 89 fields from C8081011 to C8081099 first, so names of files removed since
        ' the last pass do not remain.
        For num = 11 To 99
            ModificaClave(control.Replace("XX", num.ToString.PadLeft(2, "0")), "")
        Next

        NumDoc = 1
        For Each documento As String In Directory.GetFiles(Me.PathOtrosDocumentosTMP)
            If Not documento.ToUpper.EndsWith("THUMBS.DB") Then
                ' The first listed file goes to C8081011, the second to C8081012, and so on, each
                ' holding the base name without its extension.
                control = "C80810XX".Replace("XX", (10 + NumDoc).ToString.PadLeft(2, "0"))
                ModificaClave(control, Path.GetFileNameWithoutExtension(documento))
                NumDoc = NumDoc + 1
            End If

        Next

    End Sub

    ''' <summary>
    ''' C8000000 follows only the ACCIONES file. C8080809 is also "1" when the autocartera page
    ''' holds data or C8009050 is "1".
    ''' </summary>
    Public Sub CalculaClavesModeloAutoCartera()
        If Me.ExisteFicheroTMP("ACCIONES", True) Then
            Me.ModificaClave("C8000000", "1")
        Else
            Me.ModificaClave("C8000000", "0")
        End If
        If Me.ExisteFicheroTMP("ACCIONES", True) Then
            Me.ModificaClave("C8080809", "1")
        ElseIf AccionesPropiasLlena() Then
            Me.ModificaClave("C8080809", "1")
        ElseIf Me.Clave("C8009050") = "1" Then
            Me.ModificaClave("C8080809", "1")
        Else
            Me.ModificaClave("C8080809", "0")
        End If
    End Sub

    ''' <summary>
    ''' Finds the page showing C8009050 and returns True as soon as any other modifiable visual on
    ''' that page has a non-empty display string. It uses mControlDepuracion.Formul, so
    ''' PrepararDepuracion must have run.
    ''' </summary>
    Public Function AccionesPropiasLlena() As Boolean
        Dim formulario As Formul = Me.mControlDepuracion.Formul
        ' The index is -1 when the form has no visual for C8009050, and the result is then False.
        Dim posVisual As Integer = formulario.LocalizaNumVisual(0, "C8009050")
        If posVisual = -1 Then Return False
        Dim pag As Integer = formulario.GetVisual(posVisual).NumPag
        Dim pagina As Full = formulario.GetFull(pag)
        If pagina IsNot Nothing Then
            Dim i As Integer = 0
            Dim vis As Visual
            For i = 0 To pagina.NumVisuals - 1
                vis = pagina.GetVisual(i)
                If vis.StringVisu <> String.Empty AndAlso vis.Modificable AndAlso _
                    vis.CampVisu.Nom <> "C8009050" Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' From exercise 2018, C8080827 takes the value DameValorTR computes from the current form.
    ''' </summary>
    Public Sub CalculaClavesTR()
        If Constantes.EjercicioAplicacion >= 2018 Then
            Me.ModificaClave("C8080827", Utiles.ClaveLetras.DameValorTR(mFormulsGlob.DameFormulValor(Me.IdInstCuest), False, False))
        End If
    End Sub

    ''' <summary>
    ''' From exercise 2019, C8080831 takes the value DameValorSR computes from the current form.
    ''' </summary>
    Public Sub CalculaClavesSR()
        If Constantes.EjercicioAplicacion >= 2019 Then
            Me.ModificaClave("C8080831", Utiles.ClaveLetras.DameValorSR(mFormulsGlob.DameFormulValor(Me.IdInstCuest), False))
        End If
    End Sub

    ''' <summary>
    ''' Before 2020, C8080826 is forced from "1" to "0" when C8080807, set from the GESTION file in
    ''' CalculaClavesDependientesDocumentos, is empty or "0".
    ''' </summary>
    Public Sub CalculaClavesPR()
        If Constantes.EjercicioAplicacion < 2020 Then
            If Me.Clave("C8080807") = "" OrElse Me.Clave("C8080807") = "0" Then
                If Me.Clave("C8080826") = "1" Then
                    Me.Clave("C8080826") = "0"
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks every code from C8210000 to C8234002, 24003 lookups, and writes "" only where a value
    ''' is present; codes the form lacks read as Nothing and are skipped.
    ''' </summary>
    Public Sub BorraTR()
        For i As Integer = 8210000 To 8234002
            If Me.DameClave("C" & i) <> "" Then Me.Clave("C" & i) = ""
        Next
    End Sub

    ''' <summary>
    ''' The numeric range covers the six-digit codes C831000 to C831999. The seven-digit fields
    ''' below lie outside it and are cleared separately.
    ''' </summary>
    Public Sub BorraSR()
        For i As Integer = 831000 To 831999
            If Me.DameClave("C" & i) <> "" Then Me.Clave("C" & i) = ""
        Next
        'Limpiamos las claves laborales de la tabla1
        Dim formCampos As New List(Of String)
        formCampos.Add("C8310109")
        formCampos.Add("C8310209")
        formCampos.Add("C8310309")
        formCampos.Add("C8310409")
        formCampos.Add("C8310509")
        formCampos.Add("C8310609")
        For Each campo As String In formCampos
            If Me.DameClave(campo) <> "" Then Me.Clave(campo) = ""
        Next
    End Sub

    ''' <summary>
    ''' Clears the 41 codes from C8220010 to C8220050, the same range that DameValorApartado1Covid
    ''' checks, so that check returns "0" afterwards.
    ''' </summary>
    Public Sub BorraApartado1Covid()
        For i As Integer = 8220010 To 8220050
            If Me.DameClave("C" & i) <> "" Then Me.Clave("C" & i) = ""
        Next
    End Sub

    Public Sub RellenaNuevasClavesSR()
        ' Applies only in exercise 2019 for non-consolidated subtypes, when C8080832 was never
        ' stored and either no version key was loaded or its metadata version is "1.0".
        If Constantes.EjercicioAplicacion = 2019 AndAlso
                Me.SubTipo <> Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado AndAlso
                Me.SubTipo <> Comunes.DataSets.SubtipoCuest.Subtipos.GrupoConsolidable AndAlso
            Not Me.ExisteClaveEnXML("C8080832") AndAlso
                (VersionFormularioCargado Is Nothing OrElse
                (VersionFormularioCargado.Datos IsNot Nothing AndAlso
                 VersionFormularioCargado.Datos.VersionMetadatos = "1.0")) Then
            'Si el servicio en 2018 SI fue nulo, en 2019 es un uno automáticamente
            'Si el servicio en 2018 NO fue nulo, en 2019 se debe mostrar.
            If Me.DameClave("C8080831") = "1" Then
                Me.Clave("C8080832") = "1"
            End If

        End If

    End Sub
    ''' <summary>
    ''' In exercise 2021 this repeats the rule that TratamientoModicarClave applies when C8080829
    ''' changes, for callers that set values without going through the control.
    ''' </summary>
    Public Sub RellenaClaveActualizaTR()
        'Si la estructura ha sido informada igual a "Si" con actualización, se asigna el valor de cambio de estructura a "Si"
        If Constantes.EjercicioAplicacion = 2021 AndAlso Me.Clave("C8080829") = "1" Then
            ModificaClave("C8080828", "1")
        End If

    End Sub

    ''' <summary>
    ''' Returns "1" at the first non-empty code in the range and "0" when all are empty or missing.
    ''' </summary>
    Public Function DameValorApartado1Covid() As String
        For i As Integer = 8220010 To 8220050
            If Me.DameClave("C" & i) <> "" Then Return "1"
        Next
        Return "0"
    End Function

#End Region

#End Region

End Class
