Module att_risp
    ' Written by issue 5.
    Public Sub att_risposta_c(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_risposta_c")
    End Sub

    ' Written by issue 5.
    Public Sub att_risposte_c(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_risposte_c")
    End Sub

    ' Written by issue 6.
    Public Sub att_risposta_im(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_risposta_im")
    End Sub

    ' Written by issue 10.
    Public Sub att_risposta_mult_im(ByVal p1, ByVal p2, ByVal p3, ByVal p4)
        Throw New NotImplementedException("att_risposta_mult_im")
    End Sub
End Module
