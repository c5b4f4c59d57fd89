''' <summary>
''' Runs a short series of guided word problems: each exercise is split into numbered steps held in
''' ne and, within a step, repeated calls counted by sotto_es. prep_int sets how many steps each
''' exercise has in eserc, sets ult_eserc, and places the run at exercise 1, step 1, sub-step 1
''' before calling prep_intervento. inizio either calls p_schermo or, when MainForm.rit is visible,
''' calls scarica_tutto and then ritorno. ritorno updates the remaining-exercise counter and sends
''' control to the esercizio routine chosen by esercx. Each routine builds its screen only on the
''' first sub-step of a step, when memorizza returns "inizio", and on later sub-steps re-issues the
''' same wait or answer-check call with identical arguments.
''' </summary>
Module ExerciseController5

    ''' <summary>
    ''' Exercise 1 has four steps: show the problem, type the operation with its result on the card,
    ''' type the number into the answer sentence, then a closing message. Unlike exercises 2 to 4 it
    ''' has no grid step, which is why prep_int gives eserc(1) the value 4 rather than 5.
    ''' </summary>
    Private Sub esercizio01()
        ' Each Case on ne is one step, and the number of cases must equal the count stored for
        ' this exercise in eserc. A value of ne with no matching case does nothing.
        Select Case ne
            Case 1
                ' Every step uses the same split: Case 1 of sotto_es does the one-time setup plus
                ' the first wait or check, and Case Is > 1 repeats only that wait or check. A
                ' sotto_es of 0 or less matches neither case.
                Select Case sotto_es
                    Case 1
                        ' The setup runs only when memorizza returns "inizio". It is called with
                        ' True as its twelfth argument and Nothing for every other one. On any
                        ' other return this call does nothing, not even the wait.
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim testo As String =
                    "Solve this problem by writing the operation and completing the answer. " &
                    "To begin, press the 'Continue' button or the 'Enter' key."
                            Dim str_comando As String = ""
                            p_cons8(testo, 80, 14, 12, 9, True, str_comando, 3)
                            ' The two string keys select this exercise's problem text. Exercises 1
                            ' to 4 pass their own pair each, numbered 48 to 51, with the same
                            ' position, size and yellow colour.
                            p_rtb(120, 560, 0, 80, Color.Yellow, "probl_48", "f.i.n.e.48")
                            p_im2({140}, {370}, {179}, {0.8}, {0})
                            ' Creates a single white card, index 1, as a one-element array. The
                            ' grid exercises later overwrite the same card through t2_t(1) with
                            ' the finished operation.
                            p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                            ' Shows the answer sentence with a dotted gap. Step 3 later passes
                            ' tt(1), the number and the " euros." ending to fill it.
                            p_t_7({30}, {558}, {1}, {560}, {" Luca gets back ....... euros."}, 13, {Color.Yellow})
                            ' Two labels share the second array value 1 and sit at 430 and 540,
                            ' naming the card row and the answer row built just above.
                            prep_la.p_l2_7({20}, {100}, {1, 1}, {430, 540}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                            ' Step 1 passes no expected text, so the user just moves on with
                            ' Continue or Enter, as the instruction says. Later sub-steps only
                            ' repeat this call.
                            att_niente()
                        End If

                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim testo As String = "Write the operation on the card and then press 'Enter'."
                            p_cons1(testo)
                            ' Both accepted entries are the same full line, "20-13=7", result
                            ' included. Exercises 2 to 4 instead ask for the operation without its
                            ' result.
                            Dim st As String() = {"20-13=7", "20-13=7"}
                            att_scrivi_etich_mult_t2_2(st, 1)
                        End If
                    Case Is > 1
                        ' The re-entry branch builds the same list, so the same inputs stay valid
                        ' on every later sub-step of this step.
                        Dim st As String() = {"20-13=7", "20-13=7"}
                        att_scrivi_etich_mult_t2_2(st, 1)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim testo_a As String = "Complete the card with the answer."
                            Dim testo_b As String = "Complete the answer by typing the appropriate characters. " &
                                "Every typing error is recorded. At the end, press 'Enter'."
                            p_cons3(testo_a, testo_b, 1)
                            ' The expected answer is "7", the result of 20-13 shown on the card in
                            ' step 2. The " euros." text and the 7 and False arguments are the
                            ' same in every exercise.
                            att_scrivi_etich_mezzo_t("7", tt(1), " euros.", 7, False)
                        End If

                    Case Is > 1
                        att_scrivi_etich_mezzo_t("7", tt(1), " euros.", 7, False)
                End Select


            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' The last step shows only a closing message and then waits, matching
                            ' the final Case of each exercise.
                            p_cons1("The problem is finished, you may proceed.")
                            att_niente()
                        End If

                    Case Is > 1
                        att_niente()
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Exercise 2 has five steps: problem, operation without result, working the subtraction on a
    ''' grid, answer sentence, closing message. Five matches eserc(2).
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim testo As String =
                    "Solve this problem by writing the operation and completing the answer. " &
                    "To begin, press the 'Continue' button or the 'Enter' key."
                            Dim str_comando As String = ""
                            ' Same console setup as exercise 1 except the fifth argument, 3 here
                            ' against 9 there.
                            p_cons8(testo, 80, 14, 12, 3, True, str_comando, 3)
                            p_rtb(120, 560, 0, 80, Color.Yellow, "probl_49", "f.i.n.e.49")
                            p_im2({140}, {370}, {180}, {0.8}, {0})
                            p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                            p_t_7({30}, {558}, {1}, {560}, {" Luca gets back ....... euros."}, 13, {Color.Yellow})
                            prep_la.p_l2_7({20}, {100}, {1, 1}, {430, 540}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                            att_niente()
                        End If

                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim testo As String = "Write the operation on the white card without the result and then press 'Enter'."
                            p_cons1(testo)
                            ' Either "50-26" or "50-26=" is accepted, so a trailing equals sign is
                            ' optional.
                            Dim st As String() = {"50-26", "50-26="}
                            att_scrivi_etich_mult_t2_2(st, 1)
                        End If
                    Case Is > 1
                        Dim st As String() = {"50-26", "50-26="}
                        att_scrivi_etich_mult_t2_2(st, 1)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim testo_a As String = "Do the operation on the grid (read the explanations beside it)."
                            ' The second console text is whatever spieg_operaz holds when this
                            ' step starts; it is shown beside the grid.
                            Dim testo_b As String = spieg_operaz
                            p_cons3(testo_a, testo_b, 1)

                            ' All six cell strings are empty, so the grid opens blank. The ri and
                            ' co values sit at the same indices as in the later expected list:
                            ' positions for 5, 0, - and 2, 6, =. This shows the user must write
                            ' the whole operation, not just the result.
                            Dim st As String() = {"", "", "", "", "", ""}
                            Dim ri As Integer() = {2, 3, 4, 2, 3, 4}
                            Dim co As Integer() = {2, 2, 2, 3, 3, 3}
                            Dim colonna As Integer() = {2}
                            Dim riga As Integer() = {4}
                            Dim rigarip As Integer() = {3}
                            Dim carry As Integer = 0
                            Dim dim_c As Integer = 18
                            Dim c As Integer = 5
                            Dim r As Integer = 5
                            ' Builds the grid at 300,400 with 30 by 30 cells, using c = 5 and r =
                            ' 5. The positions come from the ri, co, colonna, riga and rigarip
                            ' arrays. Exercise 4 calls it the same way at a different place and
                            ' with c = 6.
                            p_operaz(300, 400, 30, 30, c, r, st, ri, co, colonna, riga, rigarip, dim_c, carry)
                            Dim testo As String = "Write the result"
                            ' Expected characters, placed by the ri and co values at the same
                            ' index. Entries with co 2 spell "50-" over ri 2 to 4, and co 3 spells
                            ' "26=". The result sits in co 4, with "4" at ri 3 and "2" at ri 2, so
                            ' read by ri it gives 24. The digit at ri 3 comes first, so the result
                            ' is typed from its rightmost digit.
                            st = {"5", "0", "-", "2", "6", "=", "4", "2"}
                            ri = {2, 3, 4, 2, 3, 4, 3, 2}
                            co = {2, 2, 2, 3, 3, 3, 4, 4}
                            riga = {6}
                            Dim frase As Object() = {testo}
                            Dim posiz As Integer() = {0}
                            ' Uses att_operaz_2, which takes riga (here {6}) and an Integer posiz
                            ' array. Exercise 3 instead calls att_operaz with a colonnap array and
                            ' an empty Object posiz.
                            att_operaz_2(st, ri, co, riga, frase, posiz, c, r, carry)
                        End If

                    Case Is > 1
                        Dim testo As String = "Write the result"
                        ' Re-entry rebuilds the same expected list and grid sizes so later
                        ' sub-steps check the same input.
                        Dim st As String() = {"5", "0", "-", "2", "6", "=", "4", "2"}
                        Dim ri As Integer() = {2, 3, 4, 2, 3, 4, 3, 2}
                        Dim co As Integer() = {2, 2, 2, 3, 3, 3, 4, 4}
                        Dim riga As Integer() = {6}
                        Dim frase As Object() = {testo}
                        Dim posiz As Integer() = {0}
                        ' The last argument is 0 under another name, the same value the setup
                        ' branch passed as carry.
                        Dim tutto_ok As Integer = 0
                        Dim c As Integer = 5
                        Dim r As Integer = 5
                        att_operaz_2(st, ri, co, riga, frase, posiz, c, r, tutto_ok)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' Before the answer step, the grid is cleared from view: 30 op_t
                            ' items, 10 lin_t items and the cursor are hidden. The card is then
                            ' set to the finished operation, so the user sees "50 - 26 = 24" while
                            ' completing the sentence.
                            For a = 1 To 30
                                op_t(a).visible = False
                            Next
                            For a = 1 To 10
                                lin_t(a).visible = False
                            Next
                            MainForm.curs.Visible = False
                            t2_t(1).Text = "50 - 26 = 24"

                            Dim testo_a As String = "Complete the card with the answer."
                            Dim testo_b As String = "Complete the answer by typing the appropriate characters. " &
                                "Every typing error is recorded. At the end, press 'Enter'."
                            p_cons3(testo_a, testo_b, 1)
                            ' The expected answer "24" must agree with the result placed on the
                            ' grid and written on the card just above.
                            att_scrivi_etich_mezzo_t("24", tt(1), " euros.", 7, False)

                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("24", tt(1), " euros.", 7, False)
                End Select


            ' Closing step, the fifth case, matching eserc(2) = 5.
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("The problem is finished, you may proceed.")
                            att_niente()
                        End If

                    Case Is > 1
                        att_niente()
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Exercise 3 is an addition in five steps. Unlike the subtraction exercises, its grid step
    ''' shows both addends already filled in and asks only for the sum.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim testo As String =
                    "Solve this problem by writing the operation and completing the answer. " &
                    "To begin, press the 'Continue' button or the 'Enter' key."
                            Dim str_comando As String = ""
                            p_cons8(testo, 80, 14, 12, 5, True, str_comando, 3)
                            p_rtb(120, 560, 0, 80, Color.Yellow, "probl_50", "f.i.n.e.50")
                            ' Two images are shown. Each array holds one value per image, except
                            ' the last, which has a single element.
                            p_im2({320, 250}, {320, 450}, {182, 125}, {0.9, 0.5}, {0})
                            p_t2_7({250}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                            p_t_7({30}, {558}, {1}, {560}, {" Mr. Rossi spends a total of ....... euros."}, 13, {Color.Yellow})
                            prep_la.p_l2_7({20}, {100}, {1, 1}, {430, 540}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                            att_niente()
                        End If

                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim testo As String = "Write the operation on the white card without the result and then press 'Enter'."
                            p_cons1(testo)
                            ' Four forms are accepted: the addends in either order, each with or
                            ' without a trailing equals sign.
                            Dim st As String() = {"1250+175", "1250+175=", "175+1250", "175+1250="}
                            att_scrivi_etich_mult_t2_2(st, 1)
                        End If

                    Case Is > 1
                        Dim st As String() = {"1250+175", "1250+175=", "175+1250", "175+1250="}
                        att_scrivi_etich_mult_t2_2(st, 1)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim testo_a As String = "Do the operation on the grid (read the explanations beside it)."
                            Dim testo_b As String = spieg_operaz
                            p_cons3(testo_a, testo_b, 1)

                            ' The addends are prefilled in the grid. "1250+" runs down co 2 over
                            ' ri 2 to 6, and "175=" runs down co 3 over ri 3 to 6. So 175 starts
                            ' one ri later and its last digit 5 lines up at ri 5 with the 0 of
                            ' 1250.
                            Dim st As String() = {"1", "2", "5", "0", "+", "1", "7", "5", "="}
                            Dim ri As Integer() = {2, 3, 4, 5, 6, 3, 4, 5, 6}
                            Dim co As Integer() = {2, 2, 2, 2, 2, 3, 3, 3, 3}
                            Dim colonna As Integer() = {2}
                            Dim riga As Integer() = {4}
                            Dim rigarip As Integer() = {5}
                            ' The last value passed here is 1, while both subtraction exercises
                            ' pass 0 in this slot.
                            Dim carry As Integer = 1
                            Dim dim_c As Integer = 18
                            Dim c As Integer = 7
                            Dim r As Integer = 5
                            ' The grid is placed at 10,250 and uses c = 7, wider than the 5 and 6
                            ' of the subtractions, with the same 30 by 30 cell size and dim_c of
                            ' 18.
                            p_operaz(10, 250, 30, 30, c, r, st, ri, co, colonna, riga, rigarip, dim_c, carry)

                            Dim testo As String = "Write the result"
                            ' The sum is typed from its lowest digit: "5" at ri 5 (0+5), "2" at ri
                            ' 4 (5+7=12, keep 2), "4" at ri 3 (2+1 plus the 1 from 12), "1" at ri
                            ' 2. Read by ri this gives 1425, and all four digits sit in co 4.
                            st = {"5", "2", "4", "1"}
                            ri = {5, 4, 3, 2}
                            co = {4, 4, 4, 4}
                            Dim colonnap As Integer() = {0}
                            Dim frase As Object() = {testo}
                            Dim posiz As Object() = {}
                            ' Calls att_operaz with colonnap {0} and an empty posiz array. The
                            ' frase array holds the single prompt "Write the result".
                            att_operaz(st, ri, co, colonnap, frase, posiz, c, r, carry)
                        End If

                    Case Is > 1
                        ' Re-entry repeats the same expected digits and grid sizes. Its last
                        ' argument is the value 1, under the name dim_c, the same value the setup
                        ' branch passed as carry.
                        Dim dim_c As Integer = 1
                        Dim c As Integer = 7
                        Dim r As Integer = 5
                        Dim testo As String = "Write the result"
                        Dim st As String() = {"5", "2", "4", "1"}
                        Dim ri As Integer() = {5, 4, 3, 2}
                        Dim co As Integer() = {4, 4, 4, 4}
                        Dim colonna As Integer() = {0}
                        Dim frase As Object() = {testo}
                        Dim posiz As Object() = {}
                        att_operaz(st, ri, co, colonna, frase, posiz, c, r, dim_c)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' Hides 40 op_t items here, against 30 in exercises 2 and 4, alongside
                            ' the larger c of 7 used for this grid.
                            For a = 1 To 40
                                op_t(a).visible = False
                            Next
                            For a = 1 To 10
                                lin_t(a).visible = False
                            Next
                            MainForm.curs.Visible = False
                            ' The card shows the completed sum so it matches the "1425" expected
                            ' in the answer sentence.
                            t2_t(1).Text = "1250 + 175 = 1425"

                            Dim testo_a As String = "Complete the card with the answer."
                            Dim testo_b As String = "Complete the answer by typing the appropriate characters. " &
                                "Every typing error is recorded. At the end, press 'Enter'."
                            p_cons3(testo_a, testo_b, 1)
                            att_scrivi_etich_mezzo_t("1425", tt(1), " euros.", 7, False)

                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("1425", tt(1), " euros.", 7, False)
                End Select


            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("The problem is finished, you may proceed.")
                            att_niente()
                        End If

                    Case Is > 1
                        att_niente()
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Exercise 4 is a subtraction in five steps, laid out like exercise 2. The grid opens empty
    ''' and the whole operation, result included, is typed into it.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim testo As String =
                    "Solve this problem by writing the operation and completing the answer. " &
                    "To begin, press the 'Continue' button or the 'Enter' key."
                            Dim str_comando As String = ""
                            p_cons8(testo, 80, 18, 12, 1, True, str_comando, 3)
                            p_rtb(120, 560, 0, 80, Color.Yellow, "probl_51", "f.i.n.e.51")
                            p_im2({220}, {420}, {181}, {1.2}, {0})
                            p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                            p_t_7({30}, {558}, {1}, {560}, {" The father must give Marco ....... euros."}, 13, {Color.Yellow})
                            prep_la.p_l2_7({20}, {100}, {1, 1}, {430, 540}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                            att_niente()
                        End If

                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim testo As String = "Write the operation on the white card without the result and then press 'Enter'."
                            p_cons1(testo)
                            ' Either "125-83" or "125-83=" is accepted.
                            Dim st As String() = {"125-83", "125-83="}
                            att_scrivi_etich_mult_t2_2(st, 1)
                        End If

                    Case Is > 1
                        Dim st As String() = {"125-83", "125-83="}
                        att_scrivi_etich_mult_t2_2(st, 1)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim testo_a As String = "Do the operation on the grid (read the explanations beside it)."
                            Dim testo_b As String = spieg_operaz
                            p_cons3(testo_a, testo_b, 1)

                            ' Nine empty cells at the same positions as the nine expected
                            ' characters below, so the grid starts blank.
                            Dim st As String() = {"", "", "", "", "", "", "", "", ""}
                            Dim ri As Integer() = {2, 3, 4, 5, 6, 3, 4, 5, 6}
                            Dim co As Integer() = {2, 2, 2, 2, 2, 3, 3, 3, 3}
                            Dim colonna As Integer() = {2}
                            Dim riga As Integer() = {4}
                            Dim rigarip As Integer() = {4}
                            Dim carry As Integer = 0
                            Dim dim_c As Integer = 18
                            Dim c As Integer = 6
                            Dim r As Integer = 5
                            p_operaz(60, 250, 30, 30, c, r, st, ri, co, colonna, riga, rigarip, dim_c, carry)
                            Dim testo As String = "Write the result"
                            ' Entries with co 2 spell "125-" over ri 2 to 5, and co 3 spells "83="
                            ' over ri 3 to 5, right-aligned under 125. The result goes in co 4:
                            ' first "2" at ri 4 (5-3), then "4" at ri 3 (12-8 after borrowing).
                            ' Read by ri this gives 42.
                            st = {"1", "2", "5", "-", "8", "3", "=", "2", "4"}
                            ri = {2, 3, 4, 5, 3, 4, 5, 4, 3}
                            co = {2, 2, 2, 2, 3, 3, 3, 4, 4}
                            riga = {7}
                            Dim frase As Object() = {testo}
                            Dim posiz As Integer() = {0}
                            ' riga is {7} here against {6} in exercise 2, and c is 6 against 5.
                            ' The rest of the call has the same shape.
                            att_operaz_2(st, ri, co, riga, frase, posiz, c, r, carry)
                        End If

                    Case Is > 1
                        Dim testo As String = "Put a dash '-'"
                        Dim st As String() = {"1", "2", "5", "-", "8", "3", "=", "2", "4"}
                        Dim ri As Integer() = {2, 3, 4, 5, 3, 4, 5, 4, 3}
                        Dim co As Integer() = {2, 2, 2, 2, 3, 3, 3, 4, 4}
                        Dim riga As Integer() = {7}
                        Dim frase As Object() = {testo}
                        Dim posiz As Integer() = {0}
                        Dim tutto_ok As Integer = 0
                        Dim c As Integer = 6
                        Dim r As Integer = 5
                        ' Re-entry repeats the expected list, the grid sizes and 0 as the last
                        ' argument.
                        att_operaz_2(st, ri, co, riga, frase, posiz, c, r, tutto_ok)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            For a = 1 To 30
                                op_t(a).visible = False
                            Next
                            For a = 1 To 10
                                lin_t(a).visible = False
                            Next
                            MainForm.curs.Visible = False
                            ' The card is set to the finished operation, which must match the "42"
                            ' expected next.
                            t2_t(1).Text = "125 - 83 = 42"

                            Dim testo_a As String = "Complete the card with the answer."
                            Dim testo_b As String = "Complete the answer by typing the appropriate characters. " &
                                "Every typing error is recorded. At the end, press 'Enter'."
                            p_cons3(testo_a, testo_b, 1)
                            att_scrivi_etich_mezzo_t("42", tt(1), " euros.", 7, False)
                        End If

                    Case Is > 1
                        att_scrivi_etich_mezzo_t("42", tt(1), " euros.", 7, False)
                End Select


            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' Closing step, the fifth case, matching eserc(4) = 5.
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
    ''' Entry point for a round. When MainForm.rit is hidden, only p_schermo runs. When it is shown,
    ''' n_intervento is set to 0, then scarica_tutto runs, and ritorno resumes at the current
    ''' exercise and step.
    ''' </summary>
    Public Sub inizio()

        Select Case True
            Case MainForm.rit.Visible = False
                p_schermo()
            Case MainForm.rit.Visible = True
                ' n_intervento is reset before scarica_tutto and ritorno run, so both see the
                ' value 0.
                n_intervento = 0 ' solo per interventi brevi
                scarica_tutto()
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' Prepares a run. It stores how many steps each exercise has, sets ult_eserc, and places the
    ''' run at exercise 1, step 1, sub-step 1 with numi at 0. It calls prep_intervento only after
    ''' all of these are set.
    ''' </summary>
    Public Sub prep_int()
        ' Each count must equal the number of ne cases in the matching esercizio routine: 4 for
        ' exercise 1 and 5 for exercises 2 to 4.
        eserc(1) = 4
        eserc(2) = 5
        eserc(3) = 5
        eserc(4) = 5

        ' Slots 5 to 12 get zero steps; their routines have empty bodies.
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' Set to 4, the number of the last exercise with content. ritorno subtracts esercx from it
        ' to show how many exercises remain.
        ult_eserc = 4

        esercx = 1

        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0

        ' Called last, after eserc, ult_eserc, esercx, ne, sotto_es, sotto_sotto_es and numi are
        ' all set.
        prep_intervento()

    End Sub
    ''' <summary>
    ''' Public entry that just forwards to the private ritorno, so callers outside this module can
    ''' re-enter the current step.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' Shows how many exercises are left, then runs the routine for esercx. That routine acts on
    ''' the current ne and sotto_es, so those must already hold the wanted position.
    ''' </summary>
    Private Sub ritorno()

        ' prima indicare il numero dei soli esercizi
        MainForm.conta_es.text = ult_eserc - esercx
        ' esercx from 1 to 12 picks the matching routine. Values 5 to 12 reach empty routines, and
        ' any value outside 1 to 12 matches no case, so nothing runs.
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
