''' <summary>
''' Places the pictures of pt.
''' </summary>
Module prep_imm
    ''' <summary>
    ''' Places one picture of pt for each image: modi is the PictureBoxSizeMode, bordi the
    ''' BorderStyle.
    ''' </summary>
    Public Sub p_im(ByVal alt, ByVal larg, ByVal x, ByVal y, ByVal immagini, ByVal modi, ByVal bordi)
        For i = 0 To quanti(immagini, x, y) - 1
            Dim p = pt(prossimo("pt"))
            disponi(p, alt, larg, x, y, i)
            p.Image = voce(immagini, i)
            p.SizeMode = voce(modi, i)
            p.BorderStyle = voce(bordi, i)
        Next
    End Sub

    ''' <summary>
    ''' Places picture p as entry i of a builder's arrays: picture number immagini(i) of the store
    ''' mag_imm_picturebox, at x(i), y(i), at its own size times scale(i), with the BorderStyle
    ''' bordi(i).
    ''' </summary>
    Private Sub metti_immagine(ByVal p, ByVal i, ByVal x, ByVal y, ByVal immagini, ByVal scale, ByVal bordi)
        Dim img As Image = mag_imm_picturebox(voce(immagini, i)).Image
        disponi(p, img.Height * voce(scale, i), img.Width * voce(scale, i), x, y, i)
        p.Image = img
        p.SizeMode = PictureBoxSizeMode.StretchImage
        p.BorderStyle = voce(bordi, i)
    End Sub

    ''' <summary>
    ''' Places one picture of pt for each place x, y: immagini are numbers of pictures in
    ''' mag_imm_picturebox, scale the factors of their size, bordi the BorderStyle.
    ''' </summary>
    Public Sub p_im2(ByVal x, ByVal y, ByVal immagini, ByVal scale, ByVal bordi)
        For i = 0 To quanti(x, y, immagini, scale) - 1
            metti_immagine(pt(prossimo("pt")), i, x, y, immagini, scale, bordi)
        Next
    End Sub

    ''' <summary>
    ''' As p_im2, one place of pt for each x, y; the place is shown only where visibili is True.
    ''' </summary>
    Public Sub p_im2_6(ByVal x, ByVal y, ByVal immagini, ByVal scale, ByVal bordi, ByVal visibili)
        For i = 0 To quanti(x, y, visibili) - 1
            Dim p = pt(prossimo("pt"))
            metti_immagine(p, i, x, y, immagini, scale, bordi)
            p.Visible = voce(visibili, i)
        Next
    End Sub

    ''' <summary>
    ''' As p_im2_6, but every place stays on the screen to be clicked: where visibili is False the
    ''' place is empty, with no picture drawn (att_rendi_vis_im_timer_ok fills and empties them).
    ''' </summary>
    Public Sub p_im2_6_bis(ByVal x, ByVal y, ByVal immagini, ByVal scale, ByVal bordi, ByVal visibili)
        For i = 0 To quanti(x, y, visibili) - 1
            Dim p = pt(prossimo("pt"))
            metti_immagine(p, i, x, y, immagini, scale, bordi)
            If Not voce(visibili, i) Then p.Image = Nothing
        Next
    End Sub
End Module
