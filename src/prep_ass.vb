''' <summary>
''' Places the two columns of a matching table: cards on the left, and on the right the cards
''' (l2_t) or the pictures (pt) the child joins to them.
''' </summary>
Module prep_ass
    ' The slots of the last table, from the top: ass_sx the left cards (l2_t), ass_dx the right
    ' cards (l2_t) or pictures (pt), ass_posto the gray spaces beside the left cards (l2_t).
    Public ass_sx(), ass_dx(), ass_posto() As Integer

    ' One card of l2_t, alt high and larg wide at x, y, its text centred in a bold font.
    Private Function carta(ByVal alt, ByVal larg, ByVal x, ByVal y, ByVal testo, ByVal car, ByVal sfondo) As Integer
        Dim k = prossimo("l2_t")
        Dim l = l2_t(k)
        l.AutoSize = False
        disponi(l, alt, larg, x, y, 0)
        l.Text = testo
        ' A text too long for its card is written smaller, on as many lines as the card holds.
        adatta(l, testo, car, 4)
        l.TextAlign = ContentAlignment.MiddleCenter
        l.BorderStyle = BorderStyle.FixedSingle
        l.BackColor = sfondo
        l.ForeColor = Color.Black
        Return k
    End Function

    ''' <summary>
    ''' Gives l a bold font of car points or, if testo does not fit in l less margine pixels of
    ''' width and of height, a smaller one until it fits, on as many lines as l holds.
    ''' </summary>
    Public Sub adatta(ByVal l, ByVal testo, ByVal car, ByVal margine)
        Dim punti = car * rsh
        Using g = l.CreateGraphics()
            Do
                l.Font = New Font("arial", punti, FontStyle.Bold)
                If g.MeasureString(testo, l.Font, l.Width - margine).Height <= l.Height - margine Or punti <= 6 Then Exit Do
                punti = punti - 1
            Loop
        End Using
    End Sub

    ''' <summary>
    ''' Two columns of cards, one row every passo from the top y: testi_sx at x_sx, larg_sx wide,
    ''' on colori_sx; testi_dx at x_dx, larg_dx wide, on colori_dx; all alt high, in a font of car
    ''' points.
    ''' </summary>
    Public Sub p_ass_vert_l2_12(ByVal x_sx, ByVal y, ByVal larg_sx, ByVal larg_dx, ByVal alt, ByVal x_dx, ByVal passo,
                                ByVal car, ByVal testi_sx, ByVal testi_dx, ByVal colori_sx, ByVal colori_dx)
        ReDim ass_sx(UBound(testi_sx))
        ReDim ass_dx(UBound(testi_dx))
        ReDim ass_posto(-1)
        For i = 0 To UBound(testi_sx)
            ass_sx(i) = carta(alt, larg_sx, x_sx, y + i * passo, testi_sx(i), car, voce(colori_sx, i))
        Next
        For i = 0 To UBound(testi_dx)
            ass_dx(i) = carta(alt, larg_dx, x_dx, y + i * passo, testi_dx(i), car, voce(colori_dx, i))
        Next
    End Sub

    ''' <summary>
    ''' As p_ass_vert_l2_12 with pictures on the right: the cards testi_sx at x_sx, each with a
    ''' gray space beside it up to the pictures' column; the pictures immagini (numbers of
    ''' mag_imm_picturebox) at x_dx in frames larg_dx wide, drawn at scala times their size.
    ''' </summary>
    Public Sub p_ass_vert_im_11(ByVal x_sx, ByVal y, ByVal larg_sx, ByVal larg_dx, ByVal alt, ByVal x_dx, ByVal passo,
                                ByVal scala, ByVal car, ByVal testi_sx, ByVal immagini, ByVal colori_sx)
        ReDim ass_sx(UBound(testi_sx))
        ReDim ass_posto(UBound(testi_sx))
        ReDim ass_dx(UBound(immagini))
        For i = 0 To UBound(testi_sx)
            ass_sx(i) = carta(alt, larg_sx, x_sx, y + i * passo, testi_sx(i), car, voce(colori_sx, i))
            ass_posto(i) = carta(alt, x_dx - x_sx - larg_sx - 10, x_sx + larg_sx + 5, y + i * passo, "", car, Color.Gray)
        Next
        For i = 0 To UBound(immagini)
            ass_dx(i) = prossimo("pt")
            Dim p = pt(ass_dx(i))
            disponi(p, alt, larg_dx, x_dx, y + i * passo, 0)
            Dim im As Image = mag_imm_picturebox(immagini(i)).Image
            p.Image = New Bitmap(im, Math.Max(1, CInt(im.Width * scala * rs)), Math.Max(1, CInt(im.Height * scala * rsh)))
            p.SizeMode = PictureBoxSizeMode.CenterImage
            p.BorderStyle = BorderStyle.FixedSingle
        Next
    End Sub
End Module
