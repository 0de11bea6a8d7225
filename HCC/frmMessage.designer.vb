Imports SellaVia

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMessage
	Inherits System.Windows.Forms.Form

#Region " Windows Form-Designer generierter Code "

	'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer

	Friend WithEvents ListView1 As System.Windows.Forms.ListView
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMessage))
		Me.ListView1 = New System.Windows.Forms.ListView()
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.SuspendLayout()
		'
		'ListView1
		'
		Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ListView1.FullRowSelect = True
		Me.ListView1.GridLines = True
		Me.ListView1.Location = New System.Drawing.Point(0, 0)
		Me.ListView1.MultiSelect = False
		Me.ListView1.Name = "ListView1"
		Me.ListView1.Size = New System.Drawing.Size(432, 366)
		Me.ListView1.SmallImageList = Me.ImageList1
		Me.ListView1.TabIndex = 0
		Me.ListView1.View = System.Windows.Forms.View.Details
		'
		'ImageList1
		'
		Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
		Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
		'
		'frmMessage
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(432, 366)
		Me.Controls.Add(Me.ListView1)
		Me.Name = "frmMessage"
		Me.Text = "frmMessage"
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class
