Imports System
Imports System.IO
Imports System.Data.SqlClient
Imports System.Data.DataSet
Imports System.Runtime.InteropServices         

Public Class [Global]
  Public Shared Version As String = "1.35"
  ''' <summary>
  ''' Holds the program folder with a trailing backslash until the copy points it at the temporary
  ''' folder; paths are built by appending file names.
  ''' </summary>
  Public Shared StartupPath As String = Application.StartupPath & "\"

  <STAThread()> _
  Public Shared Sub Main()
    Application.EnableVisualStyles()
    Application.DoEvents()

    '*** Exception Handling ***
    AddHandler Application.ThreadException, AddressOf GlobalExceptionHandler

    ' Add this for exception handler to be disabled in Visual Studio when run from VS
    ' but still active when started outside VS
    Application.AddMessageFilter(frmMain.MainMessageFilter)

    ' The copy runs before the message loop, so a missing source file throws here, outside
    ' GlobalExceptionHandler, and stops startup.
    CopyProgramFilesToTmpDirectory()

    'Neues Formular aufrufen
    Application.Run(New HCC.frmMain())
  End Sub

  ''' <summary>Copy some necessery files to a temporary folder to allow HCPublisher be executed</summary>
  ''' <remarks></remarks>
  Public Shared Sub CopyProgramFilesToTmpDirectory()
    'Define the path where the files will logically be available
    Dim Path As String = IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "HCC", "Temp")

    'Create the required directories if it should not already exist
    If IO.Directory.Exists(Path) = False Then
      IO.Directory.CreateDirectory(Path)
    End If

    'Copy the files to the tmp directory
    Dim files As List(Of String) = New List(Of String) From {"dalnono.bib", "dblw-bp.exe", "dblw-mon.exe", "dblw-end.exe"}
    For Each file As String In files
      ' Overwrite is on, so each start replaces copies left from an earlier run.
      IO.File.Copy(IO.Path.Combine(Application.StartupPath, file), IO.Path.Combine(Path, file), True)
    Next

    'Define the tmp directory as working directory
    StartupPath = Path & "\"
  End Sub

  Public Shared Sub GlobalExceptionHandler(sender As Object, e As Threading.ThreadExceptionEventArgs)
    Dim info = New ExceptionHandling.ExceptionInfo(e.Exception)
    Dim exceptionDialog = New ExceptionHandling.frmExceptionInfo(info)
    exceptionDialog.TitleText = String.Format("{0} hat ein Problem festgestellt und muss beendet werden. Klicken Sie auf 'Erweitert', um sich detaillierte Informationen anzeigen zu lassen!", Application.ProductName)
    exceptionDialog.UnhandledException = True
    exceptionDialog.ShowAppRestartCheckBox = True
    exceptionDialog.ShowReportErrorLabel = True
    ShowDebugButton(exceptionDialog)
    exceptionDialog.ShowDialog()
  End Sub

  ''' <summary>
  ''' Calls to this method are compiled only into DEBUG builds, so release builds show no debug
  ''' button.
  ''' </summary>
  <Diagnostics.Conditional("DEBUG")> _
  Private Shared Sub ShowDebugButton(exceptionDialog As ExceptionHandling.frmExceptionInfo)
    exceptionDialog.ShowDebugButton = True
  End Sub

  Public Shared Function ProductName() As String
    ' For example "HCC Version 1.35".
    Return "HCC " & "Version " & Version
  End Function
End Class
