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

    ' Written by issue 10.
    Public Sub att_spost_im_ins1_ok(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_spost_im_ins1_ok")
    End Sub

    ' Written by issue 10.
    Public Sub att_spost_im_ins1_ok2(ByVal p1, ByVal p2, ByVal p3, ByVal p4)
        Throw New NotImplementedException("att_spost_im_ins1_ok2")
    End Sub

    ' Written by issue 10.
    Public Sub att_spost_im_ins1_ins2_ok(ByVal p1, ByVal p2, ByVal p3)
        Throw New NotImplementedException("att_spost_im_ins1_ins2_ok")
    End Sub
End Module
