Partial Class frmInput
    Inherits System.Windows.Forms.Form
    Implements SellaVia.Data.IDataSelectedElementHandling

    Public Sub New()
        _Language = SellaVia.Language.Obj
        _DataElement = New Data_Element()
        OK = False
        wTableInput = New frmTableInput()
        _MLine_Outstand = 5
        _CurrentPictureNumber = -1
        _spv = New String(3) {}
        _msgText = New String(3) {}
        _Stbtxt = New String(31) {}
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Btn_Cal As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents a_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents b_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents k_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents h_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents hd_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents c_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents a1_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents a2_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents a3_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents a4_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents MonN_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents MonVx_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents MonVy_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents MonMx_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents MonMy_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Friend WithEvents PBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PBox9 As System.Windows.Forms.PictureBox
End Class
