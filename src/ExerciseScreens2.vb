''' <summary>
''' Builds and checks the first three screens of a set of subtraction exercises about the "numerical
''' difference" between two sets. prep_int seeds the shared progress state (eserc, ult_eserc,
''' esercx, ne, sotto_es) and then calls prep_intervento. ritorno routes by esercx to one
''' esercizioNN routine, which branches on the step ne and the sub-step sotto_es. On sub-step 1,
''' when memorizza returns "inizio", a routine draws its screen (instruction text, shapes, two
''' images, labelled boxes or a digit grid) and then arms a checker with the expected answers. Later
''' sub-steps only re-arm that checker with the same answers, and the helpers share the tt control
''' array and other globals set outside this module.
''' </summary>
Module ExerciseScreens2
    Private Sub esercizio01()
        ' ne selects the step; steps 1 and 2 share one layout and differ only in text, image
        ' indices, scales and expected answers, chosen by the If ne = ... lines below.
        Select Case ne
            Case 1, 2
                Select Case sotto_es
                    Case 1
                        ' Sub-step 1 builds the screen only when memorizza, called with its
                        ' twelfth optional argument set to True, returns "inizio"; any other
                        ' result leaves the screen as it is and arms no checker, since the att_
                        ' call is inside the If.
                        Dim mem_es As Object = memorizza(, , , , , , , , , , , True)
                        Dim mem_logico As Object = memorizza(, , , , , , , , , , , , , True)
                        If mem_es = "inizio" Then
                            scarica_es()
                            Dim txt1, y_t2, [in] As Object
                            ' The instruction text and the value [in] passed to p_cons8 depend on
                            ' ne: step 1 uses the long text with 12, step 2 the short text with
                            ' 20.
                            If ne = 1 Then txt1 = "In the set on the left there are 5 balls and in the one on the right 8 children. Calculate the numerical difference between the two sets by writing the appropriate operation and completing the answer (for simplicity, only one element has been drawn in each set, but the card indicates the real number)."
                            If ne = 2 Then txt1 = "Calculate the numerical difference between the two sets by writing the appropriate operation and completing the answer."
                            y_t2 = spieg_scrivi_tab_mezzo_t_6
                            If ne = 1 Then [in] = 12
                            If ne = 2 Then [in] = 20
                            p_cons8(txt1, 110, [in], 12, 8, True, y_t2, 1)
                            Dim x1 As Object = 10
                            Dim y1 As Object = 270
                            Dim l1 As Object = 130
                            Dim h1 As Object = 130
                            Dim l2 As Object = 250
                            Dim h2 As Object = 250
                            Dim outl As Object = 250
                            Dim inner As Object = 250
                            Dim col_outline As Object = Color.Red
                            Dim col_track As Object = Color.Black
                            Dim w_person_bis As Object = 4
                            ' All arguments are Object and passed by position, so their order must
                            ' match p_2elliss's parameter list: the position x1, y1, the size
                            ' pairs l1/h1 and l2/h2, then outl, inner, the two colours and the
                            ' width 4.
                            p_2elliss(x1, y1, l1, h1, l2, h2, outl, inner, col_outline, col_track, w_person_bis)
                            Dim n_im As Object = {0}
                            Dim x_im As Object = {110, 360}
                            Dim y_im_bis As Object = {300, 370}
                            Dim scale_im As Object
                            If ne = 1 Then scale_im = {0.8, 0.5}
                            If ne = 2 Then scale_im = {0.8, 0.8}
                            Dim idx_imm As Object
                            If ne = 1 Then idx_imm = {169, 168}
                            If ne = 2 Then idx_imm = {171, 170}
                            ' x_im, y_im_bis, idx_imm and scale_im are parallel two-entry arrays,
                            ' one entry per set: the left image at x 110 and the right at x 360;
                            ' step 1 scales them 0.8 and 0.5, step 2 both 0.8.
                            p_im2(x_im, y_im_bis, idx_imm, scale_im, n_im)
                            ' Every font size is multiplied by rsh, so text follows that scale:
                            ' with rsh = 1.5 the 24-point fonts become 36 points and the 10-point
                            ' ones 15.
                            Dim t_font As Object = New Font("arial", 24 * rsh, FontStyle.Bold)
                            Dim mem_font As Object = New Font("arial", 24 * rsh, FontStyle.Bold)
                            Dim mem_font_tilde As Object = New Font("arial", 10 * rsh, FontStyle.Bold)
                            Dim op_font As Object = New Font("arial", 24 * rsh, FontStyle.Bold)
                            Dim op_font_s As Object = New Font("arial", 10 * rsh, FontStyle.Bold)
                            Dim res_font As Object = New Font("arial", 16 * rsh, FontStyle.Bold)
                            Dim circ_col As Object = Color.Magenta
                            Dim ris_col As Object = Color.Yellow
                            Dim ris_backcol As Object = Color.LightCyan
                            Dim color_t As Object = {Color.Black}
                            ' font_t has six fonts, the same count as txt_t and the rectangle
                            ' arrays, and goes to p_t with them; color_t has a single black entry.
                            Dim font_t As Object = {t_font, mem_font, mem_font_tilde, op_font, op_font_s, res_font}
                            Dim y_rect As Object
                            Dim h_rect As Object
                            Dim x_rect As Object
                            Dim w_rect As Object
                            Dim backcol As Object
                            ' Entries at the same index form one box: 0 and 1 are the 45×45
                            ' magenta boxes at y 150 (x 15 and 280) holding the two set counts, 2
                            ' is "Operation" at (20, 400), 3 the blank yellow 150×40 box under it,
                            ' 4 "Answer" at (5, 500) and 5 the 550-wide yellow answer sentence at
                            ' (5, 520).
                            w_rect = {45, 45, 100, 150, 100, 550}
                            h_rect = {45, 45, 20, 40, 20, 30}
                            x_rect = {15, 280, 20, 20, 5, 5}
                            y_rect = {150, 150, 400, 420, 500, 520}
                            backcol = {circ_col, circ_col, ris_backcol, ris_col, ris_backcol, ris_col}
                            Dim txt_t As Object
                            ' The answer sentence keeps ".." where the number goes and ends with "
                            ' fewer.", the same text given in nn_t to the checker below.
                            If ne = 1 Then txt_t = {" 5", " 8", "Operation", " ", "Answer", "Compared to the children, the balls are .. fewer."}
                            If ne = 2 Then txt_t = {"10", "15", "Operation", " ", "Answer", "Compared to the toy soldiers, the hats are .. fewer."}
                            p_t(h_rect, w_rect, txt_t, x_rect, y_rect, backcol, color_t, font_t)
                            ' tt(1) and tt(2) are raised to the top of the z-order after the
                            ' shapes and images were placed, so those controls sit above them.
                            tt(1).BringToFront()
                            tt(2).BringToFront()
                            Dim cause_scr_t As Object
                            Dim n_par_t As Object
                            Dim nn_t As Object
                            Dim idx_t As Object
                            ' cause_scr_t, n_par_t, nn_t and idx_t are parallel: the first entry
                            ' expects the whole operation (step 1: "8-5=3", from the counts 8 and
                            ' 5 in the two boxes) and the second only the result "3", paired with
                            ' " fewer."; step 2 uses 15-10=5 the same way.
                            If ne = 1 Then cause_scr_t = {"8-5=3", "3"}
                            If ne = 2 Then cause_scr_t = {"15-10=5", "5"}
                            n_par_t = {4, 6}
                            nn_t = {"", " fewer."}
                            idx_t = {0, 2}
                            att_scrivi_tab_mezzo_t_6(cause_scr_t, n_par_t, tt, nn_t, idx_t, True)
                        End If
                    ' Any sotto_es above 1 skips all drawing and re-arms the checker with a copy
                    ' of the same four arrays; a change to an expected answer has to be made both
                    ' here and in sub-step 1.
                    Case Is > 1
                        Dim cause_scr_t As Object
                        Dim n_par_t As Object
                        Dim nn_t As Object
                        Dim idx_t As Object
                        If ne = 1 Then cause_scr_t = {"8-5=3", "3"}
                        If ne = 2 Then cause_scr_t = {"15-10=5", "5"}
                        n_par_t = {4, 6}
                        nn_t = {"", " fewer."}
                        idx_t = {0, 2}
                        att_scrivi_tab_mezzo_t_6(cause_scr_t, n_par_t, tt, nn_t, idx_t, True)
                End Select
        End Select
    End Sub
    Private Sub esercizio02()
        ' Only steps 1 and 2 have code: step 1 builds the sets and a digit grid for 46 − 42, step
        ' 2 asks only for the final answer.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim mem_es As Object = memorizza(, , , , , , , , , , , True)
                        If mem_es = "inizio" Then
                            scarica_es()
                            Dim txt1, y_t1 As Object
                            txt1 = "Calculate the numerical difference between the two sets by performing the calculation on the grid. Read the explanations beside it."
                            y_t1 = spieg_operaz
                            ' Here p_cons8 gets 18 and 1 where esercizio01 passed [in] and 8, and
                            ' spieg_operaz instead of spieg_scrivi_tab_mezzo_t_6 as its seventh
                            ' argument.
                            p_cons8(txt1, 110, 18, 12, 1, True, y_t1, 1)
                            Dim x1 As Object = 10
                            Dim y1 As Object = 270
                            Dim l1 As Object = 130
                            Dim h1 As Object = 130
                            Dim l2 As Object = 220
                            Dim h2 As Object = 220
                            Dim outl As Object = 250
                            Dim inner As Object = 250
                            Dim col_outline As Object = Color.Red
                            Dim col_track As Object = Color.Black
                            Dim w_person_bis As Object = 4
                            p_2elliss_bis(x1, y1, l1, h1, l2, h2, outl, inner, col_outline, col_track, w_person_bis)
                            Dim n_im As Object = {0}
                            Dim x_im As Object = {110, 360}
                            Dim y_im_bis As Object = {300, 330}
                            Dim scale_im As Object = {0.6, 0.4}
                            Dim idx_imm As Object = {173, 172}
                            p_im2(x_im, y_im_bis, idx_imm, scale_im, n_im)
                            ' The initial grid has six empty cells; val_ris and val_sot give each
                            ' cell's pair of grid coordinates by index, so the cells are (2,2),
                            ' (3,2), (4,2), (2,3), (3,3), (4,3): val_ris 2 to 4 for each of
                            ' val_sot 2 and 3.
                            Dim arri As Object = {"", "", "", "", "", ""}
                            Dim val_ris As Object = {2, 3, 4, 2, 3, 4}
                            Dim val_sot As Object = {2, 2, 2, 3, 3, 3}
                            Dim lista_ris As Object = {2}
                            Dim lista_sot As Object = {4}
                            Dim fuori_sxn As Object = {3}
                            Dim es_operaz = 0
                            Dim x = 200
                            Dim y = 370
                            Dim larg = 30
                            Dim alt = 30
                            Dim x_oper, y_oper As Object
                            Dim n_ris_in As Object = 18
                            x_oper = 5
                            y_oper = 5
                            ' p_operaz gets the grid origin (200, 370) with larg and alt both 30;
                            ' es_operaz 0, x_oper and y_oper are passed again to att_operaz_2
                            ' below.
                            p_operaz(x, y, larg, alt, x_oper, y_oper, arri, val_ris, val_sot, lista_ris, lista_sot, fuori_sxn, n_ris_in, es_operaz)
                            Dim h_rect, w_rect, x_rect, y_rect As Object
                            Dim mem_col As Object = Color.Magenta
                            Dim mem_col_gr_t As Object = Color.Yellow
                            Dim sfondo_c As Object = Color.LightCyan
                            Dim txt_t As Object
                            Dim font_t As Object
                            Dim color_t As Object
                            ' Four boxes here instead of six: the two set counts at y 150,
                            ' "Answer" at (5, 500) and the answer sentence at (5, 520); there is
                            ' no separate operation box, as the operation is written in the grid.
                            w_rect = {45, 45, 100, 550}
                            h_rect = {45, 45, 20, 30}
                            x_rect = {15, 280, 5, 5}
                            y_rect = {150, 150, 500, 520}
                            color_t = {mem_col, mem_col, sfondo_c, mem_col_gr_t}
                            txt_t = {"42", "46", "Answer", "Compared to the girls, the teddy bears are .. fewer."}
                            ' Unlike p_t in esercizio01, p_t_7_bis gets plain numbers in font_t
                            ' (24, 24, 10, 12) and colours in color_t rather than Font objects.
                            font_t = {24, 24, 10, 12}
                            p_t_7_bis(h_rect, w_rect, x_rect, y_rect, txt_t, font_t, color_t)
                            Dim n_par_operaz, com_a_par_operaz, n_par_ris As Object
                            Dim txt_a_par_operaz As Object = "Write the result"
                            Dim com_a_par_operaz_bis As Object = "Put a dash '-' as the result."
                            ' The expected grid grows to eight cells by adding (3,4) and (2,4):
                            ' for val_sot 2 the cells read 4, 6, -; for 3 they read 4, 2, =; for 4
                            ' the result 4 sits under the 6 and a dash under the 4s, because 46 −
                            ' 42 = 4 leaves nothing in the tens.
                            arri = {"4", "6", "-", "4", "2", "=", "4", "-"}
                            val_ris = {2, 3, 4, 2, 3, 4, 3, 2}
                            val_sot = {2, 2, 2, 3, 3, 3, 4, 4}
                            ' n_par_operaz, com_a_par_operaz and n_par_ris are one-entry arrays
                            ' passed with the expected grid; com_a_par_operaz carries the message
                            ' asking for a dash as the result.
                            n_par_operaz = {6}
                            com_a_par_operaz = {com_a_par_operaz_bis}
                            n_par_ris = {7}
                            att_operaz_2(arri, val_ris, val_sot, n_par_operaz, com_a_par_operaz, n_par_ris, x_oper, y_oper, es_operaz)
                        End If
                    ' Later sub-steps rebuild only the expected-grid arrays and repeat x_oper 5,
                    ' y_oper 5 and es_operaz 0 from sub-step 1; both copies have to change
                    ' together.
                    Case Is > 1
                        Dim n_par_operaz, com_a_par_operaz, n_par_ris As Object
                        Dim txt_a_par_operaz As Object = "Write the result"
                        Dim com_a_par_operaz_bis As Object = "Put a dash '-' as the result."
                        Dim arri As Object = {"4", "6", "-", "4", "2", "=", "4", "-"}
                        Dim val_ris As Object = {2, 3, 4, 2, 3, 4, 3, 2}
                        Dim val_sot As Object = {2, 2, 2, 3, 3, 3, 4, 4}
                        n_par_operaz = {6}
                        com_a_par_operaz = {com_a_par_operaz_bis}
                        n_par_ris = {7}
                        Dim es_operaz = 0
                        Dim x_oper = 5
                        Dim y_oper = 5
                        att_operaz_2(arri, val_ris, val_sot, n_par_operaz, com_a_par_operaz, n_par_ris, x_oper, y_oper, es_operaz)
                End Select

            ' Step 2 calls no scarica_es and draws only the instruction, then arms the checker on
            ' tt for the single answer "4", the result of 46 − 42, followed by " fewer.".
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim mem_es As Object = memorizza(, , , , , , , , , , , True)
                        If mem_es = "inizio" Then
                            Dim txt1, txt2, y_t1 As Object
                            txt1 = "Complete the answer."
                            txt2 = ""
                            y_t1 = 18
                            ' Here p_cons8 gets 18 as its third argument, an empty txt2 as its
                            ' seventh and 3 as its last, instead of 1.
                            p_cons8(txt1, 110, y_t1, 12, 1, True, txt2, 3)
                            Dim cause_scr_t As Object
                            Dim n_par_t As Object
                            Dim nn_t As Object
                            Dim idx_t As Object
                            cause_scr_t = {"4"}
                            n_par_t = {4}
                            nn_t = {" fewer."}
                            idx_t = {2}
                            att_scrivi_tab_mezzo_t_6(cause_scr_t, n_par_t, tt, nn_t, idx_t, True)
                        End If
                    ' Same duplicate of the sub-step 1 arrays; a new expected answer must be
                    ' written in both places.
                    Case Is > 1
                        Dim cause_scr_t As Object
                        Dim n_par_t As Object
                        Dim nn_t As Object
                        Dim idx_t As Object
                        cause_scr_t = {"4"}
                        n_par_t = {4}
                        nn_t = {" fewer."}
                        idx_t = {2}
                        att_scrivi_tab_mezzo_t_6(cause_scr_t, n_par_t, tt, nn_t, idx_t, True)
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Follows the same pattern as esercizio02, for 136 − 113 = 23 on a grid with one more column.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim mem_es As Object = memorizza(, , , , , , , , , , , True)
                        If mem_es = "inizio" Then
                            scarica_es()
                            Dim txt1, y_t1 As Object
                            txt1 = "Calculate the numerical difference between the two sets by performing the calculation on the grid. Read the explanations beside it."
                            y_t1 = spieg_operaz
                            p_cons8(txt1, 110, 18, 12, 1, True, y_t1, 1)
                            Dim x1 As Object = 10
                            Dim y1 As Object = 270
                            Dim l1 As Object = 130
                            Dim h1 As Object = 130
                            Dim l2 As Object = 220
                            Dim h2 As Object = 220
                            Dim outl As Object = 250
                            Dim inner As Object = 250
                            Dim col_outline As Object = Color.Red
                            Dim col_track As Object = Color.Black
                            Dim w_person_bis As Object = 4
                            p_2elliss_bis(x1, y1, l1, h1, l2, h2, outl, inner, col_outline, col_track, w_person_bis)
                            Dim n_im As Object = {0}
                            Dim x_im As Object = {110, 360}
                            Dim y_im_bis As Object = {330, 330}
                            Dim scale_im As Object = {0.4, 0.4}
                            ' idx_imm reuses image index 168 from esercizio01 and 172 from
                            ' esercizio02, both at scale 0.4 and the same height 330.
                            Dim idx_imm As Object = {168, 172}
                            p_im2(x_im, y_im_bis, idx_imm, scale_im, n_im)
                            Dim arri As Object = {"", "", "", "", "", ""}
                            Dim val_ris As Object = {2, 3, 4, 2, 3, 4}
                            Dim val_sot As Object = {2, 2, 2, 3, 3, 3}
                            Dim lista_ris As Object = {2}
                            Dim lista_sot As Object = {4}
                            Dim fuori_sxn As Object = {3}
                            Dim es_operaz = 0
                            Dim x = 200
                            Dim y = 370
                            Dim larg = 30
                            Dim alt = 30
                            Dim x_oper, y_oper As Object
                            Dim n_ris_in As Object = 18
                            ' x_oper is 6 here against 5 in esercizio02, and the later sub-steps
                            ' repeat that value.
                            x_oper = 6
                            y_oper = 5
                            p_operaz(x, y, larg, alt, x_oper, y_oper, arri, val_ris, val_sot, lista_ris, lista_sot, fuori_sxn, n_ris_in, es_operaz)
                            Dim h_rect, w_rect, x_rect, y_rect As Object
                            Dim mem_col As Object = Color.Magenta
                            Dim mem_col_gr_t As Object = Color.Yellow
                            Dim sfondo_c As Object = Color.LightCyan
                            Dim txt_t As Object
                            Dim font_t As Object
                            Dim color_t As Object
                            ' The two count boxes are widened from 45 to 55 and their size in
                            ' font_t lowered from 24 to 20 for the three-digit numbers 136 and
                            ' 113.
                            w_rect = {55, 55, 100, 550}
                            h_rect = {45, 45, 20, 30}
                            x_rect = {15, 280, 5, 5}
                            y_rect = {150, 150, 500, 520}
                            color_t = {mem_col, mem_col, sfondo_c, mem_col_gr_t}
                            txt_t = {"136", "113", "Answer", "Compared to the boys, the girls are .. fewer."}
                            font_t = {20, 20, 10, 12}
                            p_t_7_bis(h_rect, w_rect, x_rect, y_rect, txt_t, font_t, color_t)
                            Dim n_par_operaz, com_a_par_operaz, n_par_ris As Object
                            Dim txt_a_par_operaz As Object = "Write the result"
                            Dim com_a_par_operaz_bis As Object = "Put a dash '-' as the result."
                            ' Eleven cells: for val_sot 2 they read 1, 3, 6, -; for 3 they read 1,
                            ' 1, 3, =; for 4 the 3 sits at val_ris 4 under 6 and 3, the 2 at
                            ' val_ris 3 under 3 and 1, and a dash at val_ris 2 under the hundreds,
                            ' since 136 − 113 = 23.
                            arri = {"1", "3", "6", "-", "1", "1", "3", "=", "3", "2", "-"}
                            val_ris = {2, 3, 4, 5, 2, 3, 4, 5, 4, 3, 2}
                            val_sot = {2, 2, 2, 2, 3, 3, 3, 3, 4, 4, 4}
                            ' The one-entry n_par_operaz and n_par_ris go from 6 and 7 in
                            ' esercizio02 to 8 and 10 here, with the longer grid.
                            n_par_operaz = {8}
                            com_a_par_operaz = {com_a_par_operaz_bis}
                            n_par_ris = {10}
                            att_operaz_2(arri, val_ris, val_sot, n_par_operaz, com_a_par_operaz, n_par_ris, x_oper, y_oper, es_operaz)
                        End If
                    Case Is > 1
                        Dim n_par_operaz, com_a_par_operaz, n_par_ris As Object
                        Dim txt_a_par_operaz As Object = "Write the result"
                        Dim com_a_par_operaz_bis As Object = "Put a dash '-' as the result."
                        Dim arri As Object = {"1", "3", "6", "-", "1", "1", "3", "=", "3", "2", "-"}
                        Dim val_ris As Object = {2, 3, 4, 5, 2, 3, 4, 5, 4, 3, 2}
                        Dim val_sot As Object = {2, 2, 2, 2, 3, 3, 3, 3, 4, 4, 4}
                        n_par_operaz = {8}
                        com_a_par_operaz = {com_a_par_operaz_bis}
                        n_par_ris = {10}
                        Dim es_operaz = 0
                        Dim x_oper = 6
                        Dim y_oper = 5
                        att_operaz_2(arri, val_ris, val_sot, n_par_operaz, com_a_par_operaz, n_par_ris, x_oper, y_oper, es_operaz)
                End Select

            ' Step 2 asks only for the answer "23", checked on tt the same way as in esercizio02.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim mem_es As Object = memorizza(, , , , , , , , , , , True)
                        If mem_es = "inizio" Then
                            Dim txt1, txt2, y_t1 As Object
                            txt1 = "Complete the answer."
                            txt2 = ""
                            y_t1 = 18
                            p_cons8(txt1, 110, y_t1, 12, 1, True, txt2, 3)
                            Dim cause_scr_t As Object
                            Dim n_par_t As Object
                            Dim nn_t As Object
                            Dim idx_t As Object
                            cause_scr_t = {"23"}
                            n_par_t = {4}
                            nn_t = {" fewer."}
                            idx_t = {2}
                            att_scrivi_tab_mezzo_t_6(cause_scr_t, n_par_t, tt, nn_t, idx_t, True)
                        End If
                    Case Is > 1
                        Dim cause_scr_t As Object
                        Dim n_par_t As Object
                        Dim nn_t As Object
                        Dim idx_t As Object
                        cause_scr_t = {"23"}
                        n_par_t = {4}
                        nn_t = {" fewer."}
                        idx_t = {2}
                        att_scrivi_tab_mezzo_t_6(cause_scr_t, n_par_t, tt, nn_t, idx_t, True)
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


    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'prep
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' <summary>
    ''' iniziale
    ''' </summary>
    Public Sub inizio()
        ' When MainForm.rit is hidden, p_schermo runs; when it is visible, n_intervento is reset
        ' to 0, scarica_tutto runs and the current exercise is rebuilt through ritorno.
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub

    '''<summary>
    '''qui introduco le variabili specifiche dell'intervento ed eseguo la prima parte di codice
    ''' </summary>
    Public Sub prep_int()
        ' Exercises 1–3, whose routines have branches for ne 1 and 2, get 2; exercises 4–12 get 0.
        eserc(1) = 2
        eserc(2) = 2
        eserc(3) = 2
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc 3 is the number ritorno subtracts esercx from for the counter label.
        ult_eserc = 3
        ' Progress starts at exercise 1, step 1, sub-steps 1, with numi cleared, and all of it is
        ' set before prep_intervento is called.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub

    'richiama la funzione che contiene le azioni iniziali degli esercizi
    Public Sub ritorno_int()
        ' Public entry to the private ritorno, so code outside the module can rebuild the current
        ' exercise.
        ritorno()
    End Sub

    Private Sub ritorno()
        ' The label shows ult_eserc − esercx, the exercises left after the current one: with
        ' ult_eserc 3, esercx 1 shows 2 and esercx 3 shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1–12 matches no Case, so nothing is drawn or armed.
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
