''' <summary>
''' Lists the assemblies loaded into the program with their versions (frmAbout's Info button).
''' </summary>
Public Class frmLinkedAssemblies

    Private Sub frmLinkedAssemblies_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each asmName As Reflection.AssemblyName In AppDomain.CurrentDomain.GetAssemblies().Select(Function(a) a.GetName()).OrderBy(Function(n) n.Name)
            lvAssemblies.Items.Add(New ListViewItem(New String() {asmName.Name, asmName.Version.ToString()}))
        Next
    End Sub

End Class
