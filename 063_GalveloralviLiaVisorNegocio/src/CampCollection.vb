''' <summary>
''' Typed wrapper over SelectableCollectionBase that holds Camp items: the indexer, Add, Remove and
''' Selected cast to and from ItemBase. The two lookups scan the items in order for a matching field
''' code or visual code. NewElement only constructs a Camp, so the caller still has to pass it to
''' Add.
''' </summary>
Public Class CampCollection
	Inherits Base.SelectableCollectionBase

	Default Public Shadows Property Item(ByVal index As Integer) As Camp
		Get
			' CType throws if the base collection holds an item that is not a Camp.
			Return CType(MyBase.Item(index), Camp)
		End Get
		Set(ByVal value As Camp)
			MyBase.Item(index) = CType(value, Base.ItemBase)
		End Set
	End Property

	''' <summary>
	''' Returns the first Camp whose Codi equals codiCamp, or Nothing when none matches; later
	''' duplicates cannot be reached this way.
	''' </summary>
	Public ReadOnly Property ItemPerCodiCamp(ByVal codiCamp As String) As Camp
		Get
			Dim resultat As Camp = Nothing

			For Each cmp As Camp In Me
				If cmp.Codi = codiCamp Then
					resultat = cmp
					Exit For
				End If
               Next

               Return resultat
           End Get
       End Property

	''' <summary>
	''' Same first-match scan as ItemPerCodiCamp, on the visual's numeric code.
	''' </summary>
	Public ReadOnly Property ItemPerCodiVisual(ByVal codiVisual As Integer) As Camp
		Get
			Dim resultat As Camp = Nothing

			For Each cmp As Camp In Me
				If cmp.CodiVisual = codiVisual Then
					resultat = cmp
					Exit For
				End If
               Next

               Return resultat
		End Get
	End Property

       Public Function Add(ByVal item As Camp) As Integer
           Return MyBase.Add(CType(item, Base.ItemBase))
       End Function

       Public Sub Remove(ByVal item As Camp)
           MyBase.Remove(CType(item, Base.ItemBase))
       End Sub

	Public Function NewElement(ByVal evneniaVisual As MiroRen.Visual, ByVal parent As Object) As Camp
		Return New Camp(evneniaVisual, parent)
	End Function

	Public Shadows Property Selected() As Camp
		Get
			Return CType(MyBase.Selected, Camp)
		End Get
		Set(ByVal value As Camp)
			MyBase.Selected = CType(value, Base.ItemBase)
		End Set
	End Property

	Public Sub New(ByVal parent As Object)
		MyBase.New(False, parent)
	End Sub
End Class
