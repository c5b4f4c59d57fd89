''' <summary>
''' Runs a sequence of place-value activities built on drawn arithmetic blocks. prep_int fills the
''' question counts in eserc, sets esercx, ne and sotto_es to 1 and calls prep_intervento, so a
''' following ritorno opens question 1 of activity 1. ritorno uses esercx to pick an activity sub,
''' and each sub branches on ne (which question) and sotto_es (which step). On step 1, and only when
''' memorizza returns "inizio", a sub clears the screen, shows instructions, draws blocks and
''' labels, and registers the expected answer with an att_ routine; on later steps it only registers
''' the answer again. inizio either calls p_schermo or clears everything and re-enters ritorno,
''' depending on whether MainForm.rit is visible.
''' </summary>
Module ExerciseModule10
    ''' <summary>
    ''' Asks which block area holds the ones, tens, hundreds or thousands, with one question for
    ''' each value of ne from 1 to 4. Any other ne matches no Case, so nothing is drawn or
    ''' registered.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1, 2, 3, 4
                ' Step 1 builds the screen; any later step goes to the Case Is > 1 branch, which
                ' only re-arms the answer.
                Select Case sotto_es
                    Case 1
                        Dim r1 As Object, r4 As Object
                        ' The setup below runs only when this call returns "inizio". Other results
                        ' leave the current screen untouched.
                        r1 = memorizza(, , , , , , , , , , , True)
                        r4 = memorizza(, , , , , , , , , , , , , True)
                        If r1 = "inizio" Then
                            ' Clearing first keeps controls left over from the previous question
                            ' from piling up under the new ones.
                            scarica_es()
                            Dim tes5 As Object
                            ' At most one of these four assignments fires. Since the outer Case
                            ' limits ne to 1..4, tes5 always gets a value before p_cons8 uses it.
                            If ne = 1 Then tes5 = "Which arithmetic blocks represent the ones?"
                            If ne = 2 Then tes5 = "Which arithmetic blocks represent the tens?"
                            If ne = 3 Then tes5 = "Which arithmetic blocks represent the hundreds?"
                            If ne = 4 Then tes5 = "Which arithmetic blocks represent the thousands?"
                            p_cons8(tes5, 69, 18, 12, , True, "Indicate with a 'click' the area that contains the requested arithmetic blocks.", 3)
                            ' The same block count 3333 is drawn for all four questions, so every
                            ' place has blocks to click and only the question text changes.
                            p_blocchi_mille_1(3333)
                            Dim ris16 As Object
                            ' Choose is 1-based: ne=1 gives 40 and ne=4 gives 37, one less for
                            ' each place. The value is passed straight to att_risposta_im.
                            ris16 = Choose(ne, 40, 39, 38, 37)
                            att_risposta_im(ris16, True)
                        End If
                    Case Is > 1
                        ' Later steps pass a fixed 30 rather than the per-question value chosen
                        ' above. That value was a local of the step-1 branch and does not exist
                        ' here.
                        att_risposta_im(30, True)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Three multiple-choice questions: how many hundreds, tens or units make up one thousand. Each
    ''' answer is picked from three buttons drawn by p_c.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1, 2, 3
                Select Case sotto_es
                    Case 1
                        Dim r1 As Object, r2 As Object
                        r1 = memorizza(, , , , , , , , , , , True)
                        r2 = memorizza(, , , , , , , , , , , , , True)
                        If r1 = "inizio" Then
                            scarica_es()
                            Dim txt1 As Object, txt3 As Object, txt As Object, n_ris As Object
                            ' Each prompt starts with vbLf and three spaces, which pushes the text
                            ' down one line and in from the edge of the instruction area.
                            txt1 = vbLf & "   How many hundreds make up one thousand?"
                            txt3 = vbLf & "   How many tens make up one thousand?"
                            txt = vbLf & "   How many units make up one thousand?"
                            ' Choose maps ne 1, 2, 3 to the hundreds, tens and units prompt, in
                            ' that order.
                            n_ris = Choose(ne, txt1, txt3, txt)
                            p_cons8(n_ris, 80, 18, 12, , True, "Choose the correct answer by clicking the buttons below.", 3)
                            Dim n_b As Object
                            ' A different block count is drawn for each question: ne=1 gives 1100,
                            ' ne=2 gives 1110, ne=3 gives 1111.
                            n_b = Choose(ne, 1100, 1110, 1111)
                            p_blocchi_mille_1(n_b)
                            Dim t_x, t_y, f_c, r_t, r_x, r_y
                            ' The font size is 18 times rsh, so the button text scales with
                            ' whatever factor rsh holds.
                            Dim sf_t = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            ' The single-element arrays describe one row of buttons, each 150 wide
                            ' and 45 high.
                            r_x = {150} : r_y = {45}
                            ' The y argument is 598 - 45 = 553, which keeps the bottom of a
                            ' 45-high row at 598.
                            t_x = calc_posx(75, 150, 1, 3) : t_y = calc_posy(598 - r_y(0), 50, 1, 3)
                            f_c = {Color.DarkGray}
                            ' Caption order matters: the index registered below is a position in
                            ' this list.
                            r_t = {"10", "100", "1000"}
                            p_c(r_y, r_x, r_t, t_x, t_y, f_c, sf_t)
                            Dim r_ris As Object
                            ' The index matches the correct caption. ne=1 asks for hundreds in a
                            ' thousand, answer 10, caption 1. ne=2 asks for tens, answer 100,
                            ' caption 2. ne=3 asks for units, answer 1000, caption 3.
                            r_ris = Choose(ne, 1, 2, 3)
                            att_risposta_c(r_ris, True)
                        End If
                    Case Is > 1
                        ' Step-1 locals are out of scope in this branch, so the same index is
                        ' worked out again from ne.
                        Dim r_ris As Object
                        r_ris = Choose(ne, 1, 2, 3)
                        att_risposta_c(r_ris, True)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Eight questions, one per ne from 1 to 8. Blocks for a fixed number are drawn, and the
    ''' learner types that number into an empty card.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1
                        Dim r1 As Object, r2 As Object
                        r1 = memorizza(, , , , , , , , , , , True)
                        r2 = memorizza(, , , , , , , , , , , , , True)
                        If r1 = "inizio" Then
                            scarica_es()
                            Dim txt1 As Object, txt3 As Object
                            txt1 = "Write the number represented by the arithmetic blocks (8 times)."
                            txt3 = "After writing in the card at the bottom the number represented by the arithmetic blocks, press the 'Enter' key on the keyboard. Instead of the 'Continue' button, you can press the 'Enter' key on the keyboard."
                            ' The instructions are shown only on the first of the eight questions.
                            ' Questions 2 to 8 keep the screen area as it was left.
                            If ne = 1 Then p_cons8(txt1, 72, 18, 12, , True, txt3, 3)
                            Dim r_s0, r0
                            ' The expected answer is kept as text for the answer check. Choose
                            ' gives "27" for ne=1 and "2001" for ne=8.
                            r_s0 = Choose(ne, "27", "20", "200", "210", "2000", "2100", "2010", "2001")
                            ' Val turns the same text into the number of blocks to draw, so "2010"
                            ' draws 2010. The drawing and the expected answer therefore always
                            ' agree.
                            r0 = Val(r_s0)
                            p_blocchi_mille_1(r0)
                            Dim t_t, t_t1, t_c, f_c, f_s, r_t, r_x, r_y
                            f_c = {Color.Black}
                            f_s = {New Font("arial", 24 * rsh, FontStyle.Bold)}
                            r_x = {100} : r_y = {50}
                            t_t = {430}
                            ' 600 - 50 = 550, so the 50-high card ends at y = 600.
                            t_t1 = {600 - r_y(0)}
                            t_c = {Color.White}
                            ' One card with empty text. This is the field the learner types into.
                            r_t = {""}
                            p_t1_10(r_y, r_x, r_t, t_t, t_t1, t_c, f_c, f_s)
                            ' The expected string r_s0 from above is what gets registered with the
                            ' checker.
                            att_scrivi_etich_t_3(r_s0, False, t1_t(1))
                        End If
                    Case Is > 1
                        ' Later steps pass the literal "casa" with the same card reference instead
                        ' of a number.
                        att_scrivi_etich_t_3("casa", False, t1_t(1))
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Eight questions that reverse the previous activity. A number is shown on a label, the board
    ''' starts empty, and the learner builds the number with left and right clicks.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1
                        Dim r1 As Object, r2 As Object
                        r1 = memorizza(, , , , , , , , , , , True)
                        r2 = memorizza(, , , , , , , , , , , , , True)
                        If r1 = "inizio" Then
                            scarica_es()
                            Dim txt1 As Object, txt3 As Object
                            txt1 = "Represent with the arithmetic blocks the number written on the label (see instructions beside)."
                            txt3 = "By clicking on the various colored areas you can add or remove arithmetic blocks. Pressing the left mouse button will add a block, while pressing the right button will remove one. When you have finished representing the number, you must press the 'Enter' key to know whether it is correct or wrong (the task is repeated 8 times)."

                            If ne = 1 Then p_cons8(txt1, 72, 18, 12, , True, txt3, 3)
                            Dim n_1, r_s
                            ' Targets in question order. ne=4 gives 310, which needs three
                            ' hundreds and one ten.
                            n_1 = Choose(ne, 46, 40, 400, 310, 3000, 1200, 3030, 3003)
                            Dim t_t, t_x, t_y, t_t1, t_c, f_c, f_s, r_x, r_y
                            ' r_y and r_x are passed last to p_l with the values 2 and 1. They are
                            ' not pixel sizes like t_x and t_y.
                            r_y = {2}
                            r_x = {1}
                            f_c = {Color.Black}
                            f_s = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            t_x = {70}
                            t_y = {45}
                            t_t = {470}
                            ' 598 - 45 = 553, so the 45-high label ends at y = 598, the same
                            ' baseline used in the other activities.
                            t_t1 = {598 - t_y(0)}
                            t_c = {Color.White}
                            ' The target is wrapped in a one-element array because p_l takes its
                            ' text as an array.
                            r_s = {n_1}
                            p_l(t_y, t_x, r_s, t_t, t_t1, t_c, f_s, r_y, r_x, f_c)
                            ' Drawing 0 blocks gives the learner an empty board to build on.
                            p_blocchi_mille_1(0)
                            ' The ok control is made visible before the checker is armed.
                            MainForm.ok.Visible = True
                            ' The target n_1 is registered as the block total to reach.
                            att_blocc_mille_mod_ok(n_1, False)
                        End If
                    Case Is > 1
                        ' n_1 is a local of the step-1 branch, so later steps use num as the
                        ' target instead.
                        att_blocc_mille_mod_ok(num, False)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Four questions. A start number is shown and drawn as blocks, the learner adds one unit,
    ''' confirms with Enter, then writes the new number in an empty card.
    ''' </summary>
    Private Sub esercizio05()
        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Dim r1 As Object, r2 As Object
                        r1 = memorizza(, , , , , , , , , , , True)
                        r2 = memorizza(, , , , , , , , , , , , , True)
                        If r1 = "inizio" Then
                            scarica_es()
                            Dim txt1 As Object, txt3 As Object
                            txt1 = "Add one UNIT, then press 'Enter', and finally write the number on the card."
                            txt3 = "By clicking on the units area, the exchange of the ten happens automatically. When you have finished representing the number, you must press the 'Enter' key to know whether it is correct or wrong. Afterwards, you must write the number in the empty card and press 'Enter' again (the task is repeated 4 times)."

                            If ne = 1 Then p_cons8(txt1, 72, 18, 12, , True, txt3, 3)
                            Dim n_1, r_s
                            ' The start values are picked so that adding one always causes a
                            ' carry: 9 to 10, 139 to 140, 1239 to 1240, and 99 to 100.
                            n_1 = Choose(ne, 9, 139, 1239, 99)
                            Dim t_t, t_x, t_y, t_t1, t_c, f_c, f_s, r_t, r_x, r_y
                            r_y = {2}
                            r_x = {1}
                            f_c = {Color.Black}
                            f_s = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            t_x = {70}
                            t_y = {45}
                            t_t = {470}
                            t_t1 = {598 - t_y(0)}
                            t_c = {Color.White}
                            r_s = {n_1}
                            ' p_l draws the read-only label with the start number at x 470.
                            p_l(t_y, t_x, r_s, t_t, t_t1, t_c, f_s, r_y, r_x, f_c)
                            ' The style variables are set again for the second control, an empty
                            ' card at x 380 drawn by p_t1_10.
                            f_c = {Color.Black}
                            f_s = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            t_x = {70}
                            t_y = {45}
                            t_t = {380}
                            t_t1 = {598 - t_y(0)}
                            t_c = {Color.White}
                            r_t = {""}
                            p_t1_10(t_y, t_x, r_t, t_t, t_t1, t_c, f_c, f_s)
                            ' The board starts at n_1 so that only the single added unit separates
                            ' it from the target.
                            p_blocchi_mille_1(n_1)
                            Dim agg1
                            agg1 = 1
                            ' Expected total after the change. For ne=2: 139 + 1 = 140.
                            Dim niew1 = n_1 + agg1
                            att_blocc_mille_agg_ok(niew1, False)
                        End If
                    Case Is > 1
                        Dim agg1
                        agg1 = 1
                        ' Later steps work out the target again from num, because n_1 from step 1
                        ' is not in scope here.
                        Dim niew1 = num + agg1
                        att_blocc_mille_agg_ok(niew1, False)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same flow as the add-a-unit activity, but the learner adds one ten.
    ''' </summary>
    Private Sub esercizio06()
        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Dim r1 As Object, r2 As Object
                        r1 = memorizza(, , , , , , , , , , , True)
                        r2 = memorizza(, , , , , , , , , , , , , True)
                        If r1 = "inizio" Then
                            scarica_es()
                            Dim txt1 As Object, txt3 As Object
                            txt1 = "Add one TEN, then press 'Enter', and finally write the number on the card."
                            txt3 = "When you have finished representing the number, you must press the 'Enter' key to know whether it is correct or wrong. Afterwards, you must write the number in the empty card and press 'Enter' again (the task is repeated 4 times)."

                            If ne = 1 Then p_cons8(txt1, 72, 18, 12, , True, txt3, 3)
                            Dim n_1, r_s
                            ' Every start value ends in 99, so adding ten carries into the
                            ' hundreds: 299 to 309, 1299 to 1309. For 999 the carry reaches the
                            ' thousands: 999 + 10 = 1009.
                            n_1 = Choose(ne, 299, 1299, 999, 2999)
                            Dim t_t, t_x, t_y, t_t1, t_c, f_c, f_s, r_t, r_x, r_y
                            r_y = {2}
                            r_x = {1}
                            f_c = {Color.Black}
                            f_s = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            t_x = {70}
                            t_y = {45}
                            t_t = {470}
                            t_t1 = {598 - t_y(0)}
                            t_c = {Color.White}
                            r_s = {n_1}
                            ' The label with the start number is drawn at x 470, and the empty
                            ' answer card below at x 380.
                            p_l(t_y, t_x, r_s, t_t, t_t1, t_c, f_s, r_y, r_x, f_c)
                            f_c = {Color.Black}
                            f_s = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            t_x = {70}
                            t_y = {45}
                            t_t = {380}
                            t_t1 = {598 - t_y(0)}
                            t_c = {Color.White}
                            r_t = {""}
                            p_t1_10(t_y, t_x, r_t, t_t, t_t1, t_c, f_c, f_s)
                            p_blocchi_mille_1(n_1)
                            Dim agg1
                            agg1 = 10
                            ' For ne=4: 2999 + 10 = 3009.
                            Dim niew1 = n_1 + agg1
                            att_blocc_mille_agg_ok(niew1, False)
                        End If
                    Case Is > 1
                        Dim agg1
                        agg1 = 10
                        ' num stands in for the step-1 local n_1, which is gone by this step.
                        Dim niew1 = num + agg1
                        att_blocc_mille_agg_ok(niew1, False)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same flow again, but the learner adds one hundred.
    ''' </summary>
    Private Sub esercizio07()
        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Dim r1 As Object, r2 As Object
                        r1 = memorizza(, , , , , , , , , , , True)
                        r2 = memorizza(, , , , , , , , , , , , , True)
                        If r1 = "inizio" Then
                            scarica_es()
                            Dim txt1 As Object, txt3 As Object
                            txt1 = "Add one HUNDRED, then press 'Enter', and finally write the number on the card."
                            txt3 = "When you have finished representing the number, you must press the 'Enter' key to know whether it is correct or wrong. Afterwards, you must write the number in the empty card and press 'Enter' again (the task is repeated 4 times)."

                            If ne = 1 Then p_cons8(txt1, 72, 18, 12, , True, txt3, 3)
                            Dim n_1, r_s
                            ' The start values force a carry into the thousands. 990 + 100 = 1090,
                            ' 987 + 100 = 1087, 999 + 100 = 1099, 2999 + 100 = 3099.
                            n_1 = Choose(ne, 990, 987, 999, 2999)
                            Dim t_t, t_x, t_y, t_t1, t_c, f_c, f_s, r_t, r_x, r_y
                            r_y = {2}
                            r_x = {1}
                            f_c = {Color.Black}
                            f_s = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            t_x = {70}
                            t_y = {45}
                            t_t = {470}
                            t_t1 = {598 - t_y(0)}
                            t_c = {Color.White}
                            r_s = {n_1}
                            ' The start-number label and the empty answer card are drawn as in the
                            ' other add and remove activities.
                            p_l(t_y, t_x, r_s, t_t, t_t1, t_c, f_s, r_y, r_x, f_c)
                            f_c = {Color.Black}
                            f_s = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            t_x = {70}
                            t_y = {45}
                            t_t = {380}
                            t_t1 = {598 - t_y(0)}
                            t_c = {Color.White}
                            r_t = {""}
                            p_t1_10(t_y, t_x, r_t, t_t, t_t1, t_c, f_c, f_s)
                            p_blocchi_mille_1(n_1)
                            Dim agg1
                            agg1 = 100
                            ' For ne=1 the registered target is 1090.
                            Dim niew1 = n_1 + agg1
                            att_blocc_mille_agg_ok(niew1, False)
                        End If
                    Case Is > 1
                        Dim agg1
                        agg1 = 100
                        ' Later steps add the same 100 to num.
                        Dim niew1 = num + agg1
                        att_blocc_mille_agg_ok(niew1, False)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Four questions where the learner removes one hundred from the drawn blocks, then writes the
    ''' result.
    ''' </summary>
    Private Sub esercizio08()
        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Dim r1 As Object, r2 As Object
                        r1 = memorizza(, , , , , , , , , , , True)
                        r2 = memorizza(, , , , , , , , , , , , , True)
                        If r1 = "inizio" Then
                            scarica_es()
                            Dim txt1 As Object, txt3 As Object, font_t As Object
                            If ne = 1 Then txt1 = "Remove one HUNDRED, then press 'Enter', and finally write the number on the card."
                            ' Only the second question explains the right-click removal, so its
                            ' text is longer.
                            If ne = 2 Then txt1 = "Remove one HUNDRED, then press 'Enter', and finally write the number on the card. To remove a hundred, simply click the hundreds area — the green one — with the right mouse button."
                            If ne = 3 Then txt1 = "Remove one HUNDRED, then press 'Enter', and finally write the number on the card."

                            ' The longer second prompt uses font size 12 instead of 18 so that it
                            ' fits the same 72-wide instruction area.
                            If ne = 2 Then font_t = 12 Else font_t = 18
                            txt3 = "When you have finished representing the number, you must press the 'Enter' key to know whether it is correct or wrong. Afterwards, you must write the number in the empty card and press 'Enter' again (the task is repeated 4 times)."

                            ' Instructions appear for questions 1 to 3. txt1 is set only for ne 1
                            ' to 3, and this guard keeps it from reaching p_cons8 when ne=4.
                            If ne < 4 Then p_cons8(txt1, 72, font_t, 12, , True, txt3, 3)
                            Dim n_1, r_s
                            ' The start values need borrowing across places. 1000 - 100 = 900
                            ' breaks a thousand, and 1050 - 100 = 950 does the same while keeping
                            ' the tens.
                            n_1 = Choose(ne, 1400, 1000, 1050, 1090)
                            Dim t_t, t_x, t_y, t_t1, t_c, f_c, f_s, r_t, r_x, r_y
                            r_y = {2}
                            r_x = {1}
                            f_c = {Color.Black}
                            f_s = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            t_x = {70}
                            t_y = {45}
                            t_t = {470}
                            t_t1 = {598 - t_y(0)}
                            t_c = {Color.White}
                            r_s = {n_1}
                            ' Label with the start number at x 470, then the empty answer card at
                            ' x 380.
                            p_l(t_y, t_x, r_s, t_t, t_t1, t_c, f_s, r_y, r_x, f_c)
                            f_c = {Color.Black}
                            f_s = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            t_x = {70}
                            t_y = {45}
                            t_t = {380}
                            t_t1 = {598 - t_y(0)}
                            t_c = {Color.White}
                            r_t = {""}
                            p_t1_10(t_y, t_x, r_t, t_t, t_t1, t_c, f_c, f_s)
                            p_blocchi_mille_1(n_1)
                            Dim agg1
                            agg1 = -100
                            ' The same att_blocc_mille_agg_ok call serves removal, because agg1 is
                            ' negative. For ne=4: 1090 + (-100) = 990.
                            Dim niew1 = n_1 + agg1
                            att_blocc_mille_agg_ok(niew1, False)
                        End If
                    Case Is > 1
                        Dim agg1
                        agg1 = -100
                        ' Later steps subtract 100 from num.
                        Dim niew1 = num + agg1
                        att_blocc_mille_agg_ok(niew1, False)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Four questions where the learner removes one ten, then writes the result.
    ''' </summary>
    Private Sub esercizio09()
        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Dim r1 As Object, r2 As Object
                        r1 = memorizza(, , , , , , , , , , , True)
                        r2 = memorizza(, , , , , , , , , , , , , True)
                        If r1 = "inizio" Then
                            scarica_es()
                            Dim txt1 As Object, txt3 As Object
                            txt1 = "Remove one TEN, then press 'Enter', and finally write the number on the card."
                            txt3 = "When you have finished representing the number, you must press the 'Enter' key to know whether it is correct or wrong. Afterwards, you must write the number in the empty card and press 'Enter' again (the task is repeated 4 times)."

                            If ne = 1 Then p_cons8(txt1, 72, 18, 12, , True, txt3, 3)
                            Dim n_1, r_s
                            ' Borrowing grows along the list: 220 - 10 = 210 needs none, 200 - 10
                            ' = 190 breaks a hundred, and 1000 - 10 = 990 and 1004 - 10 = 994
                            ' break a thousand.
                            n_1 = Choose(ne, 220, 200, 1000, 1004)
                            Dim t_t, t_x, t_y, t_t1, t_c, f_c, f_s, r_t, r_x, r_y
                            r_y = {2}
                            r_x = {1}
                            f_c = {Color.Black}
                            f_s = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            t_x = {70}
                            t_y = {45}
                            t_t = {470}
                            t_t1 = {598 - t_y(0)}
                            t_c = {Color.White}
                            r_s = {n_1}
                            ' Start-number label first, then the empty card for the written
                            ' answer.
                            p_l(t_y, t_x, r_s, t_t, t_t1, t_c, f_s, r_y, r_x, f_c)
                            f_c = {Color.Black}
                            f_s = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            t_x = {70}
                            t_y = {45}
                            t_t = {380}
                            t_t1 = {598 - t_y(0)}
                            t_c = {Color.White}
                            r_t = {""}
                            p_t1_10(t_y, t_x, r_t, t_t, t_t1, t_c, f_c, f_s)
                            p_blocchi_mille_1(n_1)
                            Dim agg1
                            agg1 = -10
                            ' agg1 is -10, so for ne=3 the target registered is 990.
                            Dim niew1 = n_1 + agg1
                            att_blocc_mille_agg_ok(niew1, False)
                        End If
                    Case Is > 1
                        Dim agg1
                        agg1 = -10
                        ' The target is worked out again from num on later steps.
                        Dim niew1 = num + agg1
                        att_blocc_mille_agg_ok(niew1, False)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Four questions where the learner removes one unit, then writes the result.
    ''' </summary>
    Private Sub esercizio10()
        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Dim r1 As Object, r2 As Object
                        r1 = memorizza(, , , , , , , , , , , True)
                        r2 = memorizza(, , , , , , , , , , , , , True)
                        If r1 = "inizio" Then
                            scarica_es()
                            Dim txt1 As Object, txt3 As Object
                            txt1 = "Remove one UNIT, then press 'Enter', and finally write the number on the card."
                            txt3 = "When you have finished representing the number, you must press the 'Enter' key to know whether it is correct or wrong. Afterwards, you must write the number in the empty card and press 'Enter' again (the task is repeated 4 times)."

                            If ne = 1 Then p_cons8(txt1, 72, 18, 12, , True, txt3, 3)
                            Dim n_1, r_s
                            ' Start values and results: 7 gives 6, 50 gives 49, 1400 gives 1399,
                            ' 1000 gives 999. The last three need borrowing from a higher place.
                            n_1 = Choose(ne, 7, 50, 1400, 1000)
                            Dim t_t, t_x, t_y, t_t1, t_c, f_c, f_s, r_t, r_x, r_y
                            r_y = {2}
                            r_x = {1}
                            f_c = {Color.Black}
                            f_s = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            t_x = {70}
                            t_y = {45}
                            t_t = {470}
                            t_t1 = {598 - t_y(0)}
                            t_c = {Color.White}
                            r_s = {n_1}
                            ' Label and empty card are laid out as in the other remove activities.
                            p_l(t_y, t_x, r_s, t_t, t_t1, t_c, f_s, r_y, r_x, f_c)
                            f_c = {Color.Black}
                            f_s = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            t_x = {70}
                            t_y = {45}
                            t_t = {380}
                            t_t1 = {598 - t_y(0)}
                            t_c = {Color.White}
                            r_t = {""}
                            p_t1_10(t_y, t_x, r_t, t_t, t_t1, t_c, f_c, f_s)
                            p_blocchi_mille_1(n_1)
                            Dim agg1
                            agg1 = -1
                            ' For ne=4: 1000 + (-1) = 999, which borrows through every place.
                            Dim niew1 = n_1 + agg1
                            att_blocc_mille_agg_ok(niew1, False)
                        End If
                    Case Is > 1
                        Dim agg1
                        agg1 = -1
                        ' Later steps subtract 1 from num.
                        Dim niew1 = num + agg1
                        att_blocc_mille_agg_ok(niew1, False)
                End Select
        End Select
    End Sub
    Private Sub esercizio11()
    End Sub
    Private Sub esercizio12()
    End Sub
    ''' <summary>
    ''' The Select compares Visible against the local vb, which holds True, so the second Case is an
    ''' ordinary True test.
    ''' </summary>
    Public Sub inizio()
        Dim vb As Boolean
        vb = True
        Select Case MainForm.rit.Visible
            Case False
                ' When rit is hidden, only p_schermo is called and no activity is dispatched.
                p_schermo()
            Case vb
                ' When rit is visible, n_intervento is reset and everything is cleared before
                ' ritorno redraws the current activity. Without the clear, the old screen would
                ' stay under the new one.
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' Sets up this module's activities. Each eserc slot holds the number of questions for that
    ''' activity and matches the Case ne list in the sub: 4 for the first, 3 for the second, 8 for
    ''' the third and fourth, and 4 for the fifth to tenth.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 4
        eserc(2) = 3
        eserc(3) = 8
        eserc(4) = 8

        eserc(5) = 4
        eserc(6) = 4
        eserc(7) = 4
        eserc(8) = 4
        eserc(9) = 4
        eserc(10) = 4
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is 10, the highest esercx that ritorno sends to a non-empty activity sub.
        ult_eserc = 10

        ' All position counters restart at the first activity, first question and first step
        ' before prep_intervento is called.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many activities remain after the current one. With esercx = 3 the display
        ' shows 10 - 3 = 7.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Dispatch on esercx. Values 1 to 10 call their activity subs. 11 exits at once, 12 does
        ' nothing, and any other value matches no Case, so only the counter text changes.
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
                Exit Sub
            Case 12

        End Select
    End Sub
End Module
