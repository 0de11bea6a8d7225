''' <summary>
''' Pairs display text with an arbitrary value. ToString returns the text, so list controls show the
''' text and keep the value.
''' </summary>
Public Class ValueListItem
	
	Private _Text As String
	Private _Value As Object
	
	Public Property Text As String
		Get
			Return _Text
		End Get
		Set(ByVal value As String)
			_Text = Value
		End Set
	End Property
	
	Public Property Value As Object
		Get
			Return _Value
		End Get
		Set(ByVal Value As Object)
			_Value = Value
		End Set
	End Property
	
	Public Overrides Function ToString() As String
		Return _Text
	End Function
	
End Class
