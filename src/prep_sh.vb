Module prep_sh
    ' Written by issue 10.
    Public Sub p_s1(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7)
        Throw New NotImplementedException("p_s1")
    End Sub
End Module
