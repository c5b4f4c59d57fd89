Module prep_ins
    ' Written by issue 10.
    Public Sub p_2elliss(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7, ByVal p8, ByVal p9, ByVal p10, ByVal p11)
        Throw New NotImplementedException("p_2elliss")
    End Sub

    ' Written by issue 10.
    Public Sub p_2elliss_bis(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7, ByVal p8, ByVal p9, ByVal p10, ByVal p11)
        Throw New NotImplementedException("p_2elliss_bis")
    End Sub

    ' Written by issue 10.
    Public Sub p_elliss(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6)
        Throw New NotImplementedException("p_elliss")
    End Sub

    ' Written by issue 10.
    Public Sub p_blocc_log(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6)
        Throw New NotImplementedException("p_blocc_log")
    End Sub

    ' Written by issue 10.
    Public Sub p_nome_ins(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5)
        Throw New NotImplementedException("p_nome_ins")
    End Sub

    ' Written by issue 10.
    Public Sub p_p1_t_2(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7, ByVal p8)
        Throw New NotImplementedException("p_p1_t_2")
    End Sub
End Module
