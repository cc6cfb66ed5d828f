' Dialog for creating or editing a natural person, held as a Sociedad flagged as a natural person
' and main participant within an InfoParticipacionesTR set. Both constructors go through
' Inicializar, which keeps the person, loads the country and document-type lists, and snapshots
' the original document and name. Load fills the four combos from those lists and selects entries
' by code. Accept rejects a changed document or name already found in the set, builds a scratch
' Sociedad from the controls and validates it, and only then copies its fields onto the held
' person before closing with OK.
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports BradeTo.GrafosTR.Desposito2InfoTR
Imports BradeTo.GrafosTR.Estructuras

Public Class frmPersonaFisica
    ''' <summary>
    ''' Set searched on accept for other entities with the same document or name.
    ''' </summary>
    Private _infoTR As InfoParticipacionesTR
    Private _listaPaises As List(Of Pais)
    Private _listaTiposDocs As List(Of TipoDocumento)
    Private _persona As Sociedad
    ''' <summary>
    ''' Document and name as they were when the dialog opened. Accept runs a duplicate lookup only
    ''' for a value that differs from these.
    ''' </summary>
    Private _docAnterior As String
    Private _denominacionAnterior As String
    ''' <summary>
    ''' Returns the object given to the second constructor, edited in place on accept, or the one
    ''' the first constructor created.
    ''' </summary>
    Public ReadOnly Property Participante As Sociedad
        Get
            Return Me._persona
        End Get
    End Property
    ''' <summary>
    ''' Starts a blank person with the same three flags that accept later writes, so a new and an
    ''' edited person end up flagged alike.
    ''' </summary>
    Public Sub New(infoTR As InfoParticipacionesTR)
        MyBase.New()
        Me.InitializeComponent()
        Me._persona = New Sociedad
        Me._persona.EsPersonaFisica = True
        Me._persona.EsParticipantePrincipal = True
        Me._persona.EsParticipadaPrincipal = False

        Me.Inicializar(infoTR, Me._persona)
    End Sub
    ''' <summary>
    ''' The caller's object is kept by reference but changed only when accept passes every check.
    ''' </summary>
    Public Sub New(infoTR As InfoParticipacionesTR, persona As Sociedad)
        MyBase.New()
        Me.InitializeComponent()
        Me.Inicializar(infoTR, persona)
    End Sub
    ''' <summary>
    ''' Shared by both constructors; the snapshots taken here feed the duplicate checks in
    ''' btnAceptar_Click_1.
    ''' </summary>
    Private Sub Inicializar(infoTR As InfoParticipacionesTR, persona As Sociedad)
        Me._infoTR = infoTR
        Me._persona = persona
        Me._listaPaises = Paises.ObtenerPaises
        Me._listaTiposDocs = TiposDocumentos.ObtenerTiposDocumentosPersonaFisica

        Me._docAnterior = persona.Documento
        Me._denominacionAnterior = persona.Denominacion
    End Sub
    ''' <summary>
    ''' Each country combo is filled from the same list, and selection below matches items by
    ''' Codigo.
    ''' </summary>
    Private Sub LlenarComboPaisExpedicion()
        Me.txtPaisExpedicion.Items.Clear()

        For Each pais As Pais In Me._listaPaises
            Me.txtPaisExpedicion.Items.Add(pais)
        Next
    End Sub
    Private Sub LlenarComboNacionalidad()
        Me.txtNacionalidad.Items.Clear()

        For Each pais As Pais In Me._listaPaises
            Me.txtNacionalidad.Items.Add(pais)
        Next
    End Sub
    Private Sub LlenarComboResidencia()
        Me.txtResidencia.Items.Clear()

        For Each pais As Pais In Me._listaPaises
            Me.txtResidencia.Items.Add(pais)
        Next
    End Sub
    Private Sub LlenarComboTipoDocumento()
        Me.txtTipoDocumento.Items.Clear()

        For Each tipo As TipoDocumento In Me._listaTiposDocs
            Me.txtTipoDocumento.Items.Add(tipo)
        Next
    End Sub
    Private Sub frmPersonaFisica_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.LlenarComboPaisExpedicion()
        Me.LlenarComboNacionalidad()
        Me.LlenarComboResidencia()
        Me.LlenarComboTipoDocumento()

        Me.txtApellidosNombre.Text = Me._persona.Denominacion
        Me.txtDocumento.Text = Me._persona.Documento
        If (Me._persona.FechaNacimiento.HasValue) Then
            ' The control reads the date in the current culture's short date format and shows it
            ' as day/month/year, the order accept reads it back in.
            Me.dtpFechaNacimiento.Text = Me._persona.FechaNacimiento.Value.ToShortDateString()
        Else
            Me.dtpFechaNacimiento.Text = ""
        End If

        ' Selection is by code. If no item has a matching code, nothing is selected because the
        ' items were just cleared, so accept would then store an empty code.
        If Not String.IsNullOrEmpty(Me._persona.PaisExpedicion) Then
            For Each pais As Pais In Me.txtPaisExpedicion.Items
                If (pais.Codigo = Me._persona.PaisExpedicion) Then
                    Me.txtPaisExpedicion.SelectedItem = pais
                    Exit For
                End If
            Next
        Else
            Me.txtPaisExpedicion.SelectedIndex = -1
        End If


        If Not String.IsNullOrEmpty(Me._persona.Nacionalidad) Then
            For Each pais As Pais In Me.txtNacionalidad.Items
                If (pais.Codigo = Me._persona.Nacionalidad) Then
                    Me.txtNacionalidad.SelectedItem = pais
                    Exit For
                End If
            Next
        Else
            Me.txtNacionalidad.SelectedIndex = -1
        End If

        If Not String.IsNullOrEmpty(Me._persona.Residencia) Then
            For Each pais As Pais In Me.txtResidencia.Items
                If (pais.Codigo = Me._persona.Residencia) Then
                    Me.txtResidencia.SelectedItem = pais
                    Exit For
                End If
            Next
        Else
            Me.txtResidencia.SelectedIndex = -1
        End If

        If Not String.IsNullOrEmpty(Me._persona.TipoDocumento) Then
            For Each tipo As TipoDocumento In Me.txtTipoDocumento.Items
                If (tipo.Codigo = Me._persona.TipoDocumento) Then
                    Me.txtTipoDocumento.SelectedItem = tipo
                    Exit For
                End If
            Next
        Else
            Me.txtTipoDocumento.SelectedIndex = -1
        End If

        ' Puts the cursor on the name field, the first value a user is likely to type.
        Me.txtApellidosNombre.Focus()
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub

    Private Sub btnAceptar_Click_1(sender As Object, e As EventArgs) Handles btnAceptar.Click
        Dim msgError As String = ""
        ' Both values are trimmed and upper-cased before comparison and storage, so " ana "
        ' becomes "ANA".
        Dim nuevoDoc As String = txtDocumento.Text.Trim.ToUpper
        Dim nuevaDenominacion As String = txtApellidosNombre.Text.Trim.ToUpper
        Dim entidadExistente As Sociedad

        ' Comparing with the snapshot keeps an unchanged document from matching the person being
        ' edited. The lookup passes only the document, with an empty name.
        If (Me._docAnterior <> nuevoDoc) Then
            entidadExistente = Me._infoTR.BuscarSociedad(nuevoDoc, "")
            If (entidadExistente IsNot Nothing) Then
                msgError = "Ya existe una persona física con ese mismo documento."
                Mensaje.MostrarExclamacion(msgError, "Validación", Me)
                Exit Sub
            End If
        End If

        ' Same rule for the name; the lookup passes only the name, with an empty document.
        If (Me._denominacionAnterior <> nuevaDenominacion) Then
            entidadExistente = Me._infoTR.BuscarSociedad("", nuevaDenominacion)
            If (entidadExistente IsNot Nothing) Then
                msgError = "Ya existe una persona física con esa denominación."
                Mensaje.MostrarExclamacion(msgError, "Validación", Me)
                Exit Sub
            End If
        End If


        ' Edits go to a scratch object first, so a failed validation leaves the held person as it
        ' was.
        Dim persona As New Sociedad
        persona.EsPersonaFisica = True
        persona.EsParticipantePrincipal = True
        persona.EsParticipadaPrincipal = False
        persona.Denominacion = nuevaDenominacion
        persona.Documento = nuevoDoc
        Dim fechaIng As Date
        ' Empty or unparseable text stores no birth date instead of failing. The control always
        ' shows day/month/year, whatever the culture.
        If (Date.TryParseExact(Me.dtpFechaNacimiento.Text, {"dd/MM/yyyy", "dd/MM/yy"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, fechaIng)) Then
            persona.FechaNacimiento = fechaIng
        Else
            persona.FechaNacimiento = Nothing
        End If

        ' These combo texts are set here, then replaced just below by the selected item's code, or
        ' by an empty string when nothing is selected.
        persona.Nacionalidad = txtNacionalidad.Text.Trim
        persona.Residencia = txtResidencia.Text.Trim

        ' TryCast gives Nothing when no item is selected, which stores an empty code rather than
        ' raising an error.
        Dim pais As Pais = TryCast(txtPaisExpedicion.SelectedItem, Pais)
        If (pais IsNot Nothing) Then
            persona.PaisExpedicion = pais.Codigo
        Else
            persona.PaisExpedicion = String.Empty
        End If


        Dim nacionalidad As Pais = TryCast(txtNacionalidad.SelectedItem, Pais)
        If (nacionalidad IsNot Nothing) Then
            persona.Nacionalidad = nacionalidad.Codigo
        Else
            persona.Nacionalidad = String.Empty
        End If

        Dim resid As Pais = TryCast(txtResidencia.SelectedItem, Pais)
        If (resid IsNot Nothing) Then
            persona.Residencia = resid.Codigo
        Else
            persona.Residencia = String.Empty
        End If

        Dim tipoDoc As TipoDocumento = TryCast(txtTipoDocumento.SelectedItem, TipoDocumento)
        If (tipoDoc IsNot Nothing) Then
            persona.TipoDocumento = tipoDoc.Codigo
        Else
            persona.TipoDocumento = String.Empty
        End If

        ' If Validar fails but lists no errors, msgError is still empty and an empty message is
        ' shown before the dialog stays open.
        If (persona.Validar() = False) Then
            Dim listaErrores As List(Of String) = persona.ErroresValidacion
            If (listaErrores.Count > 0) Then
                msgError = String.Join(Environment.NewLine, listaErrores)
            End If
            Mensaje.MostrarExclamacion(msgError, "Validación", Me)
            Exit Sub
        End If


        ' Copies the validated values field by field onto the held object, so the caller's
        ' reference sees the changes without being replaced.
        Me._persona.Denominacion = persona.Denominacion
        Me._persona.Documento = persona.Documento
        Me._persona.EsPersonaFisica = persona.EsPersonaFisica
        Me._persona.EsParticipantePrincipal = persona.EsParticipantePrincipal
        Me._persona.EsParticipadaPrincipal = persona.EsParticipadaPrincipal

        Me._persona.FechaNacimiento = persona.FechaNacimiento
        Me._persona.Nacionalidad = persona.Nacionalidad
        Me._persona.Residencia = persona.Residencia
        Me._persona.PaisExpedicion = persona.PaisExpedicion
        Me._persona.Nacionalidad = persona.Nacionalidad
        Me._persona.Residencia = persona.Residencia
        Me._persona.TipoDocumento = persona.TipoDocumento

        ' OK tells the caller that opened the form as a dialog that Participante now holds the
        ' accepted values.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' Cancel writes nothing, since only accept copies values onto the held person.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
