''' <summary>
''' The rich-text card (MainForm.rtb) that shows a problem's text from spieg.rtf.
''' </summary>
Module prep_rtbox
    ''' <summary>
    ''' Shows in rtb, alt high and larg wide at x, y on a sfondo background, the text of spieg.rtf
    ''' between the line of the marker segno_inizio (e.g. "probl_10") and the next line of the marker
    ''' segno_fine (e.g. "f.i.n.e.13"); neither marker is shown.
    ''' </summary>
    Public Sub p_rtb(ByVal alt, ByVal larg, ByVal x, ByVal y, ByVal sfondo, ByVal segno_inizio, ByVal segno_fine)
        MainForm.rtb.Height = alt * rsh
        MainForm.rtb.Width = larg * rs
        MainForm.rtb.Left = x * rs
        MainForm.rtb.Top = y * rsh
        MainForm.rtb.BackColor = sfondo
        MainForm.rtbm.LoadFile("spieg.rtf")
        ' The text starts on the line after the start marker; the end marker is looked for after
        ' it, so "f.i.n.e.4" does not stop at an earlier "f.i.n.e.41".
        Dim p_i = MainForm.rtbm.Find(segno_inizio) + Len(segno_inizio) + 1
        Dim p_f = MainForm.rtbm.Find(segno_fine, p_i, RichTextBoxFinds.None)
        ' Under Mono Find leaves its selection behind: it is cleared before the text is selected.
        MainForm.rtbm.SelectionLength = 0
        MainForm.rtbm.SelectionStart = p_i
        MainForm.rtbm.SelectionLength = p_f - p_i
        MainForm.rtb.Rtf = MainForm.rtbm.SelectedRtf
        MainForm.rtb.SelectionLength = 0
        MainForm.rtb.Visible = True
        MainForm.rtb.Enabled = True
        MainForm.rtb.BringToFront()
    End Sub
End Module
