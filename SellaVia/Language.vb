Imports System.IO
Imports System.Text

''' <summary>
''' The program's texts in the chosen language. Each language has one UTF-8 file beside the
''' assemblies, Language\HCC&lt;FileExtension&gt;, in INI form: "[Section]" lines, "Key=Value"
''' lines (the value is the rest of the line; a literal \n stays as the two characters, the
''' callers replace it) and ";" comment lines. A language is offered when its file is present.
''' The chosen language is shared by every instance and kept in Setting for the next start.
''' Load(section) adds a section to what this instance reads; Clear drops them again.
''' </summary>
Public Class Language

    ''' <summary>
    ''' Offered languages have the values 1..N; Undefined (0) is never offered.
    ''' </summary>
    Public Enum eLanguage
        Undefined = 0
        Deutsch = 1
        English = 2
        Czech = 3
        Italiano = 4
        Polish = 5
    End Enum

    Private Const cFileName As String = "HCC"
    Private Shared ReadOnly _Extensions() As String = {"", ".deu", ".eng", ".cze", ".ita", ".pol"}

    Private Shared _Obj As Language
    Private Shared _NationalLanguage As eLanguage
    ''' <summary>
    ''' Sections of the current language file: section -> key -> value, names case-insensitive.
    ''' </summary>
    Private Shared _Data As Dictionary(Of String, Dictionary(Of String, String))
    Private Shared _ChangedHandlers As EventHandler

    ''' <summary>
    ''' Sections loaded into this instance, the last loaded first.
    ''' </summary>
    Private _Sections As New List(Of String)

    Shared Sub New()
        ' The stored choice if its file is there, else the language of the user interface,
        ' else the first language offered.
        Dim lang As eLanguage = eLanguage.Undefined
        Dim stored As String = CStr(Setting.GetValue("Language", "NationalLanguage", ""))
        If Array.IndexOf([Enum].GetNames(GetType(eLanguage)), stored) > 0 Then lang = CType([Enum].Parse(GetType(eLanguage), stored), eLanguage)
        If lang = eLanguage.Undefined OrElse Not File.Exists(FilePath(lang)) Then
            Select Case Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName
                Case "de" : lang = eLanguage.Deutsch
                Case "cs" : lang = eLanguage.Czech
                Case "it" : lang = eLanguage.Italiano
                Case "pl" : lang = eLanguage.Polish
                Case Else : lang = eLanguage.English
            End Select
            If Not File.Exists(FilePath(lang)) Then
                For i As Integer = 1 To _Extensions.GetUpperBound(0)
                    If File.Exists(FilePath(CType(i, eLanguage))) Then lang = CType(i, eLanguage) : Exit For
                Next
            End If
        End If
        _NationalLanguage = lang
        ReadFile()
    End Sub

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The instance the program's forms share.
    ''' </summary>
    Public Shared ReadOnly Property Obj() As Language
        Get
            If _Obj Is Nothing Then _Obj = New Language
            Return _Obj
        End Get
    End Property

    ''' <summary>
    ''' Raised on every instance when SetLanguage(…, True) switches the language.
    ''' </summary>
    Public Custom Event Changed As EventHandler
        AddHandler(ByVal value As EventHandler)
            _ChangedHandlers = CType([Delegate].Combine(_ChangedHandlers, value), EventHandler)
        End AddHandler
        RemoveHandler(ByVal value As EventHandler)
            _ChangedHandlers = CType([Delegate].Remove(_ChangedHandlers, value), EventHandler)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
            If _ChangedHandlers IsNot Nothing Then _ChangedHandlers(sender, e)
        End RaiseEvent
    End Event

    Public ReadOnly Property NationalLanguage() As eLanguage
        Get
            Return _NationalLanguage
        End Get
    End Property

    Public ReadOnly Property FileExtension() As String
        Get
            Return _Extensions(_NationalLanguage)
        End Get
    End Property

    Public ReadOnly Property HelpFile() As String
        Get
            Return BesideAssembly("Help", cFileName & FileExtension & ".chm")
        End Get
    End Property

    ''' <summary>
    ''' Common captions from the section "General"; they need no Load.
    ''' </summary>
    Public ReadOnly Property Warning() As String
        Get
            Return Lookup("General", "Warning", "Warning")
        End Get
    End Property

    Public ReadOnly Property ErrorStr() As String
        Get
            Return Lookup("General", "Error", "Error")
        End Get
    End Property

    Public ReadOnly Property CommentStr() As String
        Get
            Return Lookup("General", "Comment", "Comment")
        End Get
    End Property

    Public ReadOnly Property Btn_Cancel() As String
        Get
            Return Lookup("General", "Cancel", "Cancel")
        End Get
    End Property

    ''' <summary>
    ''' Switches the language of all instances. With raiseChanged the choice is also saved and
    ''' Changed is raised; without it (a preview) neither happens.
    ''' </summary>
    Public Sub SetLanguage(ByVal lang As eLanguage, ByVal raiseChanged As Boolean)
        _NationalLanguage = lang
        ReadFile()
        If raiseChanged Then
            Setting.SetValue("Language", "NationalLanguage", lang.ToString)
            Setting.Save()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End If
    End Sub

    ''' <param name="index">Value of the language minus one, as the language lists count.</param>
    Public Function IsAvailabl(ByVal index As Integer) As Boolean
        Return index >= 0 AndAlso index < _Extensions.GetUpperBound(0) AndAlso File.Exists(FilePath(CType(index + 1, eLanguage)))
    End Function

    Public Function GetLanguageName(ByVal index As Integer) As String
        Return [Enum].GetName(GetType(eLanguage), index + 1)
    End Function

    Public Sub Load(ByVal section As String)
        _Sections.Remove(section)
        _Sections.Insert(0, section)
    End Sub

    Public Sub Clear()
        _Sections.Clear()
    End Sub

    ''' <summary>
    ''' The text of key in the loaded sections; the key itself when it is missing.
    ''' </summary>
    Public Function GetString(ByVal key As String) As String
        Return GetString(key, key)
    End Function

    Public Function GetString(ByVal key As String, ByVal [default] As String) As String
        For Each section As String In _Sections
            Dim value As String = Lookup(section, key, Nothing)
            If value IsNot Nothing Then Return value
        Next
        Return [default]
    End Function

    Private Shared Function Lookup(ByVal section As String, ByVal key As String, ByVal [default] As String) As String
        Dim keys As Dictionary(Of String, String) = Nothing
        Dim value As String = Nothing
        If _Data.TryGetValue(section, keys) AndAlso keys.TryGetValue(key, value) Then Return value
        Return [default]
    End Function

    Private Shared Function FilePath(ByVal lang As eLanguage) As String
        Return BesideAssembly("Language", cFileName & _Extensions(lang))
    End Function

    Private Shared Function BesideAssembly(ByVal folder As String, ByVal fileName As String) As String
        Return Path.Combine(Path.Combine(Path.GetDirectoryName(GetType(Language).Assembly.Location), folder), fileName)
    End Function

    Private Shared Sub ReadFile()
        _Data = New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
        If _NationalLanguage = eLanguage.Undefined OrElse Not File.Exists(FilePath(_NationalLanguage)) Then Return
        Dim keys As Dictionary(Of String, String) = Nothing
        For Each line As String In File.ReadAllLines(FilePath(_NationalLanguage), Encoding.UTF8)
            Dim s As String = line.TrimStart()
            If s.Length = 0 OrElse s.StartsWith(";") Then Continue For
            If s.StartsWith("[") AndAlso s.TrimEnd().EndsWith("]") Then
                s = s.TrimEnd()
                s = s.Substring(1, s.Length - 2).Trim()
                If Not _Data.TryGetValue(s, keys) Then
                    keys = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    _Data.Add(s, keys)
                End If
            ElseIf keys IsNot Nothing AndAlso s.Contains("=") Then
                keys(s.Substring(0, s.IndexOf("="c)).Trim()) = s.Substring(s.IndexOf("="c) + 1)
            End If
        Next
    End Sub

End Class
