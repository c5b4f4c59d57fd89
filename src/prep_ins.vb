''' <summary>
''' Places the sets: ellipses drawn in lin_t (elliss_t for p_2elliss_bis), their names, the logic
''' blocks of pt and the pictures of p1_t.
''' </summary>
Module prep_ins
    ''' <summary>
    ''' Places each box of caselle at x, y, alt high and larg wide (entry i for box i), then draws
    ''' in it the ellipse of each box, with a line spessore wide in colori: where two boxes overlap,
    ''' each shows both lines.
    ''' </summary>
    Private Sub disegna_elliss(ByVal caselle, ByVal x, ByVal y, ByVal alt, ByVal larg, ByVal colori, ByVal spessore)
        For i = 0 To UBound(caselle)
            disponi(caselle(i), alt, larg, x, y, i)
        Next
        Dim m As Single = spessore * rs / 2
        For Each c In caselle
            Dim b As New Bitmap(CInt(c.Width), CInt(c.Height))
            Using g = Graphics.FromImage(b)
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                For i = 0 To UBound(caselle)
                    Dim e = caselle(i)
                    Using penna As New Pen(CType(voce(colori, i), Color), CSng(spessore * rs))
                        g.DrawEllipse(penna, e.Left - c.Left + m, e.Top - c.Top + m, e.Width - 2 * m - 1, e.Height - 2 * m - 1)
                    End Using
                Next
            End Using
            c.BackColor = Color.Transparent
            c.SizeMode = PictureBoxSizeMode.Normal
            c.Image = b
        Next
    End Sub

    ''' <summary>
    ''' Two sets in lin_t: the first at x1, y1, alt1 high and larg1 wide, with a line in colore1;
    ''' the second at x2, y2 in colore2. Both lines are spessore wide.
    ''' </summary>
    Public Sub p_2elliss(ByVal x1, ByVal x2, ByVal y1, ByVal y2, ByVal alt1, ByVal alt2, ByVal larg1, ByVal larg2, ByVal colore1, ByVal colore2, ByVal spessore)
        disegna_elliss(New Object() {lin_t(prossimo("lin_t")), lin_t(prossimo("lin_t"))}, New Object() {x1, x2}, New Object() {y1, y2},
                       New Object() {alt1, alt2}, New Object() {larg1, larg2}, New Object() {colore1, colore2}, spessore)
    End Sub

    ''' <summary>
    ''' As p_2elliss, in elliss_t, for screens whose lines (the column grid) take lin_t.
    ''' </summary>
    Public Sub p_2elliss_bis(ByVal x1, ByVal x2, ByVal y1, ByVal y2, ByVal alt1, ByVal alt2, ByVal larg1, ByVal larg2, ByVal colore1, ByVal colore2, ByVal spessore)
        disegna_elliss(New Object() {elliss_t(prossimo("elliss_t")), elliss_t(prossimo("elliss_t"))}, New Object() {x1, x2}, New Object() {y1, y2},
                       New Object() {alt1, alt2}, New Object() {larg1, larg2}, New Object() {colore1, colore2}, spessore)
    End Sub

    ''' <summary>
    ''' One set in lin_t at x, y, alt high and larg wide, with a line spessore wide in colore.
    ''' </summary>
    Public Sub p_elliss(ByVal x, ByVal y, ByVal alt, ByVal larg, ByVal colore, ByVal spessore)
        disegna_elliss(New Object() {lin_t(prossimo("lin_t"))}, x, y, alt, larg, colore, spessore)
    End Sub

    ''' <summary>
    ''' Places one logic block of pt for each picture of mag_imm_picturebox listed in immagini, at
    ''' x, y, its picture's size times scala. Gives back in quanti_bl(0) how many it placed and in
    ''' primo(0) the slot of pt of the first.
    ''' </summary>
    Public Sub p_blocc_log(ByVal quanti_bl, ByVal primo, ByVal x, ByVal y, ByVal scala, ByVal immagini)
        Dim n = quanti(immagini, x, y)
        For i = 0 To n - 1
            Dim k = prossimo("pt")
            If i = 0 Then primo(0) = k
            Dim immagine As Image = mag_imm_picturebox(voce(immagini, i)).Image
            disponi(pt(k), immagine.Height * voce(scala, i), immagine.Width * voce(scala, i), x, y, i)
            pt(k).Image = immagine
            pt(k).SizeMode = PictureBoxSizeMode.StretchImage
            pt(k).BorderStyle = BorderStyle.FixedSingle
            pt(k).BackColor = Color.White
        Next
        quanti_bl(0) = n
    End Sub

    ''' <summary>
    ''' Writes the names A and B of two sets in labels of l1_t, at xa, ya and xb, yb, on sfondo.
    ''' </summary>
    Public Sub p_nome_ins(ByVal xa, ByVal ya, ByVal xb, ByVal yb, ByVal sfondo)
        Dim x = New Object() {xa, xb}
        Dim y = New Object() {ya, yb}
        Dim nomi = New String() {"A", "B"}
        For i = 0 To 1
            Dim l = l1_t(prossimo("l1_t"))
            l.AutoSize = False
            disponi(l, 30, 30, x, y, i)
            l.Text = nomi(i)
            l.Font = New Font("arial", 16 * rsh, FontStyle.Bold)
            l.TextAlign = ContentAlignment.MiddleCenter
            l.BorderStyle = BorderStyle.FixedSingle
            l.BackColor = sfondo
            l.ForeColor = Color.Black
        Next
    End Sub

    ''' <summary>
    ''' Places one picture of p1_t for each entry: immagini are indexes of mag_imm_picturebox, modi
    ''' the PictureBoxSizeMode, bordi the BorderStyle, sfondi the background.
    ''' </summary>
    Public Sub p_p1_t_2(ByVal alt, ByVal larg, ByVal x, ByVal y, ByVal modi, ByVal bordi, ByVal sfondi, ByVal immagini)
        For i = 0 To quanti(immagini, x, y) - 1
            Dim p = p1_t(prossimo("p1_t"))
            disponi(p, alt, larg, x, y, i)
            p.SizeMode = voce(modi, i)
            p.BorderStyle = voce(bordi, i)
            p.BackColor = voce(sfondi, i)
            p.Image = mag_imm_picturebox(voce(immagini, i)).Image
        Next
    End Sub
End Module
