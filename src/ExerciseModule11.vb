''' <summary>
''' Runs two scripted word problems, each eight steps chosen by the shared counters ne (step) and
''' sotto_es (sub-step), with esercx picking the problem. prep_int sets the step counts in eserc and
''' starts the counters at exercise 1, step 1, then calls prep_intervento. ritorno updates the
''' remaining-exercise counter and dispatches to the current esercizio routine; inizio either draws
''' the screen or reloads and re-enters ritorno. In each step, sub-step 1 builds the screen only
''' when memorizza returns "inizio", and later sub-steps call the step's att_ routine again. Each
''' problem goes: read, type and work operation one, type and work operation two, then fill both
''' answers.
''' </summary>
Module ExerciseModule11
    ''' <summary>
    ''' Map problem with a total route of 265 km: step 2 and 3 add 114 + 37 = 151 (distance already
    ''' travelled), steps 4 and 5 subtract 265 - 151 = 114 (distance still to go), steps 6 and 7 put
    ''' 151 and 114 into the two answer sentences.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1 '1
                Select Case sotto_es
                    Case 1
                        ' The trailing True is passed to memorizza in every step; the setup below
                        ' runs only when it returns "inizio", and any other value leaves this
                        ' sub-step doing nothing.
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons8("Solve this problem by reading the text and looking at the map. Press 'Continue' to begin.", 70, 14, 12, 5, True, "", 3)
                                p_rtb(100, 560, 0, 70, Color.Yellow, "probl_62", "f.i.n.e.62")
                                Dim fig(0) As Integer
                                p_im2({180}, {350}, {197}, {0.8}, fig)
                                ' Two white cards at heights 350 and 400 receive the operations
                                ' the pupil types in steps 2 and 4.
                                p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {""}, 18)
                                ' Each sentence has a ....... gap that steps 6 and 7 fill with 151
                                ' and 114, keeping " km." as the fixed ending.
                                p_t_7({34}, {558}, {1, 1}, {520, 560}, {"To reach Bologna, Marco’s father has travelled a total of ....... km.", "To get to Rimini, he still has to travel ....... km."}, 12, {Color.Yellow})
                                p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operations", "Answers"}, 10, {Color.LightCyan})
                                att_niente()
                        End Select
                    Case > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("Write the first operation without the result in the first white card, then press 'Enter'.")
                                ' Accepted entries cover both orders of the addition, each with or
                                ' without a trailing "=", so 37+114 counts as well as 114+37; the
                                ' 1 targets the first card.
                                att_scrivi_etich_mult_t2_3({"114+37", "114+37=", "37+114", "37+114="}, 1, True)
                        End Select
                    Case > 1
                        att_scrivi_etich_mult_t2_3(Nothing, 1, True)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Carry out the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                                ' Operands are pre-filled (last argument 1): 1,1,4 in columns 2 to
                                ' 4 of row 2 with "+" in column 5, and 3,7 in columns 3 to 4 of
                                ' row 3 with "=" in column 5, so the units stay aligned in column
                                ' 4.
                                p_operaz(220, 380, 30, 30, 6, 5, {"1", "1", "4", "+", "3", "7", "="}, {2, 3, 4, 5, 3, 4, 5}, {2, 2, 2, 2, 3, 3, 3}, {2}, {4}, {4}, 18, 1)
                                ' Only the three result digits are expected, listed units first: 1
                                ' in column 4, 5 in column 3, 1 in column 2 of row 4, which reads
                                ' 151 left to right; {0} matches the first result digit sitting at
                                ' position 0 of this list.
                                att_operaz({"1", "5", "1"}, {4, 3, 2}, {4, 4, 4}, {0}, {"Write the result"}, {0}, 6, 5, 1)
                        End Select
                    Case > 1
                        ' Repeats the same expected answer so each later sub-step keeps checking
                        ' the grid.
                        att_operaz({"1", "5", "1"}, {4, 3, 2}, {4, 4, 4}, {0}, {"Write the result"}, {0}, 6, 5, 1)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Clears the grid cells, lines and cursor left from step 3 before
                                ' the finished operation is written into the first card; the same
                                ' clearing block opens steps 4 and 6 of both problems.
                                For a = 1 To 40
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                t2_t(1).Text = "114 + 37 = 151"
                                p_cons1("Write the second operation without the result in the second white card, then press 'Enter'.")
                                ' Only one operand order is accepted for the subtraction, since
                                ' 151-265 is a different operation.
                                att_scrivi_etich_mult_t2_3({"265-151", "265-151="}, 2, True)
                        End Select
                    Case > 1
                        att_scrivi_etich_mult_t2_3({"265-151", "265-151="}, 2, True)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Carry out the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                                ' Here the grid cells are passed empty with last argument 0, so
                                ' the pupil types the whole column subtraction, operands included.
                                p_operaz(220, 380, 30, 30, 6, 5, {"", "", "", "", "", "", "", ""}, {2, 3, 4, 5, 2, 3, 4, 5}, {2, 2, 2, 2, 3, 3, 3, 3}, {2}, {4}, {4}, 18, 0)
                                ' Expected list: 265 and "-" in row 2 (columns 2 to 5), 151 and
                                ' "=" in row 3, then the result 4,1,1 in columns 4,3,2 of row 4,
                                ' reading 114; {8} is the zero-based position of that first result
                                ' digit, just after "=" at position 7.
                                att_operaz({"2", "6", "5", "-", "1", "5", "1", "=", "4", "1", "1"}, {2, 3, 4, 5, 2, 3, 4, 5, 4, 3, 2}, {2, 2, 2, 2, 3, 3, 3, 3, 4, 4, 4}, {8}, {"Write the result"}, {0}, 6, 5, 0)
                        End Select
                    Case > 1
                        att_operaz({"2", "6", "5", "-", "1", "5", "1", "=", "4", "1", "1"}, {2, 3, 4, 5, 2, 3, 4, 5, 4, 3, 2}, {2, 2, 2, 2, 3, 3, 3, 3, 4, 4, 4}, {8}, {"Write the result"}, {0}, 6, 5, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                For a = 1 To 40
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' Writes the worked subtraction into the second card so both
                                ' operations stay visible while the answers are typed.
                                t2_t(2).Text = "265 - 151 = 114"
                                p_cons3("Complete the card with the first answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' Expects 151, the step 3 result, in the first answer sentence
                                ' tt(1), with " km." as the fixed ending that matches the sentence
                                ' text.
                                att_scrivi_etich_mezzo_t("151", tt(1), " km.", 7, True)
                        End Select
                    Case > 1
                        att_scrivi_etich_mezzo_t("151", tt(1), " km.", 7, True)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Complete the card with the second answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' The second sentence takes 114, the step 5 result.
                                att_scrivi_etich_mezzo_t("114", tt(2), " km.", 7, True)
                        End Select
                    Case > 1
                        att_scrivi_etich_mezzo_t("114", tt(2), " km.", 7, True)
                End Select
            Case 8
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Final step: nothing is awaited beyond moving on, just as in step
                                ' 1.
                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select
                    Case > 1
                        att_niente()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Same eight-step script as esercizio01 but in meters and with the subtraction first: 1150 -
    ''' 730 = 420 is the walk to school, then 420 + 540 = 960 is the second route.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1 '1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons8("Solve this problem by reading the text and looking at the picture. Press 'Continue' to begin.", 50, 14, 12, 5, True, "", 3)
                                p_rtb(70, 560, 0, 50, Color.Yellow, "probl_63", "f.i.n.e.63")
                                Dim fig(0) As Integer
                                p_im2({40}, {360}, {198}, {0.75}, fig)
                                p_t2_7({240}, {40}, {1, 1}, {410, 460}, {Color.White}, {""}, 18)
                                p_t_7({34}, {558}, {1, 1}, {540, 570}, {"To go to school, Luca has to walk ....... meters.", "To go from his house to Marco’s house, Luca has to walk ....... meters."}, 10, {Color.Yellow})
                                p_l2_7({20}, {100}, {1, 1}, {370, 520}, {"Operations", "Answers"}, 10, {Color.LightCyan})
                                att_niente()
                        End Select
                    Case > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("Write the first operation without the result in the first white card, then press 'Enter'.")
                                ' The list repeats "1150-730" and its "=" form, so only this
                                ' operand order is accepted.
                                att_scrivi_etich_mult_t2_3({"1150-730", "1150-730=", "1150-730", "1150-730="}, 1, True)
                        End Select
                    Case > 1
                        att_scrivi_etich_mult_t2_3(Nothing, 1, True)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Carry out the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                                ' The grid is one column wider (7 instead of 6) because 1150 and
                                ' its "-" reach column 6; cells are passed empty with last
                                ' argument 0, so the pupil types the operands too.
                                p_operaz(300, 400, 30, 30, 7, 5, {"", "", "", "", "", "", "", "", "", ""}, {2, 3, 4, 5, 6, 2, 3, 4, 5, 6}, {2, 2, 2, 2, 2, 3, 3, 3, 3, 3}, {2}, {4}, {4}, 18, 0)
                                ' Expected: 1150 and "-" in columns 2 to 6 of row 2, 730 and "="
                                ' in columns 3 to 6 of row 3, then the result 0,2,4 in columns
                                ' 5,4,3 of row 4, reading 420; {9} is the zero-based position of
                                ' that first result digit, right after "=" at 8.
                                att_operaz_2({"1", "1", "5", "0", "-", "7", "3", "0", "=", "0", "2", "4"}, {2, 3, 4, 5, 6, 3, 4, 5, 6, 5, 4, 3}, {2, 2, 2, 2, 2, 3, 3, 3, 3, 4, 4, 4}, {9}, {"Write the result"}, {0}, 7, 5, 0)
                        End Select
                    Case > 1
                        att_operaz_2({"1", "1", "5", "0", "-", "7", "3", "0", "=", "0", "2", "4"}, {2, 3, 4, 5, 6, 3, 4, 5, 6, 5, 4, 3}, {2, 2, 2, 2, 2, 3, 3, 3, 3, 4, 4, 4}, {9}, {"Write the result"}, {0}, 7, 5, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                For a = 1 To 40
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                t2_t(1).Text = "1150 - 730 = 420"
                                p_cons1("Write the second operation without the result in the second white card, then press 'Enter'.")
                                ' Both orders of the addition are accepted, each with or without
                                ' "=", for the second card.
                                att_scrivi_etich_mult_t2_3({"420+540", "420+540=", "540+420", "540+420="}, 2, True)
                        End Select
                    Case > 1
                        att_scrivi_etich_mult_t2_3({"420+540", "420+540=", "540+420", "540+420="}, 2, True)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Carry out the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                                ' Operands are pre-filled with 540 on row 2 and 420 on row 3,
                                ' units in column 4, whatever order the pupil typed on the card.
                                p_operaz(300, 400, 30, 30, 7, 5, {"5", "4", "0", "+", "4", "2", "0", "="}, {2, 3, 4, 5, 2, 3, 4, 5}, {2, 2, 2, 2, 3, 3, 3, 3}, {2}, {4}, {4}, 18, 1)
                                ' Result digits 0,6,9 go in columns 4,3,2 of row 4 and read 960.
                                att_operaz_2({"0", "6", "9"}, {4, 3, 2}, {4, 4, 4}, {0}, {"Write the result"}, {0}, 7, 5, 1)
                        End Select
                    Case > 1
                        att_operaz_2({"0", "6", "9"}, {4, 3, 2}, {4, 4, 4}, {0}, {"Write the result"}, {0}, 7, 5, 1)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                For a = 1 To 40
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                t2_t(2).Text = "420 + 540 = 960"
                                p_cons3("Complete the card with the first answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' 420 is the step 3 result; the fixed ending here is " meters." to
                                ' match this problem's sentences.
                                att_scrivi_etich_mezzo_t("420", tt(1), " meters.", 7, True)
                        End Select
                    Case > 1
                        att_scrivi_etich_mezzo_t("420", tt(1), " meters.", 7, True)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons3("Complete the card with the second answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' 960 is the step 5 result.
                                att_scrivi_etich_mezzo_t("960", tt(2), " meters.", 7, True)
                        End Select
                    Case > 1
                        att_scrivi_etich_mezzo_t("960", tt(2), " meters.", 7, True)
                End Select
            Case 8
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("The problem is finished, you may proceed.")
                                att_niente()
                        End Select
                    Case > 1
                        att_niente()
                End Select
        End Select
    End Sub

    Private Sub esercizio03()

    End Sub

    Private Sub esercizio04()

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
    ''' When MainForm.rit is visible, n_intervento is zeroed and scarica_tutto runs before
    ''' re-entering the current step through ritorno; otherwise only p_schermo runs.
    ''' </summary>
    Public Sub inizio()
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
    ''' eserc holds the step count per exercise: 8 for the two scripted problems (ne cases 1 to 8),
    ''' 0 for exercises 3 to 12. ult_eserc = 2 marks the last exercise, and all counters start at 1
    ''' (numi at 0) before prep_intervento takes over.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 8
        eserc(2) = 8
        eserc(3) = 0
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 2
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry to the private dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many exercises follow the current one: with ult_eserc at 2, exercise 1 shows 1
        ' and exercise 2 shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
            ' Cases 3 to 12 have no body, so for those esercx values only the counter is updated.
            Case 3
            Case 4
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
