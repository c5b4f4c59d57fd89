Module prep_dis
    ' Written by issue 12.
    Public Sub p_foglio_dis_6(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6)
        Throw New NotImplementedException("p_foglio_dis_6")
    End Sub

    ' Written by issue 12.
    Public Sub p_punti_5(ByVal p1, ByVal p2, ByVal p3, ByVal p4)
        Throw New NotImplementedException("p_punti_5")
    End Sub

    ' Written by issue 12.
    Public Sub p_testo_1(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6)
        Throw New NotImplementedException("p_testo_1")
    End Sub

    ' Written by issue 12.
    Public Sub p_ang_gr(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7, ByVal p8, ByVal p9)
        Throw New NotImplementedException("p_ang_gr")
    End Sub

    ' Written by issue 12.
    Public Sub p_pol(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5)
        Throw New NotImplementedException("p_pol")
    End Sub

    ' Written by issue 12.
    Public Sub p_sett_circ_pol(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6)
        Throw New NotImplementedException("p_sett_circ_pol")
    End Sub
End Module
