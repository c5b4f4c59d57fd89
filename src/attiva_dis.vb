Module attiva_dis
    ' Written by issue 12.
    Public Function att_linea(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6) As Object
        Throw New NotImplementedException("att_linea")
    End Function

    ' Written by issue 12.
    Public Sub att_linea_spezz(ByVal p1, ByVal p2, ByVal p3)
        Throw New NotImplementedException("att_linea_spezz")
    End Sub

    ' Written by issue 12.
    Public Sub att_risposte_ang(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7, ByVal p8, ByVal p9, ByVal p10)
        Throw New NotImplementedException("att_risposte_ang")
    End Sub

    ' Written by issue 12.
    Public Sub att_risposte_ang_nuova(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7, ByVal p8, ByVal p9, ByVal p10)
        Throw New NotImplementedException("att_risposte_ang_nuova")
    End Sub

    ' Written by issue 12.
    Public Sub att_risposte_settori_circ(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7, ByVal p8, ByVal p9, ByVal p10, ByVal p11)
        Throw New NotImplementedException("att_risposte_settori_circ")
    End Sub

    ' Written by issue 12.
    Public Sub att_risposte_im(ByVal p1, ByVal p2, ByVal p3, ByVal p4)
        Throw New NotImplementedException("att_risposte_im")
    End Sub

    ' Written by issue 12.
    Public Function calc_ang_ass(ByVal p1, ByVal p2, ByVal p3, ByVal p4) As Object
        Throw New NotImplementedException("calc_ang_ass")
    End Function

    ' Written by issue 12.
    Public Function calcola_ang(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6) As Object
        Throw New NotImplementedException("calcola_ang")
    End Function

    ' Written by issue 12.
    Public Function val_p_int_ang(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7, ByVal p8) As Object
        Throw New NotImplementedException("val_p_int_ang")
    End Function
End Module
