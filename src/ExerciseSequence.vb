''' <summary>
''' Runs a sequence of ten exercises on whether swapping operands changes the result of addition and
''' subtraction, and on using the swap to make mental sums easier. prep_int sets the shared module
''' state (the eserc flags, ult_eserc, esercx, ne, sotto_es) and then calls
''' ScreenSetup.prep_intervento. ritorno reads esercx, updates the remaining-exercise counter and
''' dispatches to the matching esercizio routine. inizio either calls ScreenSetup.p_schermo or, when
''' MainForm.rit is visible, calls scarica_tutto and then ritorno to dispatch again. Exercises 1 to
''' 10 build their controls only when sotto_es is 1 and memorizza returns "inizio"; when sotto_es is
''' above 1 they only re-arm the answer check, using the same expected answers.
''' </summary>
Module ExerciseSequence

    '******************************************************************************************************************************************
    Private Sub esercizio01() '     option commutativa, scambiare gli addendi 3+16, 16+3, 2+9, 9+2,  son. inizio
        ' Every exercise routine does nothing unless ne is 1; prep_int sets ne to 1 before the
        ' first dispatch.
        If ne = 1 Then
            ' sotto_es 1 is the first pass, which builds the screen; values above 1 skip all
            ' building and only re-arm the answer check.
            If sotto_es = 1 Then
                ' The string memorizza returns with this argument set decides whether the screen
                ' is built; any value other than "inizio" leaves the first pass doing nothing.
                Dim s = memorizza(, , , , , , , , , , , True) ' elem_prec
                Dim indice_es = memorizza(, , , , , , , , , , , , , True)
                If s = "inizio" Then
                    Dim test As String = "The operands (numbers) in the addition equations in the right column have been swapped. Does the result change? Choose the correct answer."
                    Dim test1 As String = ""
                    prep_cons.p_cons8(test, 90, 18, 12, 1, True, test1, 3)
                    ' The eight expressions come in pairs, each followed by its swapped form, so a
                    ' sum can be compared with its swap on the same row.
                    prep_la.p_l1_11({40}, {150}, {"3+16", "16+3", "2+9", "9+2", "25+3", "3+25", "100+1", "1+100"}, calc_posx(60, 200, 4, 2), calc_posy(179, 60, 4, 2), New Font() {New Font("arial", 24 * rsh, FontStyle.Bold)}, {1}, {0}, {Color.Black}, {Color.Transparent})
                    prep_cb.p_c({30}, {100}, {"Yes", "No"}, calc_posx(170, 70, 2, 1), calc_posy(400, 30, 2, 1), {Color.DarkGray}, New Font() {New Font("arial", 16 * rsh, FontStyle.Bold)})

                    ' The expected answer 2 is read as a one-based position in the {"Yes", "No"}
                    ' list, so "No" is correct: swapping addends does not change a sum (3+16 and
                    ' 16+3 are both 19).
                    att_risposta_c(2, False)
                Else
                End If
            ElseIf sotto_es > 1 Then ' seconda passata eserc
                ' The second pass re-arms the same expected answer as the first pass, so a change
                ' to the answer must be made in both places.
                att_risposta_c(2, False)
            End If
        End If
    End Sub


    '******************************************************************************************************************************************
    Private Sub esercizio02()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim s = memorizza(, , , , , , , , , , , True) ' elem_prec
                Dim indice_es = memorizza(, , , , , , , , , , , , , True)
                If s = "inizio" Then
                    Dim test As String = "The subtractions in the right column have their operands swapped. Does the result change?"
                    Dim test1 As String = ""
                    prep_cons.p_cons8(test, 90, 18, 12, 1, True, test1, 3)
                    ' Here the swap does change the result, for example 9-3 is 6 while 3-9 is -6.
                    prep_la.p_l1_11({40}, {150}, {"9-3", "3-9", "10-2", "2-10", "20-10", "10-20", "100-30", "30-100"}, calc_posx(60, 200, 4, 2), calc_posy(179, 60, 4, 2), New Font() {New Font("arial", 24 * rsh, FontStyle.Bold)}, {1}, {0}, {Color.Black}, {Color.Transparent})
                    prep_cb.p_c({30}, {100}, {"Yes", "No"}, calc_posx(170, 70, 2, 1), calc_posy(400, 30, 2, 1), {Color.DarkGray}, New Font() {New Font("arial", 18 * rsh, FontStyle.Bold)})

                    ' Expected answer 1 is "Yes", because the differences change when the operands
                    ' are swapped.
                    att_risposta_c(1, False)
                Else
                End If

            ElseIf sotto_es > 1 Then ' seconda passata eserc
                ' Must match the answer armed on the first pass.
                att_risposta_c(1, False)
            End If
        End If
    End Sub


    '******************************************************************************************************************************************
    Private Sub esercizio03() '     option commutativa, scambiare gli addendi 3+16, 16+3, 2+9, 9+2,  son. inizio
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim s = memorizza(, , , , , , , , , , , True) ' elem_prec
                Dim indice_es = memorizza(, , , , , , , , , , , , , True)
                If s = "inizio" Then
                    Dim test As String = "If exchanging the operands does not change the result, then the operation is said to be commutative. Is addition commutative?"
                    Dim test1 As String = ""
                    prep_cons.p_cons8(test, 120, 18, 12, 1, True, test1, 3)
                    prep_la.p_l1_11({40}, {150}, {"3+16", "16+3", "2+9", "9+2", "25+3", "3+25", "100+1", "1+100"}, calc_posx(60, 200, 4, 2), calc_posy(179, 60, 4, 2), New Font() {New Font("arial", 24 * rsh, FontStyle.Bold)}, {1}, {0}, {Color.Black}, {Color.Transparent})
                    prep_cb.p_c({30}, {100}, {"Yes", "No"}, calc_posx(170, 70, 2, 1), calc_posy(400, 30, 2, 1), {Color.DarkGray}, New Font() {New Font("arial", 18 * rsh, FontStyle.Bold)})

                    ' Expected answer 1 ("Yes") states that addition is commutative, drawing on
                    ' the same pairs as exercise 1.
                    att_risposta_c(1, False)
                Else
                End If
            ElseIf sotto_es > 1 Then ' seconda passata eserc
                ' Must match the answer armed on the first pass.
                att_risposta_c(1, False)
            End If
        End If
    End Sub


    '******************************************************************************************************************************************
    Private Sub esercizio04()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim s = memorizza(, , , , , , , , , , , True) ' elem_prec
                Dim indice_es = memorizza(, , , , , , , , , , , , , True)
                If s = "inizio" Then
                    Dim test As String = "Is subtraction COMMUTATIVE?"
                    ' Nel libro si è detto che: x la somma è commutativa => scambiare gli addendi non muta il risultato.
                    Dim test1 As String = ""
                    prep_cons.p_cons8(test, 90, 24, 12, 1, True, test1, 3)
                    prep_la.p_l1_11({40}, {150}, {"9-3", "3-9", "10-2", "2-10", "20-10", "10-20", "100-30", "30-100"}, calc_posx(60, 200, 4, 2), calc_posy(179, 60, 4, 2), New Font() {New Font("arial", 24 * rsh, FontStyle.Bold)}, {1}, {0}, {Color.Black}, {Color.Transparent})
                    prep_cb.p_c({30}, {100}, {"Yes", "No"}, calc_posx(170, 70, 2, 1), calc_posy(400, 30, 2, 1), {Color.DarkGray}, New Font() {New Font("arial", 18 * rsh, FontStyle.Bold)})

                    ' Expected answer 2 ("No"): subtraction is not commutative, as the pairs show
                    ' (10-2 is 8, 2-10 is -8).
                    att_risposta_c(2, False)
                Else
                End If
            ElseIf sotto_es > 1 Then ' seconda passata eserc
                ' Must match the answer armed on the first pass.
                att_risposta_c(2, False)
            End If
        End If
    End Sub


    '******************************************************************************************************************************************
    Private Sub esercizio05() '     option commutativa, scambiare gli addendi 3+16, 16+3, 2+9, 9+2,  son. inizio
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim s = memorizza(, , , , , , , , , , , True) ' elem_prec
                Dim indice_es = memorizza(, , , , , , , , , , , , , True)
                If s = "inizio" Then
                    Dim test As String = "Look at each of these pairs of additions and indicate which of the two is easier to solve."
                    Dim test1 As String = "When mentally adding two numbers, it is easier to add the smaller to the larger than the other way around."
                    prep_cons.p_cons8(test, 90, 18, 12, 6, True, test1, 1)
                    ' Twelve tickable labels form six pairs, each an addition followed by its
                    ' swapped form.
                    prep_cb.p_c({30}, {150}, {"3+16", "16+3", "2+9", "9+2", "25+3", "3+25", "100+1", "1+100", "40+12", "12+40", "25+120", "120+25"}, calc_posx(150, 150, 6, 2), calc_posy(220, 30, 6, 2), {Color.DarkGray}, New Font() {New Font("arial", 18 * rsh, FontStyle.Bold)})

                    ' Read as one-based positions in the label list, these pick the member of each
                    ' pair that starts with the larger number, for example 2 is "16+3" and 12 is
                    ' "120+25"; exactly one per pair is correct.
                    att_risposte_c({2, 4, 5, 7, 9, 12}, False)
                Else
                End If
            ElseIf sotto_es > 1 Then ' seconda passata eserc
                ' Must match the answer list armed on the first pass.
                att_risposte_c({2, 4, 5, 7, 9, 12}, False)
            End If
        End If
    End Sub


    '******************************************************************************************************************************************
    Private Sub esercizio06() '     option commutativa, scambiare gli addendi 3+16, 16+3, 2+9, 9+2,  son. inizio
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim s = memorizza(, , , , , , , , , , , True) ' elem_prec
                Dim indice_es = memorizza(, , , , , , , , , , , , , True)
                If s = "inizio" Then
                    Dim test As String = "In which of these addition problems would you swap the addends (i.e., apply the commutative property) to make them easier to solve?"
                    Dim test1 As String = "When mentally adding two numbers, it is easier to add the smaller to the larger than the larger."""
                    prep_cons.p_cons8(test, 120, 18, 12, 7, True, test1, 1)
                    ' Eight tickable additions, some with the smaller addend first and some with
                    ' the larger.
                    prep_cb.p_c({30}, {150}, {"20+120", "140+50", "1+43", "200+7", "12+74", "2+80", "14+6", "100+30"}, calc_posx(150, 150, 8, 1), calc_posy(220, 30, 8, 1), {Color.DarkGray}, New Font() {New Font("arial", 18 * rsh, FontStyle.Bold)})

                    ' The expected positions 1, 3, 5 and 6 are "20+120", "1+43", "12+74" and
                    ' "2+80", the sums that start with the smaller addend and so gain from a swap.
                    att_risposte_c({1, 3, 5, 6}, False)
                Else
                End If
            ElseIf sotto_es > 1 Then ' seconda passata eserc
                ' Must match the answer list armed on the first pass.
                att_risposte_c({1, 3, 5, 6}, False)
            End If
        End If
    End Sub


    '******************************************************************************************************************************************
    Private Sub esercizio07()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim s = memorizza(, , , , , , , , , , , True) ' elem_prec
                Dim indice_es = memorizza(, , , , , , , , , , , , , True)
                If s = "inizio" Then
                    Dim test As String = "Calculate the result of these additions by mentally applying the commutative property where it is useful."
                    Dim test1 As String = "After completing a card, press 'Enter'."

                    prep_cons.p_cons8(test, 120, 18, 12, 7, True, test1, 1)
                    ' Ten text cells, numbered 1 to 10 in list order, each showing an addition
                    ' that ends in "=".
                    prep_tx.p_t_7({40}, {150}, calc_posx(60, 220, 5, 2), calc_posy(150, 70, 5, 2), {"20+2=", "40+5=", "1+43=", "30+7=", "12+40=", "21+50=", "14+6=", "10+3=", "36+20=", "76+4="}, 18, {Color.Yellow})
                    ' Expected answers line up by position with the cell numbers, for example cell
                    ' 7 ("14+6=") expects "20" and cell 10 ("76+4=") expects "80".
                    attiva_scrivi.att_scrivi_tab_t_3({"22", "45", "44", "37", "52", "71", "20", "13", "56", "80"}, {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}, tt, True)
                Else
                End If
            ElseIf sotto_es > 1 Then ' seconda passata eserc
                ' Must repeat the first-pass answers and cell numbers exactly.
                attiva_scrivi.att_scrivi_tab_t_3({"22", "45", "44", "37", "52", "71", "20", "13", "56", "80"}, {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}, tt, True)
            End If
        End If
    End Sub


    '******************************************************************************************************************************************
    Private Sub esercizio08()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim s = memorizza(, , , , , , , , , , , True) ' elem_prec
                Dim indice_es = memorizza(, , , , , , , , , , , , , True)
                If s = "inizio" Then
                    Dim test As String = "Put the result into the addition equations in the left column and then rewrite the addition equation in the right column using the commutative property, as in the example."
                    Dim test1 As String = spieg_scrivi
                    prep_cons.p_cons8(test, 120, 18, 12, 7, True, test1, 1)
                    ' Cells 1 and 2 hold the worked example 5+20=25 and its swap; the empty
                    ' strings are the cells where the student writes the swapped equation.
                    prep_tx.p_t_7({40}, {150}, calc_posx(60, 220, 5, 2), calc_posy(150, 70, 5, 2), {"5+20=25", "20+5=25", "4+24=", "", "10+20=", "", "2+56=", "", "12+40=", ""}, 18, {Color.Yellow})
                    ' Answers go to cells 3 to 10 only, so the example cells are not checked; for
                    ' instance cell 3 ("4+24=") expects "28" and cell 4 expects "24+4=28".
                    attiva_scrivi.att_scrivi_tab_t_3({"28", "24+4=28", "30", "20+10=30", "58", "56+2=58", "52", "40+12=52"}, {3, 4, 5, 6, 7, 8, 9, 10}, tt, True)
                Else
                End If
            ElseIf sotto_es > 1 Then ' seconda passata eserc
                ' Must repeat the first-pass answers and cell numbers exactly.
                attiva_scrivi.att_scrivi_tab_t_3({"28", "24+4=28", "30", "20+10=30", "58", "56+2=58", "52", "40+12=52"}, {3, 4, 5, 6, 7, 8, 9, 10}, tt, True)
            End If
        End If
    End Sub

    '******************************************************************************************************************************************
    Private Sub esercizio09()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim s = memorizza(, , , , , , , , , , , True) ' elem_prec
                Dim indice_es = memorizza(, , , , , , , , , , , , , True)
                If s = "inizio" Then
                    Dim test As String = "Perform this operation again on the right square, applying the commutative property, that is, reversing the order of the addends. Start writing the addition where you see the cursor (blue square)."
                    Dim test1 As String = spieg_operaz
                    prep_cons.p_cons8(test, 120, 12, 12, 9, True, test1, 1)
                    ' Single-entry arrays configure one image for prep_imm.p_im2, with the
                    ' id_offset value 141 and scale 0.8.
                    Dim pos(0) As Integer
                    Dim indice_imm As Integer() = {1}
                    Dim posx As Integer() = {400}
                    Dim scala As Double() = {0.8}
                    Dim id_offset As Integer() = {141}
                    prep_imm.p_im2(indice_imm, posx, id_offset, scala, pos)

                    ' Six empty cells; vx and vy pair up by index to give each cell's column and
                    ' row, so all three arrays must stay the same length.
                    Dim val As String() = {"", "", "", "", "", ""}
                    Dim vx As Integer() = {2, 3, 4, 2, 3, 4}
                    Dim vy As Integer() = {2, 2, 2, 3, 3, 3}
                    Dim vrx As Integer() = {2}
                    Dim vry As Integer() = {4}
                    Dim poten As Integer() = {3}
                    Dim id_testi As Integer = 0
                    Dim gx, gy As Integer
                    Dim dist_cifre As Integer = 20
                    ' gx and gy are one more than the largest column and row used by the grid (4
                    ' and 4 here).
                    gx = 5
                    gy = 5
                    ' The grid is laid out first with empty values; the filled val array below is
                    ' what att_operaz_2 receives.
                    prep_operaz.p_operaz(300, 250, 30, 30, gx, gy, val, vx, vy, vrx, vry, poten, dist_cifre, id_testi)
                    Dim t As String = "Write the result"
                    ' The expected working is 46+32=78: the addends sit in columns 2 and 3 of rows
                    ' 2 and 3, and the result's units digit 8 sits in column 3 and the tens digit
                    ' 7 in column 2, under the matching digits above.
                    val = {"4", "6", "+", "3", "2", "=", "8", "7"}
                    vx = {2, 3, 4, 2, 3, 4, 3, 2}
                    vy = {2, 2, 2, 3, 3, 3, 4, 4}
                    ' indice_testo is an index into val that ties the single prompt in testo to
                    ' one entry.
                    Dim indice_testo As Integer() = {6}
                    Dim testo As Object() = {t}
                    Dim dim_pos As Integer() = {0}
                    attiva.att_operaz_2(val, vx, vy, indice_testo, testo, dim_pos, gx, gy, id_testi)
                Else
                End If
            ElseIf sotto_es > 1 Then ' seconda passata eserc
                ' The second pass rebuilds the same answer arrays without laying out the grid
                ' again; they must match the first-pass arrays entry for entry.
                Dim id_testi As Integer = 0
                Dim gx, gy As Integer
                gx = 5
                gy = 5
                Dim t As String = "Write the result"
                Dim val As String() = {"4", "6", "+", "3", "2", "=", "8", "7"}
                Dim vx As Integer() = {2, 3, 4, 2, 3, 4, 3, 2}
                Dim vy As Integer() = {2, 2, 2, 3, 3, 3, 4, 4}
                Dim indice_testo As Integer() = {6}
                Dim testo As Object() = {t}
                Dim dim_pos As Integer() = {0}
                attiva.att_operaz_2(val, vx, vy, indice_testo, testo, dim_pos, gx, gy, id_testi)
            End If
        End If
    End Sub


    '******************************************************************************************************************************************
    Private Sub esercizio10()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim s = memorizza(, , , , , , , , , , , True) ' elem_prec
                Dim indice_es = memorizza(, , , , , , , , , , , , , True)
                If s = "inizio" Then
                    Dim test As String = "Perform the operation on the right square by applying the commutative property."
                    Dim test1 As String = spieg_operaz
                    prep_cons.p_cons8(test, 120, 12, 12, 9, True, test1, 1)
                    Dim pos(0) As Integer
                    Dim indice_imm As Integer() = {1}
                    Dim posx As Integer() = {400}
                    Dim scala As Double() = {0.8}
                    Dim id_offset As Integer() = {142}
                    prep_imm.p_im2(indice_imm, posx, id_offset, scala, pos)

                    ' Ten empty cells: four in row 2, three in row 3 and three in row 4, placed by
                    ' the parallel vx and vy arrays.
                    Dim val As String() = {"", "", "", "", "", "", "", "", "", ""}
                    Dim vx As Integer() = {2, 3, 4, 5, 3, 4, 5, 2, 3, 4}
                    Dim vy As Integer() = {2, 2, 2, 2, 3, 3, 3, 4, 4, 4}
                    Dim vrx As Integer() = {2}
                    Dim vry As Integer() = {4}
                    Dim poten As Integer() = {4}
                    Dim id_testi As Integer = 0
                    Dim gx, gy As Integer
                    Dim dist_cifre As Integer = 24
                    ' gx is 6 here because the "+" sign reaches column 5; gy stays 5 with rows up
                    ' to 4.
                    gx = 6
                    gy = 5
                    prep_operaz.p_operaz(280, 198, 40, 40, gx, gy, val, vx, vy, vrx, vry, poten, dist_cifre, id_testi)
                    Dim t As String = "Write the result"
                    ' The expected working is 157+12=169: 12 is right-aligned under 57 in columns
                    ' 3 and 4, and the result digits are listed units first, 9 in column 4, 6 in
                    ' column 3 and 1 in column 2.
                    val = {"1", "5", "7", "+", "1", "2", "=", "9", "6", "1"}
                    vx = {2, 3, 4, 5, 3, 4, 5, 4, 3, 2}
                    vy = {2, 2, 2, 2, 3, 3, 3, 4, 4, 4}
                    Dim indice_testo As Integer() = {7}
                    Dim testo As Object() = {t}
                    Dim dim_pos As Integer() = {0}
                    attiva.att_operaz_2(val, vx, vy, indice_testo, testo, dim_pos, gx, gy, id_testi)
                Else
                End If
            ElseIf sotto_es > 1 Then ' seconda passata eserc
                ' Must match the first-pass answer arrays and grid size exactly.
                Dim id_testi As Integer = 0
                Dim gx, gy As Integer
                gx = 6
                gy = 5
                Dim t As String = "Write the result"
                Dim val As String() = {"1", "5", "7", "+", "1", "2", "=", "9", "6", "1"}
                Dim vx As Integer() = {2, 3, 4, 5, 3, 4, 5, 4, 3, 2}
                Dim vy As Integer() = {2, 2, 2, 2, 3, 3, 3, 4, 4, 4}
                Dim indice_testo As Integer() = {7}
                Dim testo As Object() = {t}
                Dim dim_pos As Integer() = {0}
                attiva.att_operaz_2(val, vx, vy, indice_testo, testo, dim_pos, gx, gy, id_testi)
            End If
        End If
    End Sub


    '******************************************************************************************************************************************
    Private Sub esercizio11()

    End Sub


    '******************************************************************************************************************************************
    Private Sub esercizio12()

    End Sub


    '******************************************************************************************************************************************
    Sub inizio()
        ' When MainForm.rit is hidden only the screen setup runs; when it is visible the current
        ' exercise is shown again from the start.
        If MainForm.rit.Visible = False Then
            ScreenSetup.p_schermo()

        ElseIf MainForm.rit.Visible = True Then
            ' n_intervento is reset and scarica_tutto runs before ritorno, so the exercise is
            ' rebuilt after that call rather than over it.
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub


    '******************************************************************************************************************************************
    Sub prep_int()
        ' Exercises 1 to 10 are flagged with 1 and 11 and 12 with 0, which matches ult_eserc being
        ' 10.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 1
        eserc(10) = 1
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is the number of the last exercise and feeds the remaining-exercise counter
        ' shown by ritorno.
        ult_eserc = 10

        ' Starting state: exercise 1, ne 1 and first sub-pass, so the first dispatch builds
        ' exercise 1's screen.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' All shared state is assigned before ScreenSetup.prep_intervento is called.
        ScreenSetup.prep_intervento()
    End Sub

    '******************************************************************************************************************************************
    Public Sub ritorno_int()
        ' Public entry that lets other modules show the current exercise again through the private
        ' dispatcher.
        ritorno()
    End Sub

    '******************************************************************************************************************************************
    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: with ult_eserc 10 and esercx 1 it
        ' shows 9, and on exercise 10 it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' esercx selects the routine; a value outside 1 to 12 matches no case and nothing is
        ' shown.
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
            ' Exercises 11 and 12 return without calling any routine; prep_int flags them with 0
            ' and ult_eserc stops at 10.
            Case 11
                Return

            Case 12
                Return
        End Select
    End Sub
End Module
