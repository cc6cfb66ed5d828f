Imports BradeTo.D2.Utiles

Namespace CNAE
Public Class frmConversionCNAE09a25
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

#Region "Atributos"

    Private _valorSeleccionado As String
    Private _codigoCNAE09 As String
    Private _descripcionCNAE09 As String
    Private _listaCnaes25 As List(Of String)

#End Region

#Region "Propiedades"

    ''' <summary>
    ''' Holds the zero-padded code of the selected leaf, read after an OK result.
    ''' </summary>
    Public ReadOnly Property Codigo() As String
        Get
            Return txtCodigo.Text
        End Get
    End Property

    Public ReadOnly Property Descripcion() As String
        Get
            Return txtDescripcion.Text
        End Get
    End Property

    Public Sub New()

        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Inicializar()
    End Sub

    ''' <summary>
    ''' The CodigoCNAE09, DescripcionCNAE09 and ListaCnaes25 setters must be called before the form
    ''' is shown, because Load reads them. If not set, the texts stay empty.
    ''' </summary>
    Public WriteOnly Property CodigoCNAE09() As String
        Set(ByVal value As String)
            _codigoCNAE09 = value
        End Set
    End Property

    Public WriteOnly Property DescripcionCNAE09() As String
        Set(ByVal value As String)
            _descripcionCNAE09 = value
        End Set
    End Property

    Public WriteOnly Property ListaCnaes25() As List(Of String)
        Set(ByVal value As List(Of String))
            _listaCnaes25 = value
        End Set
    End Property

#End Region

#Region "Métodos"

    Private Sub frmConversionCNAE09a25_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.Text = My.Resources.Textos.frmConversionCNAE09a25_Text

        ' Información del proceso de migración de CNAE09 a CNAE25.
        lblInfo.Text = String.Format(My.Resources.Textos.frmConversionCnae09a25_lblInfo_Text, _codigoCNAE09, _descripcionCNAE09)

        lblUrl.Text = My.Resources.Textos.frmSeleccionCnae25_lblUrl_Text

        ' This removes the title-bar box, leaving Aceptar and Cancelar to set DialogResult.
        Me.ControlBox = False

        Me.RellenarArbolCnaes()

        ' Aceptar stays off until a leaf is selected in treeCnaes_AfterSelect.
        btnAceptar.Enabled = False

    End Sub

    ''' <summary>
    ''' SC 27139 Conversión CNAE09 a CNAE25
    ''' Procesar la selección de CNAE
    ''' </summary>
    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAceptar.Click

        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Muestra el código y el literal del nodo seleccionado
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>SC.27139.Conversión CNAE09 a CNAE25</remarks>
    Private Sub treeCnaes_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeCnaes.AfterSelect

        ' In Visual Basic, a Nothing string compares equal to String.Empty, so group nodes and
        ' untagged nodes both leave Aceptar disabled.
        If Not treeCnaes.SelectedNode Is Nothing AndAlso CType(treeCnaes.SelectedNode.Tag, String) <> String.Empty Then
            txtCodigo.Text = CType(treeCnaes.SelectedNode.Tag, String)
            ' Como valor del literal seleccionado se coloca el correspondiente al de CNAE25.
            txtDescripcion.Text = clsCnaes25.DameDescripcion(txtCodigo.Text.PadLeft(4, Chr(48)), Constantes.EjercicioAplicacion)
            txtDescripcion.Text = clsCnaes25.TransformarDescripcion(txtDescripcion.Text)
            btnAceptar.Enabled = True
        Else
            btnAceptar.Enabled = False
        End If

    End Sub

    Private Sub AceptarCnae()

        If Not treeCnaes.SelectedNode Is Nothing AndAlso CType(treeCnaes.SelectedNode.Tag, String) <> String.Empty Then

            DialogResult = Windows.Forms.DialogResult.OK

            Me.Close()

        End If

    End Sub

    Private Sub Inicializar()

        _codigoCNAE09 = String.Empty
        _descripcionCNAE09 = String.Empty

        Me.Text = My.Resources.Textos.frmConversionCNAE09a25_Text

    End Sub

    ''' <summary>
    ''' Rellenar arbol con cnaes
    ''' </summary>
    Private Sub RellenarArbolCnaes()

        ' Rellenar el arbol con los Cnaes.
        ' Cargar los Cnaes para el ejercicio actual.

        Dim vecMatrizFilas() As String
        Dim vecDatosFila() As String
        Dim strNombreNodo, strCodigo, strEquivalenciasSeparadas As String
        Dim listaCNAES As List(Of String)
        Dim indice, intNivel As Integer

        listaCNAES = clsCnaes25.DameListaCnaes(Constantes.EjercicioAplicacion)

        Dim elementOrigenes As List(Of String)

        ' When no list is supplied, every CNAE25 of the year is shown.
        If _listaCnaes25 Is Nothing Then
            elementOrigenes = listaCNAES
        Else
            elementOrigenes = _listaCnaes25
        End If

        For Each fila As String In listaCNAES

            ' The part before the first hyphen is the code. The part after it is the path, with
            ' levels separated by |.
            vecMatrizFilas = fila.Split(New Char() {"-"c}, 2)

            ' Codes are zero-padded to four digits, so "111" becomes "0111". The list passed in
            ' ListaCnaes25 must use the same padded form for Contains to match.
            strCodigo = vecMatrizFilas(0).Trim.PadLeft(4, Chr(48))

            If elementOrigenes.Contains(strCodigo) Then
                strEquivalenciasSeparadas = vecMatrizFilas(1)
                ' Las descripciones de las equivalencias vienen separadas por |.
                vecDatosFila = strEquivalenciasSeparadas.Split("|"c)

                intNivel = 0

                ' Obtengo el nombre del nodo padre. Como los niveles van de 0 a 3, la variable sNodoPadre
                ' debe ser igual al sNodo de la iteración anterior.
                Dim sNodoPadre As String = String.Empty

                ' Itero sobre la matriz que contiene las subdescripciones de cada fila
                For indice = 0 To vecDatosFila.Length - 1
                    strNombreNodo = vecDatosFila(indice).Trim

                    ' Only the last segment of the path is a selectable leaf carrying the code.
                    ' Earlier segments are grouping nodes.
                    If indice = vecDatosFila.Length - 1 Then
                        InsertaNodoArbol(strNombreNodo, sNodoPadre, intNivel, strCodigo)
                    Else
                        InsertaNodoArbol(strNombreNodo, sNodoPadre, intNivel, String.Empty)
                    End If

                    sNodoPadre = strNombreNodo
                    intNivel = intNivel + 1
                    'SC 27139
                Next
            End If
        Next

        treeCnaes.ExpandAll()

    End Sub

    Private Sub InsertaNodoArbol(ByVal nombreNodo As String, ByVal nombreNodoPadre As String, ByVal nivel As Integer, ByVal codigo As String)
        Dim treeNodoPadre As TreeNode = Nothing
        Dim listaNodosInsercion As TreeNodeCollection
        Dim treenodoCnae As TreeNode
        Dim indiceImagen As Integer

        If nombreNodoPadre = String.Empty Then
            listaNodosInsercion = treeCnaes.Nodes
        Else
            ' The parent is looked up by text and level anywhere in the tree, not by its full
            ' path, so two branches with the same group text at the same level end up under one
            ' node.
            BuscarNodo(nombreNodoPadre, nivel - 1, treeCnaes.Nodes, treeNodoPadre)
            ' The parent segment was inserted, or found already present, in the previous iteration
            ' of RellenarArbolCnaes, so this lookup is expected to succeed.
            listaNodosInsercion = treeNodoPadre.Nodes
        End If

        ' Comprobar si el nodo ya esta aniadido.
        For Each treenodoCnae In listaNodosInsercion
            ' Rows that share ancestors add those groups only once. A leaf that repeats keeps the
            ' code of its first row.
            If treenodoCnae.Text = nombreNodo AndAlso treenodoCnae.Level = nivel Then Exit Sub
        Next

        If codigo = String.Empty Then
            indiceImagen = 0
        Else
            indiceImagen = 1
        End If

        ' The node key is the code, which lets BuscarNodoPorCNAE use Nodes.Find. Group nodes get
        ' an empty key and tag.
        treenodoCnae = listaNodosInsercion.Add(codigo, nombreNodo, indiceImagen, indiceImagen)
        treenodoCnae.Tag = codigo

    End Sub

    Private Sub BuscarNodo(ByVal nombreNodo As String, ByVal nivel As Integer, ByVal listaNodos As TreeNodeCollection, ByRef nodoEncontrado As TreeNode)
        'Busca el nodo con el nombre y nivel indicados

        Dim treeNodo As TreeNode

        If Not listaNodos Is Nothing Then
            For Each treeNodo In listaNodos
                If treeNodo.Text = nombreNodo AndAlso treeNodo.Level = nivel Then
                    nodoEncontrado = treeNodo
                    Exit For
                Else
                    BuscarNodo(nombreNodo, nivel, treeNodo.Nodes, nodoEncontrado)
                End If
            Next

        End If

    End Sub

    ''' <summary>
    ''' Returns the first node with this key, or Nothing. Only leaves have a non-empty key.
    ''' </summary>
    Private Function BuscarNodoPorCNAE(ByVal codigo As String) As TreeNode
        'Busca la linea con el codigo cnae indicado

        'Buscamos en el control tree el nodo cuya clave es el codigo de cnae
        Dim tn As TreeNode() = treeCnaes.Nodes.Find(codigo, True)

        If tn.Length > 0 Then
            BuscarNodoPorCNAE = tn(0)
        Else
            BuscarNodoPorCNAE = Nothing
        End If

    End Function

#End Region

#Region "Eventos"

    Private Sub lblUrl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblUrl.LinkClicked

        lblUrl.LinkVisited = True
        System.Diagnostics.Process.Start(lblUrl.Text)

    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click

        DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

#End Region

End Class
End Namespace
