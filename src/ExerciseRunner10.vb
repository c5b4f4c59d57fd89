''' <summary>
''' Runs a set of number exercises: previous and next, comparison signs, and ascending and
''' descending ordering, with five exercises that have bodies. prep_int flags exercises 1 to 5, sets
''' ult_eserc to 5 and resets esercx, ne and the sub-step counters to 1 before
''' ScreenSetup.prep_intervento. inizio then either runs the current exercise again through ritorno
''' or hands the screen to ScreenSetup.p_schermo, and ritorno picks the exercise routine from
''' esercx. Each exercise routine acts only when ne is 1. On sub-step 1, and only if memorizza
''' returns "inizio", it passes instruction text, layout values and item text to p_ routines and
''' then gives the expected answers to an att_ routine. On later sub-steps it only passes the same
''' answer data to the att_ routine again.
''' </summary>
Module ExerciseRunner10

    ''' <summary>
    ''' Multiple-choice exercise: six questions on previous and next, each with two candidate
    ''' answers. The correct answers are picked out by their 1-based position in the answer list.
    ''' </summary>
    Private Sub esercizio01()
        'STAMPA CONSEGNA + PRIMI DUE ESERCIZI
        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    ' memorizza is called twice with different flag arguments set; only the first
                    ' result, inizio, decides whether anything is drawn.
                    Dim inizio As Object = memorizza(, , , , , , , , , , , True)
                    Dim fine As Object = memorizza(, , , , , , , , , , , , , True)
                    '——————————————————————————————————————
                    '————————————— inserisce le informazioni per la consegna (cons8)
                    If inizio = "inizio" Then
                        ' When memorizza does not return "inizio", sub-step 1 draws nothing and
                        ' arms no check in this routine.
                        Dim t = "PREVIOUS and NEXT" & vbLf & "For each of the questions you see below, two answers have been provided. Indicate the correct one."
                        Dim t_voce = ""
                        p_cons8(t, 100, 16, 12, 2, True, t_voce, 3)
                        '————————————————————————
                        Dim t1 = "On the number line, which number comes before 5?"
                        Dim t2 = "On the number line, which number comes after 5?"
                        Dim t3 = "What does 'previous' mean?"
                        Dim t4 = "What does 'next' mean?"
                        Dim t5 = "Which number is the previous of 7?"
                        Dim t6 = "Which number is the next of 7?"

                        Dim dim_carht = {40}
                        Dim pos_y = {230}
                        Dim br_testo = New Object() {t1, t2, t3, t4, t5, t6}
                        Dim x = calc_posx(20, 68, 6, 1)
                        Dim y = calc_posy(150, 70, 6, 1)
                        Dim dim_car = New Drawing.Font() {
                            New Drawing.Font("arial", 12 * rsh, Drawing.FontStyle.Bold)
                        }
                        Dim tp = {1}
                        Dim nct(0) As Integer
                        Dim c6 = New Drawing.Color() {Drawing.Color.Black}
                        Dim col_sfondo = New Drawing.Color() {Drawing.Color.Transparent}
                        p_l1_11(dim_carht, pos_y, br_testo, x, y, dim_car, tp, nct, c6, col_sfondo)

                        ' The answer variables are reused, two per question in question order: t1
                        ' and t2 belong to question 1, t3 and t4 to question 2, and so on up to
                        ' t11 and t12 for question 6.
                        t1 = "The number 4"
                        t2 = "The number 6"
                        t3 = "The number 4"
                        t4 = "The number 6"
                        t5 = "That comes before"
                        t6 = "That comes after"
                        Dim t7 = "That comes before"
                        Dim t8 = "That comes after"
                        Dim t9 = "The number 8"
                        Dim t10 = "The number 6"
                        Dim t11 = "The number 8"
                        Dim t12 = "The number 6"

                        dim_car = New Drawing.Font() {
                            New Drawing.Font("arial", 12 * rsh, Drawing.FontStyle.Bold)
                        }
                        pos_y = {145}
                        dim_carht = {36}
                        x = calc_posx(250, 145, 6, 2)
                        ' Uses the same y start (150) and step (70) as the question rows, with 2
                        ' instead of 1 as the last argument.
                        y = calc_posy(150, 70, 6, 2)
                        Dim c_risp = New Drawing.Color() {Drawing.Color.DarkGray}
                        br_testo = New Object() {t1, t2, t3, t4, t5, t6, t7, t8, t9, t10, t11, t12}
                        p_c(dim_carht, pos_y, br_testo, x, y, c_risp, dim_car)
                        ' The correct positions in br_testo are 1 ("The number 4", before 5), 4
                        ' ("The number 6", after 5), 5 and 8 (the meanings of previous and next),
                        ' 10 ("The number 6", previous of 7) and 11 ("The number 8", next of 7).
                        att_risposte_c({1, 4, 5, 8, 10, 11}, False)
                    End If
                Case Is > 1
                    ' Later sub-steps draw nothing and only pass the answer positions again, so
                    ' this list must match the one given at first entry.
                    att_risposte_c({1, 4, 5, 8, 10, 11}, False)
            End Select
        End If
    End Sub
    '——————————————————————————————————————————————————————————————
    Private Sub esercizio02()
        ' Fill-in table: a three-column grid with a header row and nine given numbers, where the
        ' user types the previous and the next of each number.
        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    Dim inizio = memorizza(, , , , , , , , , , , True)
                    Dim fine = memorizza(, , , , , , , , , , , , , True)
                    '—————————————————————————————————————— cons8 
                    If inizio = "inizio" Then
                        Dim t = "Write the PREVIOUS and the NEXT of the numbers you see in the table."
                        Dim t_voce = "If the number typed on the keyboard is not the required one, an error is recorded immediately. " &
                        "When you finish writing a number, press 'Enter' to move to the next box."

                        p_cons8(t, 100, 18, 12, 6, True, t_voce, 1)
                        '—————————————————————————————————————————————————————————
                        Dim c2 = Drawing.Color.Yellow
                        Dim c3 = Drawing.Color.Magenta
                        Dim c4 = Drawing.Color.LightCyan
                        Dim c5 = Drawing.Color.Red
                        Dim dim_car = New Drawing.Font() {
                            New Drawing.Font("arial", 16 * rsh, Drawing.FontStyle.Bold)
                            }
                        Dim colore_testo = New Drawing.Color() {Drawing.Color.Black}
                        Dim dim_caritxt = {140}
                        Dim dim_carih = {40}
                        Dim x = calc_posx(80, 139, 10, 3)
                        Dim y = calc_posy(120, 39, 10, 3)
                        ' Gives one colour per cell in reading order: magenta, light cyan and red
                        ' for the three header cells, and yellow for the other 27 cells. The count
                        ' matches the 30 entries of br_testo.
                        Dim c6 = New Object() {c3, c4, c5,
                            c2, c2, c2, c2, c2, c2, c2, c2, c2,
                            c2, c2, c2, c2, c2, c2, c2, c2, c2,
                            c2, c2, c2, c2, c2, c2, c2, c2, c2}
                        ' Cells are listed row by row, three per row. The middle entry of each row
                        ' is the given number, and the empty strings are the boxes the user must
                        ' fill.
                        Dim br_testo = New String() {"Previous", "Number", "Next",
                            "", "7", "",
                            "", "10", "",
                            "", "29", "",
                            "", "80", "",
                            "", "128", "",
                            "", "159", "",
                            "", "100", "",
                            "", "300", "",
                            "", "400", ""}
                        p_t4(dim_carih, dim_caritxt, br_testo, x, y, c6, colore_testo, dim_car)

                        ' t4_t is indexed from 1, so running to UBound(x) + 1 visits one control
                        ' for each position computed in x.
                        For a = 1 To UBound(x) + 1
                            t4_t(a).autosize = False
                        Next
                        For a = 1 To UBound(x) + 1
                            t4_t(a).multiline = True
                        Next
                        ' nct holds the 1-based cell numbers of the blank boxes, and dt holds the
                        ' expected text in the same order. For example, cell 4 is left of 7 and
                        ' expects "6", cell 6 is right of 7 and expects "8", and cell 22 is left
                        ' of 100 and expects "99".
                        Dim nct = New Integer() {4, 6, 7, 9, 10, 12, 13, 15, 16, 18, 19, 21, 22, 24, 25, 27, 28, 30}
                        Dim dt = New String() {"6", "8", "9", "11", "28", "30", "79", "81", "127", "129", "158", "160", "99", "101", "299", "301", "399", "401"}

                        ' The routine exits right after this call. The Case Is > 1 branch builds
                        ' its own copies of nct and dt, which must be kept the same as these.
                        att_scrivi_tab_t4_3(dt, nct, True)
                        '—————————————————
                        Exit Sub
                    End If
                    '—————————————————————————————————————
                Case Is > 1
                    '-——————————————————
                    Dim nct = New Integer() {4, 6, 7, 9, 10, 12, 13, 15, 16, 18, 19, 21, 22, 24, 25, 27, 28, 30}
                    Dim dt = New String() {"6", "8", "9", "11", "28", "30", "79", "81", "127", "129", "158", "160", "99", "101", "299", "301", "399", "401"}
                    ' Later sub-steps rebuild the same two arrays and pass them again without
                    ' drawing the table.
                    att_scrivi_tab_t4_3(dt, nct, True)
                    '-——————————————————
            End Select
        End If

    End Sub
    '—————————————————————————————————————————————————————————
    Private Sub esercizio03()
        '--------------------------------- attiva
        If ne = 1 Then
            ' Comparison exercise with sixteen pairs of numbers where the user supplies the sign.
            ' The first pair, 32 > 15, is shown already solved and is left out of the answer data.
            Select Case sotto_es
                Case 1
                    Dim inizio = memorizza(, , , , , , , , , , , True)
                    Dim fine = memorizza(, , , , , , , , , , , , , True)
                    '------------------------------------- attiva cons8
                    If inizio = "inizio" Then
                        Dim t = "G R E A T E R - E Q U A L - L E S S" & vbLf & "Put the correct sign between the following pairs of numbers. (The first one is already solved.)"
                        Dim t_voce = "If the number typed on the keyboard is not the required one, an error is recorded immediately. " &
                            "When you finish writing a number, press 'Enter' to move to the next box."
                        p_cons8(t, 100, 18, 12, 5, True, t_voce, 1)
                        '----------------------------------------------------------------------
                        Dim t1 = "32 > 15"
                        ' Pairs 2 to 16 show ".." where the sign goes. Pairs 8 (120 .. 120) and 10
                        ' (75 .. 75) are equal, so their expected sign is "=".
                        Dim t2 = "53 .. 35"
                        Dim t3 = "30 .. 29"
                        Dim t4 = "80 .. 60"
                        Dim t5 = "121 .. 112"
                        Dim t6 = "153 .. 135"
                        Dim t7 = "104 .. 140"
                        Dim t8 = "120 .. 120"
                        Dim t9 = "89 .. 98"
                        Dim t10 = "75 .. 75"
                        Dim t11 = "24 .. 30"
                        Dim t12 = "180 .. 90"
                        Dim t13 = "215 .. 125"
                        Dim t14 = "400 .. 40"
                        Dim t15 = "432 .. 234"
                        Dim t16 = "544 .. 545"
                        Dim br_testo = New Object() {t1, t2, t3, t4, t5, t6, t7, t8, t9, t10, t11, t12, t13, t14, t15, t16}

                        Dim dim_carht = {150}
                        Dim dim_caritxt = {35}
                        Dim px = calc_posx(100, 200, 8, 2)
                        Dim py = calc_posy(150, 40, 8, 2)
                        Dim c3 = New Drawing.Color() {Drawing.Color.Yellow}
                        Dim tx = br_testo
                        Dim ty = 18
                        p_t_7(dim_caritxt, dim_carht, px, py, tx, ty, c3)

                        '-------------------------------
                        tx = New String() {">", ">", ">", ">", ">", "<", "=", "<", "=", "<", ">", ">", ">", ">", "<"}
                        ' colt lists items 2 to 16, and tx, txt and ft_t are read position by
                        ' position against it. Position 1 pairs item 2 with ">" and " 35", from 53
                        ' > 35. Position 7 pairs item 8 with "=" and " 120".
                        Dim colt = New Integer() {2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16}
                        Dim txt = New String() {" 35", " 29", " 60", " 112", " 135", " 140", " 120", " 98", " 75", " 30", " 90", " 125", " 40", " 234", " 545"}
                        Dim ft_t = New Integer() {2, 2, 2, 2, 2, 2, 2, 2, 2, 2, 2, 2, 2, 2, 2}
                        ' tt is not declared in this routine; its value comes from outside it.
                        att_scrivi_tab_mezzo_t_6(tx, colt, tt, txt, ft_t, True)
                        Exit Sub
                    End If
                    '-------------------------------------------
                Case Is > 1
                    '-----------------------------
                    Dim tx = New String() {">", ">", ">", ">", ">", "<", "=", "<", "=", "<", ">", ">", ">", ">", "<"}
                    ' Later sub-steps pass their own copy of the same four arrays, so both copies
                    ' must be changed together.
                    Dim colt = New Integer() {2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16}
                    Dim txt = New String() {" 35", " 29", " 60", " 112", " 135", " 140", " 120", " 98", " 75", " 30", " 90", " 125", " 40", " 234", " 545"}
                    Dim ft_t = New Integer() {2, 2, 2, 2, 2, 2, 2, 2, 2, 2, 2, 2, 2, 2, 2}
                    att_scrivi_tab_mezzo_t_6(tx, colt, tt, txt, ft_t, True)
                    '---------------------------------------------
            End Select
        End If
        '------------------------------------------------
    End Sub
    '———————————————————————————————————————————————————————
    Private Sub esercizio04()
        ' Ordering exercise: eight numbers to be ranked in ascending order, using the same layout
        ' values as esercizio05.
        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    Dim inizio = memorizza(, , , , , , , , , , , True)
                    Dim fine = memorizza(, , , , , , , , , , , , , True)
                    '———————————————————————————————————
                    If inizio = "inizio" Then
                        Dim t = "Put these numbers in ASCENDING order."
                        Dim t_voce = spieg_ass
                        p_cons8(t, 80, 18, 12, 4, True, t_voce, 1)
                        '—————————————————
                        Dim hs = 90
                        Dim ls = 100
                        Dim lr = 100
                        Dim dtp = 90
                        Dim pr = 40
                        Dim ex = 230
                        Dim pi = 60
                        Dim pi_e = 24
                        ' t5 holds the rank labels 1^ to 8^, one for each of the eight numbers in
                        ' btr.
                        Dim t5 = New String() {"1^", "2^", "3^", "4^", "5^", "6^", "7^", "8^"}
                        Dim btr = New String() {"72", "17", "140", "206", "310", "260", "104", "301"}
                        Dim c2 = New Drawing.Color() {Drawing.Color.Yellow}
                        Dim c3 = New Drawing.Color() {Drawing.Color.Magenta}
                        p_ass_vert_l2_12(hs, ls, lr, dtp, pr, ex, pi, pi_e, t5, btr, c2, c3)
                        ' Element i is the ascending rank of btr(i). 17 is the smallest, so btr(2)
                        ' gets 1; 72 comes next, so btr(1) gets 2; 310 is the largest, so btr(5)
                        ' gets 8.
                        att_ass_l2({2, 1, 4, 5, 8, 6, 3, 7})
                    End If
                    '—————————————————
                Case Is > 1
                    '-------------------------------
                    att_ass_l2({2, 1, 4, 5, 8, 6, 3, 7})
                    '--------------------------------------
            End Select
        End If
    End Sub
    '----------------------------------------------------------
    Private Sub esercizio05()
        ' Uses the same screen as esercizio04 with different numbers, ranked from the largest
        ' down.
        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    Dim inizio = memorizza(, , , , , , , , , , , True)
                    Dim fine = memorizza(, , , , , , , , , , , , , True)
                    '----------------------------------------
                    If inizio = "inizio" Then
                        Dim t = "Put these numbers in DESCENDING order."
                        Dim t_voce = spieg_ass
                        p_cons8(t, 80, 18, 12, 4, True, t_voce, 1)
                        '-----------------------------------------------------------------
                        Dim hs = 90
                        Dim ls = 100
                        Dim lr = 100
                        Dim dtp = 90
                        Dim pr = 40
                        Dim ex = 230
                        Dim pi = 60
                        Dim pi_e = 24
                        Dim t5 = New String() {"1^", "2^", "3^", "4^", "5^", "6^", "7^", "8^"}
                        Dim btr = New String() {"601", "678", "786", "541", "687", "415", "610", "514"}
                        Dim c2 = New Drawing.Color() {Drawing.Color.Yellow}
                        Dim c3 = New Drawing.Color() {Drawing.Color.Magenta}
                        p_ass_vert_l2_12(hs, ls, lr, dtp, pr, ex, pi, pi_e, t5, btr, c2, c3)
                        ' Element i is the descending rank of btr(i). 786 is the largest, so
                        ' btr(3) gets 1; 687 gives btr(5) rank 2; 415 is the smallest, so btr(6)
                        ' gets 8.
                        att_ass_l2({5, 3, 1, 6, 2, 8, 4, 7})
                    End If
                ' Later sub-steps only pass the ranking again, so it must match the ranking given
                ' above.
                Case Is > 1
                    '-----------------------------------
                    att_ass_l2({5, 3, 1, 6, 2, 8, 4, 7})
                    '----------------------------------------
            End Select
        End If
    End Sub
    '--------------------------------------------------------
    Private Sub esercizio06()

    End Sub
    '--------------------------------------------------------
    Private Sub esercizio07()

    End Sub
    '--------------------------------------------------------
    Private Sub esercizio08()

    End Sub
    '--------------------------------------------------------
    Private Sub esercizio09()

    End Sub
    '--------------------------------------------------------
    Private Sub esercizio10()

    End Sub
    '--------------------------------------------------------
    Private Sub esercizio11()

    End Sub
    '--------------------------------------------------------
    Private Sub esercizio12()

    End Sub
    '--------------------------------------------------------
    Sub inizio()
        ' When MainForm.rit is visible, n_intervento is set to 0, scarica_tutto runs, and then the
        ' current exercise runs again through ritorno. Otherwise ScreenSetup.p_schermo handles the
        ' screen.
        If MainForm.rit.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        Else
            ScreenSetup.p_schermo()
        End If
    End Sub
    Sub prep_int()
        ' Exercises 1 to 5, which have bodies, get flag 1; exercises 6 to 12, whose routines are
        ' empty, get flag 0. ult_eserc is then set to 5, the last flagged exercise, which ritorno
        ' uses for its remaining count.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 5
        ' Starts at exercise 1, with ne, sotto_es and sotto_sotto_es all at 1 and numi at 0,
        ' before ScreenSetup.prep_intervento is called.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ScreenSetup.prep_intervento()
    End Sub
    Sub ritorno_int()
        ' Public entry point to the private ritorno.
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises follow the current one. With ult_eserc at 5 and esercx at 2 the
        ' text becomes 3; on exercise 5 it becomes 0.
        MainForm.conta_es.text = ult_eserc - esercx
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
            Case 3
                esercizio03()
            Case 4
                esercizio04()
            Case 5
                esercizio05()
            ' Numbers 6 to 12 run no routine, and any value outside 1 to 12 falls through the
            ' Select without doing anything.
            Case 6
                Exit Sub
            Case 7
                Exit Sub
            Case 8
                Exit Sub
            Case 9
                Exit Sub
            Case 10
                Exit Sub
            Case 11
                Exit Sub
            Case 12
        End Select
    End Sub
End Module
