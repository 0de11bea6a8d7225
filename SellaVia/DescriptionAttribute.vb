''' <summary>
''' GetDescription looks only for this attribute, not the System.ComponentModel one.
''' </summary>
Public Class DescriptionAttribute
	Inherits Attribute
	
	''' <summary>
	''' Builds a new DescriptionAttribute for the specified text
	''' </summary>
	''' <param name="text">The description to store.</param>
	Public Sub New(ByVal text As String)
		_Text = text
	End Sub
	
	Private _Text As String

	''' <summary>
	''' Gets the display text for the corresponding enumeration value
	''' </summary>
	Public ReadOnly Property Text() As String
		Get
			Return _Text
		End Get
	End Property
	
	''' <summary>
	''' Gets the description (if exists) of the specified enumeration value
	''' </summary>
	Public Shared Function GetDescription(ByVal en As [Enum]) As String
		Dim enumType As Type = en.GetType()
		' A combined flags value or an undefined number has no single member name, so its ToString
		' text is returned.
		Dim memInfo As Reflection.MemberInfo() = enumType.GetMember(en.ToString())
		If Not memInfo Is Nothing AndAlso memInfo.Length > 0 Then
			' Inherited attributes are ignored, and only the first match is used.
			Dim attrs As Object() = memInfo(0).GetCustomAttributes(GetType(DescriptionAttribute), False)
			If Not attrs Is Nothing AndAlso attrs.Length > 0 Then
				Return (CType(attrs(0), DescriptionAttribute)).Text
			End If
		End If
		Return en.ToString()
	End Function
	
	''' <summary>
	''' Gets the description (if exists) of the specified object
	''' </summary>
	Public Shared Function GetDescription(ByVal o As Object) As String
		Dim attrs As Object() = o.GetType.GetCustomAttributes(GetType(DescriptionAttribute), False)
		If Not attrs Is Nothing AndAlso attrs.Length > 0 Then
			Return CType(attrs(0), DescriptionAttribute).Text
		End If
		' Unlike the enum overload, there is no fallback to the type name.
		Return Nothing
	End Function
	
End Class
