Imports System.Collections.Generic
Imports System.Text.RegularExpressions

Public Class ParameterString
	''' <summary>
	''' Matches {n} or {nn}, with an optional alignment and format. Only one- or two-digit indexes
	''' count.
	''' </summary>
	Private Shared reg As New Regex("\{\d(\d)?(,-?\d*)?(:[^\}]*)?\}")
	Private Shared regNumeric As New Regex("\d(\d)?")

	Public Shared Function Format(ByVal formatString As String, ByVal ParamArray arg As Object()) As String
		Dim mc As MatchCollection = reg.Matches(formatString)
		Dim maxParameterIndex As Integer = -1
		Dim UniquePatternList As New List(Of String)
		For i As Integer = 0 To mc.Count - 1
			' seleziono solo le parole uniche
			Dim nc As MatchCollection = regNumeric.Matches(mc(i).Value)
			If Not UniquePatternList.Contains(CInt(nc(0).Value).ToString()) Then
				UniquePatternList.Add(CInt(nc(0).Value).ToString())
				If CInt(nc(0).Value) > maxParameterIndex Then maxParameterIndex = CInt(nc(0).Value)
			End If
		Next
		' Formatting happens only when distinct placeholder indexes equal the argument count and the
		' highest index is count - 1. Otherwise the string returns unchanged.
		If UniquePatternList.Count = arg.GetLength(0) And maxParameterIndex = arg.GetLength(0) - 1 Then
			Return String.Format(formatString, arg)
		End If
		Return formatString
	End Function
End Class
