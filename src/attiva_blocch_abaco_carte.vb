Module attiva_blocch_abaco_carte
    ' Written by issue 11.
    Public Sub att_abaco_mod_ok(ByVal p1, ByVal p2, ByVal p3)
        Throw New NotImplementedException("att_abaco_mod_ok")
    End Sub

    ' Written by issue 11.
    Public Sub att_abaco_mod_ok2(ByVal p1, ByVal p2, ByVal p3, ByVal p4)
        Throw New NotImplementedException("att_abaco_mod_ok2")
    End Sub

    ' Written by issue 11.
    Public Sub att_blocc_mod_ok(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_blocc_mod_ok")
    End Sub

    ' Written by issue 11.
    Public Sub att_blocc_agg_ok(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_blocc_agg_ok")
    End Sub

    ' Written by issue 11.
    Public Sub att_blocc_mille_agg_ok(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_blocc_mille_agg_ok")
    End Sub

    ' Written by issue 11.
    Public Sub att_blocc_mille_mod_ok(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_blocc_mille_mod_ok")
    End Sub

    ' Written by issue 13.
    Public Sub att_gira_carte(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_gira_carte")
    End Sub

    ' Written by issue 13.
    Public Sub att_mesc_carte(ByVal p1, ByVal p2, ByVal p3)
        Throw New NotImplementedException("att_mesc_carte")
    End Sub
End Module
