Module prep_ass
    ' Written by issue 9.
    Public Sub p_ass_vert_l2_12(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7, ByVal p8, ByVal p9, ByVal p10, ByVal p11, ByVal p12)
        Throw New NotImplementedException("p_ass_vert_l2_12")
    End Sub

    ' Written by issue 9.
    Public Sub p_ass_vert_im_11(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7, ByVal p8, ByVal p9, ByVal p10, ByVal p11, ByVal p12)
        Throw New NotImplementedException("p_ass_vert_im_11")
    End Sub
End Module
