' A modal dialog for creating or editing a company record (Sociedad). The constructors store the
' participations info and either a blank or an existing Sociedad, load the country and
' document-type lists, and remember the starting document. On Load, the combos are filled from
' those lists and the fields and selections are set from the record. On accept, the input is
' normalized and checked for a duplicate document. It is then built into a temporary Sociedad that
' validates itself, and only after that is it copied onto the edited record before the dialog
' closes with OK.
Imports BradeTo.GrafosTR.Desposito2InfoTR
Imports BradeTo.GrafosTR.Estructuras
Imports Galvelor.GARRATRA.Controles
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Public Class frmEmpresa

    Private _infoTR As InfoParticipacionesTR
    Private _listaPaises As List(Of Pais)
    Private _listaTiposDocs As List(Of TipoDocumento)
    Private _empresa As Sociedad
    ''' <summary>
    ''' Document the record held when the dialog opened. The duplicate search only runs when the
    ''' typed document differs from this.
    ''' </summary>
    Private _docAnterior As String

    ''' <summary>
    ''' Returns the same instance that was passed in or created in the constructor, so after OK it
    ''' holds the accepted values.
    ''' </summary>
    Public ReadOnly Property Empresa() As Sociedad
        Get
            Return _empresa
        End Get
    End Property

    ''' <summary>
    ''' Creation mode uses a fresh Sociedad, so _docAnterior starts as its initial Documento.
    ''' </summary>
    Public Sub New(ByVal infoTR As InfoParticipacionesTR)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        StartPosition = FormStartPosition.CenterParent

        _empresa = New Sociedad
        Me.Inicializar(infoTR, _empresa)

    End Sub

    ''' <summary>
    ''' Edit mode changes the given instance in place, but only when Aceptar succeeds.
    ''' </summary>
    Public Sub New(ByVal infoTR As InfoParticipacionesTR, ByVal empresa As Sociedad)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        StartPosition = FormStartPosition.CenterParent
        Me.Inicializar(infoTR, empresa)

    End Sub

    Private Sub Inicializar(ByVal infoTR As InfoParticipacionesTR, ByVal empresa As Sociedad)
        _infoTR = infoTR
        _empresa = empresa
        _listaPaises = Paises.ObtenerPaises
        _listaTiposDocs = TiposDocumentos.ObtenerTiposDocumentosEmpresa
        _docAnterior = _empresa.Documento
    End Sub

    ''' <summary>
    ''' The combos hold Pais and TipoDocumento objects rather than strings, so Load and Aceptar
    ''' match and read them through Codigo.
    ''' </summary>
    Private Sub LlenarComboPaisExpedicion()
        txtPaisExpedicion.Items.Clear()
        For Each pais As Pais In _listaPaises
            txtPaisExpedicion.Items.Add(pais)
        Next
    End Sub

    Private Sub LlenarComboNacionalidad()
        txtNacionalidad.Items.Clear()
        For Each pais As Pais In _listaPaises
            txtNacionalidad.Items.Add(pais)
        Next
    End Sub

    Private Sub LlenarComboTipoDocumento()
        txtTipoDocumento.Items.Clear()
        For Each td As TipoDocumento In _listaTiposDocs
            txtTipoDocumento.Items.Add(td)
        Next
    End Sub

    Private Sub frmEmpresa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.LlenarComboPaisExpedicion()
        Me.LlenarComboNacionalidad()
        Me.LlenarComboTipoDocumento()

        txtDenominacion.Text = _empresa.Denominacion
        ' The raw code is written as text first. The loop further down then selects the matching
        ' TipoDocumento when one exists.
        txtTipoDocumento.Text = _empresa.TipoDocumento
        txtDocumento.Text = _empresa.Documento
        txtDomicilioSocial.Text = _empresa.DomicilioSocial
        txtDatosRegistralesLEI.Text = _empresa.DatosRegistralesLEI

        ' A null or empty code clears the selection. A code with no matching Pais leaves the combo
        ' without a chosen item.
        If Not String.IsNullOrEmpty(_empresa.PaisExpedicion) Then
            For Each pais As Pais In txtPaisExpedicion.Items
                If pais.Codigo = _empresa.PaisExpedicion Then
                    txtPaisExpedicion.SelectedItem = pais
                    Exit For
                End If
            Next
        Else
            txtPaisExpedicion.SelectedIndex = -1
        End If

        If Not String.IsNullOrEmpty(_empresa.Nacionalidad) Then
            For Each pais As Pais In txtNacionalidad.Items
                If pais.Codigo = _empresa.Nacionalidad Then
                    txtNacionalidad.SelectedItem = pais
                    Exit For
                End If
            Next
        Else
            txtNacionalidad.SelectedIndex = -1
        End If

        If Not String.IsNullOrEmpty(_empresa.TipoDocumento) Then
            For Each td As TipoDocumento In txtTipoDocumento.Items
                If td.Codigo = _empresa.TipoDocumento Then
                    txtTipoDocumento.SelectedItem = td
                    Exit For
                End If
            Next
        Else
            txtTipoDocumento.SelectedIndex = -1
        End If
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Dim msg As String = ""
        ' Both values are trimmed and uppercased, so " b12 " becomes "B12". The comparison below
        ' uses this normalized form.
        Dim doc As String = txtDocumento.Text.Trim.ToUpper
        Dim razonSocial As String = txtDenominacion.Text.Trim.ToUpper

        If _docAnterior <> doc Then
            ' Any non-Nothing result means a company with this document already exists, so the
            ' dialog stays open.
            If _infoTR.BuscarSociedad(doc, "") IsNot Nothing Then
                msg = "Ya existe una empresa con ese documento."
                Mensaje.MostrarExclamacion(msg, "Validación", Me)
                Exit Sub
            End If
        End If


        ' A separate instance is validated so that a failed validation leaves _empresa untouched.
        Dim nuevaEmpresa As New Sociedad
        With nuevaEmpresa
            .EsPersonaFisica = False
            .EsParticipantePrincipal = False
            .EsParticipadaPrincipal = False
            .Denominacion = razonSocial
            .Documento = doc
            .DomicilioSocial = txtDomicilioSocial.Text.Trim
            .DatosRegistralesLEI = txtDatosRegistralesLEI.Text.Trim

            ' A combo with nothing selected stores String.Empty rather than Nothing.
            Dim pais As Pais
            pais = TryCast(txtPaisExpedicion.SelectedItem, Pais)
            If pais IsNot Nothing Then
                .PaisExpedicion = pais.Codigo
            Else
                .PaisExpedicion = String.Empty
            End If

            Dim nacionalidad As Pais
            nacionalidad = TryCast(txtNacionalidad.SelectedItem, Pais)
            If nacionalidad IsNot Nothing Then
                .Nacionalidad = nacionalidad.Codigo
            Else
                .Nacionalidad = String.Empty
            End If

            Dim tipoDoc As TipoDocumento
            tipoDoc = TryCast(txtTipoDocumento.SelectedItem, TipoDocumento)
            If tipoDoc IsNot Nothing Then
                .TipoDocumento = tipoDoc.Codigo
            Else
                .TipoDocumento = String.Empty
            End If
        End With

        ' Errors are joined one per line. If Validar fails with an empty error list, msg stays ""
        ' and an empty message is shown.
        If nuevaEmpresa.Validar = False Then
            With nuevaEmpresa.ErroresValidacion
                If .Count > 0 Then
                    msg = String.Join(Environment.NewLine, .ToArray)
                End If
            End With
            Mensaje.MostrarExclamacion(msg, "Validación", Me)
            Exit Sub
        End If

        ' Only these seven fields are copied. The three flags set on nuevaEmpresa are used only
        ' for validation, and _empresa keeps its own.
        Me._empresa.Denominacion = nuevaEmpresa.Denominacion
        Me._empresa.Documento = nuevaEmpresa.Documento
        Me._empresa.DomicilioSocial = nuevaEmpresa.DomicilioSocial
        Me._empresa.DatosRegistralesLEI = nuevaEmpresa.DatosRegistralesLEI
        Me._empresa.PaisExpedicion = nuevaEmpresa.PaisExpedicion
        Me._empresa.Nacionalidad = nuevaEmpresa.Nacionalidad
        Me._empresa.TipoDocumento = nuevaEmpresa.TipoDocumento

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub


    ''' <summary>
    ''' Nothing is written back. In creation mode, Empresa still returns the blank Sociedad.
    ''' </summary>
    Private Sub btnCancelar_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
