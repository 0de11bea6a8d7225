' Collects error, warning, information and tip messages and resolves their texts from the shared
' language object. SetLanguage reads each category's texts into string lists; it runs in the
' constructor and again on each Changed event. The Set methods copy a text into a message when
' they are called, so messages already queued keep the earlier language. The Set methods raise no
' event: callers add messages and then call Update, which recomputes IsSuccessful and raises
' RefreshList.
Imports System.Collections.Specialized
Imports System.Collections
Imports SellaVia
''' <summary>
''' Pairs a message key with its resolved text; free-text messages carry -1 as the key.
''' </summary>
Public Class MessageID

    Private _ID As Integer, _Text As String

    Public Property ID() As Integer
        Get
            ID = _ID
        End Get
        Set(ByVal value As Integer)
            _ID = value
        End Set
    End Property

    Public Property Text() As String
        Get
            Text = _Text
        End Get
        Set(ByVal value As String)
            _Text = value
        End Set
    End Property

    Public Sub New(ByVal ID As Integer, ByVal Text As String)
        _ID = ID
        _Text = Text
    End Sub
End Class

''' <summary>
''' Typed list of MessageID built on CollectionBase; Item casts each stored element back to
''' MessageID.
''' </summary>
Public Class MessageIDList : Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As MessageID
        Get
            Return CType(List(index), MessageID)
        End Get
        Set(ByVal Value As MessageID)
            List(index) = Value
        End Set
    End Property

    Public Sub Add(ByVal objMessageID As MessageID)
        List.Add(objMessageID)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal objMessageID As MessageID)
        List.Insert(index, objMessageID)
    End Sub

End Class

Public Class MessageLIST
    Private WithEvents _Language As Language = Language.Obj
    ''' <summary>
    ''' Each category's keys start one above its offset, so error texts come from keys 1001, 1002
    ''' and so on.
    ''' </summary>
    Private Const _OffSet_Error As Integer = 1000
    Private Const _OffSet_Warning As Integer = 2000
    Private Const _OffSet_Information As Integer = 3000
    Private Const _OffSet_Tip As Integer = 4000
    Private _Error As New MessageIDList
    Private _Warning As New MessageIDList
    Private _Information As New MessageIDList
    Private _Tip As New MessageIDList

    Private _ErrorText As New StringCollection

    Private _WarningText As New StringCollection

    Private _InformationText As New StringCollection

    Private _TipText As New StringCollection


    Public Event RefreshList(ByVal Sender As Object, ByVal e As EventArgs)
    Private _IsSuccessful As Boolean
    Private _SuccessText As String

    Public ReadOnly Property Errors() As MessageIDList
        Get
            Errors = _Error
        End Get
    End Property

    Public ReadOnly Property Warning() As MessageIDList
        Get
            Warning = _Warning
        End Get
    End Property

    Public ReadOnly Property Information() As MessageIDList
        Get
            Information = _Information
        End Get
    End Property

    Public ReadOnly Property Tip() As MessageIDList
        Get
            Tip = _Tip
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return _Error.Count + _Warning.Count + _Information.Count + _Tip.Count
        End Get
    End Property

    Public ReadOnly Property SuccessText() As String
        Get
            SuccessText = _SuccessText
        End Get
    End Property

    Public ReadOnly Property IsSuccessful() As Boolean
        Get
            Return _IsSuccessful
        End Get
    End Property

    ''' <summary>
    ''' WithEvents on _Language lets this handler reload all texts whenever the language object
    ''' raises Changed.
    ''' </summary>
    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub

    Private Sub SetLanguage()
        Dim sText As String
        Dim iCount As Integer

        With _Language
            .Load("Message")

            _ErrorText.Clear()

            _WarningText.Clear()

            _InformationText.Clear()

            _TipText.Clear()


            ' Each loop asks for keys offset+1, offset+2 and so on, with "NULL" as the default,
            ' and stops at the first key answered with "NULL", so texts after a gap in the
            ' numbering are never read.
            _SuccessText = .GetString("SuccessText")
            iCount = 0
            Do
                iCount += 1
                sText = .GetString((_OffSet_Error + iCount).ToString, "NULL")
                If sText <> "NULL" Then
                    _ErrorText.Add(sText)
                End If
            Loop Until sText = "NULL"

            iCount = 0
            Do
                iCount += 1
                sText = .GetString((_OffSet_Warning + iCount).ToString, "NULL")
                If sText <> "NULL" Then
                    _WarningText.Add(sText)
                End If
            Loop Until sText = "NULL"

            iCount = 0
            Do
                iCount += 1
                sText = .GetString((_OffSet_Information + iCount).ToString, "NULL")
                If sText <> "NULL" Then
                    _InformationText.Add(sText)
                End If
            Loop Until sText = "NULL"

            iCount = 0
            Do
                iCount += 1
                sText = .GetString((_OffSet_Tip + iCount).ToString, "NULL")
                If sText <> "NULL" Then
                    _TipText.Add(sText)
                End If
            Loop Until sText = "NULL"
            .Clear()
        End With
    End Sub

    Public Sub Clear()
        ' When no messages are queued and the flag is already False, nothing changes, so
        ' RefreshList is not raised.
        If Me.Count = 0 And _IsSuccessful = False Then Exit Sub
        _Error.Clear()
        _Warning.Clear()
        _Information.Clear()
        _Tip.Clear()
        ' The loaded text lists stay as they are; only the queued messages and the flag are reset.
        _IsSuccessful = False
        Refresh()
    End Sub

    Public Sub Update()
        ' Only errors decide success; warnings, information and tips leave IsSuccessful True.
        _IsSuccessful = _Error.Count = 0
        Refresh()
    End Sub

    Private Sub Refresh()
        RaiseEvent RefreshList(Me, System.EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' ID is the full key, not an index: ID 1003 maps to 1003 - 1000 - 1 = 2, the third loaded
    ''' error text. An ID with no loaded text makes the StringCollection lookup throw.
    ''' </summary>
    Public Overloads Sub SetError(ByVal ID As Integer)
        _Error.Add(New MessageID(ID, _ErrorText.Item(ID - _OffSet_Error - 1)))
        _IsSuccessful = False
    End Sub

    ''' <summary>
    ''' Free text skips the language lists and is stored with ID -1.
    ''' </summary>
    Public Overloads Sub SetError(ByVal MsgText As String)
        _Error.Add(New MessageID(-1, MsgText))
        _IsSuccessful = False
    End Sub

    ''' <summary>
    ''' InsertIndex sets the position in the error list; 0 puts the message first.
    ''' </summary>
    Public Overloads Sub SetError(ByVal InsertIndex As Integer, ByVal ID As Integer)
        _Error.Insert(InsertIndex, New MessageID(ID, _ErrorText.Item(ID - _OffSet_Error - 1)))
        _IsSuccessful = False
    End Sub

    Public Overloads Sub SetError(ByVal InsertIndex As Integer, ByVal MsgText As String)
        _Error.Insert(InsertIndex, New MessageID(-1, MsgText))
        _IsSuccessful = False
    End Sub

    ''' <summary>
    ''' Warnings, information and tips never change IsSuccessful.
    ''' </summary>
    Public Overloads Sub SetWarning(ByVal ID As Integer)
        _Warning.Add(New MessageID(ID, _WarningText.Item(ID - _OffSet_Warning - 1)))
    End Sub

    Public Overloads Sub SetWarning(ByVal MsgText As String)
        _Warning.Add(New MessageID(-1, MsgText))
    End Sub

    Public Overloads Sub SetInformation(ByVal ID As Integer)
        _Information.Add(New MessageID(ID, _InformationText.Item(ID - _OffSet_Information - 1)))
    End Sub

    Public Overloads Sub SetInformation(ByVal MsgText As String)
        _Information.Add(New MessageID(-1, MsgText))
    End Sub

    Public Overloads Sub SetTip(ByVal ID As Integer)
        _Tip.Add(New MessageID(ID, _TipText.Item(ID - _OffSet_Tip - 1)))
    End Sub

    Public Overloads Sub SetTip(ByVal MsgText As String)
        _Tip.Add(New MessageID(-1, MsgText))
    End Sub

    ''' <summary>
    ''' Loading the texts here lets the ID-based Set methods resolve keys before any language change
    ''' occurs.
    ''' </summary>
    Public Sub New()
        SetLanguage()
    End Sub

End Class
