<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLinkedAssemblies
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lvAssemblies = New System.Windows.Forms.ListView()
        Me.colName = New System.Windows.Forms.ColumnHeader()
        Me.colVersion = New System.Windows.Forms.ColumnHeader()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lvAssemblies
        '
        Me.lvAssemblies.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvAssemblies.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colVersion})
        Me.lvAssemblies.FullRowSelect = True
        Me.lvAssemblies.Location = New System.Drawing.Point(12, 12)
        Me.lvAssemblies.Name = "lvAssemblies"
        Me.lvAssemblies.Size = New System.Drawing.Size(416, 300)
        Me.lvAssemblies.TabIndex = 0
        Me.lvAssemblies.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        Me.colName.Text = "Assembly"
        Me.colName.Width = 280
        '
        'colVersion
        '
        Me.colVersion.Text = "Version"
        Me.colVersion.Width = 110
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.Location = New System.Drawing.Point(340, 320)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(88, 24)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "OK"
        '
        'frmLinkedAssemblies
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnOk
        Me.ClientSize = New System.Drawing.Size(440, 356)
        Me.Controls.Add(Me.lvAssemblies)
        Me.Controls.Add(Me.btnOk)
        Me.MinimizeBox = False
        Me.Name = "frmLinkedAssemblies"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Info"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvAssemblies As System.Windows.Forms.ListView
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colVersion As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnOk As System.Windows.Forms.Button
End Class
