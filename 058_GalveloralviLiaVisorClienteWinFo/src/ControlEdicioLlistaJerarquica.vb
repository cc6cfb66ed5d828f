Partial Public Class ControlEdicioLlistaJerarquica
    Inherits ControlBase

    ' Node inserted or found last by InsertaNodeArbre: the parent of the entry's next level.
    Private m_nodeAnterior As TreeNode

    ''' <summary>
    ''' Edits a field by picking a node from a tree built from the field's list values. The OnChange
    ''' handler added here is removed in the Disposed handler.
    ''' </summary>
    Public Sub New(ByVal app As Negocio.Aplicacion, ByVal c As Negocio.Camp, ByVal rect As Rectangle, ByVal zoom As Double)

        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

        Me.m_aplicacio = app
        Me.m_camp = c

        AddHandler Me.m_camp.OnChange, AddressOf Camp_OnChange

        CanviaLocalitzacio(rect, zoom)

        ' The tree must be filled before the value is set, because the value is found by searching
        ' nodes that already exist. The stored value is the code, whatever the field displays.
        Me.OmplirArbre(Me.m_camp.ObtenirValorsLlista())
        Me.EstablirValorLlista(Me.m_camp.ValorInternVCExpr)

    End Sub

    Public Overrides Sub CanviaLocalitzacio(rect As Rectangle, zoom As Double)

        MyBase.CanviaLocalitzacio(rect, zoom)

        ' Establece las propiedades 
        Me.SuspendLayout()

        ' Pixel size is 11 times the zoom, rounded by Convert.ToInt32 to the even integer on a
        ' tie: zoom 1.5 gives 16.5, which becomes 16.
        Me.treeLlista.Font = New Drawing.Font("Arial", System.Convert.ToInt32(11 * zoom), FontStyle.Regular, GraphicsUnit.Pixel)

        ' Width gains 15 pixels per unit of zoom and height is three field heights: a 200 by 20
        ' field at zoom 1 gives 215 by 60.
        Me.Size = New Drawing.Size(rect.Width + System.Convert.ToInt32(15 * zoom), rect.Height * 3)
        Me.Location = rect.Location

        Me.ResumeLayout()

        Me.treeLlista.Focus()

    End Sub

    Public Overrides Sub CopiarContingut()

    End Sub

    Public Overrides Sub EnganxarContingut()

    End Sub


    Public Overrides Sub TallarContingut()

    End Sub
    ''' <summary>
    ''' Returns the selected node's Tag, the entry code, not its text. The root description node has
    ''' no Tag, so selecting it gives an empty string, the same as having no selection.
    ''' </summary>
    Public Overrides ReadOnly Property ValorEditat() As String
        Get

            If Me.treeLlista.SelectedNode Is Nothing Then

                Return String.Empty

            Else

                Return Convert.ToString(Me.treeLlista.SelectedNode.Tag)

            End If

        End Get
    End Property

    ''' <summary>
    ''' Each entry is "code - level1|level2|...". Only the text before the first hyphen and the text
    ''' between the first and second hyphens are used. An entry without a hyphen throws. Levels
    ''' start at 1 because the root description node is level 0.
    ''' </summary>
    Private Sub OmplirArbre(ByVal valorsLlista() As String)

        Dim parts_entrada() As String
        Dim s_codi, s_nivell, s_node_pare As String
        Dim i_nivell As Integer
        Dim arrNivells() As String

        ' s_codi és el codi 

        ' mostrem la descripció del camp
        Dim t_camp As TreeNode = Me.treeLlista.Nodes.Add(Me.m_camp.Descripcio)

        For Each entrada As String In valorsLlista

            parts_entrada = entrada.Split("-")

            ' obtenim el codi
            s_codi = parts_entrada(0).Trim

            ' obtenim els trams
            arrNivells = parts_entrada(1).Split("|")
            ' iniciem el node pare com a buit
            i_nivell = 1
            s_node_pare = String.Empty

            For Each nivell As String In arrNivells

                ' obtenim el nom del node
                s_nivell = nivell.Trim
                ' inserta node
                Me.InsertaNodeArbre(s_nivell, s_node_pare, i_nivell, s_codi)

                ' assignem el node pare
                s_node_pare = s_nivell
                ' incrementem el nivell
                i_nivell += 1

            Next

        Next

        ' expandim tots els nodes
        t_camp.Expand()

    End Sub

    ''' <summary>
    ''' Takes as parent the node of the entry's previous level, or the root when there is no parent,
    ''' so a name repeated under another branch is not taken for it. It then adds the node only if
    ''' no child of that parent has the same text. From OmplirArbre the parent always exists,
    ''' because each level is inserted before the next. A node keeps the code
    ''' of the first entry that created it: "01 - A|B" and "02 - A|C" give A and B the code 01 and C
    ''' the code 02.
    ''' </summary>
    Private Sub InsertaNodeArbre(ByVal nomNode As String, ByVal nomNodePare As String, _
                                 ByVal nivell As Integer, ByVal codi As String)

        ' inserta el node amb nom nomNode i amb pare l'anterior
        Dim node_pare, node_fill As TreeNode

        node_pare = Nothing
        ' verificem si es la primera inserció
        If nomNodePare = String.Empty Then
            node_pare = Me.treeLlista.Nodes(0)
        Else    ' el node del nivell anterior de la mateixa entrada
            node_pare = m_nodeAnterior
        End If

        ' verifiquem si el node ja existeix
        For Each node_fill In node_pare.Nodes
            If node_fill.Text = nomNode AndAlso node_fill.Level = nivell Then
                ' no el tornem a inserir
                m_nodeAnterior = node_fill
                Exit Sub
            End If
        Next

        ' si arribem aquí insertem el node
        node_fill = node_pare.Nodes.Add(nomNode)
        m_nodeAnterior = node_fill
        ' insertem com a tag el codi
        node_fill.Tag = codi

    End Sub

    ''' <summary>
    ''' Depth-first search by text and level. Exit Sub leaves only the current recursion level, so
    ''' after a match in a subtree the scan of later siblings goes on, and a later match replaces
    ''' the earlier one. nodeTrobat is left unchanged when nothing matches.
    ''' </summary>
    Private Sub BuscarNode(ByVal nomNode As String, ByVal nivell As Integer, ByVal llistaNodes As TreeNodeCollection, ByRef nodeTrobat As TreeNode)
        ' busca el node amb nom nomNode i el retorna a la variable nodeTrobat

        If llistaNodes Is Nothing Then
            Exit Sub
        End If
        ' iterem per tots els nodes
        For Each node As TreeNode In llistaNodes
            ' comparem el text del node amb el node que busquem
            If node.Text = nomNode AndAlso node.Level = nivell Then
                nodeTrobat = node
                Exit Sub
            End If

            ' si no el trobem busquem en els nodes fills
            Me.BuscarNode(nomNode, nivell, node.Nodes, nodeTrobat)
        Next

    End Sub

    ''' <summary>
    ''' Same search as BuscarNode but on the Tag alone, at any level including the root; the text is
    ''' not compared.
    ''' </summary>
    Private Sub BuscarNodePerValor(ByVal valor As String, ByVal llistaNodes As TreeNodeCollection, ByRef nodeTrobat As TreeNode)
        ' busca el node amb el valor valor i el retorna a la variable nodeTrobat

        If llistaNodes Is Nothing Then
            Exit Sub
        End If
        ' iterem per tots els nodes
        For Each node As TreeNode In llistaNodes
            ' comparem el codi (Tag) del node amb el valor que busquem
            If Convert.ToString(node.Tag) = valor Then
                nodeTrobat = node
                Exit Sub
            End If

            ' si no el trobem busquem en els nodes fills
            Me.BuscarNodePerValor(valor, node.Nodes, nodeTrobat)
        Next

    End Sub

    Private Sub Camp_OnChange(sender As Object, e As System.EventArgs)
        Me.EstablirValorLlista(Me.Camp.ValorInternVCExpr)
    End Sub

    Private Sub ControlEdicioLlistaJerarquica_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed

        If Not Me.m_camp Is Nothing Then
            RemoveHandler Me.m_camp.OnChange, AddressOf Camp_OnChange
        End If

    End Sub

    ''' <summary>
    ''' An empty value, or one that matches no node, leaves the current selection as it is.
    ''' </summary>
    Private Sub EstablirValorLlista(ByVal valor As String)

        If valor <> String.Empty Then
            Dim node_trobat As TreeNode = Nothing
            Me.BuscarNodePerValor(valor, Me.treeLlista.Nodes, node_trobat)
            If node_trobat IsNot Nothing Then
                Me.treeLlista.SelectedNode = node_trobat
                node_trobat.Expand()
            End If
        End If

    End Sub

    ''' <summary>
    ''' A double-click on a node is treated as Enter for moving between fields.
    ''' </summary>
    Private Sub treeLlista_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles treeLlista.NodeMouseDoubleClick

        If Me.treeLlista.SelectedNode IsNot Nothing Then
            Me.TractaMovimentCamps(Keys.Enter)
        End If

    End Sub

    Private Sub treeLlista_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles treeLlista.PreviewKeyDown

        ' Plain arrow keys stay with the tree for browsing and expanding. Any other key goes to
        ' field movement, including arrows with a modifier, since KeyData carries the modifiers.
        Select Case e.KeyData

            Case Keys.Down, Keys.Up
                Exit Select
            Case Keys.Left, Keys.Right
                Exit Select
            Case Else
                Me.TractaMovimentCamps(e.KeyData)
                Exit Select

        End Select

    End Sub

End Class
