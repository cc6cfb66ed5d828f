' Tree node for a grouping tree that holds a filter fragment, a grouping column and a value, and
' joins the filter fragments of its ancestors into one condition.
Option Explicit On
Option Strict On

Namespace Rejilla.Agrupaciones
    Friend NotInheritable Class clsNodoArbol
        Inherits System.Windows.Forms.TreeNode

        'Nodo del arbol de agrupación, hereda de los nodos estándar
        Dim sWhere As String

        Friend Property Where() As String
            Get
                Return sWhere
            End Get
            Set(ByVal Value As String)
                sWhere = Value
            End Set
        End Property


        ''' <summary>
        ''' Kept in the inherited Tag, so setting Tag also changes Valor.
        ''' </summary>
        Friend Property Valor() As Object
            Get
                Return Tag
            End Get
            Set(ByVal Value As Object)
                Tag = Value
            End Set
        End Property

        ''' <summary>
        ''' Hides the base Text, so only assignments made through a clsNodoArbol reference keep the
        ''' tooltip in step.
        ''' </summary>
        Friend Overloads Property Text() As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal Value As String)
                MyBase.Text = Value
                Me.ToolTipText = Value
            End Set
        End Property

        Dim mAgrupacion As IColumna

        Friend Property Agrupacion() As IColumna
            Get
                Return mAgrupacion
            End Get
            Set(ByVal Value As IColumna)
                mAgrupacion = Value
            End Set
        End Property

        ''' <summary>
        ''' The root's Where is never used; for example, root &gt; "A" &gt; "B" gives "A AND B" for
        ''' B, and "A" alone for A.
        ''' </summary>
        Friend Function DameWherePadres() As String
            DameWherePadres = String.Empty
            If Parent Is Nothing Then
                DameWherePadres &= ""
            ElseIf Parent.Parent Is Nothing Then
                DameWherePadres &= Where
            Else
                ' Any parent below the root must be a clsNodoArbol, or this cast fails.
                DameWherePadres &= CType(Parent, clsNodoArbol).DameWherePadres & " AND " & Where
            End If
        End Function
    End Class
End Namespace
