''' <summary>
''' Places the buttons of ct. Every builder takes parallel arrays, one entry a control; a single
''' entry serves them all.
''' </summary>
Module prep_cb
    ''' <summary>
    ''' Places one button of ct for each text, after those already placed.
    ''' </summary>
    Public Sub p_c(ByVal alt, ByVal larg, ByVal testi, ByVal x, ByVal y, ByVal colori, ByVal caratteri)
        For i = 0 To quanti(testi, x, y) - 1
            Dim b = ct(prossimo("ct"))
            disponi(b, alt, larg, x, y, i)
            b.Text = voce(testi, i)
            b.BackColor = voce(colori, i)
            b.Font = voce(caratteri, i)
        Next
    End Sub

    ' Written by issue 5.
    Public Sub p_c_6(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6)
        Throw New NotImplementedException("p_c_6")
    End Sub
End Module
