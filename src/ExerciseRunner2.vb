''' <summary>
''' Runs one lesson of five place-value exercises, driven by module-level position counters (esercx,
''' ne, sotto_es and others) that only prep_int sets here. prep_int fills the per-exercise part
''' counts, resets the counters and hands over to ScreenSetup.prep_intervento. inizio either sets up
''' the screen or, when MainForm.rit is visible, clears everything and re-enters the current
''' exercise. ritorno, which ritorno_int exposes, updates the remaining-exercise count and
''' dispatches on esercx to one esercizioNN routine. Each routine branches on ne and sotto_es. On
''' the first sub-step it draws the cards only when memorizza returns "inizio"; later sub-steps just
''' re-arm the answer check with the same key.
''' </summary>
Module ExerciseRunner2

    Sub inizio()
        Dim b As Boolean
        ' b holds True so that Case b below serves as the True branch of a Boolean Select.
        b = True
        ' Visible is Boolean, so exactly one branch runs. Hidden goes to screen setup; visible
        ' resets n_intervento, unloads with scarica_tutto, then re-enters the current exercise.
        Select Case MainForm.rit.Visible
            Case False
                ScreenSetup.p_schermo()
            Case b
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select

    End Sub

    Sub prep_int()
        ' Part counts per exercise, indexed 1 to 12. Exercise 1 gets 2, matching the two ne
        ' branches in esercizio01, and exercises 2 to 5 get 1. Slots 6 to 12 stay 0 because
        ' ritorno has no routine for them.
        eserc(1) = 2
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
        'imposta n. totale di esercizi in questo intervento
        ult_eserc = 5
        'le seguenti istruzioni da lasciare inalterate
        esercx = 1
        ' Position starts at the first part and sub-step of exercise 1 before
        ' ScreenSetup.prep_intervento runs.
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ScreenSetup.prep_intervento()

    End Sub
    ''' <summary>
    ''' Public entry point to the private ritorno.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises remain after this one. With ult_eserc 5 and esercx 1 it shows
        ' 4; on exercise 5 it shows 0.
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
            ' Cases 6 to 12 do nothing, so such an esercx only updates the counter, which then
            ' goes negative (esercx 6 gives -1).
            Case 6

            Case 7

            Case 8

            Case 9

            Case 10

            Case 11

            Case 12

        End Select
    End Sub

    ''' <summary>
    ''' Two parts, selected by ne, each drawn once on sotto_es 1 and only re-checked on later
    ''' sub-steps.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim co, co1 As New Object
                        ' Drawing and arming the check happen only when memorizza returns
                        ' "inizio". Any other result leaves the screen as it is and arms nothing
                        ' on this call.
                        co = memorizza(, , , , , , , , , , , True)
                        co1 = memorizza(, , , , , , , , , , , , , True)
                        Select Case co
                            Case "inizio"
                                p_cons8("Place the purple cards next to the corresponding yellow cards that indicate the same value (see explanations on the side).", 95, 16, 12, 1, True, spieg_ass, 3)
                                Dim posx, posx1, posy, dist_orizz, dim_cliccabile, dx, w1, h As New Object
                                Dim ite_dy, ite_dx, col1, col2 As New Object
                                posx = 100
                                posx1 = 200
                                posy = 180
                                dist_orizz = 100
                                dim_cliccabile = 40
                                dx = 300
                                w1 = 100
                                h = 24
                                ' Left column ite_dy holds the yellow cards and right column
                                ' ite_dx the purple ones, laid out from posx, posx1 and posy.
                                ite_dy = {"ones =", "tens =", "hundreds ="}
                                ite_dx = {"10", "1", "100"}
                                col1 = {Color.Yellow}
                                col2 = {Color.Magenta}
                                p_ass_vert_l2_12(posx, posx1, posy, dist_orizz, dim_cliccabile, dx, w1, h, ite_dy, ite_dx, col1, col2)
                                ' In this data each key entry gives, for the ite_dx card at that
                                ' position, the 1-based position of its ite_dy match. "10" maps to
                                ' 2 (tens), "1" to 1 (ones) and "100" to 3 (hundreds).
                                att_ass_l2({2, 1, 3})
                        End Select


                    Case Is > 1
                        ' Later sub-steps only re-arm the check without redrawing, so this key
                        ' must stay identical to the one above.
                        att_ass_l2({2, 1, 3})

                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        ' Unlike part 1, part 2 calls scarica_es before consulting memorizza, so
                        ' it runs on every entry with sotto_es 1.
                        scarica_es()
                        Dim co, co1 As New Object
                        co = memorizza(, , , , , , , , , , , True)
                        co1 = memorizza(, , , , , , , , , , , , , True)
                        Select Case co
                            Case "inizio"
                                p_cons8("Arrange these symbols in order of size, starting with the smallest.", 95, 18, 12, 3, True, "", 3)
                                Dim posx, posx1, posy, dist_orizz, dim_cliccabile, dx, w1, h As New Object
                                Dim ite_dy, ite_dx, col1, col2 As New Object
                                posx = 100
                                posx1 = 200
                                posy = 50
                                dist_orizz = 100
                                dim_cliccabile = 40
                                dx = 300
                                w1 = 100
                                h = 24
                                ' The yellow cards are the rank slots 1 to 3, and the purple cards
                                ' are the place names to be placed in size order.
                                ite_dy = {"1", "2", "3"}
                                ite_dx = {"hundreds", "ones", "tens"}
                                col1 = {Color.Yellow}
                                col2 = {Color.Magenta}
                                p_ass_vert_l2_12(posx, posx1, posy, dist_orizz, dim_cliccabile, dx, w1, h, ite_dy, ite_dx, col1, col2)
                                ' hundreds goes to slot 3, ones to slot 1 and tens to slot 2,
                                ' which puts ones, tens, hundreds in ascending order.
                                att_ass_l2({3, 1, 2})
                        End Select
                    Case Is > 1
                        ' Must match the key above, because this branch checks without redrawing.
                        att_ass_l2({3, 1, 2})

                End Select

        End Select
    End Sub
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim co, co1 As New Object
                        co = memorizza(, , , , , , , , , , , True)
                        co1 = memorizza(, , , , , , , , , , , , , True)
                        Select Case co
                            Case "inizio"
                                p_cons8("Match each number with its decomposition.", 95, 18, 12, 4, True, "", 3)
                                Dim posx, posx1, posy, dist_orizz, dim_cliccabile, w1, h As New Object
                                Dim dx, ite_dy, ite_dx, col1, col2 As New Object
                                posx = 10
                                posx1 = 130
                                posy = 90
                                dist_orizz = 180
                                dim_cliccabile = 40
                                dx = 300
                                w1 = 70
                                h = 16
                                ' Six numbers on the left, each matching one decomposition on the
                                ' right. dist_orizz is wider and h is smaller than in exercise 1
                                ' to fit six rows.
                                ite_dy = {"2=", "20=", "200=", "350=", "305=", "530="}
                                ite_dx = {"5 hundreds+3 tens", "2 hundreds", "3 hundreds+5 ones", "2 ones", "2 tens", "3 hundreds+5 tens"}
                                col1 = {Color.Yellow}
                                col2 = {Color.Magenta}
                                p_ass_vert_l2_12(posx, posx1, posy, dist_orizz, dim_cliccabile, dx, w1, h, ite_dy, ite_dx, col1, col2)
                                ' "5 hundreds+3 tens" maps to 6 ("530="), "2 hundreds" to 3
                                ' ("200="), and "2 ones" to 1 ("2=").
                                att_ass_l2({6, 3, 5, 1, 2, 4})
                        End Select


                    Case Is > 1
                        ' Same key as the drawing branch; change both together.
                        att_ass_l2({6, 3, 5, 1, 2, 4})

                End Select
        End Select
    End Sub
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim co, co1 As New Object
                        co = memorizza(, , , , , , , , , , , True)
                        co1 = memorizza(, , , , , , , , , , , , , True)
                        Select Case co
                            Case "inizio"
                                p_cons8("Match each decomposition with the corresponding number.", 95, 18, 12, 6, True, "", 3)
                                Dim posx, posx1, posy, dist_orizz, dim_cliccabile, w1, h As New Object
                                Dim dx, ite_dy, ite_dx, col1, col2 As New Object
                                posx = 50
                                posx1 = 130
                                posy = 180
                                dist_orizz = 90
                                dim_cliccabile = 40
                                dx = 300
                                w1 = 70
                                h = 18
                                ' The mirror of exercise 2: decompositions sit on the left and
                                ' numbers on the right.
                                ite_dy = {"3 hundreds+5 tens=", "3 tens+5ones=", "3 hundreds+5 ones=", "6 tens+4ones=", " 6hundreds+4ones=", "6 hundreds+4tens="}
                                ite_dx = {"35", "604", "305", "64", "640", "350"}
                                col1 = {Color.Yellow}
                                col2 = {Color.Magenta}
                                p_ass_vert_l2_12(posx, posx1, posy, dist_orizz, dim_cliccabile, dx, w1, h, ite_dy, ite_dx, col1, col2)
                                ' "35" maps to 2 ("3 tens+5ones="), "604" to 5, and "350" to 1 ("3
                                ' hundreds+5 tens=").
                                att_ass_l2({2, 5, 3, 4, 6, 1})
                        End Select


                    Case Is > 1
                        ' Same key as the drawing branch; change both together.
                        att_ass_l2({2, 5, 3, 4, 6, 1})

                End Select
        End Select
    End Sub
    Private Sub esercizio04()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim co, co1 As New Object
                        co = memorizza(, , , , , , , , , , , True)
                        co1 = memorizza(, , , , , , , , , , , , , True)
                        Select Case co
                            Case "inizio"
                                p_cons8("Write the number in digits as in the example.", 90, 18, 12, 6, True, spieg_scrivi, 3)
                                Dim posx, posx1, posy, tipo, col, wdist, hdist, dx, dy, font_dim As New Object
                                Dim ite_dy, ite_t1, col1, col2 As New Object
                                col = {Color.Black}
                                ' Single-element arrays appear to be shared across all drawn
                                ' lines. The font size is 18 scaled by rsh.
                                font_dim = {New Font("courier", 18 * rsh, FontStyle.Bold)}
                                posx = {400}
                                posx1 = {35}
                                dx = calc_posx(60, 105, 8, 1)
                                dy = calc_posy(150, 50, 8, 1)
                                col1 = {Color.Yellow}
                                ite_dy = {"fifteen=15", "one hundred and fifty=", "one hundred and five=", "thirty-six=", "three hundred and sixty=", "three hundred and six=", "four hundred and twenty=", "four hundred and two="}
                                ' Draws all eight prompts; the first already carries its answer as
                                ' the worked example.
                                p_t(posx1, posx, ite_dy, dx, dy, col1, col, font_dim)
                                ' ite_dy is reused as the row numbers needing input, 2 to 8, so
                                ' row 1, the example, takes no answer. Each row pairs with ite_t1
                                ' by position, so row 2 "one hundred and fifty=" expects "150".
                                ite_dy = {2, 3, 4, 5, 6, 7, 8}
                                ite_t1 = {"150", "105", "36", "360", "306", "420", "402"}
                                att_scrivi_tab_t_3(ite_t1, ite_dy, tt, True)
                        End Select


                    Case Is > 1
                        Dim ite_dy, ite_t1 As New Object
                        ite_dy = {2, 3, 4, 5, 6, 7, 8}
                        ite_t1 = {"150", "105", "36", "360", "306", "420", "402"}
                        ' Re-arms the write check without redrawing. Both lists must stay equal to
                        ' those in the sotto_es 1 branch.
                        att_scrivi_tab_t_3(ite_t1, ite_dy, tt, True)
                End Select
        End Select
    End Sub
    Private Sub esercizio05()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim co, co1 As New Object
                        co = memorizza(, , , , , , , , , , , True)
                        co1 = memorizza(, , , , , , , , , , , , , True)
                        Select Case co
                            Case "inizio"
                                ' Same layout as exercise 4 in the opposite direction, digits to
                                ' words, using Arial instead of courier.
                                p_cons8("Write the number in letters as in the example.", 90, 18, 12, 9, True, spieg_scrivi, 1)
                                Dim posx, posx1, posy, tipo, col, wdist, hdist, dx, dy, font_dim As New Object
                                Dim ite_dy, ite_t1, col1, col2 As New Object
                                col = {Color.Black}
                                font_dim = {New Font("Arial", 18 * rsh, FontStyle.Bold)}
                                posx = {400}
                                posx1 = {35}
                                dx = calc_posx(60, 105, 8, 1)
                                dy = calc_posy(150, 50, 8, 1)
                                col1 = {Color.Yellow}
                                ' Row 1 is the worked example "24=twenty-four"; rows 2 to 8 are
                                ' left for input.
                                ite_dy = {"24=twenty-four", "122=", "238=", "230=", "207=", "460=", "406=", "270="}
                                p_t(posx1, posx, ite_dy, dx, dy, col1, col, font_dim)
                                ite_dy = {2, 3, 4, 5, 6, 7, 8}
                                ite_t1 = {"one hundred and twenty-two", "two hundred and thirty-eight", "two hundred and thirty", "two hundred and seven", "four hundred and sixty", "four hundred and six", "two hundred and seventy"}
                                ' Row 2 "122=" expects "one hundred and twenty-two". The expected
                                ' text uses hyphens and "and" exactly as written here.
                                att_scrivi_tab_t_3(ite_t1, ite_dy, tt, True)
                        End Select


                    Case Is > 1
                        Dim ite_dy, ite_t1 As New Object
                        ite_dy = {2, 3, 4, 5, 6, 7, 8}
                        ite_t1 = {"one hundred and twenty-two", "two hundred and thirty-eight", "two hundred and thirty", "two hundred and seven", "four hundred and sixty", "four hundred and six", "two hundred and seventy"}
                        ' Must match the drawing branch's lists, because this path checks without
                        ' redrawing.
                        att_scrivi_tab_t_3(ite_t1, ite_dy, tt, True)
                End Select
        End Select
    End Sub


End Module
