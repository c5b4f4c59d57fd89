''' <summary>
''' Runs a short sequence of arithmetic word problems, each stepped through in stages (ne) and
''' sub-steps (sotto_es) held in shared state outside this module. prep_int sets how many stages
''' each exercise has in eserc, sets the last exercise index and resets the counters to exercise 1,
''' stage 1, sub-step 1 before calling ScreenSetup.prep_intervento. inizio then either re-enters
''' through ritorno or calls ScreenSetup.p_schermo, depending on whether MainForm.rit is visible.
''' ritorno refreshes the remaining-exercise counter and dispatches on esercx to the matching
''' esercizio routine. In esercizio01 to esercizio04, a stage builds its screen only on sub-step 1
''' when memorizza returns "inizio"; on later sub-steps it repeats only its waiting call with the
''' same arguments.
''' </summary>
Module ExerciseRunner13
    ''' <summary>
    ''' Problem 13 - 8 = 5 cm in four stages: show the problem, enter the operation, type the
    ''' answer, then finish. The number of stages must match eserc(1) in prep_int.
    ''' </summary>
    Private Sub esercizio01()
        ' ne picks the stage. Each stage has two branches: setup on sub-step 1, and a repeat of
        ' the same waiting call when sotto_es is greater than 1.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Setup runs only when memorizza returns "inizio". Any other return on
                        ' sub-step 1 leaves the screen as it is, and no waiting call is made in
                        ' this pass.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Solve this problem by writing the operation and completing the answer. To begin press the 'Continue' button or the 'Enter' key.", 80, 14, 12, 9, True, "", 3)
                            p_rtb(120, 560, 0, 80, Color.Yellow, "probl_43", "f.i.n.e.44")
                            p_im2({200, 200, 335}, {230, 250, 250}, {103, 106, 107}, {0.83, 0.8, 0.8}, {0})
                            p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                            p_t_7({30}, {558}, {1}, {560}, {" The yellow pencil measures ....... cm."}, 13, {Color.Yellow})
                            p_l2_7({20}, {100}, {1, 1}, {430, 540}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                            ' The opening stage waits without expecting input, so the learner only
                            ' reads the problem before moving on.
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("Write the operation on the card and then press 'Enter'.")
                            ' Both strings are "13-8=5", so the same single spelling is passed
                            ' twice. The same array must be repeated in the sotto_es > 1 branch so
                            ' later passes check against identical values.
                            att_scrivi_etich_mult_t2_2({"13-8=5", "13-8=5"}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2({"13-8=5", "13-8=5"}, 1)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                            ' The expected text "5" is the difference from stage 2 (13 - 8), and "
                            ' cm." is the unit passed alongside it. Changing the problem numbers
                            ' means updating both this call and the one in the repeat branch.
                            att_scrivi_etich_mezzo_t("5", tt(1), " cm.", 7, False)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("5", tt(1), " cm.", 7, False)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("The problem is finished, you may proceed.")
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same four-stage layout as esercizio01, for 10 - 6 = 4 m. The stage count matches eserc(2).
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Solve this problem by writing the operation and completing the answer. To begin press the 'Continue' button or the 'Enter' key.", 80, 14, 12, 9, True, "", 3)
                            p_rtb(120, 560, 0, 80, Color.Yellow, "probl_44", "f.i.n.e.45")
                            p_im2({270, 400}, {430, 430}, {174, 175}, {1.5, 0.8}, {0})
                            p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                            p_t_7({30}, {558}, {1}, {560}, {" To be as tall as the house, the tree must grow another ....... m."}, 10, {Color.Yellow})
                            p_l2_7({20}, {100}, {1, 1}, {430, 540}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("Write the operation on the card and then press 'Enter'.")
                            ' The same operation string is listed twice, as in esercizio01, and
                            ' includes the result "=4".
                            att_scrivi_etich_mult_t2_2({"10-6=4", "10-6=4"}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2({"10-6=4", "10-6=4"}, 1)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                            ' The answer "4" follows from stage 2 (10 - 6) and is paired with "
                            ' m."; the repeat branch must pass the same values.
                            att_scrivi_etich_mezzo_t("4", tt(1), " m.", 7, False)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("4", tt(1), " m.", 7, False)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("The problem is finished, you may proceed.")
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Problem 147 - 121 = 26 cm in five stages, with a column-subtraction grid added as stage 3.
    ''' That extra stage is why eserc(3) is 5.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Solve this one‑step problem. Press 'Continue' to begin.", 80, 18, 12, 1, True, "", 3)
                            p_rtb(120, 560, 0, 80, Color.Yellow, "probl_45", "f.i.n.e.45bis")
                            p_im2({250, 400}, {520, 520}, {168, 172}, {0.8, 0.68}, {0})
                            p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                            p_t_7({30}, {558}, {1}, {560}, {" Compared to Sara, Luca is taller by ....... cm."}, 18, {Color.Yellow})
                            p_l2_7({20}, {100}, {1, 1}, {430, 540}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("Write the operation on the white card without the result and then press 'Enter'.")
                            ' The prompt asks for the operation without the result, so the two
                            ' strings differ only in the trailing "=", and both are passed.
                            att_scrivi_etich_mult_t2_2({"147-121", "147-121="}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2({"147-121", "147-121="}, 1)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Do the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                            ' The three arrays are parallel, eight entries each: blank texts at
                            ' columns 2 to 5 on rows 2 and 3. These cells are where the two
                            ' operand rows are written.
                            p_operaz(60, 250, 30, 30, 5, 5, {"", "", "", "", "", "", "", ""}, {2, 3, 4, 5, 2, 3, 4, 5}, {2, 2, 2, 2, 3, 3, 3, 3}, {2}, {4}, {3}, 18, 0)
                            ' The value, column and row arrays are parallel, 11 entries each. 147
                            ' and 121 sit in columns 2 to 4 with "-" and "=" in column 5. The
                            ' result digits are listed units first: 7 - 1 = 6 in column 4, then 4
                            ' - 2 = 2 in column 3. The hundreds (1 - 1 = 0) get a "-" in column 2,
                            ' which matches the hint text "Put a dash '-'".
                            att_operaz_2({"1", "4", "7", "-", "1", "2", "1", "=", "6", "2", "-"}, {2, 3, 4, 5, 2, 3, 4, 5, 4, 3, 2}, {2, 2, 2, 2, 3, 3, 3, 3, 4, 4, 4}, {8}, New Object() {"Put a dash '-'"}, {10}, 5, 5, 0)
                        End If
                    Case Is > 1
                        att_operaz_2({"1", "4", "7", "-", "1", "2", "1", "=", "6", "2", "-"}, {2, 3, 4, 5, 2, 3, 4, 5, 4, 3, 2}, {2, 2, 2, 2, 3, 3, 3, 3, 4, 4, 4}, {8}, New Object() {"Put a dash '-'"}, {10}, 5, 5, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Hides op_t 1 to 30 and lin_t 1 to 10 along with the cursor, so
                            ' nothing from stage 3 remains visible when the answer card is shown.
                            For a = 1 To 30
                                op_t(a).visible = False
                            Next a
                            For a = 1 To 10
                                lin_t(a).visible = False
                            Next a
                            MainForm.curs.Visible = False
                            ' Writes the finished operation onto the first card, so the learner
                            ' sees 147 - 121 = 26 while typing the answer.
                            t2_t(1).Text = "147 - 121 = 26"
                            p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                            ' The expected "26" must match both the text set on t2_t(1) and the
                            ' grid result from stage 3.
                            att_scrivi_etich_mezzo_t("26", tt(1), " cm.", 7, False)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("26", tt(1), " cm.", 7, False)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("The problem is finished, you may proceed.")
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Problem 122 + 76 = 198 cm, with the same five-stage layout as esercizio03 and a
    ''' column-addition grid. The stage count matches eserc(4).
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Solve this one‑step problem. Press 'Continue' to begin.", 80, 18, 12, 1, True, "", 3)
                            p_rtb(120, 560, 0, 80, Color.Yellow, "probl_46", "f.i.n.e.46")
                            p_im2({250, 400}, {520, 520}, {176, 168}, {1.5, 0.6}, {0})
                            p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                            p_t_7({35}, {558}, {1}, {560}, {" Paolo’s father is ....... cm tall."}, 18, {Color.Yellow})
                            p_l2_7({20}, {100}, {1, 1}, {430, 540}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("Write the operation on the white card without the result and then press 'Enter'.")
                            ' Addition is commutative, so both operand orders are passed, each
                            ' with and without the trailing "=".
                            att_scrivi_etich_mult_t2_2({"122+76", "122+76=", "76+122", "76+122="}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2({"122+76", "122+76=", "76+122", "76+122="}, 1)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Do the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                            p_operaz(60, 250, 30, 30, 5, 5, {"", "", "", "", "", "", ""}, {2, 3, 4, 5, 3, 4, 5}, {2, 2, 2, 2, 3, 3, 3, 3}, {2}, {4}, {3}, 18, 0)
                            ' 76 is right-aligned under 122 in columns 3 to 4, and "+" and "=" are
                            ' in column 5. The result is listed units first: 2 + 6 = 8 in column
                            ' 4, 2 + 7 = 9 in column 3, and the carried-down 1 in column 2, giving
                            ' 198.
                            att_operaz_2({"1", "2", "2", "+", "7", "6", "=", "8", "9", "1"}, {2, 3, 4, 5, 3, 4, 5, 4, 3, 2}, {2, 2, 2, 2, 3, 3, 3, 4, 4, 4}, {7}, {0}, {}, 5, 5, 0)
                        End If
                    Case Is > 1
                        att_operaz_2({"1", "2", "2", "+", "7", "6", "=", "8", "9", "1"}, {2, 3, 4, 5, 3, 4, 5, 4, 3, 2}, {2, 2, 2, 2, 3, 3, 3, 4, 4, 4}, {7}, {0}, {}, 5, 5, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            For a = 1 To 30
                                op_t(a).visible = False
                            Next a
                            For a = 1 To 10
                                lin_t(a).visible = False
                            Next a
                            MainForm.curs.Visible = False
                            ' Shows the completed sum on the first card before the answer stage.
                            ' The text must agree with the expected answer below.
                            t2_t(1).Text = "122 + 76 = 198"
                            p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end press 'Enter'.", 1)
                            ' Here the unit text passed is " cm tall.", unlike the " cm." used in
                            ' esercizio01 and esercizio03.
                            att_scrivi_etich_mezzo_t("198", tt(1), " cm tall.", 7, False)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("198", tt(1), " cm tall.", 7, False)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("The problem is finished, you may proceed.")
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub
    Private Sub esercizio05()

    End Sub

    Private Sub esercizio06()

    End Sub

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
    ''' Entry point. When MainForm.rit is visible, it resets n_intervento, calls scarica_tutto and
    ''' resumes through ritorno. Otherwise it calls ScreenSetup.p_schermo.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.rit.Visible
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
            Case False
                ScreenSetup.p_schermo()
        End Select
    End Sub

    ''' <summary>
    ''' Initialises state for this set. eserc(i) holds the stage count for exercise i, and each
    ''' count must equal the highest ne case in the matching esercizio routine: 4, 4, 5 and 5.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 4
        eserc(2) = 4
        eserc(3) = 5
        eserc(4) = 5
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is the index of the last exercise. ritorno uses it to compute how many
        ' exercises remain.
        ult_eserc = 4
        ' Starts at exercise 1, stage 1, sub-step 1. ritorno relies on these values to pick
        ' esercizio01 and its opening stage.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' Calls ScreenSetup.prep_intervento only after the counters are set.
        ScreenSetup.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public wrapper so callers outside the module can reach the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises come after the current one. For example, with ult_eserc = 4 and
        ' esercx = 1 it shows 3, and on the last exercise it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Dispatches to the routine for the current exercise. Any esercx value outside 1 to 4
        ' matches no call, so nothing runs.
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
            Case 6
            Case 7
            Case 8
            Case 9
            Case 10
            Case 11
            Case 12
        End Select
    End Sub
End Module
