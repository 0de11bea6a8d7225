''' <summary>
''' Shows the messages of a calculation's message list in a two-column ListView with message text
''' and ID. Assigning Calculation subscribes the form to that list's RefreshList event, so the view
''' is rebuilt whenever the list signals a change. Calculation must be set before the form loads,
''' because Load reads the list. A language change reloads the caption and the first column header.
''' </summary>
Public Class frmMessage

#Region " Class "

	Private WithEvents _msgList As MessageLIST

	Private WithEvents _Language As SellaVia.Language = SellaVia.Language.Obj()

	Public Property Calculation() As CalHCC
		Get
			Return _Calculation
		End Get
		Set(ByVal Value As CalHCC)
			_Calculation = Value
			' Assigning the WithEvents field moves the RefreshList handler to the new list, so the
			' old list no longer updates this form.
			_msgList = _Calculation.msgList
		End Set
	End Property
	Private _Calculation As CalHCC

	Private Sub _Language_Changed(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles _Language.Changed
		SetLanguage()
	End Sub

	Private Sub frmMessage_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
		' Clearing the WithEvents field detaches the Changed handler from the shared language
		' object.
		_Language = Nothing
	End Sub

	'Language
	Private Sub SetLanguage()
		With _Language
			.Load(Me.Name)

			Me.Text = .GetString("Caption")
			' The columns exist only after Load, so a language change before that must skip the
			' header.
			If ListView1.Columns.Count > 0 Then
				ListView1.Columns(0).Text = .GetString("Col_1")
			End If

			.Clear()
		End With
	End Sub
	Private Sub frmMessage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Set up columns
		ListView1.Columns.Add("", 1000, HorizontalAlignment.Left)
		ListView1.Columns.Add("ID", 50, HorizontalAlignment.Center)

		RefreshListView()
	End Sub

	Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
	End Sub

#Region "MessageLIST"

	Private Sub _msgList_RefreshList(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _msgList.RefreshList
		RefreshListView()
	End Sub

	Private Sub RefreshListView()
		With ListView1
			.Items.Clear()

			' Image indices 0 to 4 mark the categories success, error, warning, information and
			' tip, in that order.
			If _msgList.IsSuccessful Then
				Dim m As New ListViewItem(_msgList.SuccessText, 0)
				m.SubItems.Add("1")
				.Items.Add(m)
			End If

			For I As Integer = 0 To _msgList.Errors.Count - 1
				Dim m As New ListViewItem(_msgList.Errors(I).Text, 1)
				' The ID cell stays blank unless the ID is positive.
				If _msgList.Errors(I).ID > 0 Then
					m.SubItems.Add(_msgList.Errors(I).ID.ToString)
				End If
				.Items.Add(m)
			Next

			For I As Integer = 0 To _msgList.Warning.Count - 1
				Dim m As New ListViewItem(_msgList.Warning(I).Text, 2)
				If _msgList.Warning(I).ID > 0 Then
					m.SubItems.Add(_msgList.Warning(I).ID.ToString)
				End If
				.Items.Add(m)
			Next

			' Errors and warnings are always listed, but information and tips only when the result
			' is successful.
			If Not _msgList.IsSuccessful Then Exit Sub

			For I As Integer = 0 To _msgList.Information.Count - 1
				Dim m As New ListViewItem(_msgList.Information(I).Text, 3)
				If _msgList.Information(I).ID > 0 Then
					m.SubItems.Add(_msgList.Information(I).ID.ToString)
				End If
				.Items.Add(m)
			Next

			For I As Integer = 0 To _msgList.Tip.Count - 1
				Dim m As New ListViewItem(_msgList.Tip(I).Text, 4)
				If _msgList.Tip(I).ID > 0 Then
					m.SubItems.Add(_msgList.Tip(I).ID.ToString)
				End If
				.Items.Add(m)
			Next
		End With
	End Sub

#End Region

#End Region

End Class
