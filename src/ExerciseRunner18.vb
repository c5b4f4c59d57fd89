''' <summary>
''' Runs two worked two-step word problems, each split into eight stages chosen by the shared
''' counters esercx (exercise), ne (stage) and sotto_es (sub-step). prep_int seeds those counters
''' and the stage count per exercise, then hands off to prep_intervento, while inizio and
''' ritorno_int re-enter through ritorno, which shows how many exercises remain and calls the
''' routine for the current exercise. Inside an exercise routine, ne selects the stage and sotto_es
''' separates the first pass from later passes. The first pass builds the screen and activates
''' input, but only when memorizza returns "inizio"; later passes only re-activate input. Stage
''' numbers follow the problem's order: show the problem, type and compute the first operation, type
''' and compute the second, fill in the two answer sentences, then show a closing message.
''' </summary>
Module ExerciseRunner18

    ''' <summary>
    ''' Every literal expected value below comes from two operations, 160 + 125 = 285 and 500 - 285
    ''' = 215, so changing one number means updating the grid cells, accepted strings, card texts
    ''' and answers in all stages together.
    ''' </summary>
    Private Sub esercizio01()
        ' ne runs over stages 1 to 8, which matches the value prep_int stores in eserc(1).
        Select Case ne
            Case 1
                Select Case sotto_es

                    Case 1

                        ' The setup block runs only on the first sub-step and only when memorizza
                        ' returns "inizio"; any other return value skips it, so the screen is not
                        ' rebuilt.
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 5, True, "", 3)
                                p_rtb(120, 560, 0, 80, Color.Yellow, "probl_60", "f.i.n.e.60")
                                Dim x7(0) As Integer
                                Dim x8() As Integer = {230}
                                Dim y8() As Integer = {370}
                                Dim op4() As Double = {0.8}
                                Dim op5() As Integer = {180}

                                ' Every array passed to p_im2 has exactly one element, so only one
                                ' entry is placed; x7 is a one-element Integer array left at 0.
                                p_im2(x8, y8, op5, op4, x7)

                                Dim x10() As Integer = {200}
                                Dim y10() As Integer = {40}
                                Dim x11() As Integer = {1, 1}
                                Dim y11() As Integer = {350, 400}

                                ' The second pair of position arrays has two entries each, and
                                ' stages 4 and 6 later write the finished operations into t2_t(1)
                                ' and t2_t(2).
                                p_t2_7(x10, y10, x11, y11, {Color.White}, {""}, 18)

                                Dim x12() As Integer = {558}

                                Dim y12() As Integer = {34}
                                Dim x13() As Integer = {1, 1}
                                Dim x14() As Integer = {520, 560}

                                ' The dotted gaps in these two sentences are filled in stages 6
                                ' and 7, through tt(1) with 285 and tt(2) with 215.
                                p_t_7(y12, x12, x13, x14, {"Mr. Rossi spends a total of ....... euros.", "Mr. Rossi receives ....... euros in change."}, 14, {Color.Yellow})

                                Dim x15() As Integer = {100}
                                Dim y15() As Integer = {20}
                                Dim x19() As Integer = {1, 1}
                                Dim x20() As Integer = {330, 500}

                                p_l2_7(y15, x15, x19, x20, {"Operation", "Answer"}, 10, {Color.LightCyan})

                                ' The problem-display stage takes no typed input, so nothing is
                                ' activated.
                                attiva.att_niente()
                        End Select

                    ' Later sub-steps of stage 1 only call att_niente again and leave the existing
                    ' screen as it is.
                    Case Is > 1

                        attiva.att_niente()

                End Select

            Case 2

                Select Case sotto_es
                    Case 1

                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                p_cons1("Write the first operation without the result in the first white card, then press 'Enter'.")
                                ' Addition is commutative, so both operand orders are accepted,
                                ' each with or without a trailing "="; the 1 directs the input to
                                ' the first white card.
                                attiva_scrivi.att_scrivi_etich_mult_t2_3({"160+125", "160+125=", "125+160", "125+160="}, 1, True)
                        End Select

                    Case Is > 1
                        ' Later sub-steps pass Nothing instead of the accepted list, whereas stage
                        ' 4 repeats its list on every pass.
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(Nothing, 1, True)
                End Select

            Case 3

                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                p_cons3("Do the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                                ' Layout of the pre-filled grid: "160+" goes in row 2, columns 2
                                ' to 5, and "125=" goes in row 3, same columns. The units digits
                                ' therefore share column 4, and the signs sit in column 5. The
                                ' final argument is 1 here, where the cells are filled, and 0 in
                                ' stage 5, where they are empty.
                                p_operaz(300, 380, 30, 30, 6, 5, {"1", "6", "0", "+", "1", "2", "5", "="}, {2, 3, 4, 5, 2, 3, 4, 5}, {2, 2, 2, 2, 3, 3, 3, 3}, {2}, {4}, {4}, 18, 1)
                                ' Expected digits are listed units first: "5" at column 4, "8" at
                                ' column 3 and "2" at column 2, all in row 4, which reads 285 from
                                ' left to right. The 6, 5 pair is the same one passed to p_operaz
                                ' above.
                                attiva.att_operaz({"5", "8", "2"}, {4, 3, 2}, {4, 4, 4}, New Integer(0) {}, {"Write the result"}, New Integer(0) {}, 6, 5, 1)
                        End Select

                    Case Is > 1

                        attiva.att_operaz({"5", "8", "2"}, {4, 3, 2}, {4, 4, 4}, New Integer(0) {}, {"Write the result"}, New Integer(0) {}, 6, 5, 1)
                End Select

            Case 4

                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                ' Before the next operation is typed, the stage 3 grid is cleared
                                ' by hiding op_t 1 to 40, lin_t 1 to 10 and the cursor.
                                For a = 1 To 40
                                    op_t(a).visible = False
                                Next

                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' The completed first operation is shown with spaces around its
                                ' signs, unlike the compact form the user typed in stage 2.
                                t2_t(1).Text = "160 + 125 = 285"
                                p_cons1("Write the second operation without the result in the second white card, then press 'Enter'.")
                                ' Subtraction is not commutative, so only the 500-285 order is
                                ' accepted, with or without "="; the 2 targets the second card.
                                attiva_scrivi.att_scrivi_etich_mult_t2_3({"500-285", "500-285="}, 2, True)
                        End Select

                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3({"500-285", "500-285="}, 2, True)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                p_cons3("Do the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                                ' Unlike stage 3, the operation cells start as empty strings and
                                ' the final argument is 0. This means att_operaz must collect the
                                ' whole operation before the result.
                                p_operaz(300, 380, 30, 30, 6, 5, {"", "", "", "", "", "", "", ""}, {2, 3, 4, 5, 2, 3, 4, 5}, {2, 2, 2, 2, 3, 3, 3, 3}, {2}, {4}, {4}, 18, 0)
                                ' The expected sequence is "500-" in row 2 and "285=" in row 3,
                                ' followed by 215 units first in row 4 at columns 4, 3 and 2. The
                                ' {8} equals the count of operation cells before the result
                                ' digits; exercise 2 passes {10} for its ten cells.
                                attiva.att_operaz({"5", "0", "0", "-", "2", "8", "5", "=", "5", "1", "2"}, {2, 3, 4, 5, 2, 3, 4, 5, 4, 3, 2}, {2, 2, 2, 2, 3, 3, 3, 3, 4, 4, 4}, {8}, {"Write the result"}, New Integer(0) {}, 6, 5, 0)
                        End Select

                    Case Is > 1
                        attiva.att_operaz({"5", "0", "0", "-", "2", "8", "5", "=", "5", "1", "2"}, {2, 3, 4, 5, 2, 3, 4, 5, 4, 3, 2}, {2, 2, 2, 2, 3, 3, 3, 3, 4, 4, 4}, {8}, {"Write the result"}, New Integer(0) {}, 6, 5, 0)
                End Select

            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                ' Same clearing as in stage 4: the subtraction grid is hidden
                                ' before the answer sentences are completed.
                                For a = 1 To 40
                                    op_t(a).visible = False
                                Next

                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                t2_t(2).Text = "500 - 285 = 215"
                                p_cons3("Complete the card with the first answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' Expects 285 in tt(1), which completes the first yellow sentence
                                ' about the total spent.
                                att_scrivi_etich_mezzo_t("285", tt(1), " euros.", 7, True)
                        End Select

                    Case Is > 1
                        att_scrivi_etich_mezzo_t("285", tt(1), " euros.", 7, True)
                End Select

            Case 7
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                p_cons3("Complete the card with the second answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' Expects 215 in tt(2), which completes the second sentence about
                                ' the change received.
                                att_scrivi_etich_mezzo_t("215", tt(2), " euros in change.", 7, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("215", tt(2), " euros in change.", 7, True)
                End Select

            Case 8
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                p_cons1("The problem is finished, you may proceed.")
                                ' The closing stage activates no input; it is stage 8, the last
                                ' one counted by eserc(1).
                                attiva.att_niente()
                        End Select
                    Case Is > 1
                        attiva.att_niente()
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Follows the same eight-stage layout as esercizio01, but with four-digit values: 3800 + 2450
    ''' = 6250 saved, then 9000 - 6250 = 2750 still missing. Only the card block's first coordinate
    ''' differs, 280 instead of 200.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es

                    Case 1

                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                p_cons8("Solve this two‑step problem. Press 'Continue' to begin.", 80, 14, 12, 5, True, "", 3)
                                p_rtb(120, 560, 0, 80, Color.Yellow, "probl_61", "f.i.n.e.61")
                                Dim x7(0) As Integer
                                Dim x8() As Integer = {230}
                                Dim y8() As Integer = {370}
                                Dim op4() As Double = {0.8}
                                Dim op5() As Integer = {180}

                                p_im2(x8, y8, op5, op4, x7)

                                Dim x10() As Integer = {280}
                                Dim y10() As Integer = {40}
                                Dim x11() As Integer = {1, 1}
                                Dim y11() As Integer = {350, 400}

                                p_t2_7(x10, y10, x11, y11, {Color.White}, {""}, 18)

                                Dim x12() As Integer = {558}

                                Dim y12() As Integer = {34}
                                Dim x13() As Integer = {1, 1}
                                Dim x14() As Integer = {520, 560}

                                p_t_7(y12, x12, x13, x14, {"The savings of both amount to ....... euros.", "To complete the work, ....... euros are still missing."}, 14, {Color.Yellow})

                                Dim x15() As Integer = {100}
                                Dim y15() As Integer = {20}
                                Dim x19() As Integer = {1, 1}
                                Dim x20() As Integer = {330, 500}

                                p_l2_7(y15, x15, x19, x20, {"Operation", "Answer"}, 10, {Color.LightCyan})

                                attiva.att_niente()
                        End Select

                    Case Is > 1

                        attiva.att_niente()
                End Select
            Case 2

                Select Case sotto_es
                    Case 1

                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                p_cons1("Write the first operation without the result in the first white card, then press 'Enter'.")
                                ' Both addition orders are accepted, with or without "=", for the
                                ' first card.
                                attiva_scrivi.att_scrivi_etich_mult_t2_3({"3800+2450", "3800+2450=", "2450+3800", "2450+3800="}, 1, True)
                        End Select

                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(Nothing, 1, True)
                End Select
            Case 3

                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                p_cons3("Do the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                                ' Each operand row now spans columns 2 to 6, so "+" and "=" move
                                ' to column 6, the pair grows from 6, 5 to 7, 5, and the block
                                ' width {5} replaces {4}.
                                p_operaz(300, 380, 30, 30, 7, 5, {"3", "8", "0", "0", "+", "2", "4", "5", "0", "="}, {2, 3, 4, 5, 6, 2, 3, 4, 5, 6}, {2, 2, 2, 2, 2, 3, 3, 3, 3, 3}, {2}, {4}, {5}, 18, 1)
                                ' The result is 6250 written units first: "0" at column 5, "5" at
                                ' column 4, "2" at column 3 and "6" at column 2, all in row 4.
                                attiva.att_operaz({"0", "5", "2", "6"}, {5, 4, 3, 2}, {4, 4, 4, 4}, New Integer(0) {}, {"Write the result"}, New Integer(0) {}, 7, 5, 1)
                        End Select

                    Case Is > 1

                        attiva.att_operaz({"0", "5", "2", "6"}, {5, 4, 3, 2}, {4, 4, 4, 4}, New Integer(0) {}, {"Write the result"}, New Integer(0) {}, 7, 5, 1)
                End Select

            Case 4

                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                For a = 1 To 40
                                    op_t(a).visible = False
                                Next

                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                ' The finished addition is shown in card 1 before the subtraction
                                ' is typed into card 2.
                                t2_t(1).Text = "3800 + 2450 = 6250"
                                p_cons1("Write the second operation without the result in the second white card, then press 'Enter'.")
                                attiva_scrivi.att_scrivi_etich_mult_t2_3({"9000-6250", "9000-6250="}, 2, True)
                        End Select

                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3({"9000-6250", "9000-6250="}, 2, True)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                p_cons3("Do the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                                p_operaz(300, 380, 30, 30, 7, 5, {"", "", "", "", "", "", "", "", "", ""}, {2, 3, 4, 5, 6, 2, 3, 4, 5, 6}, {2, 2, 2, 2, 2, 3, 3, 3, 3, 3}, {2}, {4}, {5}, 18, 0)
                                ' The user types "9000-" and "6250=" into rows 2 and 3, then the
                                ' result 2750 units first in row 4: "0", "5", "7", "2" at columns
                                ' 5 to 2. {10} matches the ten operation cells that come first.
                                attiva.att_operaz({"9", "0", "0", "0", "-", "6", "2", "5", "0", "=", "0", "5", "7", "2"}, {2, 3, 4, 5, 6, 2, 3, 4, 5, 6, 5, 4, 3, 2}, {2, 2, 2, 2, 2, 3, 3, 3, 3, 3, 4, 4, 4, 4}, {10}, {"Write the result"}, New Integer(0) {}, 7, 5, 0)
                        End Select

                    Case Is > 1
                        attiva.att_operaz({"9", "0", "0", "0", "-", "6", "2", "5", "0", "=", "0", "5", "7", "2"}, {2, 3, 4, 5, 6, 2, 3, 4, 5, 6, 5, 4, 3, 2}, {2, 2, 2, 2, 2, 3, 3, 3, 3, 3, 4, 4, 4, 4}, {10}, {"Write the result"}, New Integer(0) {}, 7, 5, 0)
                End Select

            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                For a = 1 To 40
                                    op_t(a).visible = False
                                Next

                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next
                                MainForm.curs.Visible = False
                                t2_t(2).Text = "9000 - 6250 = 2750"
                                p_cons3("Complete the card with the first answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' Expects 6250 in tt(1), the combined savings.
                                att_scrivi_etich_mezzo_t("6250", tt(1), " euros.", 7, True)
                        End Select

                    Case Is > 1
                        att_scrivi_etich_mezzo_t("6250", tt(1), " euros.", 7, True)
                End Select

            Case 7
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                p_cons3("Complete the card with the second answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
                                ' Expects 2750 in tt(2), the amount still missing.
                                att_scrivi_etich_mezzo_t("2750", tt(2), " euros are still missing.", 7, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("2750", tt(2), " euros are still missing.", 7, True)
                End Select

            Case 8
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                p_cons1("The problem is finished, you may proceed.")
                                attiva.att_niente()
                        End Select
                    Case Is > 1
                        attiva.att_niente()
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
    ''' If MainForm.rit is hidden, only p_schermo runs. If it is visible, n_intervento is reset to 0
    ''' and scarica_tutto runs before ritorno. esercx, ne and sotto_es are not reset here, so
    ''' ritorno resumes at whatever stage they hold.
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
    ''' eserc holds the stage count for each exercise slot: 8 for slots 1 and 2 and 0 for slots 3 to
    ''' 12. ult_eserc is set to 2, the last exercise number. The counters start at exercise 1, stage
    ''' 1, sub-step 1 before prep_intervento is called.
    ''' </summary>
    Sub prep_int()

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
        ' ritorno uses ult_eserc to compute the remaining-exercise count.
        ult_eserc = 2
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub

    ''' <summary>
    ''' This is the public entry point; it only forwards to the private ritorno.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows the number of exercises left after the current one. For example, with ult_eserc 2,
        ' esercx 1 shows 1 and esercx 2 shows 0. The integer result is converted to text
        ' implicitly.
        MainForm.conta_es.text = ult_eserc - esercx

        ' Only esercx 1 and 2 call an exercise routine. Values 3 to 12 leave immediately, matching
        ' their zero entries in eserc, and any other value matches no case and does nothing.
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
            Case 3
                Exit Sub
            Case 4
                Exit Sub
            Case 5
                Exit Sub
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
                Exit Sub
        End Select

    End Sub

End Module
