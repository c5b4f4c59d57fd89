Module vecchie
    ' Written by issue 7.
    Public Sub att_scrivi_etich_mezzo_t(ByVal p1, ByVal p2, ByVal p3, ByVal p4, Optional ByVal p5 = Nothing)
        Throw New NotImplementedException("att_scrivi_etich_mezzo_t")
    End Sub

    ' Written by issue 11.
    Public Sub att_scrivi_etich_t_3(ByVal p1, ByVal p2, ByVal p3)
        Throw New NotImplementedException("att_scrivi_etich_t_3")
    End Sub
End Module
