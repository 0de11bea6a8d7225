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
		Dim UniqueIndexList As New List(Of Integer)
		For i As Integer = 0 To mc.Count - 1
			' seleziono solo le parole uniche
			Dim index As Integer = CInt(regNumeric.Match(mc(i).Value).Value)
			If Not UniqueIndexList.Contains(index) Then
				UniqueIndexList.Add(index)
				If index > maxParameterIndex Then maxParameterIndex = index
			End If
		Next
		' Formatting happens only when distinct placeholder indexes equal the argument count and the
		' highest index is count - 1. Otherwise the string returns unchanged.
		If UniqueIndexList.Count = arg.GetLength(0) And maxParameterIndex = arg.GetLength(0) - 1 Then
			Return String.Format(formatString, arg)
		End If
		Return formatString
	End Function
End Class
