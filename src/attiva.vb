''' <summary>
''' The checks of the exercises: each reads the last event recorded by memorizza, compares it with
''' the answers its caller passes and hands on to esatto, errore, p_inizio and fine.
''' </summary>
Module attiva
    ' att_calc_vel: the row being typed, the digits typed in it and when the stopwatch started.
    Private riga_vel As Integer
    Private scritto_vel As String
    Private avvio_vel As Date

    ''' <summary>
    ''' Ten products typed against a stopwatch, on the keyboard or on the screen keypad (ct 1 to 10,
    ''' the digits 0 to 9). risposte are the results of the rows of tt, from the top; secondi the
    ''' time allowed. A digit that does not fit the result is an error; a row typed in full moves to
    ''' the next; the time running out is an error and the table starts again.
    ''' </summary>
    Public Sub att_calc_vel(ByVal secondi, ByVal risposte)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione = memorizza(, , , , , , , , , , , , , True)
        Dim cifra As String = ""

        If sotto_es = 1 Then
            ' The screen has just been drawn: the stopwatch starts at the first row.
            riga_vel = 1
            scritto_vel = ""
            avvio_vel = Now
            MainForm.timer.Enabled = True
            sotto_es = 2
            scrivi_in(tt(1))
            Return
        End If

        If sotto_es = 3 Then
            ' The table is done: 'Continue', 'Proceed' or 'End' moves on.
            If oggetto = "inizio" Then fine()
            Return
        End If

        Dim tempo As Double = (Now - avvio_vel).TotalSeconds
        l2_t(3).Text = Format(tempo, "0.0")

        If oggetto = "timer" Then
            If tempo > secondi Then
                errore()
                p_cons1("Time is up: the table starts again. Be quicker!")
                For r = 0 To UBound(risposte)
                    tt(r + 1).Text = Left(tt(r + 1).Text, InStr(tt(r + 1).Text, "="))
                    tt(r + 1).BackColor = Color.Yellow
                Next
                riga_vel = 1
                scritto_vel = ""
                avvio_vel = Now
                scrivi_in(tt(1))
            End If
            Return
        End If

        If oggetto = "t" And azione = "keypress" Then cifra = ChrW(memorizza(, , , , , , , , , , , , , , , , , True))
        If oggetto = "c" And azione = "mousedown" Then cifra = ct(memorizza(, , , , , , , , True)).Text
        If cifra = "" Or Not Char.IsDigit(cifra) Then Return

        Dim risposta As String = risposte(riga_vel - 1)
        If Not risposta.StartsWith(scritto_vel & cifra) Then
            errore()
            scrivi_in(tt(riga_vel))
            Return
        End If
        scritto_vel = scritto_vel & cifra
        tt(riga_vel).Text = tt(riga_vel).Text & cifra
        If scritto_vel = risposta Then
            tt(riga_vel).BackColor = Color.GreenYellow
            riga_vel += 1
            scritto_vel = ""
        End If
        If riga_vel > UBound(risposte) + 1 Then
            MainForm.timer.Enabled = False
            esatto()
            p_cons1("Well done: the table took " & Format(tempo, "0.0") & " seconds.")
            p_inizio(3, True)
        Else
            scrivi_in(tt(riga_vel))
        End If
    End Sub

    ''' <summary>
    ''' Puts the cursor at the end of box t, so that the keys typed go to it.
    ''' </summary>
    Private Sub scrivi_in(ByVal t)
        t.Focus()
        t.SelectionStart = t.TextLength
    End Sub

    ' Written by issue 6.
    Public Sub att_rendi_vis_im_timer_ok(ByVal p1, ByVal p2, ByVal p3)
        Throw New NotImplementedException("att_rendi_vis_im_timer_ok")
    End Sub

    ' Written by issue 7.
    Public Sub att_operaz(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7, ByVal p8, ByVal p9)
        Throw New NotImplementedException("att_operaz")
    End Sub

    ' Written by issue 7.
    Public Sub att_niente()
        Throw New NotImplementedException("att_niente")
    End Sub

    ' Written by issue 8.
    Public Sub att_operaz_2(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6, ByVal p7, ByVal p8, ByVal p9)
        Throw New NotImplementedException("att_operaz_2")
    End Sub

    ' Written by issue 9.
    Public Sub att_ass_l2(ByVal p1)
        Throw New NotImplementedException("att_ass_l2")
    End Sub

    ' Written by issue 9.
    Public Sub att_ass_im(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_ass_im")
    End Sub

    ' The drag of a picture of pt: the slot held (0 none), where the mouse took it and where it
    ' was before, to send it back after a wrong move.
    Private trascinato As Integer
    Private presa As Point
    Private partenza As Point
    Private trascina_pronto As Boolean

    Private Sub pt_MouseMove(sender As Object, e As MouseEventArgs)
        If trascinato = 0 OrElse Not sender Is pt(trascinato) Then Return
        sender.Left += e.X - presa.X
        sender.Top += e.Y - presa.Y
    End Sub

    ''' <summary>
    ''' Readies the drag of the pictures of pt (the moving handler, once): a picture taken follows
    ''' the mouse until mouseup.
    ''' </summary>
    Private Sub prepara_trascina()
        trascinato = 0
        If trascina_pronto Then Return
        For i = 1 To UBound(pt)
            AddHandler CType(pt(i), Control).MouseMove, AddressOf pt_MouseMove
        Next
        trascina_pronto = True
    End Sub

    ''' <summary>
    ''' Follows the last event on the pictures: a left mousedown on a picture listed in
    ''' trascinabili (any picture shown when Nothing) takes it; the mouseup that lets it go gives
    ''' back its slot. Any other event gives 0.
    ''' </summary>
    Private Function trascina(ByVal trascinabili) As Integer
        If memorizza(, , , , , , , , , , , True) <> "pt" Then Return 0
        Dim azione = memorizza(, , , , , , , , , , , , , True)
        Dim k As Integer = memorizza(, , , , , , , , True)
        Dim x = memorizza(, , , , , , , , , True)
        Dim y = memorizza(, , , , , , , , , , True)
        If azione = "mousedown" Then
            trascinato = 0
            If memorizza(, , , , , , , True) <> 1 Or Not pt(k).Visible Or Not pt(k).Enabled Then Return 0
            If trascinabili IsNot Nothing AndAlso Not in_lista(trascinabili, k) Then Return 0
            trascinato = k
            presa = New Point(x, y)
            partenza = pt(k).Location
            pt(k).BringToFront()
            Return 0
        End If
        If azione <> "mouseup" Or k = 0 Or k <> trascinato Then Return 0
        pt(k).Left += x - presa.X
        pt(k).Top += y - presa.Y
        trascinato = 0
        Return k
    End Function

    ''' <summary>
    ''' Whether picture k of pt lies wholly inside the ellipse drawn in the box of insieme.
    ''' </summary>
    Private Function dentro(ByVal k, ByVal insieme) As Boolean
        Dim cx = insieme.Left + insieme.Width / 2, cy = insieme.Top + insieme.Height / 2
        For Each px In New Integer() {pt(k).Left, pt(k).Right}
            For Each py In New Integer() {pt(k).Top, pt(k).Bottom}
                If ((px - cx) / (insieme.Width / 2)) ^ 2 + ((py - cy) / (insieme.Height / 2)) ^ 2 > 1 Then Return False
            Next
        Next
        Return True
    End Function

    ''' <summary>
    ''' Whether lista holds k.
    ''' </summary>
    Private Function in_lista(ByVal lista, ByVal k) As Boolean
        For Each v In lista
            If v = k Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' The child drags pictures 1 to quanti_im of pt into the subset B, the second ellipse of
    ''' p_2elliss (lin_t(2)). A picture let go inside B that is not in soluzione is a wrong move: it
    ''' goes back. When every picture of soluzione lies inside B the subset is right.
    ''' </summary>
    Public Sub att_spost_im_ins1_ok(ByVal soluzione, ByVal quanti_im)
        If sotto_es = 1 Then
            prepara_trascina()
            sotto_es = 2
            Return
        End If
        If sotto_es = 3 Then
            If memorizza(, , , , , , , , , , , True) = "inizio" Then fine()
            Return
        End If
        Dim trascinabili(quanti_im - 1) As Object
        For i = 1 To quanti_im
            trascinabili(i - 1) = i
        Next
        Dim k = trascina(trascinabili)
        If k = 0 Then Return
        If dentro(k, lin_t(2)) And Not in_lista(soluzione, k) Then
            errore()
            pt(k).Location = partenza
            Return
        End If
        For Each s In soluzione
            If Not dentro(s, lin_t(2)) Then Return
        Next
        esatto()
        p_inizio(3, True)
    End Sub

    ''' <summary>
    ''' The child drags pictures of trascinabili into the set drawn in lin_t(insieme), then presses
    ''' Enter: right when exactly numero of them lie inside it. scorri goes to p_inizio.
    ''' </summary>
    Public Sub att_spost_im_ins1_ok2(ByVal trascinabili, ByVal numero, ByVal insieme, ByVal scorri)
        If sotto_es = 1 Then
            prepara_trascina()
            MainForm.ok.Focus()
            sotto_es = 2
            Return
        End If
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        If sotto_es = 3 Then
            If oggetto = "inizio" Then fine()
            Return
        End If
        If oggetto = "pt" Then
            trascina(trascinabili)
            MainForm.ok.Focus()
            Return
        End If
        If oggetto <> "ok" Then Return
        ' Enter on ok comes as its click or as its keydown.
        If memorizza(, , , , , , , , , , , , , True) = "keydown" AndAlso memorizza(, , , , , , , , , , , , , , , True) <> Keys.Enter Then Return
        Dim n = 0
        For Each k In trascinabili
            If pt(k).Visible AndAlso dentro(k, lin_t(insieme)) Then n += 1
        Next
        If n <> numero Then
            errore()
            MainForm.ok.Focus()
            Return
        End If
        esatto()
        p_inizio(3, scorri)
    End Sub

    ''' <summary>
    ''' The child drags the pictures of pt into two sets: those of ins1 inside the first ellipse of
    ''' p_2elliss (lin_t(1)), those of ins2 inside the second (lin_t(2)), those of both inside both.
    ''' A picture let go inside a set in a way that does not match its lists is a wrong move: it
    ''' goes back. When every picture of the lists is in place the sets are right; scorri goes to
    ''' p_inizio.
    ''' </summary>
    Public Sub att_spost_im_ins1_ins2_ok(ByVal ins1, ByVal ins2, ByVal scorri)
        If sotto_es = 1 Then
            prepara_trascina()
            sotto_es = 2
            Return
        End If
        If sotto_es = 3 Then
            If memorizza(, , , , , , , , , , , True) = "inizio" Then fine()
            Return
        End If
        Dim k = trascina(Nothing)
        If k = 0 Then Return
        Dim in1 = dentro(k, lin_t(1)), in2 = dentro(k, lin_t(2))
        If (in1 Or in2) And (in1 <> in_lista(ins1, k) Or in2 <> in_lista(ins2, k)) Then
            errore()
            pt(k).Location = partenza
            Return
        End If
        For Each lista In New Object() {ins1, ins2}
            For Each s In lista
                If dentro(s, lin_t(1)) <> in_lista(ins1, s) Or dentro(s, lin_t(2)) <> in_lista(ins2, s) Then Return
            Next
        Next
        esatto()
        p_inizio(3, scorri)
    End Sub
End Module
