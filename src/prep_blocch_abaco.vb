Module prep_blocch_abaco
    ' Written by issue 11.
    Public Sub p_abaco(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7)
        Throw New NotImplementedException("p_abaco")
    End Sub

    ' Written by issue 11.
    Public Sub p_blocchi_0()
        Throw New NotImplementedException("p_blocchi_0")
    End Sub

    ' Written by issue 11.
    Public Sub p_blocchi_1(ByVal p1)
        Throw New NotImplementedException("p_blocchi_1")
    End Sub

    ' Written by issue 11.
    Public Sub p_blocchi_mille_1(ByVal p1)
        Throw New NotImplementedException("p_blocchi_mille_1")
    End Sub

    ' Written by issue 11.
    Public Sub abaco_rappr_num(ByVal p1, ByVal p2, ByVal p3, ByVal p4)
        Throw New NotImplementedException("abaco_rappr_num")
    End Sub
End Module
