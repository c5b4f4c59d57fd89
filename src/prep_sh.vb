''' <summary>
''' Places the boxes of s1_t.
''' </summary>
Module prep_sh
    ''' <summary>
    ''' Places one empty box of s1_t for each position, alt high and larg wide, framed by a line
    ''' spessore wide in colore; bordo is the BorderStyle.
    ''' </summary>
    Public Sub p_s1(ByVal alt, ByVal larg, ByVal x, ByVal y, ByVal spessore, ByVal bordo, ByVal colore)
        For i = 0 To quanti(x, y) - 1
            Dim s = s1_t(prossimo("s1_t"))
            disponi(s, alt, larg, x, y, i)
            Dim b As New Bitmap(CInt(s.Width), CInt(s.Height))
            Using g = Graphics.FromImage(b), penna As New Pen(CType(colore, Color), CSng(spessore))
                g.DrawRectangle(penna, CSng(spessore / 2), CSng(spessore / 2), CSng(b.Width - spessore), CSng(b.Height - spessore))
            End Using
            s.Image = b
            s.BackColor = Color.White
            s.BorderStyle = bordo
        Next
    End Sub
End Module
