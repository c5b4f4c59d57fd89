Module prep_rtbox
    ' Written by issue 6.
    Public Sub p_rtb(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7)
        Throw New NotImplementedException("p_rtb")
    End Sub
End Module
