''' <summary>
''' Runs a sequence of twelve exercises on metres, decimetres and centimetres, each drawn and
''' checked through shared helper routines and module-level state. ritorno picks the exercise from
''' esercx, and each exercise then branches on ne (the part within the exercise) and sotto_es (the
''' sub-step within that part). At sub-step 1 an exercise builds its screen, but only when memorizza
''' returns "inizio"; at later sub-steps it passes the same answer key to the checking routine again
''' without redrawing. prep_int seeds the progress array and counters before prep_intervento runs,
''' and inizio either draws the start screen or resets and re-enters the current exercise.
''' </summary>
Module MeasureExercises
    ''' <summary>
    ''' Matches two unit words with their size relative to the metre. Exercises 01 to 09, except 02,
    ''' share one shape: scarica_es runs first, p_cons8 draws the instruction with the matching-game
    ''' help text, p_ass_vert_l2_12 draws the yellow and purple card columns, and att_ass_l2
    ''' receives the key.
    ''' </summary>
    Private Sub esercizio01()
        If ne = 1 Then
            If sotto_es = 1 Then
                ' The screen is built only when memorizza answers "inizio"; any other return
                ' leaves this sub-step without redrawing or arming the check.
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    Dim t As Object = "Indicate the value of the words written on the yellow cards by placing next to them the corresponding purple card."
                    p_cons8(t, 100, 18, 10, 1, True, spieg_ass_vert_l2_12, 3)
                    p_ass_vert_l2_12(10, 200, 100, 200, 60, 330, 150, 18, New String() {"deci    metre =", "centi    metre ="}, New String() {"100 times smaller than the m", "10 times smaller than the m"}, New Drawing.Color() {Drawing.Color.Yellow}, New Drawing.Color() {Drawing.Color.Magenta})
                    ' The key lists, for each purple card in order, the number of the yellow card
                    ' it belongs with. Purple 1 "100 times smaller" pairs with yellow 2
                    ' (centimetre), and purple 2 "10 times smaller" pairs with yellow 1
                    ' (decimetre).
                    att_ass_l2(New Integer() {2, 1})
                End If

            ElseIf sotto_es > 1 Then
                ' Later sub-steps skip drawing and pass an identical key, so both copies have to
                ' be edited together.
                att_ass_l2(New Integer() {2, 1})
            End If
        End If
    End Sub

    ''' <summary>
    ''' Three questions, each answered by clicking one of two numbers placed beside it.
    ''' </summary>
    Private Sub esercizio02()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    Dim t As Object, r As Object
                    t = "Answer the questions by choosing among the responses placed next to each one."
                    r = ""
                    p_cons8(t, 100, 18, 10, 1, True, r, 3)
                    ' The question font is bold Arial at 16 scaled by rsh, so the text size
                    ' follows that module-level factor.
                    p_l1_11(New Integer() {100}, New Integer() {250}, New String() {"How many decimetres are needed to make one metre?", "How many centimetres are needed to make one metre?", "How many centimetres are needed to make one decimetre?"}, calc_posx(80, 200, 3, 1), calc_posy(120, 150, 3, 1), New Font() {New Font("arial", (16 * rsh), Drawing.FontStyle.Bold)}, New Integer() {1}, New Integer(0) {}, New Drawing.Color() {Drawing.Color.Black}, New Drawing.Color() {Drawing.Color.Transparent})
                    ' Six answers are laid out as three rows of two. In the shown calls, the last
                    ' two calc_posx and calc_posy arguments multiply to the number of items
                    ' placed: 3 × 2 here, and 8 × 1 for the eight prompts in exercise 11.
                    p_c_6(New Integer() {60}, New Integer() {100}, calc_posx(300, 100, 3, 2), calc_posy(130, 150, 3, 2), 18, New String() {"10", "100", "10", "100", "10", "100"})
                    ' Answers are numbered row by row. 1 is "10" beside the first question, 4 is
                    ' "100" beside the second and 5 is "10" beside the third. These match 10 dm
                    ' and 100 cm to the metre and 10 cm to the decimetre.
                    att_risposte_c(New Integer() {1, 4, 5}, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_c(New Integer() {1, 2, 1}, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Matches unit names with their symbols.
    ''' </summary>
    Private Sub esercizio03()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    Dim t As Object = "Match each word written on the yellow cards with its corresponding mathematical symbol on the purple card."
                    p_cons8(t, 100, 18, 10, 1, True, spieg_ass_vert_l2_12, 3)
                    p_ass_vert_l2_12(10, 200, 220, 100, 50, 330, 150, 24, New String() {"metre =", "decimetre =", "centimetre ="}, New String() {"dm", "cm", "m"}, New Drawing.Color() {Drawing.Color.Yellow}, New Drawing.Color() {Drawing.Color.Magenta})
                    ' Read the same way as exercise 01: "dm" goes with yellow 2 (decimetre), "cm"
                    ' with yellow 3 (centimetre) and "m" with yellow 1 (metre).
                    att_ass_l2(New Integer() {2, 3, 1})
                End If
            ElseIf sotto_es > 1 Then
                att_ass_l2(New Integer() {2, 3, 1})
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the pairing of exercise 01 but with symbols on the yellow cards.
    ''' </summary>
    Private Sub esercizio04()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    Dim t As Object = "Match each symbol with its value."
                    p_cons8(t, 100, 18, 10, 1, True, spieg_ass_vert_l2_12, 3)
                    ' The leading vbLf starts each short label with a line break, so the text sits
                    ' on a second line of its card.
                    p_ass_vert_l2_12(10, 200, 100, 200, 80, 330, 150, 20, New String() {vbLf + "dm=", vbLf + "cm="}, New String() {"100 times smaller than the m", "10 times smaller than the m"}, New Drawing.Color() {Drawing.Color.Yellow}, New Drawing.Color() {Drawing.Color.Magenta})
                    ' Purple 1 "100 times smaller" goes with yellow 2 "cm=", and purple 2 "10
                    ' times smaller" goes with yellow 1 "dm=".
                    att_ass_l2(New Integer() {2, 1})
                End If
            ElseIf sotto_es > 1 Then
                att_ass_l2(New Integer() {2, 1})
            End If
        End If
    End Sub

    Private Sub esercizio05()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    Dim t As Object = "How long are the things written on the yellow cards? Match each of them with the purple card that best fits."
                    p_cons8(t, 100, 18, 10, 1, True, spieg_ass_vert_l2_12, 3)
                    p_ass_vert_l2_12(10, 200, 200, 100, 40, 330, 150, 20, New String() {"table =", "fingernail =", "chalk stick ="}, New String() {"1 m", "1 cm", "1 dm"}, New Drawing.Color() {Drawing.Color.Yellow}, New Drawing.Color() {Drawing.Color.Magenta})
                    ' Table goes with 1 m, fingernail with 1 cm and chalk stick with 1 dm, so the
                    ' key keeps the order 1, 2, 3.
                    att_ass_l2(New Integer() {1, 2, 3})
                End If
            ElseIf sotto_es > 1 Then
                att_ass_l2(New Integer() {1, 2, 3})
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exercises 06 to 09 reuse the matching widget for ordering. The yellow cards are rank numbers
    ''' and the purple cards are measurements, so matching a measurement to "1" puts it first.
    ''' </summary>
    Private Sub esercizio06()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    Dim t As Object = "Put these measurements in order of magnitude, starting from the smallest."
                    p_cons8(t, 100, 18, 10, 1, True, spieg_ass_vert_l2_12, 3)
                    p_ass_vert_l2_12(100, 200, 100, 100, 40, 230, 150, 20, New String() {"1", "2", "3"}, New String() {"2 dm", "1 m", "3 dm"}, New Drawing.Color() {Drawing.Color.Yellow}, New Drawing.Color() {Drawing.Color.Magenta})
                    ' 2 dm ranks 1, 1 m (10 dm) ranks 3 and 3 dm ranks 2, giving 1, 3, 2.
                    att_ass_l2(New Integer() {1, 3, 2})
                End If
            ElseIf sotto_es > 1 Then
                att_ass_l2(New Integer() {1, 3, 2})
            End If
        End If
    End Sub

    Private Sub esercizio07()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    Dim t As Object = "Put these measurements in ascending order."
                    p_cons8(t, 100, 18, 10, 1, True, spieg_ass_vert_l2_12, 3)
                    p_ass_vert_l2_12(100, 200, 100, 100, 40, 230, 150, 20, New String() {"1", "2", "3"}, New String() {"6 cm", "3 cm", "1 dm"}, New Drawing.Color() {Drawing.Color.Yellow}, New Drawing.Color() {Drawing.Color.Magenta})
                    ' 6 cm ranks 2, 3 cm ranks 1 and 1 dm (10 cm) ranks 3.
                    att_ass_l2(New Integer() {2, 1, 3})
                End If
            ElseIf sotto_es > 1 Then
                att_ass_l2(New Integer() {2, 1, 3})
            End If
        End If
    End Sub

    Private Sub esercizio08()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    Dim t As Object = "Put these measurements in ascending order."
                    p_cons8(t, 100, 18, 10, 1, True, spieg_ass_vert_l2_12, 3)
                    p_ass_vert_l2_12(100, 200, 100, 100, 40, 230, 150, 20, New String() {"1", "2", "3"}, New String() {"13 dm", "5 dm", "1 m"}, New Drawing.Color() {Drawing.Color.Yellow}, New Drawing.Color() {Drawing.Color.Magenta})
                    ' 13 dm is the largest and 5 dm the smallest, while 1 m equals 10 dm and sits
                    ' between them.
                    att_ass_l2(New Integer() {3, 1, 2})
                End If
            ElseIf sotto_es > 1 Then
                att_ass_l2(New Integer() {3, 1, 2})
            End If
        End If
    End Sub

    Private Sub esercizio09()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    Dim t As Object = "Put these measurements in ascending order."
                    p_cons8(t, 100, 18, 10, 1, True, spieg_ass_vert_l2_12, 3)
                    p_ass_vert_l2_12(100, 200, 100, 100, 40, 230, 150, 20, New String() {"1", "2", "3"}, New String() {"1 dm", "1 m", "1 cm"}, New Drawing.Color() {Drawing.Color.Yellow}, New Drawing.Color() {Drawing.Color.Magenta})
                    ' 1 dm ranks 2, 1 m ranks 3 and 1 cm ranks 1.
                    att_ass_l2(New Integer() {2, 3, 1})
                End If
            ElseIf sotto_es > 1 Then
                att_ass_l2(New Integer() {2, 3, 1})
            End If
        End If
    End Sub

    ''' <summary>
    ''' Click exercise in which the learner selects every true equivalence among six statements.
    ''' </summary>
    Private Sub esercizio10()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    Dim t As Object, r As Object
                    t = "Which of these equivalences are true? Indicate them with a click."
                    r = ""
                    p_cons8(t, 100, 18, 10, 1, True, r, 3)
                    Dim a1, a2, a3, a4, a5, a6, rr, c As Object
                    a1 = "5 m = 50 dm"
                    a2 = "6 m = 600 cm"
                    a3 = "8 m = 800 cm"
                    a4 = "1 m = 100 dm"
                    a5 = "9 m = 900 dm"
                    a6 = "7 m = 70 cm"
                    rr = New Integer() {180}
                    c = New Integer() {60}
                    Dim cx As Object = calc_posx(150, 180, 6, 1)
                    Dim cy As Object = calc_posy(130, 60, 6, 1)
                    Dim aft As Object
                    ' The statements are shown in a shuffled order, so click numbers refer to this
                    ' array and not to a1..a6.
                    t = {a5, a2, a6, a4, a1, a3}
                    aft = 18
                    p_c_6(c, rr, cx, cy, aft, t)
                    ' In display order, 2 ("6 m = 600 cm"), 5 ("5 m = 50 dm") and 6 ("8 m = 800
                    ' cm") are the true statements. 9 m = 900 dm, 7 m = 70 cm and 1 m = 100 dm are
                    ' not.
                    att_risposte_c(New Integer() {5, 2, 6}, False)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_c(New Integer() {5, 2, 6}, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Has three parts chosen by ne: first eight fill-in conversions from metres, then two
    ''' single-choice questions on the operation used.
    ''' </summary>
    Private Sub esercizio11()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    Dim t As Object, rr As Object
                    t = "Complete these equivalences."
                    rr = spieg_scrivi_tab_mezzo_t_6
                    ' The help argument of p_cons8 follows the widget in use. It is the fill-in
                    ' help here, the matching help in the card exercises and an empty string in
                    ' the click exercises.
                    p_cons8(t, 90, 18, 10, 1, True, rr, 3)
                    Dim a1, a2, a3, a4, a5, a6, a7, a8, rj, c As Object
                    a1 = "3 m = .. dm"
                    a2 = "6 m = .. dm"
                    a3 = "12 m = .. dm"
                    a4 = "18 m = .. dm"
                    a5 = "1 m = .. cm"
                    a6 = "3 m = .. cm"
                    a7 = "7 m = .. cm"
                    a8 = "8 m = .. cm"
                    rr = New Integer() {200}
                    rj = New Integer() {35}
                    c = calc_posx(150, 68, 8, 1)
                    Dim cy As Object = calc_posy(100, 42, 8, 1)
                    Dim colore_testo As Object = {Drawing.Color.Yellow}
                    ' p_t_7 draws the eight prompts in yellow, and their order fixes the numbering
                    ' that l and the answer arrays below rely on.
                    t = {a1, a2, a3, a4, a5, a6, a7, a8}
                    Dim aft As Object = 18
                    p_t_7(rj, rr, c, cy, t, aft, colore_testo)
                    ' Expected answers line up with the prompts by position. Prompt 3 "12 m = ..
                    ' dm" expects "120", and prompt 7 "7 m = .. cm" expects "700".
                    t = {"30", "60", "120", "180", "100", "300", "700", "800"}
                    Dim l As Object = {1, 2, 3, 4, 5, 6, 7, 8}
                    ' um gives the unit for each answer slot and ndecdati gives 2 for each slot,
                    ' one entry per prompt.
                    Dim um As Object = {" dm", " dm", " dm", " dm", " cm", " cm", " cm", " cm"}
                    Dim ndecdati As Object = {2, 2, 2, 2, 2, 2, 2, 2}
                    att_scrivi_tab_mezzo_t_6(t, l, tt, um, ndecdati, True)
                End If

            ElseIf sotto_es > 1 Then
                ' Later sub-steps rebuild the same answer, index, unit and ndecdati arrays locally
                ' and pass them again. They have to stay identical to the first-step copies.
                Dim t As Object = {"30", "60", "120", "180", "100", "300", "700", "800"}
                Dim l1 As Object = New Integer() {1, 2, 3, 4, 5, 6, 7, 8}
                Dim um As Object = {" dm", " dm", " dm", " dm", " cm", " cm", " cm", " cm"}
                Dim ndecdati As Object = {2, 2, 2, 2, 2, 2, 2, 2}
                att_scrivi_tab_mezzo_t_6(
                        t,
                        l1,
                    tt,
                    um,
                    ndecdati,
                    True)
            End If

        ElseIf ne = 2 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    Dim t As Object = "I REFLECT: what operation is used to perform an equivalence between METRES and DECIMETRES?", c As Object = ""
                    p_cons8(t, 90, 18, 10, 1, True, c, 3)
                    Dim c1, c2, c3, c4, c5, rr, a, c6 As Object
                    c1 = "You multiply by 10"
                    c2 = "You multiply by 100"
                    c3 = "You multiply by 1000"
                    c4 = "You multiply by 2"
                    ' rr and a fill the same two leading p_c_6 slots that exercise 10 fills with
                    ' 180 and 60.
                    rr = New Integer() {250} : a = New Integer() {60}
                    c5 = calc_posx(20, 250, 2, 2)
                    c6 = calc_posy(450, 60, 2, 2)
                    t = {c1, c2, c3, c4}
                    ' c is reused after p_cons8 for the fifth p_c_6 argument, the slot that
                    ' exercise 10 fills with 18.
                    c = 12
                    p_c_6(a, rr, c5, c6, c, t)
                    ' Option 1, "You multiply by 10", is the accepted answer; for example 3 m
                    ' becomes 30 dm.
                    att_risposte_c(New Integer() {1}, False)
                End If

            ElseIf sotto_es > 1 Then
                att_risposte_c(New Integer() {1}, False)
            End If
        ElseIf ne = 3 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    ' Sets visible to False on ct(1) through ct(80) before this part is drawn.
                    For a = 1 To 80
                        ct(a).visible = False
                    Next
                    Dim t As Object = "I REFLECT: what operation is used to perform an equivalence between METRES and CENTIMETRES?", c As Object = ""
                    p_cons8(t, 90, 18, 10, 1, True, c, 3)
                    Dim c1, c2, c3, c4, c5, rr, a1, c6 As Object
                    c1 = "You multiply by 10"
                    c2 = "You multiply by 100"
                    c3 = "You multiply by 1000"
                    c4 = "You multiply by 2"
                    rr = New Integer() {250} : a1 = New Integer() {60}
                    c5 = calc_posx(20, 250, 2, 2)
                    c6 = calc_posy(450, 60, 2, 2)
                    t = {c1, c2, c3, c4}
                    c = 12
                    p_c_6(a1, rr, c5, c6, c, t)
                    ' Option 2, "You multiply by 100", is accepted here; for example 7 m becomes
                    ' 700 cm.
                    att_risposte_c(New Integer() {2}, False)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_c(New Integer() {2}, False)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Has the same shape as exercise 11, converting decimetres to centimetres, with two parts
    ''' instead of three.
    ''' </summary>
    Private Sub esercizio12()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    Dim t As Object, rr As Object
                    t = "Complete these equivalences."
                    rr = spieg_scrivi_tab_mezzo_t_6
                    p_cons8(t, 90, 18, 10, 1, True, rr, 3)
                    Dim a1, a2, a3, a4, a5, a6, a7, a8, rj, c As Object
                    a1 = "3 dm = .. cm"
                    a2 = "6 dm = .. cm"
                    a3 = "12 dm = .. cm"
                    a4 = "18 dm = .. cm"
                    a5 = "25 dm = .. cm"
                    a6 = "36 dm = .. cm"
                    a7 = "40 dm = .. cm"
                    a8 = "65 dm = .. cm"
                    rr = New Integer() {200}
                    rj = New Integer() {35}
                    c = calc_posx(150, 68, 8, 1)
                    Dim cy As Object = calc_posy(100, 42, 8, 1)
                    Dim colore_testo As Object = {Drawing.Color.Yellow}
                    t = {a1, a2, a3, a4, a5, a6, a7, a8}
                    Dim aft As Object = 18
                    p_t_7(rj, rr, c, cy, t, aft, colore_testo)
                    ' Each answer is ten times its prompt: 25 dm expects "250" and 65 dm expects
                    ' "650".
                    t = {"30", "60", "120", "180", "250", "360", "400", "650"}
                    Dim l As Object = {1, 2, 3, 4, 5, 6, 7, 8}
                    Dim um As Object = {" cm", " cm", " cm", " cm", " cm", " cm", " cm", " cm"}
                    Dim ndecdati As Object = {2, 2, 2, 2, 2, 2, 2, 2}
                    att_scrivi_tab_mezzo_t_6(t, l, tt, um, ndecdati, True)
                End If

            ElseIf sotto_es > 1 Then
                Dim t As Object = {"30", "60", "120", "180", "250", "360", "400", "650"}
                Dim l1 As Object = New Integer() {1, 2, 3, 4, 5, 6, 7, 8}
                Dim um As Object = {" cm", " cm", " cm", " cm", " cm", " cm", " cm", " cm"}
                Dim ndecdati As Object = {2, 2, 2, 2, 2, 2, 2, 2}
                att_scrivi_tab_mezzo_t_6(
                        t,
                        l1,
                    tt,
                    um,
                    ndecdati,
                    True)
            End If

        ElseIf ne = 2 Then
            ' This part reuses the prompt and options of exercise 11 part 2, with option 1
            ' accepted.
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    Dim t As Object = "I REFLECT: what operation is used to perform an equivalence between METRES and DECIMETRES?", c As Object = ""
                    p_cons8(t, 90, 18, 10, 1, True, c, 3)
                    Dim c1, c2, c3, c4, c5, rr, a, c6 As Object
                    c1 = "You multiply by 10"
                    c2 = "You multiply by 100"
                    c3 = "You multiply by 1000"
                    c4 = "You multiply by 2"
                    rr = New Integer() {250} : a = New Integer() {60}
                    c5 = calc_posx(20, 250, 2, 2)
                    c6 = calc_posy(450, 60, 2, 2)
                    t = {c1, c2, c3, c4}
                    c = 12
                    p_c_6(a, rr, c5, c6, c, t)
                    att_risposte_c(New Integer() {1}, False)
                End If

            ElseIf sotto_es > 1 Then
                att_risposte_c(New Integer() {1}, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' When MainForm.rit is hidden, p_schermo draws the start screen. When it is shown,
    ''' n_intervento is zeroed, scarica_tutto runs and the current exercise is re-entered through
    ''' ritorno.
    ''' </summary>
    Public Sub inizio()
        If MainForm.rit.Visible = False Then
            p_schermo()
        ElseIf MainForm.rit.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub

    ''' <summary>
    ''' Seeds the progress array for all twelve exercises and moves the session to the first part
    ''' and sub-step of exercise 1 before prep_intervento runs.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 1 '0=nessun esercizio fatto; 1=eserc. fatto; 2=eserc. fatto e con errori; 3=eserc. errato
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 1
        eserc(10) = 1
        ' By the codes above, exercises 1 to 10 are marked done, 11 wrong and 12 done with errors.
        eserc(11) = 3
        eserc(12) = 2
        ' ult_eserc is the last exercise number, and ritorno uses it for the remaining count.
        ult_eserc = 12
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub

    ''' <summary>
    ''' Public wrapper that lets code outside the module reach the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many exercises follow the current one: esercx = 1 shows 11 and esercx = 12
        ' shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Values of esercx outside 1 to 12 match no case, so nothing is drawn and only the counter
        ' label changes.
        Select Case esercx
            Case 1 : esercizio01()
            Case 2 : esercizio02()
            Case 3 : esercizio03()
            Case 4 : esercizio04()
            Case 5 : esercizio05()
            Case 6 : esercizio06()
            Case 7 : esercizio07()
            Case 8 : esercizio08()
            Case 9 : esercizio09()
            Case 10 : esercizio10()
            Case 11 : esercizio11()
            Case 12 : esercizio12()
        End Select
    End Sub
End Module
