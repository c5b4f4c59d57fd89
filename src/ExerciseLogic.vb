''' <summary>
''' Drives a series of pattern exercises on MainForm. ritorno reads esercx and calls one of
''' esercizio01 to esercizio08, while inizio and prep_int set or reset the shared module-level state
''' (esercx, ne, sotto_es and others) before that dispatch. Exercises 1–4 lay out logic blocks in a
''' strip of tabs, then pass a list of positions and a target to att_risp.att_risposta_mult_im.
''' Exercises 5–8 build a table of numbers with p_t4 and register the expected continuation with
''' att_scrivi_tab_t4_3. Within each exercise, ne picks the step; sotto_es = 1 runs the full setup
''' and larger values run only the answer call.
''' </summary>
Module ExerciseLogic
    ''' <summary>
    ''' Branches on ne, then on sotto_es. Only ne = 1 with sotto_es = 1 builds the screen, and only
    ''' when memorizza returns "inizio". For ne from 2 to 8 it only calls att_risposta_mult_im, with
    ''' a target from 10 to 16. Values of ne outside 1..8, or sotto_es below 1, match no Case and
    ''' make no calls.
    ''' </summary>
    Private Sub esercizio01()
        '-------------------------------------------------------------
        'richiama testi esercizio
        '-------------------------------------------------------------
        Select Case ne
            Case 1   '----------------------------------------------> sottoesercizio 1
                Select Case sotto_es
                    Case 1 '-------------------------------------------> sotto-sottoesercizio 1
                        Dim ind As Object
                        ' memorizza is called with every optional argument left out except the
                        ' twelfth, which is set to True. Its result gates all the layout below: if
                        ' it returns anything other than "inizio", this pass builds nothing and
                        ' calls nothing.
                        ind = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        If ind = "inizio" Then
                            Dim tx1, tx2, x, y As Object
                            tx1 = "Luca is placing the logic blocks " &
                                    "in the top boxes according to a certain " &
                                    "rule (big–small). Complete his work by " &
                                    "following the same rule (pattern)."
                            tx2 = "You must identify the logic block that " &
                                    "belongs in the first empty box, that is, " &
                                    "the first box in the second row, and click on it." &
                                    " The block is placed automatically if it is the " &
                                    "correct one; otherwise an error is recorded. " &
                                    "You must insert the blocks until all the empty " &
                                    "boxes are filled."
                            ' The instruction tx1 and the extra help tx2 go to p_cons8 in one
                            ' call. Exercises 2–4 pass the same numeric arguments with an empty
                            ' tx2.
                            prep_cons.p_cons8(tx1, 90, 14, 12, 2, True, tx2, 1)

                            'scrivo coordinate
                            'scrivo coordinate nella tabella
                            Dim d_tx, f_tx, col As Object
                            Dim ne_r, ne_c As Object
                            ' The strip's origin comes from calc_posx and calc_posy with the same
                            ' 69, 2 and 8 arguments. They differ only in the first value, 5 and
                            ' 150. The returned x and y go straight to p_s1 together with ne_c = 3
                            ' and ne_r = 1.
                            col = System.Drawing.Color.Black
                            ne_r = 1
                            ne_c = 3
                            d_tx = {70}
                            f_tx = {70}
                            x = GeneralHelpers.calc_posx(5, 69, 2, 8)
                            y = GeneralHelpers.calc_posy(150, 69, 2, 8)
                            prep_sh.p_s1(f_tx, d_tx, x, y, ne_c, ne_r, col)

                            'posizionamento blocchi logici
                            Dim dove_col, dove_rig, dimf As Object
                            'inizializzo le griglie per avere i parametri del blocco
                            dove_col = New Integer(0) {}
                            ' New Integer(0) {} creates a one-element array holding 0, so both
                            ' dove_col and dove_rig start as {0}.
                            dove_rig = New Integer(0) {}
                            ' The block grid gets its own origin: 400 instead of 150 as the first
                            ' y argument, and 70 and 3 in place of 69 and 2.
                            x = GeneralHelpers.calc_posx(5, 70, 3, 8)
                            y = GeneralHelpers.calc_posy(400, 70, 3, 8)
                            dimf = {0.7}
                            Dim seq As Object
                            ' Twenty-four values, identical in exercises 1–4, passed unchanged to
                            ' p_blocc_log with the origin and dimf.
                            seq = {31, 33, 35, 37, 40, 42, 44, 46, 47, 49, 51, 53, 55, 57, 59,
                                    61, 64, 66, 68, 70, 71, 73, 75, 77}
                            prep_ins.p_blocc_log(dove_col, dove_rig, x, y, dimf, seq)

                            ' col_ini and r_ini are read in pairs. Entry a moves element r_ini(a)
                            ' of pt onto tab col_ini(a) of s1_t, centres it, and disables it. With
                            ' col_ini = 1..8, the first eight tabs each receive one block.
                            Dim col_ini, r_ini, linguetta, sotto_quadr
                            col_ini = {1, 2, 3, 4, 5, 6, 7, 8}
                            ' Every entry must lie in 1..24 and should not repeat. A repeated
                            ' index would be moved twice, so only its later tab would keep it and
                            ' the earlier tab would be left empty.
                            r_ini = {1, 24, 5, 16, 9, 18, 10, 17}
                            linguetta = s1_t
                            sotto_quadr = pt
                            ' UBound(r_ini) is 7, so a runs from 0 to 7 over both arrays. col_ini
                            ' needs at least as many entries as r_ini, or col_ini(a) goes out of
                            ' range.
                            For a = 0 To UBound(r_ini)
                                ' Centres the block horizontally: the tab's left edge plus half
                                ' the width difference. Example: a tab at Left 100 with Width 70
                                ' and a block of Width 50 gives x = 100 + (70 - 50) / 2 = 110.
                                ' Because / yields a Double, an odd difference gives a half pixel,
                                ' which is rounded when x becomes a Point coordinate.
                                x = linguetta(col_ini(a)).Left + ((linguetta(col_ini(a)).Width - sotto_quadr(r_ini(a)).Width) / 2)
                                ' Same centring vertically. A block taller than its tab gets a
                                ' negative offset and starts above the tab's top edge.
                                y = linguetta(col_ini(a)).Top + ((linguetta(col_ini(a)).Height - sotto_quadr(r_ini(a)).Height) / 2)
                                sotto_quadr(r_ini(a)).location = New System.Drawing.Point(x, y)
                                sotto_quadr(r_ini(a)).Enabled = False
                            Next

                            Dim dove As Object
                            If ne = 1 Then
                                ' The same twelve positions as quali below, which Choose selects
                                ' for ne = 1. The first pass and the later steps stay consistent
                                ' only while these two lists match.
                                dove = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}
                            End If
                            ' Target 9 is what Choose(ne, 9, …) gives for ne = 1, so the first
                            ' step follows the same numbering as steps 2–8.
                            att_risp.att_risposta_mult_im(dove, 9, True, False)

                        End If

                    Case Is > 1 '-------------------------------------------------> sotto-sottoesercizio 2
                        ' Later passes skip all layout and repeat only the answer call. Here it
                        ' uses {9, 10, 11} rather than the list passed on the first pass.
                        att_risp.att_risposta_mult_im({9, 10, 11}, 9, True, False)
                End Select
            ' Steps 2 to 8 build nothing on screen. They only choose, from ne, which position list
            ' and target to pass.
            Case 2, 3, 4, 5, 6, 7, 8 '------------------------------------------------------> sottoesercizi 2-8
                Select Case sotto_es
                    Case 1 '-------------------------------------------> sotto-sottoesercizio 1
                        'rispota multipla
                        Dim diff As Integer
                        diff = 0
                        Dim quali, finestre As Object
                        quali = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}
                        finestre = {13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24}
                        Dim i As Object
                        ' Choose is 1-based. Odd ne gets quali (1–12) and even ne gets finestre
                        ' (13–24); for example, ne = 4 gives finestre. Choose would return Null
                        ' for an index outside 1..8, but this Case admits only 2 to 8.
                        i = Choose(ne, quali, finestre, quali, finestre, quali, finestre, quali, finestre)
                        Dim j As Object
                        ' The target is ne + 8: ne = 2 gives 10 and ne = 8 gives 16.
                        j = Choose(ne, 9, 10, 11, 12, 13, 14, 15, 16)
                        ' diff is -1 on the last step and stays 0 for ne 2 to 7. As integers, -1
                        ' and 0 are the values Visual Basic gives True and False. So this argument
                        ' lines up with True only at ne = 8, while every other
                        ' att_risposta_mult_im call in the module passes False.
                        If ne = 8 Then diff = -1
                        If ne < 8 Then diff = 0
                        att_risp.att_risposta_mult_im(i, j, True, diff)

                    ' Same lists and targets as the first pass, but the fourth argument is always
                    ' False. The -1 used at ne = 8 therefore applies only when sotto_es is 1.
                    Case Is > 1 '-------------------------------------------------> sotto-sottoesercizio 2
                        Dim quali, finestre As Object
                        quali = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}
                        finestre = {13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24}
                        Dim i As Object
                        i = Choose(ne, quali, finestre, quali, finestre, quali, finestre, quali, finestre)
                        Dim j As Object
                        j = Choose(ne, 9, 10, 11, 12, 13, 14, 15, 16)
                        att_risp.att_risposta_mult_im(i, j, True, False)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Repeats the layout, arrays and flow of esercizio01. It differs in the instruction text, in
    ''' the blocks pre-placed on the tabs, and in how Choose pairs the two position lists across
    ''' steps.
    ''' </summary>
    Private Sub esercizio02()
        '-------------------------------------------------------------
        'richiama testi esercizio
        '-------------------------------------------------------------
        Select Case ne
            Case 1   '----------------------------------------------> sottoesercizio 1
                Select Case sotto_es
                    Case 1 '-------------------------------------------> sotto-sottoesercizio 1
                        Dim ind As Object
                        ind = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        If ind = "inizio" Then
                            Dim tx1, tx2, x, y As Object
                            tx1 = "Luca is placing the logic blocks " &
                                    "in the boxes according to a certain " &
                                    "rule (two big ones and …). Find the rule " &
                                    "and complete the pattern."
                            tx2 = ""
                            ' tx2 is empty here, unlike esercizio01; the numeric arguments are
                            ' unchanged.
                            prep_cons.p_cons8(tx1, 90, 14, 12, 2, True, tx2, 1)

                            'scrivo coordinate
                            'scrivo coordinate nella tabella
                            Dim d_tx, f_tx, col As Object
                            Dim ne_r, ne_c As Object
                            col = System.Drawing.Color.Black
                            ne_r = 1
                            ne_c = 3
                            d_tx = {70}
                            f_tx = {70}
                            x = GeneralHelpers.calc_posx(5, 69, 2, 8)
                            y = GeneralHelpers.calc_posy(150, 69, 2, 8)
                            prep_sh.p_s1(f_tx, d_tx, x, y, ne_c, ne_r, col)

                            'posizionamento blocchi logici
                            Dim dove_col, dove_rig, dimf As Object
                            'inizializzo le griglie per avere i parametri del blocco
                            dove_col = New Integer(0) {}
                            dove_rig = New Integer(0) {}
                            x = GeneralHelpers.calc_posx(5, 70, 3, 8)
                            y = GeneralHelpers.calc_posy(400, 70, 3, 8)
                            dimf = {0.7}
                            Dim seq As Object
                            seq = {31, 33, 35, 37, 40, 42, 44, 46, 47, 49, 51, 53, 55, 57, 59,
                                    61, 64, 66, 68, 70, 71, 73, 75, 77}
                            prep_ins.p_blocc_log(dove_col, dove_rig, x, y, dimf, seq)

                            Dim col_ini, r_ini, linguetta, sotto_quadr
                            col_ini = {1, 2, 3, 4, 5, 6, 7, 8}
                            ' Different starting blocks from esercizio01. Index 1 still opens the
                            ' row, followed by 6, 24, 17, 3, 12, 20, 23; all lie within 1..24 and
                            ' none repeats.
                            r_ini = {1, 6, 24, 17, 3, 12, 20, 23}
                            linguetta = s1_t
                            sotto_quadr = pt
                            For a = 0 To UBound(r_ini)
                                x = linguetta(col_ini(a)).Left + ((linguetta(col_ini(a)).Width - sotto_quadr(r_ini(a)).Width) / 2)
                                y = linguetta(col_ini(a)).Top + ((linguetta(col_ini(a)).Height - sotto_quadr(r_ini(a)).Height) / 2)
                                sotto_quadr(r_ini(a)).location = New System.Drawing.Point(x, y)
                                sotto_quadr(r_ini(a)).Enabled = False
                            Next

                            Dim dove As Object
                            If ne = 1 Then
                                ' Matches quali below, which Choose selects for ne = 1 and ne = 2.
                                dove = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}
                            End If
                            att_risp.att_risposta_mult_im(dove, 9, True, False)

                        End If

                    Case Is > 1 '-------------------------------------------------> sotto-sottoesercizio 2
                        att_risp.att_risposta_mult_im({9, 10, 11}, 9, True, False)
                End Select
            Case 2, 3, 4, 5, 6, 7, 8 '------------------------------------------------------> sottoesercizi 2-8
                Select Case sotto_es
                    Case 1 '-------------------------------------------> sotto-sottoesercizio 1
                        'rispota multipla
                        Dim diff As Integer
                        diff = 0
                        Dim quali, finestre As Object
                        quali = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}
                        finestre = {13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24}
                        Dim i As Object
                        ' Steps are taken in pairs: ne 1–2 and 5–6 take quali, ne 3–4 and 7–8 take
                        ' finestre. For example, ne = 6 gives quali and ne = 7 gives finestre. The
                        ' target on the next line still rises by one per step.
                        i = Choose(ne, quali, quali, finestre, finestre, quali, quali, finestre, finestre)
                        Dim j As Object
                        j = Choose(ne, 9, 10, 11, 12, 13, 14, 15, 16)
                        ' Same rule as in esercizio01: -1 only on the last step, 0 otherwise.
                        If ne = 8 Then diff = -1
                        If ne < 8 Then diff = 0
                        att_risp.att_risposta_mult_im(i, j, True, diff)

                    Case Is > 1 '-------------------------------------------------> sotto-sottoesercizio 2
                        Dim quali, finestre As Object
                        quali = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}
                        finestre = {13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24}
                        Dim i As Object
                        ' Keeps the same pairing as the first-pass line above. Otherwise a step
                        ' would pass a different list on its later passes than on its first.
                        i = Choose(ne, quali, quali, finestre, finestre, quali, quali, finestre, finestre)
                        Dim j As Object
                        j = Choose(ne, 9, 10, 11, 12, 13, 14, 15, 16)
                        att_risp.att_risposta_mult_im(i, j, True, False)
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Follows esercizio01's structure with smaller, uneven lists. quali has nine positions and
    ''' finestre has eight, and Choose alternates them by odd and even ne.
    ''' </summary>
    Private Sub esercizio03()
        '-------------------------------------------------------------
        'richiama testi esercizio
        '-------------------------------------------------------------
        Select Case ne
            Case 1   '----------------------------------------------> sottoesercizio 1
                Select Case sotto_es
                    Case 1 '-------------------------------------------> sotto-sottoesercizio 1
                        Dim ind As Object
                        ind = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        If ind = "inizio" Then
                            Dim tx1, tx2, x, y As Object
                            ' Same p_cons8 call as the previous exercise, with only the
                            ' instruction changed and tx2 left empty.
                            tx1 = "Find the rule in this sequence of blocks and complete the boxes. " &
                                    "Attention! This time the rule is no longer based on size but on…"
                            tx2 = ""
                            prep_cons.p_cons8(tx1, 90, 14, 12, 2, True, tx2, 1)

                            'scrivo coordinate
                            'scrivo coordinate nella tabella
                            Dim d_tx, f_tx, col As Object
                            Dim ne_r, ne_c As Object
                            col = System.Drawing.Color.Black
                            ne_r = 1
                            ne_c = 3
                            d_tx = {70}
                            f_tx = {70}
                            x = GeneralHelpers.calc_posx(5, 69, 2, 8)
                            y = GeneralHelpers.calc_posy(150, 69, 2, 8)
                            prep_sh.p_s1(f_tx, d_tx, x, y, ne_c, ne_r, col)

                            'posizionamento blocchi logici
                            Dim dove_col, dove_rig, dimf As Object
                            'inizializzo le griglie per avere i parametri del blocco
                            dove_col = New Integer(0) {}
                            dove_rig = New Integer(0) {}
                            x = GeneralHelpers.calc_posx(5, 70, 3, 8)
                            y = GeneralHelpers.calc_posy(400, 70, 3, 8)
                            dimf = {0.7}
                            Dim seq As Object
                            seq = {31, 33, 35, 37, 40, 42, 44, 46, 47, 49, 51, 53, 55, 57, 59,
                                    61, 64, 66, 68, 70, 71, 73, 75, 77}
                            prep_ins.p_blocc_log(dove_col, dove_rig, x, y, dimf, seq)

                            Dim col_ini, r_ini, linguetta, sotto_quadr
                            col_ini = {1, 2, 3, 4, 5, 6, 7, 8}
                            ' Blocks pre-placed on tabs 1–8 for this exercise: 1, 20, 15, 17, 3,
                            ' 8, 2, 6, all within 1..24 and none repeated.
                            r_ini = {1, 20, 15, 17, 3, 8, 2, 6}
                            linguetta = s1_t
                            sotto_quadr = pt
                            For a = 0 To UBound(r_ini)
                                x = linguetta(col_ini(a)).Left + ((linguetta(col_ini(a)).Width - sotto_quadr(r_ini(a)).Width) / 2)
                                y = linguetta(col_ini(a)).Top + ((linguetta(col_ini(a)).Height - sotto_quadr(r_ini(a)).Height) / 2)
                                sotto_quadr(r_ini(a)).location = New System.Drawing.Point(x, y)
                                sotto_quadr(r_ini(a)).Enabled = False
                            Next

                            Dim dove As Object
                            If ne = 1 Then
                                ' Nine positions, the same as quali in steps 2–8 below, so the
                                ' first step passes the list Choose would pick for ne = 1.
                                dove = {1, 2, 3, 4, 12, 13, 14, 15, 16}
                            End If
                            att_risp.att_risposta_mult_im(dove, 9, True, False)

                        End If

                    Case Is > 1 '-------------------------------------------------> sotto-sottoesercizio 2
                        att_risp.att_risposta_mult_im({9, 10, 11}, 9, True, False)
                End Select
            Case 2, 3, 4, 5, 6, 7, 8 '------------------------------------------------------> sottoesercizi 2-8
                Select Case sotto_es
                    Case 1 '-------------------------------------------> sotto-sottoesercizio 1
                        'rispota multipla
                        Dim diff As Integer
                        diff = 0
                        Dim quali, finestre As Object
                        ' quali holds 1–4 and 12–16 (nine entries); finestre holds 5–8 and 17–20
                        ' (eight). Positions 9–11 appear in neither. Odd ne picks quali and even
                        ' ne picks finestre; for example, ne = 5 gives quali.
                        quali = {1, 2, 3, 4, 12, 13, 14, 15, 16}
                        finestre = {5, 6, 7, 8, 17, 18, 19, 20}
                        Dim i As Object
                        i = Choose(ne, quali, finestre, quali, finestre, quali, finestre, quali, finestre)
                        Dim j As Object
                        ' Target rises from 9 at ne = 1 to 16 at ne = 8, as in the other block
                        ' exercises.
                        j = Choose(ne, 9, 10, 11, 12, 13, 14, 15, 16)
                        If ne = 8 Then diff = -1
                        If ne < 8 Then diff = 0
                        att_risp.att_risposta_mult_im(i, j, True, diff)

                    Case Is > 1 '-------------------------------------------------> sotto-sottoesercizio 2
                        Dim quali, finestre As Object
                        ' Must stay identical to the first-pass lists above so that both passes of
                        ' a step use the same positions.
                        quali = {1, 2, 3, 4, 12, 13, 14, 15, 16}
                        finestre = {5, 6, 7, 8, 17, 18, 19, 20}
                        Dim i As Object
                        i = Choose(ne, quali, finestre, quali, finestre, quali, finestre, quali, finestre)
                        Dim j As Object
                        j = Choose(ne, 9, 10, 11, 12, 13, 14, 15, 16)
                        att_risp.att_risposta_mult_im(i, j, True, False)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Same structure again. Here quali and finestre split positions 1–24 into alternating pairs.
    ''' </summary>
    Private Sub esercizio04()
        '-------------------------------------------------------------
        'richiama testi esercizio
        '-------------------------------------------------------------
        Select Case ne
            Case 1   '----------------------------------------------> sottoesercizio 1
                Select Case sotto_es
                    Case 1 '-------------------------------------------> sotto-sottoesercizio 1
                        Dim ind As Object
                        ind = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        If ind = "inizio" Then
                            Dim tx1, tx2, x, y As Object
                            tx1 = "Find the rule in this sequence of blocks and complete the boxes."
                            tx2 = ""
                            prep_cons.p_cons8(tx1, 90, 14, 12, 2, True, tx2, 1)

                            'scrivo coordinate
                            'scrivo coordinate nella tabella
                            Dim d_tx, f_tx, col As Object
                            Dim ne_r, ne_c As Object
                            col = System.Drawing.Color.Black
                            ne_r = 1
                            ne_c = 3
                            d_tx = {70}
                            f_tx = {70}
                            x = GeneralHelpers.calc_posx(5, 69, 2, 8)
                            y = GeneralHelpers.calc_posy(150, 69, 2, 8)
                            prep_sh.p_s1(f_tx, d_tx, x, y, ne_c, ne_r, col)

                            'posizionamento blocchi logici
                            Dim dove_col, dove_rig, dimf As Object
                            'inizializzo le griglie per avere i parametri del blocco
                            dove_col = New Integer(0) {}
                            dove_rig = New Integer(0) {}
                            x = GeneralHelpers.calc_posx(5, 70, 3, 8)
                            y = GeneralHelpers.calc_posy(400, 70, 3, 8)
                            dimf = {0.7}
                            Dim seq As Object
                            seq = {31, 33, 35, 37, 40, 42, 44, 46, 47, 49, 51, 53, 55, 57, 59,
                                    61, 64, 66, 68, 70, 71, 73, 75, 77}
                            prep_ins.p_blocc_log(dove_col, dove_rig, x, y, dimf, seq)

                            Dim col_ini, r_ini, linguetta, sotto_quadr
                            col_ini = {1, 2, 3, 4, 5, 6, 7, 8}
                            ' Blocks pre-placed on tabs 1–8 for this exercise: 1, 7, 17, 8, 22,
                            ' 11, 2, 23.
                            r_ini = {1, 7, 17, 8, 22, 11, 2, 23}
                            linguetta = s1_t
                            sotto_quadr = pt
                            For a = 0 To UBound(r_ini)
                                x = linguetta(col_ini(a)).Left + ((linguetta(col_ini(a)).Width - sotto_quadr(r_ini(a)).Width) / 2)
                                y = linguetta(col_ini(a)).Top + ((linguetta(col_ini(a)).Height - sotto_quadr(r_ini(a)).Height) / 2)
                                sotto_quadr(r_ini(a)).location = New System.Drawing.Point(x, y)
                                sotto_quadr(r_ini(a)).Enabled = False
                            Next

                            Dim dove As Object
                            If ne = 1 Then
                                ' The same twelve positions as quali in steps 2–8.
                                dove = {1, 2, 5, 6, 9, 10, 13, 14, 17, 18, 21, 22}
                            End If
                            att_risp.att_risposta_mult_im(dove, 9, True, False)

                        End If

                    Case Is > 1 '-------------------------------------------------> sotto-sottoesercizio 2
                        att_risp.att_risposta_mult_im({9, 10, 11}, 9, True, False)
                End Select
            Case 2, 3, 4, 5, 6, 7, 8 '------------------------------------------------------> sottoesercizi 2-8
                Select Case sotto_es
                    Case 1 '-------------------------------------------> sotto-sottoesercizio 1
                        'rispota multipla
                        Dim diff As Integer
                        diff = 0
                        Dim quali, finestre As Object
                        ' quali takes the first two of every four positions (1, 2, 5, 6, …, 21,
                        ' 22) and finestre the other two (3, 4, 7, 8, …, 23, 24), so together they
                        ' cover 1–24 once each. Odd ne picks quali and even ne picks finestre.
                        quali = {1, 2, 5, 6, 9, 10, 13, 14, 17, 18, 21, 22}
                        finestre = {3, 4, 7, 8, 11, 12, 15, 16, 19, 20, 23, 24}
                        Dim i As Object
                        i = Choose(ne, quali, finestre, quali, finestre, quali, finestre, quali, finestre)
                        Dim j As Object
                        j = Choose(ne, 9, 10, 11, 12, 13, 14, 15, 16)
                        If ne = 8 Then diff = -1
                        If ne < 8 Then diff = 0
                        att_risp.att_risposta_mult_im(i, j, True, diff)

                    Case Is > 1 '-------------------------------------------------> sotto-sottoesercizio 2
                        Dim quali, finestre As Object
                        ' Copies of the first-pass lists; both copies must change together.
                        quali = {1, 2, 5, 6, 9, 10, 13, 14, 17, 18, 21, 22}
                        finestre = {3, 4, 7, 8, 11, 12, 15, 16, 19, 20, 23, 24}
                        Dim i As Object
                        i = Choose(ne, quali, finestre, quali, finestre, quali, finestre, quali, finestre)
                        Dim j As Object
                        j = Choose(ne, 9, 10, 11, 12, 13, 14, 15, 16)
                        att_risp.att_risposta_mult_im(i, j, True, False)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' A number-table exercise. On the first pass it builds a table from the 15-entry tx4 via p_t4
    ''' with the opening values of a sequence. It then registers the expected values for the
    ''' remaining cells with att_scrivi_tab_t4_3. Later passes repeat only that registration. Only
    ''' ne = 1 is handled, so other steps make no calls.
    ''' </summary>
    Private Sub esercizio05()
        '-------------------------------------------------------------
        'richiama testi esercizio
        '-------------------------------------------------------------
        Select Case ne
            Case 1   '----------------------------------------------> sottoesercizio 1
                Select Case sotto_es
                    Case 1 '-------------------------------------------> sotto-sottoesercizio 1
                        Dim ind1, ind2 As Object
                        ind1 = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        ' Both memorizza calls run before the check. The first sets the twelfth
                        ' optional argument and the second sets the fourteenth. Only the first
                        ' result decides whether the table is built.
                        ind2 = GeneralHelpers.memorizza(, , , , , , , , , , , , , True)
                        If ind1 = "inizio" Then
                            Dim tx1, tx2 As Object
                            Dim dove_t, dim_t, col_t, col_sf_t, pos_col, pos_r, tx4, col_t_stamp As Object
                            '-------------------------testi
                            tx1 = "Find the rule in this sequence of numbers and continue it until all the boxes are filled."
                            ' The help text comes from spieg_scrivi_tab_t_3 rather than a literal.
                            ' p_cons8 then receives 18 and 1 where the block exercises pass 14 and
                            ' 2.
                            tx2 = spieg_scrivi_tab_t_3
                            '-------------------------richiama testi
                            prep_cons.p_cons8(tx1, 90, 18, 12, 1, True, tx2, 1)
                            '------------------------------------------------------------------
                            'preparazione tabella
                            col_sf_t = {New System.Drawing.Font("arial", 32 * rsh, FontStyle.Bold)}
                            ' Together with the font built above (bold Arial at 32 scaled by rsh,
                            ' so rsh = 1.5 gives 48), these one-element arrays supply text colour
                            ' black, stamp colour yellow, dim_t 90 and dove_t 60 to p_t4.
                            col_t = {System.Drawing.Color.Black}
                            dim_t = {90}
                            dove_t = {60}
                            ' The table origin uses 3 and 5 as the last two arguments. pos_col
                            ' also sets how many cells the loops below prepare.
                            pos_col = calc_posx(43, 89, 3, 5)
                            pos_r = calc_posy(150, 59, 3, 5)
                            col_t_stamp = {System.Drawing.Color.Yellow}
                            ' Fifteen cells: the first four hold 2, 4, 6, 8 and the other eleven
                            ' start empty.
                            tx4 = {"2", "4", "6", "8", "", "", "", "", "", "", "", "", "", "", ""}

                            p_t4(dove_t, dim_t, tx4, pos_col, pos_r, col_t_stamp, col_t, col_sf_t)

                            'prepara le tabelle ad accogliere il testo, eseguire in tutti gli interventi
                            For a = 1 To UBound(pos_col) + 1
                                ' Runs over t4_t(1) to t4_t(n), where n = UBound(pos_col) + 1 is
                                ' the number of entries in pos_col. t4_t must be indexed from 1 up
                                ' to at least n.
                                t4_t(a).autosize = False
                            Next

                            For a = 1 To UBound(pos_col) + 1
                                t4_t(a).multiline = True
                            Next
                            For a = 1 To UBound(pos_col) + 1
                                ' BringToFront runs last, after autosize and multiline are set on
                                ' every cell, so each cell ends in front of sibling controls in
                                ' its parent's z-order.
                                t4_t(a).BringToFront()
                            Next

                            Dim dove_col, tx_scr2 As Object
                            ' Cells 5–15 (eleven cells) receive 10 through 30 in steps of 2,
                            ' continuing 2, 4, 6, 8: cell 5 pairs with "10" and cell 15 with "30".
                            ' Both arrays must keep the same length and matching order.
                            dove_col = {5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15}
                            tx_scr2 = {"10", "12", "14", "16", "18", "20", "22", "24", "26", "28", "30"}
                            att_scrivi_tab_t4_3(tx_scr2, dove_col, True)

                        End If


                    ' Later passes skip the table build and repeat only the registration with the
                    ' same arrays as above. The two copies must be kept identical.
                    Case Is > 1 '-------------------------------------------------> sotto-sottoesercizio 2
                        Dim dove_col, tx_scr2 As Object
                        dove_col = {5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15}
                        tx_scr2 = {"10", "12", "14", "16", "18", "20", "22", "24", "26", "28", "30"}
                        att_scrivi_tab_t4_3(tx_scr2, dove_col, True)

                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same table build as esercizio05 with a different sequence: eight given cells and seven to
    ''' fill instead of four and eleven.
    ''' </summary>
    Private Sub esercizio06()
        '-------------------------------------------------------------
        'richiama testi esercizio
        '-------------------------------------------------------------
        Select Case ne
            Case 1   '----------------------------------------------> sottoesercizio 1
                Select Case sotto_es
                    Case 1 '-------------------------------------------> sotto-sottoesercizio 1
                        Dim ind1, ind2 As Object
                        ind1 = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        ind2 = GeneralHelpers.memorizza(, , , , , , , , , , , , , True)
                        If ind1 = "inizio" Then
                            Dim tx1, tx2 As Object
                            Dim dove_t, dim_t, col_t, col_sf_t, pos_col, pos_r, tx4, col_t_stamp As Object
                            '-------------------------testi
                            tx1 = "Find the rule in this sequence of numbers and continue it until all the boxes are filled."
                            tx2 = spieg_scrivi_tab_t_3
                            '-------------------------richiama testi
                            prep_cons.p_cons8(tx1, 90, 18, 12, 1, True, tx2, 1)
                            '------------------------------------------------------------------
                            'preparazione tabella
                            col_sf_t = {New System.Drawing.Font("arial", 32 * rsh, FontStyle.Bold)}
                            col_t = {System.Drawing.Color.Black}
                            dim_t = {90}
                            dove_t = {60}
                            pos_col = calc_posx(43, 89, 3, 5)
                            pos_r = calc_posy(150, 59, 3, 5)
                            col_t_stamp = {System.Drawing.Color.Yellow}
                            ' The eight given values alternate +2 and −1: 0, 2, 1, 3, 2, 4, 3, 5.
                            ' Cells 9–15 are left empty.
                            tx4 = {"0", "2", "1", "3", "2", "4", "3", "5", "", "", "", "", "", "", ""}

                            p_t4(dove_t, dim_t, tx4, pos_col, pos_r, col_t_stamp, col_t, col_sf_t)

                            'prepara le tabelle ad accogliere il testo, eseguire in tutti gli interventi
                            For a = 1 To UBound(pos_col) + 1
                                t4_t(a).autosize = False
                            Next

                            For a = 1 To UBound(pos_col) + 1
                                t4_t(a).multiline = True
                            Next
                            For a = 1 To UBound(pos_col) + 1
                                t4_t(a).BringToFront()
                            Next

                            Dim dove_col, tx_scr2 As Object
                            ' Continues the +2/−1 rule from 5: 5 − 1 = 4, 4 + 2 = 6, 6 − 1 = 5,
                            ' and so on up to 7 in cell 15. That gives seven cells and seven
                            ' values.
                            dove_col = {9, 10, 11, 12, 13, 14, 15}
                            tx_scr2 = {"4", "6", "5", "7", "6", "8", "7"}
                            att_scrivi_tab_t4_3(tx_scr2, dove_col, True)

                        End If


                    Case Is > 1 '-------------------------------------------------> sotto-sottoesercizio 2
                        Dim dove_col, tx_scr2 As Object
                        ' Must match the first-pass arrays exactly.
                        dove_col = {9, 10, 11, 12, 13, 14, 15}
                        tx_scr2 = {"4", "6", "5", "7", "6", "8", "7"}
                        att_scrivi_tab_t4_3(tx_scr2, dove_col, True)

                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Same table build as esercizio06; only the given values and expected answers change.
    ''' </summary>
    Private Sub esercizio07()
        '-------------------------------------------------------------
        'richiama testi esercizio
        '-------------------------------------------------------------
        Select Case ne
            Case 1   '----------------------------------------------> sottoesercizio 1
                Select Case sotto_es
                    Case 1 '-------------------------------------------> sotto-sottoesercizio 1
                        Dim ind1, ind2 As Object
                        ind1 = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        ind2 = GeneralHelpers.memorizza(, , , , , , , , , , , , , True)
                        If ind1 = "inizio" Then
                            Dim tx1, tx2 As Object
                            Dim dove_t, dim_t, col_t, col_sf_t, pos_col, pos_r, tx4, col_t_stamp As Object
                            '-------------------------testi
                            tx1 = "Find the rule in this sequence of numbers and continue it until all the boxes are filled."
                            tx2 = spieg_scrivi_tab_t_3
                            '-------------------------richiama testi
                            prep_cons.p_cons8(tx1, 90, 18, 12, 1, True, tx2, 1)
                            '------------------------------------------------------------------
                            'preparazione tabella
                            col_sf_t = {New System.Drawing.Font("arial", 32 * rsh, FontStyle.Bold)}
                            col_t = {System.Drawing.Color.Black}
                            dim_t = {90}
                            dove_t = {60}
                            pos_col = calc_posx(43, 89, 3, 5)
                            pos_r = calc_posy(150, 59, 3, 5)
                            col_t_stamp = {System.Drawing.Color.Yellow}
                            ' The given values alternate +10 and −5: 0, 10, 5, 15, 10, 20, 15, 25.
                            tx4 = {"0", "10", "5", "15", "10", "20", "15", "25", "", "", "", "", "", "", ""}

                            p_t4(dove_t, dim_t, tx4, pos_col, pos_r, col_t_stamp, col_t, col_sf_t)

                            'prepara le tabelle ad accogliere il testo, eseguire in tutti gli interventi
                            For a = 1 To UBound(pos_col) + 1
                                t4_t(a).autosize = False
                            Next

                            For a = 1 To UBound(pos_col) + 1
                                t4_t(a).multiline = True
                            Next
                            For a = 1 To UBound(pos_col) + 1
                                t4_t(a).BringToFront()
                            Next

                            Dim dove_col, tx_scr2 As Object
                            ' Continues from 25: 25 − 5 = 20, 20 + 10 = 30, 30 − 5 = 25, and so
                            ' on, ending at 35 in cell 15.
                            dove_col = {9, 10, 11, 12, 13, 14, 15}
                            tx_scr2 = {"20", "30", "25", "35", "30", "40", "35"}
                            att_scrivi_tab_t4_3(tx_scr2, dove_col, True)

                        End If


                    Case Is > 1 '-------------------------------------------------> sotto-sottoesercizio 2
                        Dim dove_col, tx_scr2 As Object
                        dove_col = {9, 10, 11, 12, 13, 14, 15}
                        tx_scr2 = {"20", "30", "25", "35", "30", "40", "35"}
                        att_scrivi_tab_t4_3(tx_scr2, dove_col, True)

                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Same table build once more, with a descending sequence.
    ''' </summary>
    Private Sub esercizio08()
        '-------------------------------------------------------------
        'richiama testi esercizio
        '-------------------------------------------------------------
        Select Case ne
            Case 1   '----------------------------------------------> sottoesercizio 1
                Select Case sotto_es
                    Case 1 '-------------------------------------------> sotto-sottoesercizio 1
                        Dim ind1, ind2 As Object
                        ind1 = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        ind2 = GeneralHelpers.memorizza(, , , , , , , , , , , , , True)
                        If ind1 = "inizio" Then
                            Dim tx1, tx2 As Object
                            Dim dove_t, dim_t, col_t, col_sf_t, pos_col, pos_r, tx4, col_t_stamp As Object
                            '-------------------------testi
                            tx1 = "Find the rule in this sequence of numbers and continue it until all the boxes are filled."
                            tx2 = spieg_scrivi_tab_t_3
                            '-------------------------richiama testi
                            prep_cons.p_cons8(tx1, 90, 18, 12, 1, True, tx2, 1)
                            '------------------------------------------------------------------
                            'preparazione tabella
                            col_sf_t = {New System.Drawing.Font("arial", 32 * rsh, FontStyle.Bold)}
                            col_t = {System.Drawing.Color.Black}
                            dim_t = {90}
                            dove_t = {60}
                            pos_col = calc_posx(43, 89, 3, 5)
                            pos_r = calc_posy(150, 59, 3, 5)
                            col_t_stamp = {System.Drawing.Color.Yellow}
                            ' A descending pattern of −2 then +1, from 12 down to 7 over eight
                            ' cells.
                            tx4 = {"12", "10", "11", "9", "10", "8", "9", "7", "", "", "", "", "", "", ""}

                            p_t4(dove_t, dim_t, tx4, pos_col, pos_r, col_t_stamp, col_t, col_sf_t)

                            'prepara le tabelle ad accogliere il testo, eseguire in tutti gli interventi
                            For a = 1 To UBound(pos_col) + 1
                                t4_t(a).autosize = False
                            Next

                            For a = 1 To UBound(pos_col) + 1
                                t4_t(a).multiline = True
                            Next
                            For a = 1 To UBound(pos_col) + 1
                                t4_t(a).BringToFront()
                            Next

                            Dim dove_col, tx_scr2 As Object
                            ' Continues from 7: 7 + 1 = 8, 8 − 2 = 6, 6 + 1 = 7, and so on, ending
                            ' at 5 in cell 15.
                            dove_col = {9, 10, 11, 12, 13, 14, 15}
                            tx_scr2 = {"8", "6", "7", "5", "6", "4", "5"}
                            att_scrivi_tab_t4_3(tx_scr2, dove_col, True)

                        End If


                    Case Is > 1 '-------------------------------------------------> sotto-sottoesercizio 2
                        Dim dove_col, tx_scr2 As Object
                        dove_col = {9, 10, 11, 12, 13, 14, 15}
                        tx_scr2 = {"8", "6", "7", "5", "6", "4", "5"}
                        att_scrivi_tab_t4_3(tx_scr2, dove_col, True)

                End Select
        End Select
    End Sub
    Private Sub esercizio09()
    End Sub
    Private Sub esercizio10()
    End Sub
    Private Sub esercizio11()
    End Sub
    Private Sub esercizio12()
    End Sub


    ''' <summary>
    ''' Picks one of two paths by whether MainForm.rit is visible. Hidden calls p_schermo only.
    ''' Visible resets n_intervento to 0, runs scarica_tutto, then enters ritorno for the current
    ''' esercx, so both calls see n_intervento as 0.
    ''' </summary>
    Sub inizio()
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' Resets the shared progress state to the first step of exercise 1 before calling
    ''' prep_intervento, so that call sees esercx = 1, ne = 1 and sotto_es = 1.
    ''' </summary>
    Sub prep_int()
        ' The values match the ne cases each exercise routine handles. eserc(1) to eserc(4) are 8,
        ' matching ne 1–8 in esercizio01–04. eserc(5) to eserc(8) are 1, matching the single ne
        ' case in esercizio05–08. eserc(9) to eserc(12) are 0.
        eserc(1) = 8
        eserc(2) = 8
        eserc(3) = 8
        eserc(4) = 8
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' 8 is the highest esercx for which ritorno calls an exercise routine. ritorno displays
        ' ult_eserc − esercx.
        ult_eserc = 8
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub

    ''' <summary>
    ''' A public way into the Private ritorno, so code outside this module can run the current
    ''' exercise.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many exercises follow the current one: esercx = 3 with ult_eserc = 8 displays
        ' 5, and exercise 8 displays 0. It runs before the dispatch, so the counter updates even
        ' when no Case calls a routine.
        MainForm.conta_es.text = ult_eserc - esercx
        '------------------------------------------
        'richiama esercizio che mi interessa
        '-------------------------------------------------------------
        Select Case esercx
            Case 1 '----------------------------------------> esercizio 1
                esercizio01()
            Case 2 '----------------------------------------> esercizio 2
                esercizio02()
            Case 3 '----------------------------------------> esercizio 3
                esercizio03()
            Case 4 '----------------------------------------> esercizio 4
                esercizio04()
            Case 5 '----------------------------------------> esercizio 5
                esercizio05()
            Case 6 '----------------------------------------> esercizio 6
                esercizio06()
            Case 7 '----------------------------------------> esercizio 7
                esercizio07()
            Case 8 '----------------------------------------> esercizio 8
                esercizio08()
            Case 9 '----------------------------------------> esercizio 9
            Case 10 '---------------------------------------> esercizio 10
            Case 11 '---------------------------------------> esercizio 11
            Case 12
        End Select

        '-------------------------------------------------------------
    End Sub
End Module
