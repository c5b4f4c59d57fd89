''' <summary>
''' Drives a sequence of eight place-value exercises, each shown as an on-screen matching or fill-in
''' task. `prep_int` seeds the shared counters: `eserc` flags, `ult_eserc`, `esercx`, `ne` and the
''' `sotto_es` levels. It then calls `prep_intervento`. `inizio` and `ritorno_int` route into
''' `ritorno`, which shows how many exercises remain and calls the `esercizioNN` routine matching
''' `esercx`. Each routine draws its cards or rows only on its first sub-step when `memorizza`
''' reports "inizio". On later sub-steps it only repeats the answer call with the same answer data,
''' so the answer data appears twice per routine and both copies must be edited together.
''' </summary>
Module ExerciseController7
    ''' <summary>
    ''' Matching exercise. `tx1` holds numbers and `tx2` holds their expanded forms in shuffled
    ''' order. The array given to `att_ass_l2` lists, for each `tx2` item in turn, the 1-based
    ''' position of its matching `tx1` card.
    ''' </summary>
    Private Sub esercizio01()

        If ne = 1 Then
            If sotto_es = 1 Then
                ' The result is compared with "inizio" below to decide whether the cards and
                ' instruction are drawn. `fine` is fetched but not read in this routine.
                Dim iniz As Object = memorizza(, , , , , , , , , , , True)
                Dim fine As Object = memorizza(, , , , , , , , , , , , , True)
                If iniz = "inizio" Then
                    Dim testo_scritta As Object = "Find the decomposition for each number and match the two cards."
                    Dim modo_scritta As Object = spieg_ass

                    'Appare la scritta AL CENTRO ED INCOLONNATA
                    p_cons8(testo_scritta, 90, 18, 12, 1, True, modo_scritta, 2)
                    Dim y As Object = 10
                    Dim x As Object = 160
                    Dim y1 As Object = 70
                    Dim x1 As Object = 180
                    Dim space As Object = 30
                    Dim fontsz As Object = 320
                    Dim distv As Object = 80
                    Dim fontpic As Object = 14
                    Dim tx1 As Object = {"2468", "4682", "6824", "8246", "2846"}
                    ' `tx2` lists expansions in an order different from `tx1`. For example,
                    ' "4000+600+80+2" is 4682, the second `tx1` entry, which is why the answer
                    ' array starts with 2.
                    Dim tx2 As Object = {"4000+600+80+2", "2000+800+40+6", "6000+800+20+4", "2000+400+60+8", "8000+200+40+6"}
                    Dim col1 As Object = {Color.Yellow}
                    Dim col2 As Object = {Color.Magenta}
                    p_ass_vert_l2_12(y, x, y1, x1, space, fontsz, distv, fontpic, tx1, tx2, col1, col2)
                    ' Worked check for each `tx2` item: 4682 is at position 2, 2846 at 5, 6824 at
                    ' 3, 2468 at 1 and 8246 at 4, giving {2, 5, 3, 1, 4}.
                    att_ass_l2({2, 5, 3, 1, 4})
                End If

            ElseIf sotto_es > 1 Then
                ' On sub-steps after the first, nothing is redrawn and only the answer pairing is
                ' passed again, so it must stay identical to the array above.
                att_ass_l2({2, 5, 3, 1, 4})
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same layout as exercise 1 with three- and four-digit numbers that contain a zero digit.
    ''' </summary>
    Private Sub esercizio02()

        If ne = 1 Then
            If sotto_es = 1 Then
                Dim iniz As Object = memorizza(, , , , , , , , , , , True)
                Dim fine As Object = memorizza(, , , , , , , , , , , , , True)
                If iniz = "inizio" Then
                    Dim testo_scritta As Object = "Find the decomposition for each number and match the two cards."
                    Dim modo_scritta As Object = spieg_ass

                    'Appare la scritta AL CENTRO ED INCOLONNATA
                    p_cons8(testo_scritta, 90, 18, 12, 1, True, modo_scritta, 2)
                    Dim y As Object = 10
                    Dim x As Object = 160
                    Dim y1 As Object = 70
                    Dim x1 As Object = 180
                    Dim space As Object = 30
                    Dim fontsz As Object = 320
                    Dim distv As Object = 80
                    Dim fontpic As Object = 14
                    Dim tx1 As Object = {"4508", "4058", "458", "4580", "5048"}
                    Dim tx2 As Object = {"400+50+8", "4000+500+8", "4000+50+8", "5000+40+8", "4000+500+80"}
                    Dim col1 As Object = {Color.Yellow}
                    Dim col2 As Object = {Color.Magenta}
                    p_ass_vert_l2_12(y, x, y1, x1, space, fontsz, distv, fontpic, tx1, tx2, col1, col2)
                    ' Here "400+50+8" is 458, the third `tx1` card. "4000+500+8" is 4508 at 1,
                    ' "4000+50+8" is 4058 at 2, "5000+40+8" is 5048 at 5 and "4000+500+80" is 4580
                    ' at 4.
                    att_ass_l2({3, 1, 2, 5, 4})
                End If

            ElseIf sotto_es > 1 Then
                att_ass_l2({3, 1, 2, 5, 4})
            End If

        End If
    End Sub
    ''' <summary>
    ''' Fill-in exercise. A column of ten rows is drawn, the first row already solved as a model.
    ''' The learner then writes the expansion for the other nine rows.
    ''' </summary>
    Private Sub esercizio03()

        If ne = 1 Then
            If sotto_es = 1 Then
                Dim iniz As Object = memorizza(, , , , , , , , , , , True)
                Dim fine As Object = memorizza(, , , , , , , , , , , , , True)
                If iniz = "inizio" Then
                    Dim testo_scritta As Object = "Break down the following numbers as in the example."
                    Dim modo_scritta As Object = spieg_scrivi

                    'Appare la scritta AL CENTRO ED INCOLONNATA
                    p_cons8(testo_scritta, 90, 18, 12, 6, True, modo_scritta, 1)
                    Dim x()
                    Dim y()
                    Dim tx()
                    Dim x1 As Object
                    Dim y1 As Object
                    Dim col1()
                    Dim col2()
                    Dim font1()
                    Dim distv

                    col2 = {Color.Black}
                    font1 = {New Font("Arial", 24 * rsh, FontStyle.Bold)}
                    y = {400}
                    x = {34}
                    x1 = calc_posx(80, 105, 10, 1)
                    y1 = calc_posy(110, 45, 10, 1)
                    col1 = {Color.Yellow}
                    ' Entry 0 carries its own answer as the model. Entries 1 to 9 end with "=" and
                    ' are the rows the learner completes.
                    tx = {"4321 = 4000+300+20+1", "3421 = ", "2431 = ", "1234 = ", "4213 = ", "350  = ", "3500 = ", "35   = ", "305  = ", "3050 = "}
                    p_t(x, y, tx, x1, y1, col1, col2, font1)
                    Dim tx1
                    Dim tx2()
                    ' `tx2` holds the 1-based row numbers 2 to 10 that need an answer, skipping
                    ' the model row 1. Its length must equal the length of `tx1`.
                    tx2 = {2, 3, 4, 5, 6, 7, 8, 9, 10}
                    ' Each `tx1` answer lines up with the `tx2` row at the same index. For
                    ' example, `tx1(0)` "3000+400+20+1" belongs to row 2, "3421 = ", and `tx1(8)`
                    ' "3000+50" to row 10, "3050 = ".
                    tx1 = {"3000+400+20+1", "2000+400+30+1", "1000+200+30+4", "4000+200+10+3", "300+50", "3000+500", "30+5", "300+5", "3000+50"}
                    att_scrivi_tab_t_3(tx1, tx2, tt, True)


                End If

            ElseIf sotto_es > 1 Then
                ' Repeats the rows and answers from the first sub-step without redrawing the
                ' column, passing `MainForm.t` as the third argument.
                Dim tx2()
                Dim tx1
                tx2 = {2, 3, 4, 5, 6, 7, 8, 9, 10}
                tx1 = {"3000+400+20+1", "2000+400+30+1", "1000+200+30+4", "4000+200+10+3", "300+50", "3000+500", "30+5", "300+5", "3000+50"}
                att_scrivi_tab_t_3(tx1, tx2, MainForm.t, True)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Matching exercise where expansions use the abbreviations Th, H, T and O for the place units.
    ''' </summary>
    Private Sub esercizio04()

        If ne = 1 Then
            If sotto_es = 1 Then
                Dim iniz As Object = memorizza(, , , , , , , , , , , True)
                Dim fine As Object = memorizza(, , , , , , , , , , , , , True)
                If iniz = "inizio" Then
                    Dim testo_scritta As Object = "Find the decomposition for each number and match the two cards."
                    Dim modo_scritta As Object = spieg_ass

                    'Appare la scritta AL CENTRO ED INCOLONNATA
                    p_cons8(testo_scritta, 90, 18, 12, 1, True, modo_scritta, 2)
                    Dim y As Object = 10
                    Dim x As Object = 160
                    Dim y1 As Object = 70
                    Dim x1 As Object = 180
                    Dim space As Object = 30
                    Dim fontsz As Object = 320
                    Dim distv As Object = 80
                    Dim fontpic As Object = 14
                    Dim tx1 As Object = {"22", "222", "2222", "2022", "2202"}
                    Dim tx2 As Object = {"2Th+2T+2O", "2T+2O", "2Th+2H+2T+2O", "2Th+2H+2O", "2H+2T+2O"}
                    Dim col1 As Object = {Color.Yellow}
                    Dim col2 As Object = {Color.Magenta}
                    p_ass_vert_l2_12(y, x, y1, x1, space, fontsz, distv, fontpic, tx1, tx2, col1, col2)
                    ' "2Th+2T+2O" is 2022 at position 4. "2T+2O" is 22 at 1, "2Th+2H+2T+2O" is
                    ' 2222 at 3, "2Th+2H+2O" is 2202 at 5 and "2H+2T+2O" is 222 at 2.
                    att_ass_l2({4, 1, 3, 5, 2})
                End If

            ElseIf sotto_es > 1 Then
                att_ass_l2({4, 1, 3, 5, 2})
            End If

        End If
    End Sub
    ''' <summary>
    ''' Matching exercise built from the same two digits 3 and 6 placed in different columns.
    ''' </summary>
    Private Sub esercizio05()

        If ne = 1 Then
            If sotto_es = 1 Then
                Dim iniz As Object = memorizza(, , , , , , , , , , , True)
                Dim fine As Object = memorizza(, , , , , , , , , , , , , True)
                If iniz = "inizio" Then
                    Dim testo_scritta As Object = "Find the decomposition for each number and match the two cards."
                    Dim modo_scritta As Object = spieg_ass

                    'Appare la scritta AL CENTRO ED INCOLONNATA
                    p_cons8(testo_scritta, 90, 18, 12, 1, True, modo_scritta, 2)
                    Dim y As Object = 10
                    Dim x As Object = 160
                    Dim y1 As Object = 70
                    Dim x1 As Object = 180
                    Dim space As Object = 30
                    Dim fontsz As Object = 320
                    Dim distv As Object = 80
                    Dim fontpic As Object = 14
                    Dim tx1 As Object = {"3600", "3006", "3060", "360", "306"}
                    Dim tx2 As Object = {"3H+6O", "3Th+6O", "3Th+6T", "3Th+6H", "3H+6T"}
                    Dim col1 As Object = {Color.Yellow}
                    Dim col2 As Object = {Color.Magenta}
                    p_ass_vert_l2_12(y, x, y1, x1, space, fontsz, distv, fontpic, tx1, tx2, col1, col2)
                    ' "3H+6O" is 306 at position 5. "3Th+6O" is 3006 at 2, "3Th+6T" is 3060 at 3,
                    ' "3Th+6H" is 3600 at 1 and "3H+6T" is 360 at 4.
                    att_ass_l2({5, 2, 3, 1, 4})
                End If

            ElseIf sotto_es > 1 Then
                att_ass_l2({5, 2, 3, 1, 4})
            End If

        End If
    End Sub
    ''' <summary>
    ''' Fill-in exercise with the same row layout as exercise 3, but the answers are written with
    ''' Th, H, T and O instead of sums.
    ''' </summary>
    Private Sub esercizio06()

        If ne = 1 Then
            If sotto_es = 1 Then
                Dim iniz As Object = memorizza(, , , , , , , , , , , True)
                Dim fine As Object = memorizza(, , , , , , , , , , , , , True)
                If iniz = "inizio" Then
                    Dim testo_scritta As Object = "Break down the following numbers as in the example."
                    Dim modo_scritta As Object = spieg_scrivi

                    'Appare la scritta AL CENTRO ED INCOLONNATA
                    p_cons8(testo_scritta, 90, 18, 12, 6, True, modo_scritta, 1)
                    Dim x()
                    Dim y()
                    Dim tx()
                    Dim x1 As Object
                    Dim y1 As Object
                    Dim col1()
                    Dim col2()
                    Dim font1()
                    Dim distv
                    col2 = {Color.Black}
                    font1 = {New Font("Arial", 24 * rsh, FontStyle.Bold)}
                    y = {400}
                    x = {34}
                    x1 = calc_posx(80, 105, 10, 1)
                    y1 = calc_posy(110, 45, 10, 1)
                    col1 = {Color.Yellow}
                    ' The first entry is the solved model. The remaining nine are answered by the
                    ' `tx1` strings below in the same order, rows 2 to 10.
                    tx = {"1357 = 1Th+3H+5T+7O", "3571 =", "5713 =", "5135 =", "7315 =", "670 =", "6700 =", "6007 =", "6070 =", "760 ="}
                    p_t(x, y, tx, x1, y1, col1, col2, font1)
                    Dim tx1
                    Dim tx2()
                    tx2 = {2, 3, 4, 5, 6, 7, 8, 9, 10}
                    ' For instance, "6007 =" is row 8 and its answer "6Th+7O" is `tx1(6)`. "760 ="
                    ' is row 10 and matches "7H+6T", the last entry.
                    tx1 = {"3Th+5H+7T+1O", "5Th+7H+1T+3O", "5Th+1H+3T+5O", "7Th+3H+1T+5O", "6H+7T", "6Th+7H", "6Th+7O", "6Th+7T", "7H+6T"}
                    att_scrivi_tab_t_3(tx1, tx2, tt, True)
                End If

            ElseIf sotto_es > 1 Then
                Dim tx2()
                Dim tx1
                tx2 = {2, 3, 4, 5, 6, 7, 8, 9, 10}
                tx1 = {"3Th+5H+7T+1O", "5Th+7H+1T+3O", "5Th+1H+3T+5O", "7Th+3H+1T+5O", "6H+7T", "6Th+7H", "6Th+7O", "6Th+7T", "7H+6T"}
                att_scrivi_tab_t_3(tx1, tx2, MainForm.t, True)
            End If

        End If


    End Sub
    ''' <summary>
    ''' Ordering exercise reusing the matching layout. `tx1` holds the ranks 1 to 5 and `tx2` the
    ''' numbers, so each number is paired with its rank.
    ''' </summary>
    Private Sub esercizio07()

        If ne = 1 Then
            If sotto_es = 1 Then
                Dim iniz As Object = memorizza(, , , , , , , , , , , True)
                Dim fine As Object = memorizza(, , , , , , , , , , , , , True)
                If iniz = "inizio" Then
                    Dim testo_scritta As Object = "Put the following numbers in order from smallest to largest."
                    Dim modo_scritta As Object = spieg_ass

                    'Appare la scritta AL CENTRO ED INCOLONNATA
                    p_cons8(testo_scritta, 90, 18, 12, 1, True, modo_scritta, 2)
                    Dim y As Object = 10
                    Dim x As Object = 160
                    Dim y1 As Object = 70
                    Dim x1 As Object = 180
                    Dim space As Object = 30
                    Dim fontsz As Object = 320
                    Dim distv As Object = 80
                    Dim fontpic As Object = 14
                    Dim tx1 As Object = {"1", "2", "3", "4", "5"}
                    Dim tx2 As Object = {"55", "444", "5555", "5600", "6"}
                    Dim col1 As Object = {Color.Yellow}
                    Dim col2 As Object = {Color.Magenta}
                    p_ass_vert_l2_12(y, x, y1, x1, space, fontsz, distv, fontpic, tx1, tx2, col1, col2)
                    ' Sorted ascending the values are 6, 55, 444, 5555 and 5600. Reading `tx2` in
                    ' order, 55 has rank 2, 444 rank 3, 5555 rank 4, 5600 rank 5 and 6 rank 1.
                    att_ass_l2({2, 3, 4, 5, 1})
                End If

            ElseIf sotto_es > 1 Then
                att_ass_l2({2, 3, 4, 5, 1})
            End If

        End If
    End Sub
    ''' <summary>
    ''' Ordering exercise like exercise 7, using numbers that mix the digits 6, 7, 0 and 5 so that
    ''' digit order alone does not decide magnitude.
    ''' </summary>
    Private Sub esercizio08()

        If ne = 1 Then
            If sotto_es = 1 Then
                Dim iniz As Object = memorizza(, , , , , , , , , , , True)
                Dim fine As Object = memorizza(, , , , , , , , , , , , , True)
                If iniz = "inizio" Then
                    Dim testo_scritta As Object = "Put the following numbers in order of magnitude, starting from the smallest."
                    Dim modo_scritta As Object = spieg_ass

                    'Appare la scritta AL CENTRO ED INCOLONNATA
                    p_cons8(testo_scritta, 90, 18, 12, 1, True, modo_scritta, 2)
                    Dim y As Object = 10
                    Dim x As Object = 160
                    Dim y1 As Object = 70
                    Dim x1 As Object = 180
                    Dim space As Object = 30
                    Dim fontsz As Object = 320
                    Dim distv As Object = 80
                    Dim fontpic As Object = 14
                    Dim tx1 As Object = {"1", "2", "3", "4", "5"}
                    Dim tx2 As Object = {"760", "670", "6007", "5070", "6700"}
                    Dim col1 As Object = {Color.Yellow}
                    Dim col2 As Object = {Color.Magenta}
                    p_ass_vert_l2_12(y, x, y1, x1, space, fontsz, distv, fontpic, tx1, tx2, col1, col2)
                    ' Ascending order is 670, 760, 5070, 6007, 6700. Reading `tx2`, 760 has rank
                    ' 2, 670 rank 1, 6007 rank 4, 5070 rank 3 and 6700 rank 5.
                    att_ass_l2({2, 1, 4, 3, 5})
                End If

            ElseIf sotto_es > 1 Then
                att_ass_l2({2, 1, 4, 3, 5})
            End If

        End If
    End Sub
    ''' <summary>
    ''' These routines have empty bodies, and `ritorno` never calls them: its cases 9 to 12 have no
    ''' statements.
    ''' </summary>
    Private Sub esercizio09()

    End Sub
    Private Sub esercizio10()
    End Sub
    Private Sub esercizio11()
    End Sub
    Private Sub esercizio12()
    End Sub

    ''' <summary>
    ''' Entry routine. When `MainForm.rit` is hidden, it prepares the screen. When `rit` is visible,
    ''' it clears the state and reruns the current exercise through `ritorno`.
    ''' </summary>
    Sub inizio()
        Dim falso As Boolean = True
        Select Case MainForm.rit.Visible
            Case Is = False
                p_schermo()
            ' `falso` holds True, so this case is taken exactly when `rit` is visible. Before the
            ' exercise is shown again, `n_intervento` is reset and everything is unloaded.
            Case Is = falso
                'do indietro
                'Attiva nuovamente il numero e l'eserciziox pre_incrementato
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' Must run before `ritorno`, because `ritorno` and each exercise read `esercx`, `ne` and
    ''' `sotto_es`. All exercises here act only when `ne` is 1 and draw only when `sotto_es` is 1.
    ''' </summary>
    Sub prep_int()
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        ' Flags 9 to 12 are set to 0 and `ult_eserc` to 8, consistent with `ritorno` doing nothing
        ' for `esercx` 9 to 12.
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 8
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub
    Sub ritorno_int()
        ritorno()
    End Sub

    ''' <summary>
    ''' Dispatches to the exercise selected by `esercx`. It relies on `prep_int` or the caller
    ''' having set `esercx` and `sotto_es` beforehand.
    ''' </summary>
    Private Sub ritorno()
        ' Shows how many exercises follow the current one. With `ult_eserc` 8, `esercx` 1 displays
        ' 7 and `esercx` 8 displays 0.
        MainForm.conta_es.text = ult_eserc - esercx
        Select Case esercx
            Case Is = 1
                esercizio01()
            Case Is = 2
                esercizio02()
            Case Is = 3
                esercizio03()
            Case Is = 4
                esercizio04()
            Case Is = 5
                esercizio05()
            Case Is = 6
                esercizio06()
            Case Is = 7
                esercizio07()
            Case Is = 8
                esercizio08()
            ' Values 9 to 12 match but run nothing. Any other `esercx` value falls through the
            ' `Select` silently.
            Case Is = 9
            Case Is = 10
            Case Is = 11
            Case Is = 12
        End Select
    End Sub
End Module
