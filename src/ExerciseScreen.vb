''' <summary>
''' Runs six worded arithmetic problems as step-by-step screens, choosing the problem from esercx
''' and the step from ne, with sotto_es separating a step's first pass from later passes. prep_int
''' fills eserc with how many ne steps each problem has, resets the shared counters and calls
''' prep_intervento. inizio and ritorno_int re-enter through ritorno, which updates the
''' remaining-problem counter and calls the matching esercizio routine. Every step calls memorizza
''' with only its twelfth argument set to True, and builds prompts and controls only when that
''' returns "inizio". Later passes repeat only the att_ call that waits for input.
''' </summary>
Module ExerciseScreen
    ''' <summary>
    ''' Four steps, picked by ne: ne 1 shows problem "probl_37" with an empty white card and the
    ''' answer sentence, ne 2 asks for the operation, ne 3 asks for the number that completes the
    ''' sentence, ne 4 shows the closing message. eserc(1) = 4 in prep_int matches these four cases.
    ''' Any ne outside 1 to 4, or sotto_es below 1, matches no Case and the routine does nothing.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Setup runs only on the "inizio" result. Any other result on the first
                        ' pass makes no call at all, so that pass neither draws nor waits.
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons8("Solve this problem by writing the operation and completing the answer. To start, press the 'Continue' button or the 'Enter' key.", 80, 14, 12, 1, True, "", 3)
                                p_rtb(120, 560, 0, 80, Color.Yellow, "probl_37", "f.i.n.e.39")
                                p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                                ' The dotted gap in this sentence is what ne 3 fills. The suffix
                                ' passed there, " toy cars.", is the same as the end of this
                                ' sentence, so the two texts must be changed together.
                                p_t_7({30}, {558}, {1}, {560}, {" To have as many as Luca, Paolo must get ....... toy cars."}, 10, {Color.Yellow})
                                p_l2_7({20}, {100}, {1, 1}, {430, 540}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                                att_niente()
                        End Select
                    ' On later passes the prompts and labels already exist, so only the wait is
                    ' repeated. Putting the p_ calls here would rebuild them on every pass.
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("Write the operation on the card and then press 'Enter'.")
                                ' The first argument lists the accepted spellings of the
                                ' operation. Both entries are the same here, so only one spelling
                                ' is accepted.
                                att_scrivi_etich_mult_t2_2({"15-10=5", "15-10=5"}, 1)
                        End Select
                    Case Is > 1
                        ' Must pass the same strings as the first pass; otherwise later passes
                        ' would check against a different answer.
                        att_scrivi_etich_mult_t2_2({"15-10=5", "15-10=5"}, 1)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' "5" is the expected answer, the result of 15-10 from ne 2. The
                                ' sentence suffix and the 7 and False arguments match those in the
                                ' other three-step problems.
                                att_scrivi_etich_mezzo_t("5", tt(1), " toy cars.", 7, False)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("5", tt(1), " toy cars.", 7, False)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Same four-step layout as esercizio01. Only the problem key, the answer sentence and the
    ''' expected strings differ, so a change to the step flow has to be repeated in each routine.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons8("Solve this problem by writing the operation and completing the answer. To start, press the 'Continue' button or the 'Enter' key.", 80, 14, 12, 1, True, "", 3)
                                p_rtb(120, 560, 0, 80, Color.Yellow, "probl_38", "f.i.n.e.40")
                                p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                                p_t_7({30}, {558}, {1}, {560}, {" In total, Giovanni has ....... stickers."}, 13, {Color.Yellow})
                                p_l2_7({20}, {100}, {1, 1}, {430, 540}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("Write the operation on the card and then press 'Enter'.")
                                ' Both orders of the addends are accepted because addition gives
                                ' 20 either way. Subtraction problems list only one order.
                                att_scrivi_etich_mult_t2_2({"12+8=20", "8+12=20"}, 1)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2({"12+8=20", "8+12=20"}, 1)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' The expected "20" must match the result of the accepted
                                ' operations at ne 2.
                                att_scrivi_etich_mezzo_t("20", tt(1), " stickers.", 7, False)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("20", tt(1), " stickers.", 7, False)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Four steps again, with eserc(3) = 4. The expected operation is 16-12=4.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons8("Solve this problem by writing the operation and completing the answer. To start, press the 'Continue' button or the 'Enter' key.", 80, 14, 12, 1, True, "", 3)
                                p_rtb(120, 560, 0, 80, Color.Yellow, "probl_39", "f.i.n.e.41")
                                p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                                ' The sentence ends at the gap, so the suffix passed at ne 3 is
                                ' just ".".
                                p_t_7({30}, {558}, {1}, {560}, {" The seats that remain free are ........"}, 13, {Color.Yellow})
                                p_l2_7({20}, {100}, {1, 1}, {430, 540}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("Write the operation on the card and then press 'Enter'.")
                                att_scrivi_etich_mult_t2_2({"16-12=4", "16-12=4"}, 1)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2({"16-12=4", "16-12=4"}, 1)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' A suffix of "." completes the sentence from ne 1, whose text has
                                ' nothing after the dots.
                                att_scrivi_etich_mezzo_t("4", tt(1), ".", 7, False)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("4", tt(1), ".", 7, False)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Four steps with problem key "probl_40". The expected operation is 15-9=6 and the answer is
    ''' 6.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons8("Solve this problem by writing the operation and completing the answer. To start, press the 'Continue' button or the 'Enter' key.", 80, 14, 12, 1, True, "", 3)
                                p_rtb(120, 560, 0, 80, Color.Yellow, "probl_40", "f.i.n.e.41bis")
                                p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                                p_t_7({30}, {558}, {1}, {560}, {" Mauro is ....... years older than Sara."}, 13, {Color.Yellow})
                                p_l2_7({20}, {100}, {1, 1}, {430, 540}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("Write the operation on the card and then press 'Enter'.")
                                att_scrivi_etich_mult_t2_2({"15-9=6", "15-9=6"}, 1)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2({"15-9=6", "15-9=6"}, 1)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' The suffix repeats the end of the ne 1 sentence word for word,
                                ' so that 6 fills the gap.
                                att_scrivi_etich_mezzo_t("6", tt(1), " years older than Sara.", 7, False)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("6", tt(1), " years older than Sara.", 7, False)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Five steps, which is why eserc(5) = 5. The operation is typed without its result at ne 2 and
    ''' worked out on the squared grid at ne 3. At ne 4 the grid is hidden and the finished
    ''' operation is shown before the answer is asked for.
    ''' </summary>
    Private Sub esercizio05()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons8("Solve this problem with one operation. Press 'Continue' to begin.", 80, 18, 12, 1, True, "", 3)
                                p_rtb(120, 560, 0, 80, Color.Yellow, "probl_41", "f.i.n.e.42")
                                p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                                p_t_7({30}, {558}, {1}, {560}, {" In total there are .. flowers."}, 18, {Color.Yellow})
                                p_l2_7({20}, {100}, {1, 1}, {430, 540}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("Write the operation on the white card without the result and then press 'Enter'.")
                                ' Two forms are accepted, with and without a trailing "=". For
                                ' 58+34, both "58+34" and "58+34=" pass.
                                att_scrivi_etich_mult_t2_2({"58+34", "58+34="}, 1)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2({"58+34", "58+34="}, 1)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' spieg_operaz is passed as the second, longer text, where the
                                ' other problems pass a literal instruction.
                                p_cons3("Perform the operation on the squared grid (read the explanations beside it).", spieg_operaz, 1)
                                ' The six empty strings pair position by position with the two
                                ' integer arrays, giving (2,2), (3,2), (4,2), (2,3), (3,3) and
                                ' (4,3). Those are the six places where att_operaz_2 expects the
                                ' operands and symbols.
                                p_operaz(400, 400, 30, 30, 5, 5, {"", "", "", "", "", ""}, {2, 3, 4, 2, 3, 4}, {2, 2, 2, 3, 3, 3}, {2}, {4}, {3}, 18, 0)
                                ' The symbols pair with the integer arrays by position: "5" at
                                ' (2,2), "8" at (3,2), "+" at (4,2), "3" at (2,3), "4" at (3,3),
                                ' "=" at (4,3). The result 92 comes as "2" at (3,4), then "9" at
                                ' (2,4). So the result digits are listed in the reverse of how 92
                                ' is read.
                                att_operaz_2({"5", "8", "+", "3", "4", "=", "2", "9"}, {2, 3, 4, 2, 3, 4, 3, 2}, {2, 2, 2, 3, 3, 3, 4, 4}, {6}, New Object() {"Write the result"}, {0}, 5, 5, 0)
                        End Select
                    Case Is > 1
                        ' Must repeat exactly the arrays of the first pass; a mismatch would check
                        ' later passes against different cells.
                        att_operaz_2({"5", "8", "+", "3", "4", "=", "2", "9"}, {2, 3, 4, 2, 3, 4, 3, 2}, {2, 2, 2, 3, 3, 3, 4, 4}, {6}, New Object() {"Write the result"}, {0}, 5, 5, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Hides the grid before the summary. op_t must have indices 1 to
                                ' 30 and lin_t indices 1 to 10, or these loops fail.
                                For a = 1 To 30
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' Overwrites the card with the full spaced operation, whatever was
                                ' typed at ne 2 (for example "58+34=").
                                t2_t(1).Text = "58 + 34 = 92"
                                p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                                ' 92 is 58 + 34, the same result placed on the grid at ne 3. The
                                ' suffix " flowers." is the end of the ne 1 sentence.
                                att_scrivi_etich_mezzo_t_5("92", 1, " flowers.", 2, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t_5("92", 1, " flowers.", 2, True)
                End Select
            ' The fifth step exists only in esercizio05 and esercizio06, which matches eserc(5)
            ' and eserc(6) being 5.
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Same five-step layout as esercizio05 for 76 - 43 = 33.
    ''' </summary>
    Private Sub esercizio06()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons8("Solve this problem with one operation. Press 'Continue' to begin.", 80, 18, 12, 1, True, "", 3)
                                p_rtb(120, 560, 0, 80, Color.Yellow, "probl_42", "f.i.n.e.43")
                                p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                                p_t_7({30}, {558}, {1}, {560}, {" If he wants to have as many as Luca, Mario must get .. more cards."}, 10, {Color.Yellow})
                                p_l2_7({20}, {100}, {1, 1}, {430, 540}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("Write the operation on the white card without the result and then press 'Enter'.")
                                att_scrivi_etich_mult_t2_2({"76-43", "76-43="}, 1)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2({"76-43", "76-43="}, 1)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Perform the operation on the squared grid (read the explanations beside it).", spieg_operaz, 1)
                                p_operaz(400, 400, 30, 30, 5, 5, {"", "", "", "", "", ""}, {2, 3, 4, 2, 3, 4}, {2, 2, 2, 3, 3, 3}, {2}, {4}, {3}, 18, 0)
                                ' Same positions as in esercizio05. Here "-" sits at (4,2), and
                                ' the result 33 is given as "3" at (3,4) and "3" at (2,4).
                                att_operaz_2({"7", "6", "-", "4", "3", "=", "3", "3"}, {2, 3, 4, 2, 3, 4, 3, 2}, {2, 2, 2, 3, 3, 3, 4, 4}, {6}, New Object() {"Write the result"}, {0}, 5, 5, 0)
                        End Select
                    Case Is > 1
                        att_operaz_2({"7", "6", "-", "4", "3", "=", "3", "3"}, {2, 3, 4, 2, 3, 4, 3, 2}, {2, 2, 2, 3, 3, 3, 4, 4}, {6}, New Object() {"Write the result"}, {0}, 5, 5, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                For a = 1 To 30
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' The card text must agree with the grid result "3","3" and with
                                ' the answer "33" expected just below.
                                t2_t(1).Text = "76 - 43 = 33"
                                p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                                att_scrivi_etich_mezzo_t_5("33", 1, " more cards.", 2, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t_5("33", 1, " more cards.", 2, True)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Has no body. ritorno still dispatches esercx values 7 to 12 to these routines, and prep_int
    ''' gives them 0 in eserc and sets ult_eserc to 6.
    ''' </summary>
    Private Sub esercizio07()

    End Sub
    Private Sub esercizio08()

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
    ''' Chooses between a first entry and a return, using whether MainForm.rit is visible.
    ''' </summary>
    Public Sub inizio()
        Const vero As Boolean = True
        ' Comparing against the constant vero lets the Boolean be handled as a Select Case like
        ' the rest of the module.
        Select Case MainForm.rit.Visible
            Case False      ' prima entrata (e uscita)
                p_schermo()
            Case vero
                ' n_intervento is cleared and scarica_tutto runs before ritorno, so the current
                ' problem is shown again after they run.
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' Sets up a fresh run: how many steps each problem has, which problem is last, and start
    ''' values for the position counters. After that it calls prep_intervento.
    ''' </summary>
    Public Sub prep_int()
        ' Each entry must equal the number of ne cases in the matching esercizio routine: 4 for
        ' problems 1 to 4 and 5 for problems 5 and 6.
        eserc(1) = 4     ' n. preparazioni della mappa 1
        eserc(2) = 4
        eserc(3) = 4
        eserc(4) = 4
        eserc(5) = 5
        eserc(6) = 5
        eserc(7) = 0     ' n. preparazioni della mappa 7
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' Problems 7 to 12 fall outside this range. With ult_eserc = 6 and esercx = 1, ritorno
        ' shows 5 problems remaining.
        ult_eserc = 6            ' ultimo esercizio
        esercx = 1                    ' numero dell'esercizio

        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' Called last, after eserc, ult_eserc, esercx, ne, sotto_es, sotto_sotto_es and numi all
        ' have their start values.
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point that lets code outside the module reach the private dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many problems follow the current one, for example 6 - 4 = 2 on problem 4 and 0
        ' on problem 6. The Integer result is converted implicitly to text.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Any esercx outside 1 to 12 matches no Case, so nothing is called and only the counter
        ' changes.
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
            Case 6
                esercizio06()
            Case 7
                esercizio07()
            Case 8
                esercizio08()
            Case 9
                esercizio09()
            Case 10
                esercizio10()
            Case 11
                esercizio11()
            Case 12
                esercizio12()
        End Select
    End Sub
End Module
