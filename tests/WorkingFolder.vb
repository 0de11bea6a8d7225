' The calculation's working folder as Global.Main prepares it: the bolt library and the three solver
' stand-ins from bin/, made the program's StartupPath. The calculation makes it the current folder;
' Dispose goes back and deletes it.
Public Class WorkingFolder
  Implements IDisposable

  Public ReadOnly Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))).FullName
  Private ReadOnly _CurrentDir As String = Directory.GetCurrentDirectory()

  Public Sub New()
    Dim bin As String = Path.Combine(Path.GetDirectoryName(GetType(HCC.CalHCC).Assembly.Location), "..", "..", "bin")
    For Each f As String In {"dalnono.bib", "dblw-bp.exe", "dblw-mon.exe", "dblw-end.exe"}
      File.Copy(Path.Combine(bin, f), Path.Combine(Dir, f))
    Next
    HCC.Global.StartupPath = Dir & Path.DirectorySeparatorChar
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    Directory.SetCurrentDirectory(_CurrentDir)
    Directory.Delete(Dir, True)
  End Sub
End Class
