''' <summary>
''' Places the text boxes: tt with p_t, t1_t with p_t1_10.
''' </summary>
Module prep_tx
    Private Sub scrivi_casella(ByVal t, ByVal i, ByVal alt, ByVal larg, ByVal testi, ByVal x, ByVal y,
                               ByVal sfondi, ByVal colori, ByVal caratteri)
        t.Multiline = True
        disponi(t, alt, larg, x, y, i)
        t.Text = voce(testi, i)
        t.BackColor = voce(sfondi, i)
        t.ForeColor = voce(colori, i)
        t.Font = voce(caratteri, i)
    End Sub

    ''' <summary>
    ''' Places one box of tt for each text, after those already placed.
    ''' </summary>
    Public Sub p_t(ByVal alt, ByVal larg, ByVal testi, ByVal x, ByVal y, ByVal sfondi, ByVal colori, ByVal caratteri)
        For i = 0 To quanti(testi, x, y) - 1
            scrivi_casella(tt(prossimo("tt")), i, alt, larg, testi, x, y, sfondi, colori, caratteri)
        Next
    End Sub

    ''' <summary>
    ''' Places one box of t1_t for each text, with p_t's arguments.
    ''' </summary>
    Public Sub p_t1_10(ByVal alt, ByVal larg, ByVal testi, ByVal x, ByVal y, ByVal sfondi, ByVal colori, ByVal caratteri)
        For i = 0 To quanti(testi, x, y) - 1
            scrivi_casella(t1_t(prossimo("t1_t")), i, alt, larg, testi, x, y, sfondi, colori, caratteri)
        Next
    End Sub

    ' Written by issue 5.
    Public Sub p_t_7(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7)
        Throw New NotImplementedException("p_t_7")
    End Sub

    ' Written by issue 5.
    Public Sub p_t4(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7, ByVal p8)
        Throw New NotImplementedException("p_t4")
    End Sub

    ' Written by issue 6.
    Public Sub p_t3_7(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7)
        Throw New NotImplementedException("p_t3_7")
    End Sub

    ' Written by issue 7.
    Public Sub p_t2_7(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7)
        Throw New NotImplementedException("p_t2_7")
    End Sub

    ' Written by issue 10.
    Public Sub p_t_7_bis(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7)
        Throw New NotImplementedException("p_t_7_bis")
    End Sub

    ''' <summary>
    ''' Places one box of t5_t for each text (a question the child answers in its box), with p_t's
    ''' arguments.
    ''' </summary>
    Public Sub p_t5_10(ByVal alt, ByVal larg, ByVal testi, ByVal x, ByVal y, ByVal sfondi, ByVal colori, ByVal caratteri)
        For i = 0 To quanti(testi, x, y) - 1
            scrivi_casella(t5_t(prossimo("t5_t")), i, alt, larg, testi, x, y, sfondi, colori, caratteri)
        Next
    End Sub
End Module
