' Stand-in for Windows' notepad.exe, which can't be had here. frmListView starts "notepad.exe" with a
' file path on Alt+E; the launcher bin/notepad.exe (written by Notepad.vbproj) starts this program,
' which shows that file's text in a window (read only).
Public Module Notepad
    <STAThread()>
    Public Sub Main(args As String())
        Dim fileName As String = String.Join(" ", args)
        Dim box As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False,
                                     .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9)}
        If File.Exists(fileName) Then box.Text = File.ReadAllText(fileName)
        Dim form As New Form With {.Text = Path.GetFileName(fileName) & " - Notepad", .Size = New Size(800, 600)}
        form.Controls.Add(box)
        Application.Run(form)
    End Sub
End Module
