''' <summary>
''' Plain holder pairing an integer code with a description and a value string; it has no logic, and
''' both strings are Nothing until set.
''' </summary>
Public Class ClauNumericaValor

	Private _Codi As Integer
	Private _Descripcio As String
	Private _Valor As String

	Public Sub New()

	End Sub

	Public Property Codi() As Integer
		Get
			Return _Codi
		End Get
		Set(ByVal value As Integer)
			_Codi = value
		End Set
	End Property

	Public Property Descripcio() As String
		Get
			Return _Descripcio
		End Get
		Set(ByVal value As String)
			_Descripcio = value
		End Set
	End Property

	Public Property Valor() As String
		Get
			Return _Valor
		End Get
		Set(ByVal value As String)
			_Valor = value
		End Set
	End Property

End Class
