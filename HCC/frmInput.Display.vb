' Collects the input form's texts in the current language, resets every input to its defaults,
' takes over the shared data and calculation objects, and paints explanatory sketches into the
' sketch window's background bitmap. Display must run before SetDefaultValues, because
' SetDefaultValues writes into _Calculation. SetLanguage runs whenever _Language raises Changed;
' it fills the caption arrays that other code reads. zeig_last and zeig_Bild share
' _CurrentPictureNumber to skip redrawing a picture already shown. All drawing goes into
' _frmSkizze.bkBitmap and is then pushed to PBox_Skizze, so _frmSkizze must be assigned first.
Imports System.Math
Imports System.Reflection
Imports System.Text
Imports SellaVia.Language
Imports SellaVia.GenVal

Partial Public Class frmInput
    Inherits System.Windows.Forms.Form
    Implements SellaVia.Data.IDataSelectedElementHandling


#Region " Deklaration "

    ''' <summary>
    ''' Declared WithEvents so that its Changed event reaches _Language_Changed, which retranslates
    ''' the whole form.
    ''' </summary>
    Private WithEvents _Language As SellaVia.Language
    ''' <summary>
    ''' Receives the caller's data object in Display; it is not assigned anywhere else in this part
    ''' of the form.
    ''' </summary>
    Private WithEvents _DataList As SolutionData
    ''' <summary>
    ''' Receives the caller's calculation object in Display; the Norm setter and SetDefaultValues
    ''' both act on it.
    ''' </summary>
    Private WithEvents _Calculation As CalHCC

#End Region

#Region " Eigenschaften "

    ' Eigenschaft: Grafikfenster
    Public Property frmSkizze() As frmSkizze
        Get
            Return _frmSkizze
        End Get
        Set(ByVal Value As frmSkizze)
            _frmSkizze = Value
        End Set
    End Property

    ' Eigenschaft: Resultafenster
    Public Property frmResult() As frmResult
        Get
            Return _frmResult
        End Get
        Set(ByVal Value As frmResult)
            _frmResult = Value
        End Set
    End Property

    ''' <summary>
    ''' The norm lives on _DataElement. Setting it also calls _Calculation.Clear() when a
    ''' calculation is attached; before Display has supplied one, only the stored norm changes.
    ''' </summary>
    Public Property Norm() As Data_Element.eNorm
        Get
            Return _DataElement.Norm
        End Get
        Set(ByVal ANormRule As Data_Element.eNorm)
            _DataElement.Norm = ANormRule
            If _Calculation IsNot Nothing Then
                _Calculation.Clear()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the same _DataElement instance that Norm reads and writes, so changes made through
    ''' either are seen by both.
    ''' </summary>
    Public ReadOnly Property LocalData As Data_Element
        Get
            Return _DataElement
        End Get
    End Property

#End Region

#Region " LanguageSupport "

    ''' <summary>
    ''' Any language switch re-applies every caption, label and stored message text by rerunning
    ''' SetLanguage.
    ''' </summary>
    Private Sub _Language_Changed(ByVal Sender As Object, ByVal e As EventArgs) Handles _Language.Changed
        SetLanguage()
    End Sub
    ''' <summary>
    ''' Walks the control tree depth first. Buttons, group boxes, radio buttons and tab pages get
    ''' the string whose key is their control Name. The recursive call runs for every control,
    ''' whatever its type, so controls nested in tab controls, tab pages and group boxes are reached
    ''' too. Labels are not handled here; SetLanguage sets them explicitly.
    ''' </summary>
    Private Sub SetLanguageControls(ByVal MainCon As Control)
        For Each Con As Control In MainCon.Controls
            If TypeOf Con Is Button Then
                DirectCast(Con, Button).Text _
                    = _Language.GetString(DirectCast(Con, Button).Name)
            ElseIf TypeOf Con Is GroupBox Then
                DirectCast(Con, GroupBox).Text _
                    = _Language.GetString(DirectCast(Con, GroupBox).Name)
            ElseIf TypeOf Con Is RadioButton Then
                DirectCast(Con, RadioButton).Text _
                    = _Language.GetString(DirectCast(Con, RadioButton).Name)
            ElseIf TypeOf (Con) Is TabPage Then
                DirectCast(Con, TabPage).Text _
                    = _Language.GetString(DirectCast(Con, TabPage).Name)
            End If
            SetLanguageControls(Con)
        Next
    End Sub
    ''' <summary>
    ''' Loads the string table for this form's Name and translates the generic controls first. Then
    ''' it builds the label texts by appending formula symbols such as " a =" or " N d =". Strings
    ''' needed later are copied into _spv, _Stbtxt, _msgText and _txtNewCal before the closing
    ''' .Clear().
    ''' </summary>
    Private Sub SetLanguage()
        With _Language
            .Load(Name)
            Text = .GetString("Caption")
            SetLanguageControls(Me)

            lblPosition.Text = .GetString("lblPosition") + " ="
            lblAxis.Text = .GetString("lblAxis") + " ="
            lblCount.Text = .GetString("lblCount") + " ="
            lblUnit.Text = .GetString("lblUnit")

            ' _spv keeps alternative captions: index 0 for a rectangular column, index 1 for a
            ' circular column, and index 2 for the type label. lblCol_a starts with the
            ' rectangular text.
            _spv(0) = .GetString("lblCol_a_Rectangle") + " a ="
            _spv(1) = .GetString("lblCol_a_Circle") + " a ="
            lblCol_a.Text = _spv(0)
            lblCol_b.Text = .GetString("lblCol_b") + " b ="
            lblCol_bevel.Text = .GetString("lblCol_bevel") + " k ="
            lblCol_h.Text = .GetString("lblCol_h") + " h ="
            lblCol_Concrete.Text = .GetString("lbl_Concrete") + " ="

            lblFun_Height.Text = .GetString("lblFun_Height") + " d ="
            lblFun_nomc.Text = .GetString("lblFun_nomc") + " c ="
            lblFun_Margin_a1.Text = .GetString("lblFun_Margin") + " a1 ="
            lblFun_Margin_a2.Text = .GetString("lblFun_Margin") + " a2 ="
            lblFun_Margin_a3.Text = .GetString("lblFun_Margin") + " a3 ="
            lblFun_Margin_a4.Text = .GetString("lblFun_Margin") + " a4 ="
            lblFun_Concrete.Text = .GetString("lbl_Concrete") + " ="
            lblFun_crackedConcrete.Text = .GetString("lblFun_crackedConcrete") + " ="
            ' The crack-state combo box is emptied before its two entries are added, so repeated
            ' language changes do not add duplicate items.
            CB_crackedConcrete.Items.Clear()
            CB_crackedConcrete.Items.Add(.GetString("CB_crackedConcrete_1"))
            CB_crackedConcrete.Items.Add(.GetString("CB_crackedConcrete_2"))

            lblLoadCase_M.Text = .GetString("lblLoadCase_M")
            lblWind.Text = .GetString("lblWind") + " :"
            lblDeadLoad.Text = .GetString("lblDeadLoad") + " :"
            lblSecurity.Text = .GetString("lblSecurity") + " v ="
            lblN_Mon.Text = .GetString("lblN") + " N d ="
            lblVx_Mon.Text = .GetString("lblV") + " Vx,d ="
            lblVy_Mon.Text = .GetString("lblV") + " Vy,d ="
            lblMx_Mon.Text = .GetString("lblM") + " Mx,d ="
            lblMy_Mon.Text = .GetString("lblM") + " My,d ="

            lblLoadCase_E.Text = .GetString("lblLoadCase_E")

            _spv(2) = .GetString("lblHCCTyp")
            lblHCCTyp.Text = _spv(2)
            lblOrderPerm.Text = .GetString("lblOrderPerm")
            lblOrderEngineer.Text = .GetString("lblOrderEngineer")
            lbldeltaCover1.Text = .GetString("lbldeltaCover")
            lblDeltaCover2.Text = .GetString("lbldeltaCover")
            lblReinCount.Text = .GetString("lblReinCount")
            lblStartAngle.Text = .GetString("lblStartAngle")

            lblReinf_Tension.Text = .GetString("lblReinf_Tension")
            lblReinf_Shear.Text = .GetString("lblReinf_Shear")

            ' Keys are numbered from 1 while the array indices start at 0. For example, _Stbtxt(0)
            ' receives "Stbtxt_1". The array's upper bound decides how many keys are read.
            For i As Integer = 0 To _Stbtxt.GetUpperBound(0)
                _Stbtxt(i) = .GetString("Stbtxt_" + (i + 1).ToString())
            Next
            For i As Integer = 0 To _msgText.GetUpperBound(0)
                _msgText(i) = .GetString("msgText_" + (i + 1).ToString())
            Next
            ' This must follow SetLanguageControls, so that GroupBox6 and lblOrderEngineer already
            ' hold translated text when they are copied.
            GbCircleColumn.Text = GroupBox6.Text
            lblOrderEngineerCircleColumn.Text = lblOrderEngineer.Text
            _txtNewCal = .GetString("txtNewCal")
            ' _frmResult has to be assigned before the first language change, since its label is
            ' written without a check.
            _frmResult.Label1.Text = _txtNewCal
            .Clear()
        End With
    End Sub

#End Region


    ''' <summary>
    ''' Numeric edits receive strings. Convert.ToString(0.3) and 0.8.ToString() format with the
    ''' current culture, so under a German culture the field gets "0,3" rather than "0.3". The
    ''' calculation flags are written directly to _Calculation, so Display must have supplied it.
    ''' </summary>
    Public Sub SetDefaultValues()
        TabControl1.SelectedIndex = 0
        TextPosition.Text = "1"
        TextPosition.Focus()
        TextPosBem.Text = ""
        Anz_NumEdit.Value = "1"
        a_NumEdit.Value = Convert.ToString(0.3)
        b_NumEdit.Value = Convert.ToString(0.3)
        k_NumEdit.Value = "15"
        h_NumEdit.Value = "3"
        cbConcreteST.SelectedIndex = 0
        cbCircleColumn.Checked = True
        hd_NumEdit.Value = Convert.ToString(0.8)
        c_NumEdit.Value = "25"
        a1_NumEdit.Value = "0"
        a2_NumEdit.Value = "0"
        a3_NumEdit.Value = "0"
        a4_NumEdit.Value = "0"
        cb_a1.Checked = False
        cb_a2.Checked = False
        cb_a3.Checked = False
        cb_a4.Checked = False
        cbConcreteFU.SelectedIndex = 0
        _Calculation.UnCrackedConcrete = False
        _Calculation.CharacteristicFactor = 1.4
        _Calculation.CalWithDesignValues = False
        _Calculation.HCC_TELRARIA = 0
        _Calculation.CalLinear = 0
        cb_WindDIN1055.Checked = True
        MonW_NumEdit.Value = 0.8.ToString()
        cb_Eigengew.Checked = True
        MonS_NumEdit.Value = 1.5.ToString()
        MonN_NumEdit.Value = "0"
        MonVx_NumEdit.Value = "0"
        MonVy_NumEdit.Value = "0"
        MonMx_NumEdit.Value = "0"
        MonMy_NumEdit.Value = "0"
        ' Every radio button in GroupBox6 and GroupBox7 is unchecked before the specific default
        ' options are checked further down.
        For Each Con As Control In GroupBox6.Controls
            If TypeOf Con Is RadioButton Then
                DirectCast(Con, RadioButton).Checked = False
            End If
        Next
        For Each Con As Control In GroupBox7.Controls
            If TypeOf Con Is RadioButton Then
                DirectCast(Con, RadioButton).Checked = False
            End If
        Next
        cb_HCCType.SelectedIndex = 0
        deltaCoverRetangleColumn_NumEdit.Value = "0"
        deltaCover_NumEdit.Value = "0"
        StartAngle_NumEdit.Value = "45"
        ReinCount_NumEdit.Value = "4"
        rd_Rhb_none.Checked = True
        rd_Qb_none.Checked = True
        rd_Qb_VariA.Checked = True
        set_Tab()
    End Sub


    ' Displayt mit DataList & Calculation das Fenster
    Public Sub Display(ByRef Data As SolutionData, ByRef Calculation As CalHCC)
        ' Both references are stored before Show, because showing the form can raise its load and
        ' paint events, which may already need them.
        _DataList = Data ' übergibt Referenz auf dataList
        _Calculation = Calculation 'übergibt Referenz auf Kalkulation
        Me.Show()
    End Sub

    ' Zeigt Bolzen
    Private Sub zeig_Bolzen(ByVal BName As String)
        ' Any real bolt name is forwarded to the sketch window. "Auto" instead resets the sketch's
        ' list box to a blank line plus " Auto".
        If BName <> "Auto" Then
            _frmSkizze.zeig_Bolzen(BName)
        Else ' Boltenwahl automatisch
            Try
                If _frmSkizze IsNot Nothing Then
                    With _frmSkizze.ListBox1.Items
                        .Clear()
                        .Add(" ")
                        .Add(" Auto")
                    End With
                End If
            Catch
            End Try
        End If
    End Sub

    ' Zeigt Last-Skizze an: Nummerierung wie beim Parameter Bau_Zu_RB (global)
    Private Sub zeig_last(ByVal last As Integer)
        ' Nothing is redrawn when the requested number is already on screen. The number is stored
        ' before the negative check, so a negative value means no picture and forces the next real
        ' request to redraw. For example, zeig_last(3), zeig_last(3) draws once, but zeig_last(3),
        ' zeig_last(-1), zeig_last(3) draws twice.
        If _CurrentPictureNumber = last Then Return
        _CurrentPictureNumber = last

        If _CurrentPictureNumber < 0 Then Return
        ' Sonst nicht angeklickt
        ' Ein Graphicsobjekt aus Bitmap erstellen
        Dim bkGraphics As Graphics = Graphics.FromImage(_frmSkizze.bkBitmap)
        Dim bkBitmap As Bitmap
        ' Images are embedded resources named with the application's product name as prefix. Cases
        ' 11 and 13 load the same images as cases 4 and 9.
        Select Case last
            Case 1
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".N_m.jpg"))
            Case 2
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".vx_m.jpg"))
            Case 3
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".vy_m.jpg"))
            Case 4
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".mx_m.jpg"))
            Case 5
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".My2_m.jpg"))
            Case 6
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".N_e.jpg"))
            Case 7
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".vx_e.jpg"))
            Case 8
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".vy_e.jpg"))
            Case 9
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".mx_e.jpg"))
            Case 10
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".My2_e.jpg"))
            Case 11
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".mx_m.jpg"))
            Case 12
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".my_m.jpg"))
            Case 13
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".mx_e.jpg"))
            Case 14
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".my_e.jpg"))
            Case 15
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".eg.jpg"))
            Case 16
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".wind.jpg"))
        End Select

        ' Every image is scaled into a fixed 338 by 248 area at the top left of the background
        ' bitmap. The loaded image and the Graphics object are disposed, and Refresh repaints the
        ' picture box immediately.
        bkGraphics.DrawImage(bkBitmap, 0, 0, 338, 248)
        bkBitmap.Dispose()
        bkGraphics.Dispose()
        _frmSkizze.PBox_Skizze.Refresh()
    End Sub

    ' Zeigt Skizze an: Nummerierung wie beim Parameter Bau_Zu_RB (global)
    Private Sub zeig_Bild(ByVal nr As Integer)
        ' Uses the same early exit and negative-number rule as zeig_last, and shares
        ' _CurrentPictureNumber with it.
        If _CurrentPictureNumber = nr Then Return
        _CurrentPictureNumber = nr

        If _CurrentPictureNumber < 0 Then Return
        ' Ein Graphicsobjekt aus Bitmap erstellen
        Dim bkGraphics As Graphics = Graphics.FromImage(_frmSkizze.bkBitmap)
        Dim bkBitmap As Bitmap

        ' Numbers 0 to 7 select the JPEG sketches; 8 to 11 select the PNG sketches for round and
        ' rectangular columns.
        Select Case nr
            Case 0
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".HCC_Pic2.jpg"))
            Case 1
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".hab_h.jpg"))
            Case 2
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".hab_s.jpg"))
            Case 3
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".hab_hm.jpg"))
            Case 4
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".hab_sm.jpg"))
            Case 5
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".zug_be.jpg"))
            Case 6
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".quer_a.jpg"))
            Case 7
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".quer_b.jpg"))
            Case 8
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".RoundColumn - count.png"))
            Case 9
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".RoundColumn - Angle.png"))
            Case 10
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".RoundColumn - delta c.png"))
            Case 11
                bkBitmap = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(Application.ProductName + ".RectangleColumn - delta c.png"))
        End Select

        ' The drawing steps match zeig_last: scale to 338 by 248, release the resources, then
        ' repaint at once.
        bkGraphics.DrawImage(bkBitmap, 0, 0, 338, 248)
        bkBitmap.Dispose()
        bkGraphics.Dispose()
        _frmSkizze.PBox_Skizze.Refresh()
    End Sub

    ' Zeigt Ränder an
    Private Sub zeig_raender()
        ' Copies the state of the four margin check boxes and passes it to draw_stu. The first two
        ' and the last flag depend only on whether the circular column option is checked.
        Dim ra1, ra2, ra3, ra4 As Boolean
        If cb_a1.Checked Then ra1 = True Else ra1 = False
        If cb_a2.Checked Then ra2 = True Else ra2 = False
        If cb_a3.Checked Then ra3 = True Else ra3 = False
        If cb_a4.Checked Then ra4 = True Else ra4 = False

        If cbCircleColumn.Checked = True Then draw_stu(True, True, ra1, ra2, ra3, ra4, False)
        If cbCircleColumn.Checked = False Then draw_stu(False, False, ra1, ra2, ra3, ra4, True)
    End Sub

    ' Zeichnet Werte der Anordnung
    Private Sub draw_h(ByVal h As Boolean, ByVal d As Boolean, ByVal c As Boolean)
        ' Every shape is positioned relative to the picture box's centre, which CInt rounds to
        ' whole pixels. For a 338 by 248 box, X_M = 169 and Y_M = 124. The column then spans y 14
        ' to 164, the bolt 164 to 174, and the foundation 174 to 234.
        Dim bkGraphics As Graphics = Graphics.FromImage(_frmSkizze.bkBitmap)
        Dim X_M, Y_M As Integer
        X_M = CInt(_frmSkizze.PBox_Skizze.Width / 2)
        Y_M = CInt(_frmSkizze.PBox_Skizze.Height / 2)
        'Stütze
        Dim SRect As New Rectangle(X_M - 20, Y_M - 110, 40, 150)
        'Bolzen
        Dim BRect As New Rectangle(X_M - 20, Y_M + 40, 40, 10)
        'Fundament
        Dim FRect As New Rectangle(X_M - 60, Y_M + 50, 120, 60)


        ' Säule
        bkGraphics.Clear(Color.White)
        ' The pen and font are created per call and disposed at the end, together with the
        ' Graphics object.
        Dim blackPen As New Pen(Color.Black, 3)
        Dim labelFont As New Font("Arial", 12)
        bkGraphics.FillRectangle(Brushes.DarkGray, SRect)
        bkGraphics.DrawRectangle(blackPen, SRect)
        'Bolzen
        bkGraphics.FillRectangle(Brushes.Blue, BRect)
        bkGraphics.DrawRectangle(blackPen, BRect)
        'Fundament
        bkGraphics.FillRectangle(Brushes.Gray, FRect)
        bkGraphics.DrawRectangle(blackPen, FRect)

        bkGraphics.DrawLine(blackPen, X_M - 14, Y_M - 40, X_M - 14, Y_M + 100)
        bkGraphics.DrawLine(blackPen, X_M + 14, Y_M - 40, X_M + 14, Y_M + 100)

        ' The h dimension spans from the column top (Y_M - 110) to the foundation top (Y_M + 50).
        ' Its vertical line reaches _MLine_Outstand pixels beyond both extension lines.
        If h Then
            bkGraphics.DrawLine(Pens.Red, X_M + 120, Y_M - 110 - _MLine_Outstand, X_M + 120, Y_M + 50 + _MLine_Outstand)
            bkGraphics.DrawLine(Pens.Red, X_M + 25, Y_M - 110, X_M + 130, Y_M - 110)
            bkGraphics.DrawLine(Pens.Red, X_M + 65, Y_M + 50, X_M + 130, Y_M + 50)
            bkGraphics.DrawString("h", labelFont, Brushes.Black, X_M + 100, Y_M - 35)
        End If
        ' The d dimension spans the foundation depth, from Y_M + 50 to Y_M + 110. Its top
        ' extension line coincides with the bottom line of h.
        If d Then
            bkGraphics.DrawLine(Pens.Red, X_M + 120, Y_M + 50 - _MLine_Outstand, X_M + 120, Y_M + 110 + _MLine_Outstand)
            bkGraphics.DrawLine(Pens.Red, X_M + 65, Y_M + 50, X_M + 130, Y_M + 50)
            bkGraphics.DrawLine(Pens.Red, X_M + 65, Y_M + 110, X_M + 130, Y_M + 110)
            bkGraphics.DrawString("d", labelFont, Brushes.Black, X_M + 100, Y_M + 70)
        End If
        ' The c dimension is drawn on the left side. It runs from the lower end of the vertical
        ' lines (Y_M + 100) to the foundation bottom (Y_M + 110), a 10 pixel gap.
        If c Then
            bkGraphics.DrawLine(Pens.Red, X_M - 120, Y_M + 100 - _MLine_Outstand, X_M - 120, Y_M + 110 + _MLine_Outstand)
            bkGraphics.DrawLine(Pens.Red, X_M - 125, Y_M + 100, X_M - 19, Y_M + 100)
            bkGraphics.DrawLine(Pens.Red, X_M - 125, Y_M + 110, X_M - 65, Y_M + 110)
            bkGraphics.DrawString("c", labelFont, Brushes.Black, X_M - 145, Y_M + 95)
        End If
        blackPen.Dispose()
        labelFont.Dispose()
        bkGraphics.Dispose()
        ' Invalidate only queues a repaint, whereas the image loaders above call Refresh to
        ' repaint immediately.
        _frmSkizze.PBox_Skizze.Invalidate() 'zeichnen
    End Sub

End Class
