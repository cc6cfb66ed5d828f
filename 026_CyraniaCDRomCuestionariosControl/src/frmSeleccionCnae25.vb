Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Cuestionarios.Negocio

''' <summary>Formulario para la selección de CNAE introducido por el usuario.
''' </summary>
''' <remarks></remarks>
Public Class frmSeleccionCnae25

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        'Inicializar el formulario
        Inicializar()

    End Sub

#Region "   Miembros   "

    Private _valorSeleccionado As String
    Private _codigoCNAE09 As String
    Private _descripcionCNAE09 As String
    Private _listaCnaes25 As List(Of String)
    Private _ultimoNodoArbol As TreeNode

#Region "       Métodos de acceso a miembros públicos       "

    ''' <summary>Obtener o devolver el valor del CNAE seleccionado. Devuelve una cadena vacía en caso
    ''' de que no se seleccione ningún CNAE 
    ''' </summary>        
    Public ReadOnly Property ValorCnaeSeleccionado() As String
        Get
            ' Only AceptarCnae assigns this. After cancel it is Nothing, not an empty string.
            Return _valorSeleccionado
        End Get
    End Property

    ''' <summary>Establece/asigna el código de CNAE. Este valor será mostrado como información.
    ''' </summary>
    ''' <value>Recibe el código de CNAE 09 para mostrar como información</value>
    ''' <remarks></remarks>
    Public WriteOnly Property CodigoCNAE09() As String
        Set(value As String)
            ' Load reads this once to build lblInfo, so it must be set before the dialog is shown.
            Me._codigoCNAE09 = value
        End Set
    End Property

    ''' <summary>Establece/asigna la descripción de CNAE. Este valor será mostrado como información.
    ''' </summary>
    ''' <value>Recibe la descripcion del CNAE 09 para mostrar como información</value>
    ''' <remarks></remarks>
    Public WriteOnly Property DescripcionCNAE09() As String
        Set(value As String)
            Me._descripcionCNAE09 = value
        End Set
    End Property

    ''' <summary>
    ''' Establece/asigna la lista de códigos CNAE que se van a mostrar 
    ''' </summary>
    ''' <value>Una lista de códigos CNAE</value>
    ''' <remarks></remarks>
    Public WriteOnly Property ListaCnaes25() As List(Of String)
        Set(value As List(Of String))
            ' This list is read only during Load. It must be set before the dialog is shown.
            Me._listaCnaes25 = value
        End Set
    End Property

#End Region

#Region "       Métodos privados asociados a eventos sobre los controles       "

    ''' <summary>Cargar los datos necesarios en el formulario
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmSeleccionCnae25_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Miramos el idioma actual para elegir las traducciones adecuadas
        ' NOTA: en este formulario se configura la traducción para el código de la aplicación, el diseñador del formulario la traduce a castellano
        ' Configuar el texto de la cabecera
        Me.Text = My.Resources.Textos.frmSeleccionCnae25_Text

        ' Configuar el texto informativo
        Me.lblInfo.Text = String.Format(My.Resources.Textos.frmSeleccionCnae25_lblInfo_Text, _codigoCNAE09, _descripcionCNAE09)

        ' Configurar el texto del botón de aceptar
        btnAceptar.Text = My.Resources.Textos.frmSeleccionCnae_btnAceptar_Text

        'Ocultar el botón de cerrar, con la x
        Me.ControlBox = False

        'Rellenar el arbol con los CNAE
        RellenarArbolCnaes()

        ' Aceptar stays disabled until AfterSelect sees a node with a code.
        btnAceptar.Enabled = False

    End Sub


    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        'Validar que se ha seleccionado algún código de CNAE

        AceptarCnae()

    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' Cancel leaves _valorSeleccionado untouched, so the caller must check DialogResult before
        ' reading the value.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub treeCnaes_AfterSelect(sender As Object, e As TreeViewEventArgs) _
        Handles treeCnaes.AfterSelect

        ' Group nodes hold an empty Tag, so only nodes that carry a code enable Aceptar.
        If Not treeCnaes.SelectedNode Is Nothing AndAlso Not CType(treeCnaes.SelectedNode.Tag, String) = String.Empty Then
            btnAceptar.Enabled = True
        Else
            btnAceptar.Enabled = False
        End If
    End Sub

    Private Sub treeCnaes_NodeMouseDoubleClick(sender As Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles treeCnaes.NodeMouseDoubleClick
        AceptarCnae()

    End Sub

#End Region

#Region "       Métodos privados       "

    ''' <summary>Sub para Aceptar el CNAE seleccionado en el arbol.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AceptarCnae()

        ' Double-clicking a group node also reaches here. It has an empty Tag, so the dialog stays
        ' open.
        If Not treeCnaes.SelectedNode Is Nothing AndAlso Not CType(treeCnaes.SelectedNode.Tag, String) = String.Empty Then
            _valorSeleccionado = CType(treeCnaes.SelectedNode.Tag, String)

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    ''' <summary>Inicializa el formulario
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Inicializar()

        ' Without these defaults, String.Format in Load would get Nothing for the code and
        ' description when callers never set them.
        _codigoCNAE09 = String.Empty
        _descripcionCNAE09 = String.Empty

    End Sub

    ''' <summary>Génera el arbol de CNAES
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RellenarArbolCnaes()

        Dim listaCnaes As List(Of String) = clsCnaes25.DameListaCnaes()

        Dim splitSeparadorCodigoDescripcion() As String
        Dim codigoCnae As String
        Dim splitSeparadorCnaes() As String
        Dim actividad As String
        Dim nivel As Integer
        Dim nombreNodoPadre As String

        'Crear el arbol con los cnae

        'Insertar nodo
        'nivel 0 - primer nodo con el nombre de la tabla
        'nivel 1 - tercer nodo empezando por al izqda
        'a partir del nivel 2 - se busca en padre en el arbol

        'Cada fila al procesarla hay que tener en cuenta que los primeros 4 son el código y el resto son nombres de actividad

        Dim listaCodigosAMostrar As List(Of String)

        ' Entries must equal the trimmed code exactly for Contains to match. An empty list shows
        ' no codes at all.
        If Not _listaCnaes25 Is Nothing Then
            listaCodigosAMostrar = _listaCnaes25
        Else
            listaCodigosAMostrar = Nothing
        End If

        ' Each row is "code - activity | activity | ... | activity". For "0111 - A | B | C", A
        ' goes in at level 0, B under A at level 1, and C under B at level 2 with Tag "0111".
        For Each filaCnae As String In listaCnaes

            'Separamos el texto para obtener el código de cnae y el agrupado de nombres de actividad
            splitSeparadorCodigoDescripcion = filaCnae.Split(New Char() {"-"c}, 2)

            'Referencia a cnae
            codigoCnae = splitSeparadorCodigoDescripcion(0).Trim

            'Si el código del cnae no está en la lista a mostrar, no lo procesamos
            If listaCodigosAMostrar Is Nothing OrElse listaCodigosAMostrar.Contains(codigoCnae) Then
                'Separamos las actividades
                splitSeparadorCnaes = splitSeparadorCodigoDescripcion(1).Split("|")

                'Inicializar el nivel
                nivel = 0

                'Inicializar el nombre del nodo padre 
                nombreNodoPadre = String.Empty

                'Recorremos la lista de nombres de actividad
                For i As Integer = 0 To splitSeparadorCnaes.Length - 1
                    'Separamos los datos para obtenemos cada nombre de actividad
                    actividad = splitSeparadorCnaes(i).Trim

                    'Si es el último elemento insertamos también el código
                    If i = splitSeparadorCnaes.Length - 1 Then
                        ' Only the last activity of a row carries the code. The nodes above it are
                        ' groups with an empty Tag.
                        InsertaNodoArbol(actividad, nombreNodoPadre, nivel, codigoCnae)
                    Else
                        InsertaNodoArbol(actividad, nombreNodoPadre, nivel, String.Empty)
                    End If

                    'Asignar como nombre de nodo padre por el que hemos recorrido
                    nombreNodoPadre = actividad

                    'Incrementamos el nivel
                    nivel = nivel + 1

                Next

            End If

        Next

        treeCnaes.ExpandAll()

    End Sub

    ''' <summary>Inserta un nodo en el arbol de CNAES  para poder seleccionarlo más tarde.
    ''' </summary>
    ''' <param name="nombreNodo">Nombre del nuevo nodo a insertar</param>
    ''' <param name="nombreNodoPadre">Nombre del nodo padre del nuevo nodo a insertar</param>    
    ''' <param name="nivel">Nivel en el que se encuentra el nodo a insertar.</param>    
    ''' <param name="codigo">Código del CNAE asociado al nodo, o cadena vacía si no tiene</param>    
    ''' <remarks></remarks>
    Private Sub InsertaNodoArbol(nombreNodo As String, nombreNodoPadre As String, nivel As Integer, codigo As String)

        Dim nodoPadre As TreeNode = Nothing
        Dim nuevoNodo As System.Windows.Forms.TreeNode
        Dim listaNodos As TreeNodeCollection

        'Si no hay nodo padre
        If nombreNodoPadre = String.Empty Then
            'Obtenemos la lista de nodos del arbol
            listaNodos = treeCnaes.Nodes
        Else
            'Buscamos el nodo entre los hermanos del nodo tratado en el paso anterior de la fila
            BuscarNodo(nombreNodoPadre, nivel - 1, If(_ultimoNodoArbol.Parent Is Nothing, treeCnaes.Nodes, _ultimoNodoArbol.Parent.Nodes), nodoPadre)

            'Obtenemos la lista de nodos del nodo 
            listaNodos = nodoPadre.Nodes()
        End If


        ' A node with the same text at the same level counts as already present. An existing node
        ' with an empty Tag takes the code and image of a later row that ends on that name.
        For Each nodo As TreeNode In listaNodos
            'Buscar si existe ya el nodo
            If nodo.Text = nombreNodo AndAlso nodo.Level = nivel Then
                If Not codigo = String.Empty AndAlso CType(nodo.Tag, String) = String.Empty Then
                    nodo.Tag = codigo
                    nodo.ImageIndex = 1
                    nodo.SelectedImageIndex = 1
                End If
                _ultimoNodoArbol = nodo
                'No insertamos el registro en el arbol porque ya está creado
                Exit Sub
            End If
        Next nodo

        'Si existe el código de la actividad
        If Not codigo = String.Empty Then
            'Insertar el nodo 
            nuevoNodo = listaNodos.Add(nombreNodo, nombreNodo, 1, 1)
        Else
            ' Index 0 is the image keyed CarpetaAbierta.bmp and index 1 is SeleccionCnae.bmp. Code
            ' nodes use index 1.
            nuevoNodo = listaNodos.Add(nombreNodo, nombreNodo, 0, 0)
        End If

        '17/10/2016, incidencia #: 10964
        nuevoNodo.Tag = codigo
        _ultimoNodoArbol = nuevoNodo
    End Sub

    ''' <summary>Buscar un nodo por el nombre y el nivel al que pertenece para su posterior incorporación en arbol.
    ''' </summary>
    ''' <param name="nombreNodo">Nombre de nodo que se está buscando</param>
    ''' <param name="nivel">Nivel en el que se encuentra el nodo</param>
    ''' <param name="listaNodos">Lista de nodos del arbol en los que buscamos</param>
    ''' <param name="nodoEncontrado">Parámetro de salida, con el nodo encontrado</param>
    ''' <remarks></remarks>
    Private Sub BuscarNodo(nombreNodo As String, nivel As Integer, listaNodos As TreeNodeCollection, ByRef nodoEncontrado As TreeNode)

        ' Depth-first search by text and level. nodoEncontrado is left unchanged when nothing
        ' matches, so the caller must pass Nothing in and the parent must already exist. That
        ' holds because every row inserts its levels in order from 0.
        If Not listaNodos Is Nothing Then
            For Each nodo As TreeNode In listaNodos
                If nodo.Text = nombreNodo AndAlso nodo.Level = nivel Then
                    nodoEncontrado = nodo
                    Exit Sub
                End If

                BuscarNodo(nombreNodo, nivel, nodo.Nodes(), nodoEncontrado)
            Next

        End If

    End Sub

#End Region

#End Region

End Class
