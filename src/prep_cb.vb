''' <summary>
''' Places the buttons of ct. Every builder takes parallel arrays, one entry a control; a single
''' entry serves them all.
''' </summary>
Module prep_cb
    ' The first slot of ct and the count of the buttons placed last: the checks count their
    ' answers from there.
    Public primo_c, quanti_c As Integer

    ''' <summary>
    ''' Places one button of ct for each text, after those already placed.
    ''' </summary>
    Public Sub p_c(ByVal alt, ByVal larg, ByVal testi, ByVal x, ByVal y, ByVal colori, ByVal caratteri)
        quanti_c = quanti(testi, x, y)
        For i = 0 To quanti_c - 1
            Dim b = ct(prossimo("ct"))
            If i = 0 Then primo_c = Array.IndexOf(ct, b)
            disponi(b, alt, larg, x, y, i)
            b.Text = voce(testi, i)
            b.BackColor = voce(colori, i)
            b.Font = voce(caratteri, i)
        Next
    End Sub

    ''' <summary>
    ''' Places one grey button of ct for each text, in Arial bold of car points.
    ''' </summary>
    Public Sub p_c_6(ByVal alt, ByVal larg, ByVal x, ByVal y, ByVal car, ByVal testi)
        p_c(alt, larg, testi, x, y, Color.DarkGray, New Font("arial", car * rsh, FontStyle.Bold))
    End Sub
End Module
