Imports System.Windows.Forms

Public Class HelpFunction

	'Mirroring Constructor
	Protected Sub New()
	End Sub

	''' <summary>
	''' Converts a string to an Enumeration Value
	''' </summary>
	''' <typeparam name="T">Enumeration Name</typeparam>
	''' <param name="value">String value to parse</param>
	''' <returns>Enumeration Object Type</returns>
Public Shared Function ParseEnum(Of T)(ByVal value As String) As T
	' Case is ignored. A name that matches no member throws instead of giving a default.
	Return CType([Enum].Parse(GetType(T), value, True), T)
End Function

	''' <summary>
	''' implements linear interpolation: given X, the values for X1,Y1 and X2,Y2, what is the straight line value of Y at X?
	''' </summary>
Public Shared Function Interpolation(ByVal X1 As Double, ByVal Y1 As Double, ByVal X2 As Double, ByVal Y2 As Double, ByVal X As Double) As Double
	If (X2 - X1) = 0 Then
		' With X1 equal to X2 there is no single line, and Nothing becomes 0 for a Double.
		Return Nothing
	End If
	' X1=0, Y1=10, X2=10, Y2=20, X=5 gives 15.
	Return (Y2 - Y1) * (X - X1) / (X2 - X1) + Y1
End Function

Public Shared Sub DockWinInControl(ByVal wForm As Form, ByVal Cont As Control)
	
	wForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
	' A form must stop being top-level before another control can hold it.
	wForm.TopLevel = False
	wForm.Dock = DockStyle.Fill
	Cont.Controls.Add(wForm)
	
End Sub

Public Shared Sub DockWinOutControl(ByVal wForm As Form, ByVal Cont As Control)
	
	' Removed first, because a form still inside the container cannot become top-level.
	Cont.Controls.Remove(wForm)
	wForm.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
	wForm.TopLevel = True
	
End Sub

End Class
