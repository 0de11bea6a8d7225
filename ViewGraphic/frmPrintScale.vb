''' <summary>
''' Dialogfenster zur Festlegung des Druckermaßstabes
''' </summary>
Public Class frmPrintScale
    ''' <summary>Drucker der für die Ausgabe der Zeichnung verwendet wird </summary>
    Private m_Printer As SellaVia.Print_PHYSICAL
    ''' <summary>Zeichenobjekt welches gedruckt werden soll</summary>
    Private m_Grafik As vp_Picture

    ''' <summary>
    ''' Bereite den formdialog vor und zeige ihn an 
    ''' </summary>
    ''' <param name="Grafik">Zeichenobjekt welches gedruckt werden soll</param>
    ''' <param name="Printer">Drucker der für die Ausgabe der Zeichnung verwendet wird</param>
    ''' <returns>OK oder CANCEL</returns>
    Public Function Display(ByRef Grafik As vp_Picture, ByRef Printer As SellaVia.Print_PHYSICAL) As System.Windows.Forms.DialogResult
        m_Grafik = Grafik
        m_Printer = Printer
        m_Grafik.Viewport.GetPrintScale_PageFrame(m_Printer)
        Dim oldLandscape As Boolean = m_Printer.PrintDocument.DefaultPageSettings.Landscape
        Dim oldMargins As System.Drawing.Printing.Margins = m_Printer.Margins
        ' Setting Checked raises the CheckedChanged handler, which uses m_Printer and m_Grafik, so
        ' both must be assigned first.
        RB_HF.Checked = Not m_Printer.PrintDocument.DefaultPageSettings.Landscape
        RB_QF.Checked = Not (RB_HF.Checked)
        Dim result As System.Windows.Forms.DialogResult = ShowDialog()
        If result <> System.Windows.Forms.DialogResult.OK Then
            m_Printer.PrintDocument.DefaultPageSettings.Landscape = oldLandscape
            m_Printer.SetMarginBounds(m_Printer.PrintDocument, oldMargins.Left, oldMargins.Right, oldMargins.Top, oldMargins.Bottom)
            m_Grafik.Viewport.GetPrintScale_PageFrame(m_Printer)
        End If
        Return result
    End Function

    Private Sub frmPrintScale_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.NUD_Scale.Value = CDec(Me.m_Grafik.Viewport.PrintScale)
    End Sub

    ''' <summary>
    ''' Übernahme der Daten in das Sichtfenster
    ''' </summary>
    Private Sub Btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ok.Click
        ' Only runs on OK; on cancel, Display restores the orientation and margins of the
        ' printer.
        m_Grafik.Viewport.ColorBlackWhite = cbox_blackwhite.Checked
        m_Grafik.Viewport.PrintScale = CSng(NUD_Scale.Value)
    End Sub

    Private Sub RB_HF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_HF.CheckedChanged
        If RB_HF.Checked Then
            m_Printer.PrintDocument.DefaultPageSettings.Landscape = False
            m_Printer.SetMarginBounds(m_Printer.PrintDocument, 30, 10, 5, 15)
            m_Grafik.Viewport.GetPrintScale_PageFrame(m_Printer)
            ' Throws if PrintScale lies outside the spinner range of 0.01 to 10,000,000.
            Me.NUD_Scale.Value = CDec(Me.m_Grafik.Viewport.PrintScale)
        End If
    End Sub

    Private Sub RB_QF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_QF.CheckedChanged
        If RB_QF.Checked Then
            m_Printer.PrintDocument.DefaultPageSettings.Landscape = True
            ' Orientation and margins are set before the scale is recomputed, so the scale fits
            ' the new page frame.
            m_Printer.SetMarginBounds(m_Printer.PrintDocument, 10, 30, 15, 5)
            m_Grafik.Viewport.GetPrintScale_PageFrame(m_Printer)
            Me.NUD_Scale.Value = CDec(Me.m_Grafik.Viewport.PrintScale)
        End If
    End Sub
End Class
