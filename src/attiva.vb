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

    ' att_ass_l2 and att_ass_im: the key of the table, the left card and the right item chosen
    ' (from 1, 0 none) and which right items are joined.
    Private chiave_ass As Object
    Private scelta_sx, scelta_dx As Integer
    Private unite_ass() As Boolean

    ''' <summary>
    ''' The cards of p_ass_vert_l2_12 joined in pairs: the child clicks a card on one side, then
    ''' its partner on the other. chiave(i) is the place on the left (from 1) of the partner of
    ''' right card i + 1; it is read when the table is drawn. A right pair moves the right card to
    ''' its partner's row, in the partner's colour; a wrong pair is an error.
    ''' </summary>
    Public Sub att_ass_l2(ByVal chiave)
        unisci(chiave, "l2", l2_t, True)
    End Sub

    ''' <summary>
    ''' As att_ass_l2 for p_ass_vert_im_11: a picture joined to its card goes into the gray space
    ''' beside the card. scorri as p_inizio's.
    ''' </summary>
    Public Sub att_ass_im(ByVal chiave, ByVal scorri)
        unisci(chiave, "pt", pt, scorri)
    End Sub

    ' Marks the card or picture chosen: red text on a card, a red ground behind a picture.
    Private Sub evidenzia(ByVal c, ByVal si)
        If TypeOf c Is PictureBox Then
            c.BackColor = If(si, Color.Red, Color.Empty)
        Else
            c.ForeColor = If(si, Color.Red, Color.Black)
        End If
    End Sub

    Private Sub unisci(ByVal chiave, ByVal nome_dx, ByVal carte_dx, ByVal scorri)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione = memorizza(, , , , , , , , , , , , , True)

        If sotto_es = 1 Then
            ' The table has just been drawn: its key is kept for the clicks that follow.
            chiave_ass = chiave
            scelta_sx = 0
            scelta_dx = 0
            ReDim unite_ass(UBound(prep_ass.ass_dx))
            sotto_es = 2
            Return
        End If

        If sotto_es = 3 Then
            If oggetto = "inizio" Then fine()
            Return
        End If
        If azione <> "mousedown" Then Return

        Dim indice = memorizza(, , , , , , , , True)
        Dim sx = 0, dx = 0
        If oggetto = "l2" Then sx = Array.IndexOf(prep_ass.ass_sx, indice) + 1
        If oggetto = nome_dx Then dx = Array.IndexOf(prep_ass.ass_dx, indice) + 1
        If sx > 0 Then
            ' A left card already joined cannot be chosen again.
            For r = 0 To UBound(unite_ass)
                If unite_ass(r) And chiave_ass(r) = sx Then Return
            Next
            If scelta_sx > 0 Then evidenzia(l2_t(prep_ass.ass_sx(scelta_sx - 1)), False)
            scelta_sx = sx
        ElseIf dx > 0 Then
            If unite_ass(dx - 1) Then Return
            If scelta_dx > 0 Then evidenzia(carte_dx(prep_ass.ass_dx(scelta_dx - 1)), False)
            scelta_dx = dx
        Else
            Return
        End If
        evidenzia(If(sx > 0, l2_t(indice), carte_dx(indice)), True)
        If scelta_sx = 0 Or scelta_dx = 0 Then Return

        Dim carta_sx = l2_t(prep_ass.ass_sx(scelta_sx - 1))
        Dim carta_dx = carte_dx(prep_ass.ass_dx(scelta_dx - 1))
        evidenzia(carta_sx, False)
        evidenzia(carta_dx, False)
        Dim giusta = chiave_ass(scelta_dx - 1) = scelta_sx
        Dim posto = scelta_sx - 1
        If giusta Then unite_ass(scelta_dx - 1) = True
        scelta_sx = 0
        scelta_dx = 0
        If Not giusta Then
            errore()
            Return
        End If

        If nome_dx = "pt" Then
            carta_dx.Bounds = l2_t(prep_ass.ass_posto(posto)).Bounds
        Else
            ' The right card that stands in the partner's row takes the place left free.
            For Each k In prep_ass.ass_dx
                If l2_t(k).Top = carta_sx.Top Then l2_t(k).Top = carta_dx.Top
            Next
            carta_dx.Top = carta_sx.Top
            carta_dx.BackColor = carta_sx.BackColor
        End If
        carta_dx.BringToFront()
        If Array.IndexOf(unite_ass, False) < 0 Then
            esatto()
            p_inizio(3, scorri)
        End If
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
