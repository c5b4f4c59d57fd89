''' <summary>
''' Runs guided two-step word problems as step machines. Each esercizioNN routine reads the shared
''' step counter ne and the sub-step sotto_es. On the first entry of a step (sotto_es = 1 and
''' memorizza returning "inizio"), it builds that step's messages, cards or calculation grid, then
''' calls an att_ routine; on answer steps that routine receives the accepted answers. Re-entries
''' with sotto_es greater than 1 skip the setup and call only the att_ routine again. prep_int has
''' to run first: it records the step counts, sets ult_eserc and resets esercx, ne and the sub-step
''' counters. ritorno then shows ult_eserc minus esercx and dispatches on esercx, and inizio reaches
''' ritorno only when MainForm.rit is visible.
''' </summary>
Module ExerciseController3

#Region "Esercizi"
    ''' <summary>
    ''' Runs the candies problem in six steps chosen by ne: the setup screen, the addition 12+7=19,
    ''' the subtraction 19-5=14, the two typed answers, and a closing message. The result of the
    ''' first operation is the starting value of the second, so step 3 accepts only 19-5=14 and step
    ''' 4 expects 19.
    ''' </summary>
    Private Sub esercizio01()
        ' An ne outside 1 to 6 matches no case, so the call does nothing; prep_int sets eserc(1)
        ' to 6, the same as the last case here.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Setup runs only when sotto_es is 1 and memorizza, called with only its
                        ' twelfth argument set to True, returns "inizio"; any other return value
                        ' leaves the screen as it is for this call. The same gate opens every step
                        ' of every exercise in this module.
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo As String = "Solve this two‑step problem. Press 'Continue' to begin."
                                p_cons8(testo, 80, 14, 12, 1, True, "", 3)
                                ' Each exercise passes its own pair of names here: probl_33 to
                                ' probl_36 together with f.i.n.e.35 to f.i.n.e.38, in exercise
                                ' order.
                                p_rtb(120, 560, 0, 80, Color.Yellow, "probl_33", "f.i.n.e.35")
                                p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {""}, 18)
                                ' Both yellow answer templates leave a two-dot gap for the number;
                                ' steps 4 and 5 later pass 2 to att_scrivi_etich_mezzo_t, matching
                                ' those two dots.
                                p_t_7({34}, {558}, {1, 1}, {520, 560}, {" Luca bought in total .. candies.", " Luca has left .. candies."}, 14, {Color.Yellow})
                                p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                                att_niente()
                        End Select
                    ' A later sub-step of the setup screen skips the layout and only calls
                    ' att_niente again, relying on the panels built on the first entry.
                    Case Is > 1
                        att_niente()
                End Select
            Case Is = 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo As String = "Write the first operation on the first white card including the result, and then press 'Enter'."
                                p_cons1(testo)
                                ' Addition is commutative, so both 12+7=19 and 7+12=19 are
                                ' accepted for the first card; the prompt asks for the result, so
                                ' it is part of every accepted string.
                                att_scrivi_etich_mult_t2_3({"12+7=19", "7+12=19"}, 1, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3({"12+7=19", "7+12=19"}, 1, True)
                End Select

            Case Is = 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo As String = "Write the second operation on the second white card including the result, and then press 'Enter'."
                                p_cons1(testo)
                                ' Only 19-5=14 is accepted, because the terms of a subtraction
                                ' cannot be swapped; 19 is the total found in step 2.
                                att_scrivi_etich_mult_t2_3({"19-5=14"}, 2, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3({"19-5=14"}, 1, True)
                End Select

            Case Is = 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo1 As String = "Complete the card with the first answer."
                                ' The typed-answer steps pass this second text to p_cons3 together
                                ' with the short instruction above.
                                Dim testo2 As String = "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'."
                                p_cons3(testo1, testo2, 1)
                                ' Expects 19, the result of 12+7 from step 2, as the first answer,
                                ' followed by the fixed text " candies.".
                                att_scrivi_etich_mezzo_t("19", tt(1), " candies.", 2, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("19", tt(1), " candies.", 2, True)
                End Select

            Case Is = 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo1 As String = "Complete the card with the second answer."
                                Dim testo2 As String = "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'."
                                p_cons3(testo1, testo2, 1)
                                ' Expects 14, the result of 19-5 from step 3, for the second
                                ' answer, again followed by " candies.".
                                att_scrivi_etich_mezzo_t("14", tt(2), " candies.", 2, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("14", tt(2), " candies.", 2, True)
                End Select

            Case Is = 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo As String = "The problem is finished, you may proceed."
                                ' The last step, ne = 6, only shows the closing message; the count
                                ' 6 matches eserc(1) in prep_int.
                                p_cons1(testo)
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Follows the same six-step pattern as esercizio01 for a cards problem: 27-7=20 gives the
    ''' cards left, then 20+10=30 gives the final total, and the typed answers are 20 and 30
    ''' followed by " cards.".
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo As String = "Solve this two‑step problem. Press 'Continue' to begin."
                                p_cons8(testo, 80, 14, 12, 1, True, "", 3)
                                p_rtb(120, 560, 0, 80, Color.Yellow, "probl_34", "f.i.n.e.36")
                                p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18)
                                p_t_7({34}, {558}, {1, 1}, {520, 560}, {" Luca has left .. cards", " In the end, Luca will have in total .. cards"}, 14, {Color.Yellow})
                                p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case Is = 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo As String = "Write the first operation on the first white card including the result, and then press 'Enter'."
                                p_cons1(testo)
                                ' Only one form is accepted because the first operation is a
                                ' subtraction; the result is part of the entry.
                                att_scrivi_etich_mult_t2_3({"27-7=20"}, 1, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3({"27-7=20"}, 1, True)
                End Select

            Case Is = 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo As String = "Write the second operation on the second white card including the result, and then press 'Enter'."
                                p_cons1(testo)
                                ' The second operation is an addition starting from 20, the result
                                ' of step 2, so both 20+10=30 and 10+20=30 are accepted.
                                att_scrivi_etich_mult_t2_3({"20+10=30", "10+20=30"}, 2, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3({"20+10=30", "10+20=30"}, 1, True)
                End Select

            Case Is = 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo1 As String = "Complete the card with the first answer."
                                Dim testo2 As String = "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'."
                                p_cons3(testo1, testo2, 1)
                                att_scrivi_etich_mezzo_t("20", tt(1), " cards.", 2, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("20", tt(1), " cards.", 2, True)
                End Select

            Case Is = 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo1 As String = "Complete the card with the second answer."
                                Dim testo2 As String = "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'."
                                p_cons3(testo1, testo2, 1)
                                ' 30 is the result of 20+10 from step 3.
                                att_scrivi_etich_mezzo_t("30", tt(2), " cards.", 2, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("30", tt(2), " cards.", 2, True)
                End Select

            Case Is = 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo As String = "The problem is finished, you may proceed."
                                p_cons1(testo)
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Runs the train problem in eight steps, with two column calculations. Step 2 takes 352+227 on
    ''' the first card without its result, and step 3 works out that result on a grid. Step 4 hides
    ''' the grid and writes the full operation on the first card, then takes 579-165 on the second
    ''' card; step 5 works that one on a grid. Steps 6 and 7 take the typed answers 579 and 414.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo As String = "Solve this two‑step problem. Press 'Continue' to begin."
                                p_cons8(testo, 80, 14, 12, 1, True, "", 3)
                                p_rtb(120, 560, 0, 80, Color.Yellow, "probl_35", "f.i.n.e.37")
                                p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18)
                                ' Uses the same card and answer-line layout as esercizio01, with
                                ' two-dot gaps in both templates.
                                p_t_7({34}, {558}, {1, 1}, {520, 560}, {" In total, there are .. people on that train.", " In the end, .. people remain on the train."}, 14, {Color.Yellow})
                                p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operations", "Answers"}, 10, {Color.LightCyan})
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case Is = 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo As String = "Write the first operation on the first white card without the result, and then press 'Enter'."
                                p_cons1(testo)
                                ' The entry leaves out the result; the trailing "=" is optional
                                ' and either addend may come first, which gives four accepted
                                ' strings.
                                att_scrivi_etich_mult_t2_3({"352+227", "352+227=", "227+352", "227+352="}, 1, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3({"352+227", "352+227=", "227+352", "227+352="}, 1, True)
                End Select

            Case Is = 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo1 As String = "Perform the operation on the grid (read the explanations beside it)."
                                ' spieg_operaz goes to p_cons3 as the second text, held in an
                                ' Object rather than a String.
                                Dim testo2 As Object = spieg_operaz
                                p_cons3(testo1, testo2, 1)
                                ' Places 352 in row 2 and 227 in row 3, both in columns 2 to 4
                                ' with the units in column 4, and the "+" and "=" signs in column
                                ' 5. The digit, column and row arrays are parallel, so they must
                                ' keep the same length (eight entries here).
                                p_operaz(300, 300, 30, 30, 5, 5, {"3", "5", "2", "+", "2", "2", "7", "="}, {2, 3, 4, 5, 2, 3, 4, 5}, {2, 2, 2, 2, 3, 3, 3, 3}, {2}, {4}, {4}, 18, 1)
                                ' Expects the result digits in row 4, listed units first: column 4
                                ' gets 2+7=9, column 3 gets 5+2=7 and column 2 gets 3+2=5, giving
                                ' 579 with no carry. The pair 5, 5 repeats the one given to
                                ' p_operaz above.
                                att_operaz({"9", "7", "5"}, {4, 3, 2}, {4, 4, 4}, {0}, New Object() {"Write the result"}, {0}, 5, 5, 1)
                        End Select
                    Case Is > 1
                        att_operaz({"9", "7", "5"}, {4, 3, 2}, {4, 4, 4}, {0}, New Object() {"Write the result"}, {0}, 5, 5, 1)
                End Select
            Case Is = 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                ' On the first entry only, hides the first 30 op_t entries, the
                                ' first 10 lin_t entries and the cursor left by the grid of step
                                ' 3.
                                For a = 1 To 30
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' The first card was entered without its result, so it is
                                ' overwritten with the complete 352 + 227 = 579; its result is the
                                ' starting value of the next operation.
                                t2_t(1).Text = "352 + 227 = 579"
                                Dim testo As String = "Write the second operation on the second white card without the result, and then press 'Enter'."
                                p_cons1(testo)
                                ' Accepts only 579-165, with or without the trailing "=", because
                                ' the terms of a subtraction keep their order.
                                att_scrivi_etich_mult_t2_3({"579-165", "579-165="}, 2, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3({"579-165", "579-165="}, 1, True)
                End Select
            Case Is = 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo1 As String = "Perform the operation on the grid (read the explanations beside it)."
                                Dim testo2 As Object = spieg_operaz
                                p_cons3(testo1, testo2, 1)
                                ' Uses the same layout as step 3, with the minuend 579 in row 2
                                ' and 165 in row 3; this call and att_operaz below pass 6, 5 where
                                ' the addition grid passed 5, 5.
                                p_operaz(300, 300, 30, 30, 6, 5, {"5", "7", "9", "-", "1", "6", "5", "="}, {2, 3, 4, 5, 2, 3, 4, 5}, {2, 2, 2, 2, 3, 3, 3, 3}, {2}, {4}, {4}, 18, 1)
                                ' Digits are listed units first: 9-5=4 in column 4, 7-6=1 in
                                ' column 3 and 5-1=4 in column 2, giving 414 with no borrowing.
                                att_operaz({"4", "1", "4"}, {4, 3, 2}, {4, 4, 4}, {0}, New Object() {"Write the result"}, {0}, 6, 5, 1)
                        End Select
                    Case Is > 1
                        att_operaz({"4", "1", "4"}, {4, 3, 2}, {4, 4, 4}, {0}, New Object() {"Write the result"}, {0}, 6, 5, 1)
                End Select
            Case Is = 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                ' Hides the subtraction grid of step 5 before the typed answers;
                                ' as in step 4, this happens on the first entry only.
                                For a = 1 To 30
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' Replaces the second card with the completed 579 - 165 = 414, the
                                ' same way step 4 completed the first card.
                                t2_t(2).Text = "579 - 165 = 414"
                                Dim testo1 As String = "Complete the card with the first answer."
                                Dim testo2 As String = "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'."
                                p_cons3(testo1, testo2, 1)
                                ' 579 is the sum from step 3, followed by " people on that
                                ' train.".
                                att_scrivi_etich_mezzo_t("579", tt(1), " people on that train.", 2, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("579", tt(1), " people on that train.", 2, True)
                End Select
            Case Is = 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo1 As String = "Complete the card with the second answer."
                                Dim testo2 As String = "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'."
                                p_cons3(testo1, testo2, 1)
                                ' 414 is the difference worked out in step 5.
                                att_scrivi_etich_mezzo_t("414", tt(2), " people remain on the train.", 2, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("414", tt(2), " people remain on the train.", 2, True)
                End Select
            Case Is = 8
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo As String = "The problem is finished, you may proceed."
                                p_cons1(testo)
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Follows the same eight-step layout as esercizio03 with two-digit subtractions: 98-32=66 for
    ''' the money left after the backpack, then 66-23=43 for the money left at the end. Each grid
    ''' puts the digits in columns 2 and 3 and the signs in column 4.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo As String = "Solve this two‑step problem. Press 'Continue' to begin."
                                p_cons8(testo, 80, 14, 12, 1, True, "", 3)
                                p_rtb(120, 560, 0, 80, Color.Yellow, "probl_36", "f.i.n.e.38")
                                p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {"", ""}, 18)
                                p_t_7({34}, {558}, {1, 1}, {520, 560}, {" After buying the backpack he has ....... euros left.", " In the end he has ....... euros left."}, 14, {Color.Yellow})
                                p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operations", "Answers"}, 10, {Color.LightCyan})
                                att_niente()
                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case Is = 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo As String = "Write the first operation on the first white card without the result, and then press 'Enter'."
                                p_cons1(testo)
                                att_scrivi_etich_mult_t2_3({"98-32", "98-32="}, 1, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3({"98-32", "98-32="}, 1, True)
                End Select

            Case Is = 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo1 As String = "Perform the operation on the grid (read the explanations beside it)."
                                Dim testo2 As Object = spieg_operaz
                                p_cons3(testo1, testo2, 1)
                                ' Places 98 in row 2 and 32 in row 3 across columns 2 and 3, with
                                ' "-" and "=" in column 4; the arrays hold six parallel entries
                                ' instead of eight because both numbers have two digits.
                                p_operaz(300, 300, 30, 30, 6, 5, {"9", "8", "-", "3", "2", "="}, {2, 3, 4, 2, 3, 4}, {2, 2, 2, 3, 3, 3}, {2}, {4}, {3}, 18, 1)
                                ' Units first: 8-2=6 in column 3, then 9-3=6 in column 2, giving
                                ' 66.
                                att_operaz({"6", "6"}, {3, 2}, {4, 4}, {0}, New Object() {"Write the result"}, {0}, 6, 5, 1)
                        End Select
                    Case Is > 1
                        att_operaz({"6", "6"}, {3, 2}, {4, 4}, {0}, New Object() {"Write the result"}, {0}, 6, 5, 1)
                End Select
            Case Is = 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                For a = 1 To 30
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' Completes the first card as 98 - 32 = 66; its result is the
                                ' minuend of the second operation.
                                t2_t(1).Text = "98 - 32 = 66"
                                Dim testo As String = "Write the second operation on the second white card without the result, and then press 'Enter'."
                                p_cons1(testo)
                                ' Only the order 66-23 is accepted, with or without the final "=".
                                att_scrivi_etich_mult_t2_3({"66-23", "66-23="}, 2, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3({"66-23", "66-23="}, 1, True)
                End Select
            Case Is = 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo1 As String = "Perform the operation on the grid (read the explanations beside it)."
                                Dim testo2 As Object = spieg_operaz
                                p_cons3(testo1, testo2, 1)
                                p_operaz(300, 300, 30, 30, 6, 5, {"6", "6", "-", "2", "3", "="}, {2, 3, 4, 2, 3, 4}, {2, 2, 2, 3, 3, 3}, {2}, {4}, {3}, 18, 1)
                                ' Units first: 6-3=3 in column 3, then 6-2=4 in column 2, giving
                                ' 43.
                                att_operaz({"3", "4"}, {3, 2}, {4, 4}, {0}, New Object() {"Write the result"}, {0}, 6, 5, 1)
                        End Select
                    Case Is > 1
                        att_operaz({"3", "4"}, {3, 2}, {4, 4}, {0}, New Object() {"Write the result"}, {0}, 6, 5, 1)
                End Select
            Case Is = 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                For a = 1 To 30
                                    op_t(a).visible = False
                                Next
                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' Completes the second card as 66 - 23 = 43 once the grid of step
                                ' 5 is hidden.
                                t2_t(2).Text = "66 - 23 = 43"
                                Dim testo1 As String = "Complete the card with the first answer."
                                Dim testo2 As String = "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'."
                                p_cons3(testo1, testo2, 1)
                                ' Passes 7 rather than the 2 used elsewhere because both templates
                                ' of this exercise leave a seven-dot gap before " euros left."; 66
                                ' is the result from step 3.
                                att_scrivi_etich_mezzo_t("66", tt(1), " euros left.", 7, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("66", tt(1), " euros left.", 7, True)
                End Select
            Case Is = 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo1 As String = "Complete the card with the second answer."
                                Dim testo2 As String = "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'."
                                p_cons3(testo1, testo2, 1)
                                ' 43 is the result of 66-23 from step 5.
                                att_scrivi_etich_mezzo_t("43", tt(2), " euros left.", 7, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("43", tt(2), " euros left.", 7, True)
                End Select
            Case Is = 8
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case Is = "inizio"
                                Dim testo As String = "The problem is finished, you may proceed."
                                p_cons1(testo)
                                att_niente()
                        End Select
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

#End Region

    ''' <summary>
    ''' Entry point. When MainForm.rit is hidden, it only calls p_schermo. When it is visible, it
    ''' sets n_intervento back to 0, calls scarica_tutto and resumes through ritorno at the esercx,
    ''' ne and sotto_es already held.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
            Case Is = True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub

    ''' <summary>
    ''' Must run before ritorno. It fills the step counts, sets the last exercise number and puts
    ''' every position counter back to its first value, then calls prep_intervento with this state
    ''' in place.
    ''' </summary>
    Public Sub prep_int()
        ' Each entry equals the highest ne case handled by the matching esercizio routine: 6 for
        ' esercizio01 and 02, 8 for esercizio03 and 04, and 0 for exercises 5 to 12.
        eserc(1) = 6
        eserc(2) = 6
        eserc(3) = 8
        eserc(4) = 8
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' ritorno subtracts esercx from this value to get the number shown in conta_es.
        ult_eserc = 4

        ' Starts at exercise 1, step 1, sub-step 1; sotto_es = 1 is the value that lets a step run
        ' its setup on the next dispatch.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0

        prep_intervento()
    End Sub

    ''' <summary>
    ''' A public way into the private ritorno; it resumes the exercise chosen by esercx without the
    ''' reset that inizio performs.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows ult_eserc minus esercx, converted to text: exercise 1 of 4 shows 3, and exercise 4
        ' shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Each esercx value from 1 to 12 calls its own routine; any other value matches no case,
        ' so nothing runs.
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
            Case Is = 9
                esercizio09()
            Case Is = 10
                esercizio10()
            Case Is = 11
                esercizio11()
            Case Is = 12
                esercizio12()
        End Select

    End Sub

End Module
