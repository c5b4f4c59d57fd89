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

    ' Written by issue 6.
    Public Sub p_im2(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5)
        Throw New NotImplementedException("p_im2")
    End Sub

    ' Written by issue 6.
    Public Sub p_im2_6(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6)
        Throw New NotImplementedException("p_im2_6")
    End Sub

    ' Written by issue 6.
    Public Sub p_im2_6_bis(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6)
        Throw New NotImplementedException("p_im2_6_bis")
    End Sub
End Module
