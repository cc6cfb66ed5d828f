' Loads and saves one persistent control's configuration through an IAgentePersistencia agent,
' keyed by the entry assembly's name and IdAbsoluto. Each public operation first repeats itself on
' the child persistent controls from Util.ControlesPersistentes, then handles its own owner
' through IPersistente. Cargar stores the agent that the other operations need, and they throw
' when none is set. mUltimaConfig keeps the last applied or saved document and bCargadoPorDefecto
' records whether it came from the defaults; Guardar uses both to decide whether to write, and
' tags saved documents with the agent's role so Cargar can set aside documents saved under another
' role.
Imports Galvelor.GARRATRA.Controles.Persistencia.ConfiguracionXML
Imports System.Windows.Forms

Namespace Persistencia
    Public NotInheritable Class clsPersistente
        Private propietario As IPersistente
        Private mIdAbsoluto As String
        Private mUltimaConfig As System.Xml.XmlDocument
        Private mAgentePersistencia As IAgentePersistencia
        Private bCargadoPorDefecto As Boolean
        ''' <summary>
        ''' Parent name, control name and a trailing dot, with every occurrence of the entry
        ''' assembly name plus dot removed; with no entry assembly the removed text is just '.', so
        ''' all dots go.
        ''' </summary>
        Private ReadOnly Property Nombre As String
            Get
                Dim sNombre As String
                sNombre = Util.NombrePadre(CtlPropietario) & Util.NombreControl(CtlPropietario) & "."
                sNombre = sNombre.Replace(Ensamblado & ".", "")
                Return sNombre
            End Get
        End Property
        ReadOnly Property Ensamblado As String
            Get
                If Reflection.Assembly.GetEntryAssembly() IsNot Nothing Then
                    Return Reflection.Assembly.GetEntryAssembly().GetName().Name
                Else
                    Return ""
                End If

            End Get
        End Property
        ''' <summary>
        ''' An empty or Nothing value falls back to Nombre, so the id follows the control's names
        ''' until one is set.
        ''' </summary>
        Public Property IdAbsoluto As String
            Get
                If mIdAbsoluto <> "" Then
                    Return mIdAbsoluto
                Else
                    Return Nombre
                End If
            End Get
            Set(ByVal Value As String)
                mIdAbsoluto = Value
            End Set
        End Property
        Public ReadOnly Property UltimaConfig As System.Xml.XmlDocument
            Get
                Return mUltimaConfig
            End Get
        End Property
        Public Property AgentePersistencia As IAgentePersistencia
            Set(ByVal Value As IAgentePersistencia)
                mAgentePersistencia = Value
            End Set
            Get
                Return mAgentePersistencia
            End Get
        End Property
        ''' <summary>
        ''' The owner is held as IPersistente and must also be a Control for this conversion to
        ''' succeed.
        ''' </summary>
        Private ReadOnly Property CtlPropietario As Control
            Get
                Return propietario
            End Get
        End Property

        Public Sub New(ByVal control As IPersistente)
            Me.propietario = control
            Me.IdAbsoluto = ""
            Me.bCargadoPorDefecto = False
            Me.mUltimaConfig = Nothing
        End Sub

        Public Sub Cargar(ByVal agente As IAgentePersistencia)
            Dim configXML As System.Xml.XmlDocument

            Dim sId As String
            sId = Me.IdAbsoluto
            ' The agent is stored before the Nothing check, so passing Nothing also clears any
            ' earlier agent before throwing.
            Me.AgentePersistencia = agente

            If agente Is Nothing Then
                Throw New Exception(String.Format(My.Resources.ErrorPersistenteSinAgente, sId))
            End If
            ' Children load first with the same agent, before this control's own configuration is
            ' applied.
            For Each itmCtlRepersistente As IPersistente In Util.ControlesPersistentes(CtlPropietario)
                itmCtlRepersistente.Persistencia.Cargar(agente)
            Next
            configXML = agente.Cargar(Ensamblado, sId)
            If configXML IsNot Nothing Then
                Me.bCargadoPorDefecto = False
                Dim config As XMLConfig
                config = New XMLConfig(configXML)
                ' A saved document whose Rol differs from the agent's role, including one with no
                ' Rol element (read as empty text) unless the role text is empty, is replaced by
                ' the default configuration.
                If AgentePersistencia.ObtenerRol.ToString() <> config.BuscarRol() Then

                    configXML = agente.CargarConfigDefecto(Ensamblado, sId)
                    Me.bCargadoPorDefecto = True
                    If Not configXML Is Nothing Then
                        propietario.AplicarConfig(configXML)
                    End If
                Else
                    propietario.AplicarConfig(configXML)
                End If

            Else
                Me.bCargadoPorDefecto = True
                configXML = agente.CargarConfigDefecto(Ensamblado, sId)
                If configXML IsNot Nothing Then
                    propietario.AplicarConfig(configXML)
                End If
            End If
            ' Records whichever document was applied, or Nothing, as the baseline for Guardar's
            ' change check.
            mUltimaConfig = configXML
        End Sub

        Public Sub CargarConfigDefecto()
            Dim sId As String
            Dim ConfigXML As System.Xml.XmlDocument

            sId = Me.IdAbsoluto
            If AgentePersistencia Is Nothing Then
                Throw New Exception(String.Format(My.Resources.ErrorPersistenteSinAgente, sId))
            End If
            For Each itmCtlRepersistente As IPersistente In Util.ControlesPersistentes(CtlPropietario)
                itmCtlRepersistente.Persistencia.CargarConfigDefecto()
            Next
            Me.bCargadoPorDefecto = True
            ' The default is applied and also written at once as this control's own configuration.
            ConfigXML = AgentePersistencia.CargarConfigDefecto(Ensamblado, sId)
            If Not ConfigXML Is Nothing Then
                propietario.AplicarConfig(ConfigXML)
                AgentePersistencia.Guardar(Ensamblado, sId, ConfigXML)
            End If
            mUltimaConfig = ConfigXML
        End Sub

        Public Sub Guardar()
            Dim ConfigXML As System.Xml.XmlDocument
            Dim sId As String
            sId = Me.IdAbsoluto

            If AgentePersistencia Is Nothing Then
                Throw New Exception(String.Format(My.Resources.ErrorPersistenteSinAgente, sId))
            End If
            For Each itmCtlRepersistente As IPersistente In Util.ControlesPersistentes(CtlPropietario)
                itmCtlRepersistente.Persistencia.Guardar()
            Next
            ' Writes when defaults were loaded, when no baseline exists, or when the owner reports
            ' changes against the baseline; bCargadoPorDefecto is not cleared here, so after a
            ' default load every call writes.
            If Me.bCargadoPorDefecto OrElse UltimaConfig Is Nothing OrElse propietario.Modificado(UltimaConfig) Then
                ConfigXML = propietario.ObtenerConfig()
                If Not ConfigXML Is Nothing Then
                    Dim config As XMLConfig
                    ' XMLConfig wraps the same document without copying, so InsertarRol adds the
                    ' Rol entry to ConfigXML itself and the new baseline includes it.
                    config = New XMLConfig(ConfigXML)
                    config.InsertarRol(Me.AgentePersistencia.ObtenerRol.ToString())
                    AgentePersistencia.Guardar(Ensamblado, sId, config.DocumentoXML)
                    mUltimaConfig = ConfigXML
                End If
            End If
        End Sub

        Public Sub GuardarConfigDefecto()
            Dim ConfigXML As System.Xml.XmlDocument
            Dim sId As String
            sId = Me.IdAbsoluto

            If AgentePersistencia Is Nothing Then
                Throw New Exception(String.Format(My.Resources.ErrorPersistenteSinAgente, sId))
            End If
            For Each itmCtlRepersistente As IPersistente In Util.ControlesPersistentes(CtlPropietario)
                itmCtlRepersistente.Persistencia.GuardarConfigDefecto()
            Next
            ' Saved as obtained, without a Rol entry, and neither the baseline nor
            ' bCargadoPorDefecto changes.
            ConfigXML = propietario.ObtenerConfig()
            If Not ConfigXML Is Nothing Then
                AgentePersistencia.GuardarConfigDefecto(Ensamblado, sId, ConfigXML)
            End If
        End Sub

    End Class
End Namespace
