''' <summary>
''' Runs three word-problem exercises, each as a six-step sequence, and dispatches to them from a
''' shared exercise counter. prep_int sets the global counters (esercx, ne, sotto_es and the
''' per-exercise step counts in eserc) and then calls prep_intervento; ritorno shows the number of
''' exercises left and calls the sub chosen by esercx. Inside each exercise, ne picks the step and
''' sotto_es picks the sub-step. Sub-step 1 draws the step's screen and starts the expected input.
''' Later sub-steps only restart that input, so the screen built at sub-step 1 must still be in
''' place.
''' </summary>
Module ExerciseRunner8
    ''' <summary>
    ''' Problem with data 27 and 14 plus one useless datum, solved by 27 + 14 = 41. Steps run 1 to 6
    ''' in ne order: show the problem, fill the data, write the operation, compute it on the grid,
    ''' write the answer, then close.
    ''' </summary>
    Private Sub esercizio01()
        ' Any ne outside 1 to 6 matches no case and does nothing; the same holds for sotto_es
        ' below 1 in every inner Select.
        Select Case ne
            Case 1
                ' Sub-step 1 builds the screen only when memorizza returns "inizio"; any other
                ' return leaves the screen untouched and starts no input on this call.
                Select Case sotto_es
                    Case 1
                        'istruzioni prima fase_ _________________________________________________________________________________
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            ' Set the instruction text first, then draw the problem text, the data
                            ' labels, the blank card and the section headings on top of it.
                            p_cons8("Fix this problem in one operation. Please note that this problem contains unnecessary data. Click 'Continue' to begin.", 110, 18, 12, 9, True, "", 3)

                            p_rtb(120, 560, 0, 80, Color.Yellow, "probl_19", "f.i.n.e.22")
                            ' The four label arrays line up by index. The three data labels sit 35
                            ' apart at 300, 335 and 370, and the answer sentence sits lower at
                            ' 540. The font size is 12 multiplied by rsh.
                            p_t({28, 28, 28, 28}, {250, 250, 250, 550}, {"Geese = ", "Ducks = ", "Fish = ", "In the pond there are .. birds"}, {1, 1, 1, 1}, {300, 335, 370, 540}, {Color.Yellow}, {Color.Black}, ({New Drawing.Font("Arial", 12 * rsh, FontStyle.Bold)}))
                            p_t2_7({200}, {40}, {1}, {439}, {Color.White}, {""}, (18))

                            ' The three headings Data, Operation and Response are placed at 280,
                            ' 420 and 520, matching the order in which steps 2, 3 and 5 fill them.
                            p_l2_7({20}, {100}, {1, 1, 1}, {280, 420, 520}, {"Data", "Operation", "Response"}, (10), {Color.LightCyan})
                            att_niente()
                        End If
                    ' A repeat of step 1 only calls att_niente again, because the problem screen
                    ' was already drawn at sub-step 1.
                    Case > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        'istruzioni prima fase_ _________________________________________________________________________________
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            ' The expected entries follow the order of the data labels. Fish has
                            ' no role in the sum, so its row must read "useless" rather than a
                            ' number.
                            p_cons3("Complete the data section by writing the number corresponding To that piece Of data. If the data Is useless, you should Not write the number but the word 'useless'.",
                                    spieg_scrivi, 2)

                            ' Row 1 expects "27" (geese), row 2 expects "14" (ducks) and row 3
                            ' expects "useless" (fish), checked against the tt labels drawn at
                            ' step 1.
                            att_scrivi_tab_t_3({"27", "14", "useless"}, {1, 2, 3}, tt, True)

                        End If
                    ' Later sub-steps repeat the same call with identical arguments, so the
                    ' accepted answers cannot differ between the first try and a retry.
                    Case > 1
                        att_scrivi_tab_t_3({"27", "14", "useless"}, {1, 2, 3}, tt, True)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        'istruzioni prima fase_ _________________________________________________________________________________
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            p_cons1("Write the unsuccessful operation on the white card and then press 'Enter'.")
                            ' Addition is commutative, so both orders are accepted, each with and
                            ' without the trailing equals sign: four strings in all.
                            att_scrivi_etich_mult_t2_2({"27+14", "27+14=", "14+27", "14+27="}, 1)

                        End If
                    Case > 1
                        att_scrivi_etich_mult_t2_2({"27+14", "27+14=", "14+27", "14+27="}, 1)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        'istruzioni prima fase_ _________________________________________________________________________________
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Perform the operation on the square (read the explanations on the side).", spieg_operaz, 1)
                            ' The operation is laid out as digits 2 7 and 1 4 stacked over two
                            ' rows, with the operator and equals sign in the third column
                            ' position.
                            p_operaz(300, 400, 30, 30, 5, 5, {"2", "7", "+", "1", "4", "="}, {2, 3, 4, 2, 3, 4}, {2, 2, 2, 3, 3, 3}, {2}, {4}, {3}, 18, 1)
                            ' The expected result digits are listed units first: "1" then "4" for
                            ' 41, each paired with one entry of {3, 2} and {4, 4}.
                            att_operaz({"1", "4"}, {3, 2}, {4, 4}, New Integer(0) {}, New Object() {"Write the result"}, New Integer(0) {}, 5, 5, 1)

                        End If
                    Case > 1
                        att_operaz({"1", "4"}, {3, 2}, {4, 4}, New Integer(0) {}, New Object() {"Write the result"}, New Integer(0) {}, 5, 5, 1)

                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        'istruzioni prima fase_ _________________________________________________________________________________
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then


                            ' Step 5 hides the 30 op_t and 10 lin_t controls and the cursor left
                            ' over from step 4 before it writes the finished operation on the
                            ' card.
                            For a = 1 To 30
                                op_t(a).visible = False
                            Next a
                            For a = 1 To 10
                                lin_t(a).visible = False
                            Next a
                            MainForm.curs.Visible = False

                            ' The card now shows the complete operation, so the learner only has
                            ' to copy the result into the answer sentence.
                            t2_t(1).Text = "27 + 14 = 41"
                            p_cons3("Complete the card with the answer.", spieg_scrivi_etich_mezzo_t, 1)
                            ' The expected answer is "41", with " birds." following it, so the
                            ' sentence reads "...there are 41 birds."
                            att_scrivi_etich_mezzo_t("41", tt(4), " birds.", 2, False)
                        End If
                    Case > 1
                        att_scrivi_etich_mezzo_t("41", tt(4), " birds.", 2, False)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        'istruzioni prima fase_ _________________________________________________________________________________
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            ' The last step waits for nothing specific; att_niente runs both on
                            ' first entry and on repeats.
                            p_cons1("The problem is over, you can proceed.")
                            att_niente()

                        End If
                    Case > 1
                        att_niente()
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Tram problem: 53 people on board and 22 getting off give 53 - 22 = 31. The capacity figure
    ''' is the useless datum. The step sequence and layout are the same as in esercizio01.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        'istruzioni prima fase_ _________________________________________________________________________________
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            p_cons8("Fix this problem in one operation. Please note that this problem contains unnecessary data. Click 'Continue' to begin.", 110, 18, 12, 9, True, "", 3)

                            p_rtb(120, 560, 0, 80, Color.Yellow, "probl_20", "f.i.n.e.23")
                            p_t({28, 28, 28, 28}, {350, 350, 350, 550}, {"People the tram can carry = ", "People on the tram = ", "People getting off = ", "After the stop, the remaining passengers on the tram are ....... passengers."}, {1, 1, 1, 1}, {300, 335, 370, 540}, {Color.Yellow}, {Color.Black}, ({New Drawing.Font("Arial", 12 * rsh, FontStyle.Bold)}))

                            p_t2_7({200}, {40}, {1}, {439}, {Color.White}, {""}, (18))

                            p_l2_7({20}, {100}, {1, 1, 1}, {280, 420, 520}, {"Data", "Operation", "Response"}, (10), {Color.LightCyan})
                            att_niente()
                        End If
                    Case > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        'istruzioni prima fase_ _________________________________________________________________________________
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            p_cons3("Complete the data section by writing the number corresponding To that piece Of data. If the data Is useless, you should Not write the number but the word 'useless'.",
                                    spieg_scrivi, 2)

                            ' Row 1 (tram capacity) must read "useless"; rows 2 and 3 expect 53
                            ' and 22.
                            att_scrivi_tab_t_3({"useless", "53", "22"}, {1, 2, 3}, tt, True)

                        End If
                    Case > 1
                        att_scrivi_tab_t_3({"useless", "53", "22"}, {1, 2, 3}, tt, True)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        'istruzioni prima fase_ _________________________________________________________________________________
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            p_cons1("Write the unsuccessful operation on the white card and then press 'Enter'.")
                            ' Subtraction has no swapped form, so the four-entry list repeats
                            ' "53-22" and "53-22=" to keep the same shape as the commutative case.
                            att_scrivi_etich_mult_t2_2({"53-22", "53-22=", "53-22", "53-22="}, 1)

                        End If
                    Case > 1
                        att_scrivi_etich_mult_t2_2({"53-22", "53-22=", "53-22", "53-22="}, 1)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        'istruzioni prima fase_ _________________________________________________________________________________
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Perform the operation on the square (read the explanations on the side).", spieg_operaz, 1)
                            ' The grid is placed at 400, 250 rather than at the 300, 400 used in
                            ' esercizio01; the cell sizes and the digit layout are unchanged.
                            p_operaz(400, 250, 30, 30, 5, 5, {"5", "3", "-", "2", "2", "="}, {2, 3, 4, 2, 3, 4}, {2, 2, 2, 3, 3, 3}, {2}, {4}, {3}, 18, 1)
                            ' The result 31 is again given units first, as "1" then "3".
                            att_operaz({"1", "3"}, {3, 2}, {4, 4}, New Integer(0) {}, New Object() {"Write the result"}, New Integer(0) {}, 5, 5, 1)

                        End If
                    Case > 1
                        att_operaz({"1", "3"}, {3, 2}, {4, 4}, New Integer(0) {}, New Object() {"Write the result"}, New Integer(0) {}, 5, 5, 1)

                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        'istruzioni prima fase_ _________________________________________________________________________________
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then


                            For a = 1 To 30
                                op_t(a).visible = False
                            Next a
                            For a = 1 To 10
                                lin_t(a).visible = False
                            Next a
                            MainForm.curs.Visible = False

                            ' The full subtraction is written on the card after the step 4
                            ' controls are hidden, just as in esercizio01.
                            t2_t(1).Text = "53 - 22 = 31"
                            p_cons3("Complete the card with the answer.", spieg_scrivi_etich_mezzo_t, 1)
                            ' The expected "31" is followed by " passengers.". The fourth argument
                            ' is 7 here, where esercizio01 passes 2.
                            att_scrivi_etich_mezzo_t("31", tt(4), " passengers.", 7, False)
                        End If
                    Case > 1
                        att_scrivi_etich_mezzo_t("31", tt(4), " passengers.", 7, False)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        'istruzioni prima fase_ _________________________________________________________________________________
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            p_cons1("The problem is over, you can proceed.")
                            att_niente()

                        End If
                    Case > 1
                        att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Sticker problem: Luigi has 48 and receives 35, so 48 + 35 = 83. Luca's own count is the
    ''' useless datum. The steps follow the same six-stage pattern as the other two exercises.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        'istruzioni prima fase_ _________________________________________________________________________________
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            p_cons8("Solve this problem with one operation. Note that this problem contains useless data. Click 'Continue' to begin.", 110, 18, 12, 9, True, "", 3)

                            p_rtb(120, 560, 0, 80, Color.Yellow, "probl_21", "f.i.n.e.24")
                            ' The label widths and positions match esercizio02, and the fourth
                            ' label holds the answer sentence that step 5 completes.
                            p_t({28, 28, 28, 28}, {350, 350, 350, 550}, {"Stickers Luca has = ", "Stickers given to Luigi = ", "Stickers Luigi has = ", "Now Luigi has ........"}, {1, 1, 1, 1}, {300, 335, 370, 540}, {Color.Yellow}, {Color.Black}, ({New Drawing.Font("Arial", 12 * rsh, FontStyle.Bold)}))

                            p_t2_7({200}, {40}, {1}, {439}, {Color.White}, {""}, (18))

                            p_l2_7({20}, {100}, {1, 1, 1}, {280, 420, 520}, {"Dati", "Operazione", "Risposta"}, (10), {Color.LightCyan})
                            att_niente()
                        End If
                    Case > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        'istruzioni prima fase_ _________________________________________________________________________________
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            p_cons3("Complete the data section by writing the number corresponding to that piece of data. If the data is useless, you should not write the number but the word 'useless'.", spieg_scrivi, 2)

                            ' Row 1 (Luca's stickers) must read "useless"; rows 2 and 3 expect 35
                            ' and 48.
                            att_scrivi_tab_t_3({"useless", "35", "48"}, {1, 2, 3}, tt, True)

                        End If
                    Case > 1
                        att_scrivi_tab_t_3({"useless", "35", "48"}, {1, 2, 3}, tt, True)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        'istruzioni prima fase_ _________________________________________________________________________________
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            p_cons1("Write the operation without the result on the white card and then press 'Enter'.")
                            ' Both orders of the sum are accepted, with or without the equals
                            ' sign.
                            att_scrivi_etich_mult_t2_2({"35+48", "35+48=", "48+35", "48+35="}, 1)

                        End If
                    Case > 1
                        att_scrivi_etich_mult_t2_2({"35+48", "35+48=", "48+35", "48+35="}, 1)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        'istruzioni prima fase_ _________________________________________________________________________________
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Perform the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
                            p_operaz(400, 250, 30, 30, 5, 5, {"3", "5", "+", "4", "8", "="}, {2, 3, 4, 2, 3, 4}, {2, 2, 2, 3, 3, 3}, {2}, {4}, {3}, 18, 1)
                            ' The digits of 83 are listed units first: "3" then "8".
                            att_operaz({"3", "8"}, {3, 2}, {4, 4}, New Integer(0) {}, New Object() {"Write the result"}, New Integer(0) {}, 5, 5, 1)

                        End If
                    Case > 1
                        att_operaz({"3", "8"}, {3, 2}, {4, 4}, New Integer(0) {}, New Object() {"Write the result"}, New Integer(0) {}, 5, 5, 1)

                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        'istruzioni prima fase_ _________________________________________________________________________________
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then


                            For a = 1 To 30
                                op_t(a).visible = False
                            Next a
                            For a = 1 To 10
                                lin_t(a).visible = False
                            Next a
                            MainForm.curs.Visible = False

                            ' The card shows 48 + 35, the order opposite to the data rows; step 3
                            ' accepted either order.
                            t2_t(1).Text = "48 + 35 = 83"
                            p_cons3("Complete the card with the answer.", spieg_scrivi_etich_mezzo_t, 1)
                            ' Here the expected entry includes the unit word, "83 stickers", and
                            ' only the full stop follows.
                            att_scrivi_etich_mezzo_t("83 stickers", tt(4), ".", 7, False)
                        End If
                    Case > 1
                        att_scrivi_etich_mezzo_t("83 stickers", tt(4), ".", 7, False)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        'istruzioni prima fase_ _________________________________________________________________________________
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            p_cons1("The problem is finished, you may proceed.")
                            att_niente()

                        End If
                    Case > 1
                        att_niente()
                End Select
        End Select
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
    ''' When MainForm.rit is hidden, only p_schermo runs. When it is visible, n_intervento is reset
    ''' to 0, scarica_tutto runs, and the current step is dispatched again through ritorno.
    ''' </summary>
    Sub inizio()
        Select Case MainForm.rit.Visible
            Case False
                'se l'intervento non è iniziato_______________________
                p_schermo()
            Case True
                ' The reset and scarica_tutto come before ritorno, so the re-dispatched step
                ' starts from the state they leave behind.
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub

    'inizializza ****************
    Sub prep_int()
        ' The 6 stored for exercises 1 to 3 equals the number of ne cases (1 to 6) that each of
        ' those subs handles.
        eserc(1) = 6
        eserc(2) = 6
        eserc(3) = 6
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is the number of the last exercise. With esercx starting at 1, ritorno first
        ' shows 3 - 1 = 2 exercises left.
        ult_eserc = 3
        ' The counters start at the first exercise, step and sub-step, so the first call to
        ' ritorno enters esercizio01 at ne = 1 and sotto_es = 1 and draws the first problem
        ' screen.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' prep_intervento is called last, after every counter above already holds its starting
        ' value.
        prep_intervento()
    End Sub
    Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' The counter shows how many exercises remain after the current one: esercx = 1 shows 2,
        ' and esercx = 3 shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Only esercx values 1 to 3 call an exercise sub; any other value leaves the screen as it
        ' is after the counter update.
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
            Case 3
                esercizio03()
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
