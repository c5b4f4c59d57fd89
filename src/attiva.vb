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

    ' att_rendi_vis_im_timer_ok: the picture of one brick, the slot in pt of the tower's top as
    ' drawn and as the last click asked for.
    Private mattone As Image
    Private cima_vista, cima_chiesta As Integer

    ''' <summary>
    ''' A tower built and lowered with the mouse: the places primo to ultimo of pt, from the
    ''' bottom, placed by p_im2_6_bis (empty where no brick is drawn). A click on an empty place
    ''' asks for the tower up to it, a click on a brick for the tower below that brick; at each
    ''' tick of the timer one brick is drawn or taken away until the tower is as asked. 'Enter'
    ''' (the ok button holds the focus) or ok checks the tower: its top must be the place cima.
    ''' </summary>
    Public Sub att_rendi_vis_im_timer_ok(ByVal cima, ByVal primo, ByVal ultimo)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione = memorizza(, , , , , , , , , , , , , True)
        If sotto_es = 1 Then
            ' The screen has just been drawn: the tower is as p_im2_6_bis left it.
            cima_vista = primo - 1
            For k = primo To ultimo
                If pt(k).Image IsNot Nothing Then
                    cima_vista = k
                    mattone = pt(k).Image
                End If
            Next
            cima_chiesta = cima_vista
            MainForm.timer.Enabled = True
            MainForm.ok.Focus()
            sotto_es = 2
            Return
        End If
        If sotto_es = 3 Then
            ' The tower is right: 'Continue', 'Proceed' or 'End' moves on.
            If oggetto = "inizio" Then fine()
            Return
        End If
        If oggetto = "timer" Then
            If cima_vista <> cima_chiesta Then passo_torre()
            Return
        End If
        If oggetto = "pt" And azione = "mousedown" Then
            Dim k = memorizza(, , , , , , , , True)
            If k >= primo And k <= ultimo Then
                If pt(k).Image Is Nothing Then cima_chiesta = k Else cima_chiesta = k - 1
            End If
            MainForm.ok.Focus()
            Return
        End If
        If oggetto <> "ok" Then Return
        If azione = "keydown" AndAlso memorizza(, , , , , , , , , , , , , , , True) <> Keys.Enter Then Return
        ' The tower is drawn at once as the clicks asked, then checked.
        While cima_vista <> cima_chiesta
            passo_torre()
        End While
        If cima_vista = cima Then
            MainForm.timer.Enabled = False
            esatto()
            p_inizio(3, True)
        Else
            errore()
            MainForm.ok.Focus()
        End If
    End Sub

    ' One brick more or less on the tower of att_rendi_vis_im_timer_ok, towards the one asked for.
    Private Sub passo_torre()
        If cima_vista < cima_chiesta Then
            cima_vista = cima_vista + 1
            pt(cima_vista).Image = mattone
        Else
            pt(cima_vista).Image = Nothing
            cima_vista = cima_vista - 1
        End If
    End Sub

    ''' <summary>
    ''' A column operation written in the grid of prep_operaz.p_operaz, square by square: the
    ''' entries of risposte in this order, entry i at column colonne(i) and row righe(i) of a grid
    ''' griglia_col squares wide and griglia_righe high; the cursor shows the square. Reaching entry
    ''' linee(k) shows line visibili + k + 1 of the grid (visibili are on from the start: the result
    ''' line, the strokes of an exchange); reaching entry frasi_da(k) puts frasi(k) in the bar. A
    ''' wrong character is an error and is not written; 'Enter' ends the operation, and before the
    ''' last entry it is an error. The values of the first call serve the later ones.
    ''' </summary>
    Public Sub att_operaz(ByVal risposte, ByVal colonne, ByVal righe, ByVal linee, ByVal frasi, ByVal frasi_da,
                          ByVal griglia_col, ByVal griglia_righe, ByVal visibili)
        scrivi_operaz(risposte, colonne, righe, linee, frasi, frasi_da, griglia_col, griglia_righe, visibili, True)
    End Sub

    ''' <summary>
    ''' att_operaz with the second check: every character is written where the cursor is (the
    ''' backspace takes the last one back), and the whole operation is checked at 'Enter': the
    ''' wrong squares are an error and are emptied from the first of them, where the cursor goes.
    ''' </summary>
    Public Sub att_operaz_2(ByVal risposte, ByVal colonne, ByVal righe, ByVal linee, ByVal frasi, ByVal frasi_da,
                            ByVal griglia_col, ByVal griglia_righe, ByVal visibili)
        scrivi_operaz(risposte, colonne, righe, linee, frasi, frasi_da, griglia_col, griglia_righe, visibili, False)
    End Sub

    ' att_operaz: the entries and where they go, the lines and sentences on the way, the grid's
    ' size, the entry the cursor is on and whether each character is checked at once.
    Private op_risposte, op_colonne, op_righe, op_linee, op_frasi, op_frasi_da As Object
    Private op_larghezza, op_altezza, op_visibili, op_passo As Integer
    Private op_subito As Boolean

    Private Function op_cella(ByVal i) As Object
        Return op_t((op_righe(i) - 1) * op_larghezza + op_colonne(i))
    End Function

    Private Sub scrivi_operaz(ByVal risposte, ByVal colonne, ByVal righe, ByVal linee, ByVal frasi, ByVal frasi_da,
                              ByVal griglia_col, ByVal griglia_righe, ByVal visibili, ByVal subito)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione = memorizza(, , , , , , , , , , , , , True)

        If sotto_es = 1 Then
            op_risposte = risposte
            op_colonne = colonne
            op_righe = righe
            op_linee = linee
            op_frasi = frasi
            op_frasi_da = frasi_da
            op_larghezza = griglia_col
            op_altezza = griglia_righe
            op_visibili = visibili
            op_subito = subito
            op_passo = 0
            ' The keys come from the box t, out of sight on the left.
            MainForm.t.Left = -200 * rs
            MainForm.t.Visible = True
            MainForm.t.Focus()
            op_arriva()
            sotto_es = 2
            Return
        End If

        If sotto_es = 3 Then
            If oggetto = "inizio" Then fine()
            Return
        End If

        If oggetto <> "t" Or azione <> "keypress" Then Return
        Dim codice = memorizza(, , , , , , , , , , , , , , , , , True)
        If codice = 13 Then
            If op_passo <= UBound(op_risposte) Then
                errore()
                Return
            End If
            For i = 0 To UBound(op_risposte)
                If op_cella(i).Text <> op_risposte(i) Then
                    errore()
                    For j = UBound(op_risposte) To i Step -1
                        op_cella(j).Text = ""
                    Next
                    op_passo = i
                    op_arriva()
                    Return
                End If
            Next
            MainForm.curs.Visible = False
            esatto()
            p_inizio(3, True)
            Return
        End If
        If codice = 8 Then
            If Not op_subito And op_passo > 0 Then
                op_passo -= 1
                op_cella(op_passo).Text = ""
                op_arriva()
            End If
            Return
        End If
        If op_passo > UBound(op_risposte) Then Return
        Dim carattere As String = ChrW(codice)
        If op_subito And carattere <> op_risposte(op_passo) Then
            errore()
            Return
        End If
        op_cella(op_passo).Text = carattere
        op_passo += 1
        op_arriva()
    End Sub

    ' The cursor moves to entry op_passo (it goes once the last is written); the lines and the
    ' sentences that wait for this entry are shown.
    Private Sub op_arriva()
        If op_passo <= UBound(op_risposte) AndAlso op_righe(op_passo) <= op_altezza Then
            Dim q = op_cella(op_passo)
            MainForm.curs.SetBounds(q.Left, q.Top + q.Height - 2, q.Width, 6 * rsh)
            MainForm.curs.BackColor = Color.Blue
            MainForm.curs.Visible = True
            MainForm.curs.BringToFront()
        Else
            MainForm.curs.Visible = False
        End If
        For k = 0 To UBound(op_linee)
            If op_linee(k) = op_passo Then
                ' The first line still hidden from line visibili + k + 1 on.
                Dim l = op_visibili + k + 1
                While l <= n_linee AndAlso lin_t(l).Visible
                    l += 1
                End While
                If l <= n_linee Then lin_t(l).Visible = True
            End If
        Next
        For k = 0 To UBound(op_frasi_da)
            If op_frasi_da(k) = op_passo And k <= UBound(op_frasi) Then
                If CStr(op_frasi(k)) <> "" Then p_cons1(op_frasi(k))
            End If
        Next
    End Sub

    ''' <summary>
    ''' A step with nothing to answer (the problem to read, the end of a problem): the first call
    ''' offers 'Continue' or 'Proceed', and that button moves on.
    ''' </summary>
    Public Sub att_niente()
        If sotto_es = 1 Then
            p_inizio(2, False)
        ElseIf memorizza(, , , , , , , , , , , True) = "inizio" Then
            fine()
        End If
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
