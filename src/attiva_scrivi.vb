Module attiva_scrivi
    ' Written by issue 5.
    Public Sub att_scrivi_tab_t_3(ByVal p1, ByVal p2, ByVal p3, ByVal p4)
        Throw New NotImplementedException("att_scrivi_tab_t_3")
    End Sub

    ' Written by issue 5.
    Public Sub att_scrivi_tab_mezzo_t_6(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6)
        Throw New NotImplementedException("att_scrivi_tab_mezzo_t_6")
    End Sub

    ' Written by issue 5.
    Public Sub att_scrivi_tab_t4_3(ByVal p1, ByVal p2, ByVal p3)
        Throw New NotImplementedException("att_scrivi_tab_t4_3")
    End Sub

    ' Written by issue 6.
    Public Sub att_scrivi_etich_mult_t3_2(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_scrivi_etich_mult_t3_2")
    End Sub

    ' Written by issue 6.
    Public Sub att_scrivi_etich_mezzo_t_att_sposta_im(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6)
        Throw New NotImplementedException("att_scrivi_etich_mezzo_t_att_sposta_im")
    End Sub

    ' Written by issue 7.
    Public Sub att_scrivi_etich_mult_t2_2(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_scrivi_etich_mult_t2_2")
    End Sub

    ' Written by issue 7.
    Public Sub att_scrivi_etich_mult_t2_3(ByVal p1, ByVal p2, ByVal p3)
        Throw New NotImplementedException("att_scrivi_etich_mult_t2_3")
    End Sub

    ' Written by issue 8.
    Public Sub att_scrivi_etich_mezzo_t_5(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5)
        Throw New NotImplementedException("att_scrivi_etich_mezzo_t_5")
    End Sub

    ' Written by issue 11.
    Public Sub att_scrivi_tab_t5_3(ByVal p1, ByVal p2, ByVal p3)
        Throw New NotImplementedException("att_scrivi_tab_t5_3")
    End Sub

    ' Written by issue 11.
    Public Sub att_scrivi_etich_t_3b(ByVal p1, ByVal p2, ByVal p3)
        Throw New NotImplementedException("att_scrivi_etich_t_3b")
    End Sub
End Module
