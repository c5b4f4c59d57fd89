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

    ''' <summary>
    ''' Places one box of tt for each text, on the background sfondi, in black Arial bold of car
    ''' points.
    ''' </summary>
    Public Sub p_t_7(ByVal alt, ByVal larg, ByVal x, ByVal y, ByVal testi, ByVal car, ByVal sfondi)
        p_t(alt, larg, testi, x, y, sfondi, Color.Black, New Font("arial", car * rsh, FontStyle.Bold))
    End Sub

    ''' <summary>
    ''' Places one card of t4_t for each text, with p_t's arguments.
    ''' </summary>
    Public Sub p_t4(ByVal alt, ByVal larg, ByVal testi, ByVal x, ByVal y, ByVal sfondi, ByVal colori, ByVal caratteri)
        For i = 0 To quanti(testi, x, y) - 1
            scrivi_casella(t4_t(prossimo("t4_t")), i, alt, larg, testi, x, y, sfondi, colori, caratteri)
        Next
    End Sub

    ' The boxes of t3_t report their keys once p_t3_7 has placed them.
    Private t3_ascolta As Boolean

    ''' <summary>
    ''' Places one card of t3_t for each text, with p_t's first five arguments: sfondi are the
    ''' backgrounds, grandezze the points of the bold Arial writing. A key typed in a card is
    ''' recorded as "t3" and kept out of it: the check writes what is right.
    ''' </summary>
    Public Sub p_t3_7(ByVal alt, ByVal larg, ByVal testi, ByVal x, ByVal y, ByVal sfondi, ByVal grandezze)
        If Not t3_ascolta Then
            For i = 1 To 20
                AddHandler CType(t3_t(i), TextBox).KeyPress, AddressOf t3_KeyPress
            Next
            t3_ascolta = True
        End If
        For i = 0 To quanti(testi, x, y) - 1
            scrivi_casella(t3_t(prossimo("t3_t")), i, alt, larg, testi, x, y, sfondi, Color.Black,
                           New Font("arial", voce(grandezze, i) * rsh, FontStyle.Bold))
        Next
    End Sub

    Private Sub t3_KeyPress(sender As Object, e As KeyPressEventArgs)
        memorizza(True, , "t3", Array.IndexOf(t3_t, sender), , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    ''' <summary>
    ''' Places one box of t2_t for each text, after those already placed: larg wide and alt high
    ''' (width first), at (x, y), on its background, in a font of car points. An empty box is the
    ''' card where the operation is written; the others are its captions. A typed key is recorded
    ''' as "t2" and kept out of the box: the check writes it.
    ''' </summary>
    Public Sub p_t2_7(ByVal larg, ByVal alt, ByVal x, ByVal y, ByVal sfondi, ByVal testi, ByVal car)
        If Not t2_agganciati Then
            For i = 1 To UBound(t2_t)
                AddHandler CType(t2_t(i), TextBox).KeyPress, AddressOf t2_KeyPress
            Next
            t2_agganciati = True
        End If
        For i = 0 To quanti(testi, x, y) - 1
            Dim t = t2_t(prossimo("t2_t"))
            disponi(t, alt, larg, x, y, i)
            t.Text = voce(testi, i)
            t.ReadOnly = True
            t.BackColor = voce(sfondi, i)
            t.ForeColor = Color.Black
            t.Font = New Font("arial", car * rsh, FontStyle.Bold)
        Next
    End Sub

    Private t2_agganciati As Boolean

    Private Sub t2_KeyPress(sender As Object, e As KeyPressEventArgs)
        memorizza(True, , "t2", Array.IndexOf(t2_t, sender), , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    ''' <summary>
    ''' Places one box of tt for each text, in black on sfondi; caratteri are the sizes of the
    ''' arial bold font, one for each box.
    ''' </summary>
    Public Sub p_t_7_bis(ByVal alt, ByVal larg, ByVal x, ByVal y, ByVal testi, ByVal caratteri, ByVal sfondi)
        For i = 0 To quanti(testi, x, y) - 1
            scrivi_casella(tt(prossimo("tt")), i, alt, larg, testi, x, y, sfondi, Color.Black,
                           New Font("arial", voce(caratteri, i) * rsh, FontStyle.Bold))
        Next
    End Sub

    ' Written by issue 11.
    Public Sub p_t5_10(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7, ByVal p8)
        Throw New NotImplementedException("p_t5_10")
    End Sub
End Module
