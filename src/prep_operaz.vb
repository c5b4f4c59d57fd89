Module prep_operaz
    ' Written by issue 7.
    Public Sub p_operaz(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7, ByVal p8, ByVal p9, ByVal p10, ByVal p11, ByVal p12, ByVal p13, ByVal p14)
        Throw New NotImplementedException("p_operaz")
    End Sub
End Module
