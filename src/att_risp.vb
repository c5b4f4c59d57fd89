Module att_risp
    ' The buttons being answered: the first slot of ct they take and how many; the right ones, by
    ' position from 1; the positions already closed; the right ones still missing; and the size of
    ' the groups the buttons come in (a right answer closes its group). The first call, on the
    ' screen just drawn, registers them; the later calls check the clicks against them.
    Private primo_risp, quanti_risp, mancanti_risp, gruppo_risp As Integer
    Private giuste_risp As New List(Of Integer)
    Private chiusi_risp As New List(Of Integer)

    ''' <summary>
    ''' One right button among those placed last (p_c_6, p_c): giusta is its position from 1. With
    ''' gruppo the right click closes all the buttons.
    ''' </summary>
    Public Sub att_risposta_c(ByVal giusta, ByVal gruppo)
        att_risposte_c(New Integer() {giusta}, gruppo)
    End Sub

    ''' <summary>
    ''' Several right buttons among those placed last: giuste are their positions from 1. Each right
    ''' click turns its button green; a wrong one is an error. With a_gruppi the buttons come in
    ''' equal groups, one right answer each (Yes/No pairs, Certain/Possible/Impossible rows), and a
    ''' right click closes its group. When all are found the item is right.
    ''' </summary>
    Public Sub att_risposte_c(ByVal giuste, ByVal a_gruppi)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione = memorizza(, , , , , , , , , , , , , True)
        If sotto_es = 1 Then
            primo_risp = prep_cb.primo_c
            quanti_risp = prep_cb.quanti_c
            giuste_risp.Clear()
            For Each g In giuste
                giuste_risp.Add(g)
            Next
            chiusi_risp.Clear()
            mancanti_risp = giuste_risp.Count
            gruppo_risp = 1
            If a_gruppi Then gruppo_risp = Math.Max(1, quanti_risp \ giuste_risp.Count)
            sotto_es = 2
            Return
        End If
        If sotto_es = 3 Then
            If oggetto = "inizio" Then fine()
            Return
        End If
        If oggetto <> "c" Or azione <> "mousedown" Then Return
        Dim k As Integer = memorizza(, , , , , , , , True) - primo_risp + 1
        If k < 1 Or k > quanti_risp Or chiusi_risp.Contains(k) Then Return
        If Not giuste_risp.Contains(k) Then
            errore()
            Return
        End If
        ct(primo_risp + k - 1).BackColor = Color.GreenYellow
        Dim inizio_gruppo = ((k - 1) \ gruppo_risp) * gruppo_risp + 1
        For j = inizio_gruppo To Math.Min(inizio_gruppo + gruppo_risp - 1, quanti_risp)
            chiusi_risp.Add(j)
            ct(primo_risp + j - 1).Enabled = False
        Next
        mancanti_risp -= 1
        If mancanti_risp = 0 Then
            esatto()
            p_inizio(3, True)
        End If
    End Sub

    ' att_risposta_im: the picture registered as the answer when the screen was drawn.
    Private immagine_esatta As Integer

    ''' <summary>
    ''' The answer is a click on one picture: esatta, the slot in pt of the right one, is
    ''' registered on the first call, when the screen has just been drawn; later calls check the
    ''' clicks against it. With per_area a click on anything of pt lying over that picture's area
    ''' counts as a click on it (the blocks drawn on an area); otherwise only the picture itself
    ''' counts. Another picture clicked is an error.
    ''' </summary>
    Public Sub att_risposta_im(ByVal esatta, ByVal per_area)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        If sotto_es = 1 Then
            immagine_esatta = esatta
            sotto_es = 2
            Return
        End If
        If sotto_es = 3 Then
            ' The answer is given: 'Continue', 'Proceed' or 'End' moves on.
            If oggetto = "inizio" Then fine()
            Return
        End If
        If oggetto <> "pt" OrElse memorizza(, , , , , , , , , , , , , True) <> "mousedown" Then Return
        Dim cliccata = memorizza(, , , , , , , , True)
        Dim giusta = (cliccata = immagine_esatta)
        If per_area And Not giusta Then
            Dim punto As New Point(pt(cliccata).Left + memorizza(, , , , , , , , , True),
                                   pt(cliccata).Top + memorizza(, , , , , , , , , , True))
            giusta = pt(immagine_esatta).Visible And pt(immagine_esatta).Bounds.Contains(punto)
        End If
        If giusta Then
            esatto()
            p_inizio(3, True)
        Else
            errore()
        End If
    End Sub

    ' att_risposta_mult_im: the blocks that fit the box, the box and whether it is the last one,
    ' as the first call of the item gives them.
    Private quali_mult As Object
    Private casella_mult As Integer
    Private ultima_mult As Boolean

    ''' <summary>
    ''' The child clicks the block of pt that goes in box casella of s1_t: any block listed in
    ''' quali is right and is put in the box; any other is an error. The first call of the item
    ''' sets it up with its lists; scorri goes to p_inizio. With ultima the box is the last one:
    ''' once it is filled the blocks left over are put away.
    ''' </summary>
    Public Sub att_risposta_mult_im(ByVal quali, ByVal casella, ByVal scorri, ByVal ultima)
        If sotto_es = 1 Then
            quali_mult = quali
            casella_mult = casella
            ultima_mult = ultima
            sotto_es = 2
            Return
        End If
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        If sotto_es = 3 Then
            If oggetto = "inizio" Then fine()
            Return
        End If
        If oggetto <> "pt" Or memorizza(, , , , , , , , , , , , , True) <> "mousedown" Then Return
        Dim k = memorizza(, , , , , , , , True)
        If Not pt(k).Visible Or Not pt(k).Enabled Then Return
        If Array.IndexOf(quali_mult, k) < 0 Then
            errore()
            Return
        End If
        Dim s = s1_t(casella_mult)
        pt(k).Location = New Point(s.Left + (s.Width - pt(k).Width) / 2, s.Top + (s.Height - pt(k).Height) / 2)
        pt(k).Enabled = False
        pt(k).BringToFront()
        If ultima_mult Then
            For i = 1 To UBound(pt)
                If pt(i) IsNot Nothing AndAlso pt(i).Enabled Then pt(i).Visible = False
            Next
        End If
        esatto()
        p_inizio(3, scorri)
    End Sub
End Module
