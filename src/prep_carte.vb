Module prep_carte
    ' Written by issue 13.
    Public Sub p_carte(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7, ByVal p8)
        Throw New NotImplementedException("p_carte")
    End Sub
End Module
