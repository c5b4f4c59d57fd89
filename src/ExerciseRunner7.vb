''' <summary>
''' Sets up four table-filling exercises on a form and routes the program to the current one.
''' prep_int fills the shared counters and flags (eserc, ult_eserc, esercx, ne, sotto_es) and then
''' calls prep_intervento. ritorno shows how many exercises are left and dispatches on esercx;
''' inizio either calls p_schermo or clears with scarica_tutto and re-enters ritorno. Each
''' esercizio0N builds its screen only on the first sub-step when memorizza returns "inizio": a
''' prompt through p_cons8, then tables described by parallel per-cell arrays, then the expected
''' answers. Later sub-steps only register the same answers again.
''' </summary>
Module ExerciseRunner7
    ''' <summary>
    ''' On the first sub-step, builds a 6-row, 2-column table of car makes and counts, then a
    ''' one-column list of four questions, and registers the expected answers. Nothing is drawn
    ''' unless ne is 1, sotto_es is 1 and enun1 equals "inizio". For any sotto_es above 1 the screen
    ''' is not rebuilt and only the answer registration below runs again.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim enun1 As Object
                        Dim enun2 As Object
                        ' The two memorizza calls differ only in which optional argument is passed
                        ' as True: the twelfth for enun1 and the fourteenth for enun2. Every other
                        ' argument is left at its default.
                        enun1 = memorizza(, , , , , , , , , , , True)
                        enun2 = memorizza(, , , , , , , , , , , , , True)
                        ' The whole layout depends on this test, so on sub-step 1 any result other
                        ' than "inizio" leaves the sub doing nothing. Comparing an Object with a
                        ' String through = is late-bound, and the untyped Dim statements below
                        ' also need Option Strict Off.
                        If enun1 = "inizio" Then
                            Dim testo As String
                            ' The answers registered at the end of this branch come from the table
                            ' built below, not from this prompt text.
                            testo = "The IIIA teacher asked her students what make of car their fathers owned and collected the data in a table. Look at it carefully and answer the questions."
                            Dim vis_click As Object
                            vis_click = spieg_scrivi
                            ' The numeric arguments 80, 14, 12, 1 are the ones this exercise uses.
                            ' The other exercises change the second to 110, the third to 12 or the
                            ' fifth to 3, and keep the remaining arguments the same.
                            p_cons8(testo, 80, 14, 12, 1, True, vis_click, 1)

                            ' These Dim statements have no As clause, so each variable is an
                            ' Object that holds a boxed Color once assigned. tr1 colours mark the
                            ' header row and the label column, and tr2 colours mark the other
                            ' cells.
                            Dim tr1_back_color
                            Dim tr2_back_color
                            Dim tr1_fore_color
                            Dim tr2_fore_color

                            Dim f1 As Object
                            Dim f2 As Object
                            Dim f3 As Object
                            Dim f4 As Object
                            Dim f5 As Object
                            Dim f6 As Object
                            Dim f7 As Object
                            Dim f8 As Object
                            Dim f9 As Object
                            Dim f10 As Object
                            Dim f11 As Object
                            Dim f12 As Object

                            tr1_back_color = Color.LightCyan
                            tr2_back_color = Color.Yellow
                            tr1_fore_color = Color.DarkRed
                            tr2_fore_color = Color.Black

                            ' Every size is multiplied by rsh, so all text scales by the same
                            ' factor. Slots 0 and 1 form the header row at 12, and later slots
                            ' alternate 16 for a label cell and 20 for a count cell. So f1–f12 map
                            ' one-to-one onto the 12 cells in the order cont lists them.
                            f1 = New System.Drawing.Font("arial", 12 * rsh, FontStyle.Bold)
                            f2 = New System.Drawing.Font("arial", 12 * rsh, FontStyle.Bold)
                            f3 = New System.Drawing.Font("arial", 16 * rsh, FontStyle.Bold)
                            f4 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f5 = New System.Drawing.Font("arial", 16 * rsh, FontStyle.Bold)
                            f6 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f7 = New System.Drawing.Font("arial", 16 * rsh, FontStyle.Bold)
                            f8 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f9 = New System.Drawing.Font("arial", 16 * rsh, FontStyle.Bold)
                            f10 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f11 = New System.Drawing.Font("arial", 16 * rsh, FontStyle.Bold)
                            f12 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)

                            Dim a_larg
                            Dim a_nlati
                            Dim a_posx
                            Dim a_posy
                            Dim cont
                            Dim a_riga_br
                            Dim a_riga_ni
                            ' In VB the bound 2 * 6 - 1 = 11 gives indexes 0 to 11, which is 12
                            ' slots, one for each cell of a 6 × 2 grid. If the row or column count
                            ' passed to calc_posx/calc_posy changes, these bounds and every slot
                            ' assignment must change with it.
                            Dim a_font_i_b(2 * 6 - 1)
                            Dim a_forecolor_i_b(2 * 6 - 1)
                            Dim a_back_color_i_b(2 * 6 - 1)

                            ' a_larg and a_nlati are single-element arrays. Each value is one more
                            ' than a step passed below: 40 against the 39 given to calc_posy, and
                            ' 161 against the 160 given to calc_posx. The same one-more pairing
                            ' recurs in the other grid tables of this module.
                            a_larg = {40}
                            a_nlati = {161}
                            ' Both calls receive 6 and 2 as their last two arguments, and 6 × 2 =
                            ' 12 matches the size of the per-cell arrays. Only the first two
                            ' arguments differ between the calls (90, 160 and 100, 39).
                            a_posx = calc_posx(90, 160, 6, 2)
                            a_posy = calc_posy(100, 39, 6, 2)
                            ' The twelve entries run in pairs: a header pair, then make and count
                            ' for five makes. Fiat's 8 is the largest count and Alfa Romeo's 1 the
                            ' smallest, which is why those makes are the answers to the last two
                            ' questions.
                            cont = {"Car brand", "Dads who own it", "Ford", "2", "Peugeot", "5", "Fiat", "8", "Renault", "3", "Alfa Romeo", "1"}
                            a_font_i_b(0) = f1
                            a_font_i_b(1) = f2
                            a_font_i_b(2) = f3
                            a_font_i_b(3) = f4
                            a_font_i_b(4) = f5
                            a_font_i_b(5) = f6
                            a_font_i_b(6) = f7
                            a_font_i_b(7) = f8
                            a_font_i_b(8) = f9
                            a_font_i_b(9) = f10
                            a_font_i_b(10) = f11
                            a_font_i_b(11) = f12
                            a_riga_br = {2}
                            a_riga_ni = {1}
                            ' The header slots 0 and 1 and every even slot (the make labels) get
                            ' LightCyan. Odd slots from 3 onward (the counts) get Yellow, so
                            ' labels and values differ in background.
                            a_back_color_i_b(0) = tr1_back_color
                            a_back_color_i_b(1) = tr1_back_color
                            a_back_color_i_b(2) = tr1_back_color
                            a_back_color_i_b(3) = tr2_back_color
                            a_back_color_i_b(4) = tr1_back_color
                            a_back_color_i_b(5) = tr2_back_color
                            a_back_color_i_b(6) = tr1_back_color
                            a_back_color_i_b(7) = tr2_back_color
                            a_back_color_i_b(8) = tr1_back_color
                            a_back_color_i_b(9) = tr2_back_color
                            a_back_color_i_b(10) = tr1_back_color
                            a_back_color_i_b(11) = tr2_back_color
                            ' Only the two header slots get DarkRed text; the ten body cells all
                            ' use Black.
                            a_forecolor_i_b(0) = tr1_fore_color
                            a_forecolor_i_b(1) = tr1_fore_color
                            a_forecolor_i_b(2) = tr2_fore_color
                            a_forecolor_i_b(3) = tr2_fore_color
                            a_forecolor_i_b(4) = tr2_fore_color
                            a_forecolor_i_b(5) = tr2_fore_color
                            a_forecolor_i_b(6) = tr2_fore_color
                            a_forecolor_i_b(7) = tr2_fore_color
                            a_forecolor_i_b(8) = tr2_fore_color
                            a_forecolor_i_b(9) = tr2_fore_color
                            a_forecolor_i_b(10) = tr2_fore_color
                            a_forecolor_i_b(11) = tr2_fore_color
                            ' Index k in cont, a_font_i_b, a_back_color_i_b and a_forecolor_i_b
                            ' must describe the same cell, so all four arrays need the same length
                            ' and order. Here that is 12 entries each.
                            p_l2(a_larg, a_nlati, cont, a_posx, a_posy,
                        a_font_i_b, a_riga_br, a_riga_ni, a_back_color_i_b, a_forecolor_i_b)

                            Dim sc1
                            Dim sc2
                            Dim sc3
                            Dim sc4
                            Dim b_larg
                            Dim b_nlati
                            Dim b_posx
                            Dim b_posy
                            Dim b_font_ta1
                            Dim b_back_color_ta1
                            Dim cont_ta2

                            ' Each question string ends with a space, and the order here is the
                            ' order in which the answers are listed below.
                            sc1 = "How many dads own a Fiat? "
                            sc2 = "How many dads own a Peugeot? "
                            sc3 = "What is the most popular brand in this class? "
                            sc4 = "What is the least popular brand in this class? "
                            ' Unlike the grid tables, these values are not one more than a step:
                            ' 30 against a step of 50 and 550 against 160. That is because the
                            ' list has a single column.
                            b_larg = {30}
                            b_nlati = {550}
                            ' The last two arguments, 4 and 1, describe four rows in one column,
                            ' one row per question in cont_ta2.
                            b_posx = calc_posx(1, 160, 4, 1)
                            b_posy = calc_posy(400, 50, 4, 1)
                            cont_ta2 = {sc1, sc2, sc3, sc4}
                            ' A plain number is passed here instead of an array of Font objects,
                            ' and b_back_color_ta1 holds a single colour, so every question shares
                            ' one font setting and one background.
                            b_font_ta1 = 12
                            b_back_color_ta1 = {Color.Yellow}
                            p_t_7(b_larg, b_nlati, b_posx, b_posy,
                            cont_ta2, b_font_ta1, b_back_color_ta1)

                            ' The answers line up with positions 1 to 4, which match the four
                            ' questions in order. Fiat gives "8" and Peugeot gives "5" from the
                            ' table above. The most popular make is "Fiat" (8, the largest count)
                            ' and the least popular is "Alfa Romeo" (1, the smallest).
                            att_scrivi_tab_t_3({"8", "5", "Fiat", "Alfa Romeo"}, {1, 2, 3, 4}, tt, True)

                        End If

                    ' Later sub-steps skip the layout and repeat the identical answer call. Both
                    ' copies of the answer arrays need the same edits so that the two paths check
                    ' the same things.
                    Case Is > 1
                        att_scrivi_tab_t_3({"8", "5", "Fiat", "Alfa Romeo"}, {1, 2, 3, 4}, tt, True)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' On the first sub-step, builds one 6 × 2 table whose header and three make names are filled
    ''' in and whose other cells are blank, then registers the values the prompt asks for. With
    ''' sotto_es above 1, only the answer registration runs again.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim enun1 As Object
                        Dim enun2 As Object
                        enun1 = memorizza(, , , , , , , , , , , True)
                        enun2 = memorizza(, , , , , , , , , , , , , True)
                        ' As in the other exercises, the screen is built only when enun1 equals
                        ' "inizio" on sub-step 1.
                        If enun1 = "inizio" Then
                            Dim testo As String
                            ' The counts listed in this prompt (Fiat 7, Peugeot 4, Alfa Romeo 3,
                            ' Ford 5, Renault 2) are exactly the values registered as answers at
                            ' the end of this branch.
                            testo = "In class III B they also did the same survey on cars with these results: Fiat=7, Peugeot=4, Alfa Romeo=3, Ford=5, Renault=2. Complete the table by inserting the missing data. Write in the cell where you see the cursor."
                            Dim vis_click As Object
                            vis_click = spieg_scrivi
                            ' The second argument is 110 here instead of the 80 used in exercise
                            ' 1. The other arguments are the same.
                            p_cons8(testo, 110, 14, 12, 1, True, vis_click, 1)

                            Dim tr1_back_color
                            Dim tr2_back_color
                            Dim tr1_fore_color
                            Dim tr2_fore_color

                            Dim f1 As Object
                            Dim f2 As Object
                            Dim f3 As Object
                            Dim f4 As Object
                            Dim f5 As Object
                            Dim f6 As Object
                            Dim f7 As Object
                            Dim f8 As Object
                            Dim f9 As Object
                            Dim f10 As Object
                            Dim f11 As Object
                            Dim f12 As Object

                            tr1_back_color = Color.LightCyan
                            tr2_back_color = Color.Yellow
                            tr1_fore_color = Color.DarkRed
                            tr2_fore_color = Color.Black

                            ' The same size pattern as exercise 1: 12 for the two header cells,
                            ' then 16 for label cells and 20 for value cells, alternating.
                            f1 = New System.Drawing.Font("arial", 12 * rsh, FontStyle.Bold)
                            f2 = New System.Drawing.Font("arial", 12 * rsh, FontStyle.Bold)
                            f3 = New System.Drawing.Font("arial", 16 * rsh, FontStyle.Bold)
                            f4 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f5 = New System.Drawing.Font("arial", 16 * rsh, FontStyle.Bold)
                            f6 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f7 = New System.Drawing.Font("arial", 16 * rsh, FontStyle.Bold)
                            f8 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f9 = New System.Drawing.Font("arial", 16 * rsh, FontStyle.Bold)
                            f10 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f11 = New System.Drawing.Font("arial", 16 * rsh, FontStyle.Bold)
                            f12 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)

                            ' Both bounds are 11, giving 12 slots, one per cell of the 6 × 2 table
                            ' that p_t4 receives below.
                            Dim a_font_i_b(2 * 6 - 1)
                            Dim a_forecolor_i_b(2 * 6 - 1)
                            a_font_i_b(0) = f1
                            a_font_i_b(1) = f2
                            a_font_i_b(2) = f3
                            a_font_i_b(3) = f4
                            a_font_i_b(4) = f5
                            a_font_i_b(5) = f6
                            a_font_i_b(6) = f7
                            a_font_i_b(7) = f8
                            a_font_i_b(8) = f9
                            a_font_i_b(9) = f10
                            a_font_i_b(10) = f11
                            a_font_i_b(11) = f12
                            ' The header slots get DarkRed and the ten body slots get Black, the
                            ' same as exercise 1.
                            a_forecolor_i_b(0) = tr1_fore_color
                            a_forecolor_i_b(1) = tr1_fore_color
                            a_forecolor_i_b(2) = tr2_fore_color
                            a_forecolor_i_b(3) = tr2_fore_color
                            a_forecolor_i_b(4) = tr2_fore_color
                            a_forecolor_i_b(5) = tr2_fore_color
                            a_forecolor_i_b(6) = tr2_fore_color
                            a_forecolor_i_b(7) = tr2_fore_color
                            a_forecolor_i_b(8) = tr2_fore_color
                            a_forecolor_i_b(9) = tr2_fore_color
                            a_forecolor_i_b(10) = tr2_fore_color
                            a_forecolor_i_b(11) = tr2_fore_color

                            ' The background pattern matches exercise 1: the header and even label
                            ' slots are LightCyan, and the odd value slots from 3 onward are
                            ' Yellow.
                            Dim a_back_col_i_b(2 * 6 - 1)
                            Dim a_nlati4
                            Dim a_larg4
                            Dim a_posx4
                            Dim a_posy4
                            Dim cont4
                            a_back_col_i_b(0) = tr1_back_color
                            a_back_col_i_b(1) = tr1_back_color
                            a_back_col_i_b(2) = tr1_back_color
                            a_back_col_i_b(3) = tr2_back_color
                            a_back_col_i_b(4) = tr1_back_color
                            a_back_col_i_b(5) = tr2_back_color
                            a_back_col_i_b(6) = tr1_back_color
                            a_back_col_i_b(7) = tr2_back_color
                            a_back_col_i_b(8) = tr1_back_color
                            a_back_col_i_b(9) = tr2_back_color
                            a_back_col_i_b(10) = tr1_back_color
                            a_back_col_i_b(11) = tr2_back_color

                            ' 161 is again one more than the 160 step given to calc_posx. a_larg4
                            ' is 45 against a step of 44, so this table's rows are spaced wider
                            ' than the 39 used in exercise 1.
                            a_nlati4 = {161}
                            a_larg4 = {45}
                            a_posx4 = calc_posx(90, 160, 6, 2)
                            a_posy4 = calc_posy(180, 44, 6, 2)
                            ' The header text is in Italian while the prompt is in English.
                            ' Counting from 1, the blank entries are at positions 4, 6, 8, 10, 11
                            ' and 12, which are exactly the positions in the answer call below.
                            cont4 = {"Marca delle automobili", "Papà che la possiedono", "Fiat", "", "Peugeot", "", "Alfa Romeo", "", "Ford", "", "", ""}

                            ' p_t4 takes its per-cell arrays in a different order from p_l2:
                            ' background colours, text colours, then fonts. It also takes no
                            ' a_riga arrays.
                            p_t4(a_larg4, a_nlati4, cont4, a_posx4, a_posy4, a_back_col_i_b, a_forecolor_i_b, a_font_i_b)

                            Dim n_colonne As Integer

                            ' UBound returns the last index, so adding 1 gives the number of
                            ' elements in the array calc_posx returned.
                            n_colonne = UBound(a_posx4) + 1
                            ' The loops start at t4_t(1), not t4_t(0), and run after p_t4, so they
                            ' act on whatever t4_t holds once that call returns. AutoSize is set
                            ' to False on every entry before any entry gets Multiline.
                            For a = 1 To n_colonne
                                t4_t(a).autosize = False
                            Next
                            For a = 1 To n_colonne
                                t4_t(a).multiline = True
                            Next

                            ' Worked mapping against cont4 counted from 1: 4 → "7" (Fiat), 6 → "4"
                            ' (Peugeot), 8 → "3" (Alfa Romeo), 10 → "5" (Ford). The last row is
                            ' empty, so 11 → "Renault" and 12 → "2". Both arrays have six entries
                            ' and are paired by position.
                            att_scrivi_tab_t4_3({"7", "4", "3", "5", "Renault", "2"}, {4, 6, 8, 10, 11, 12}, True)
                        End If

                    ' This repeats the answer call without rebuilding the table, so the two copies
                    ' need to stay identical.
                    Case Is > 1
                        att_scrivi_tab_t4_3({"7", "4", "3", "5", "Renault", "2"}, {4, 6, 8, 10, 11, 12}, True)

                End Select

        End Select
    End Sub

    ''' <summary>
    ''' On the first sub-step, shows a prompt, then calls p_rtb, then builds an 11-row, 2-column
    ''' table. Only the header and the first three class names are filled in, and 17 cells are left
    ''' for the student. With sotto_es above 1, only the answer registration runs again.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim enun1 As Object
                        Dim enun2 As Object
                        enun1 = memorizza(, , , , , , , , , , , True)
                        enun2 = memorizza(, , , , , , , , , , , , , True)
                        If enun1 = "inizio" Then
                            Dim testo As String
                            testo = "Read this text and then enter the data in the table by typing in the boxes where the cursor appears."
                            Dim vis_click As Object
                            vis_click = spieg_scrivi
                            ' The fifth argument is 3 here, while the other exercises pass 1.
                            p_cons8(testo, 80, 14, 12, 3, True, vis_click, 1)

                            ' p_rtb runs before any table is built. It receives four numbers,
                            ' Color.Yellow and the two strings exactly as written.
                            p_rtb(350, 260, 0, 120, Color.Yellow, "probl_13", "f.i.n.e.16")
                            Dim tr1_back_color
                            Dim tr2_back_color
                            Dim tr1_fore_color
                            Dim tr2_fore_color

                            Dim f1 As Object
                            Dim f2 As Object
                            Dim f3 As Object
                            Dim f4 As Object
                            Dim f5 As Object
                            Dim f6 As Object
                            Dim f7 As Object
                            Dim f8 As Object
                            Dim f9 As Object
                            Dim f10 As Object
                            Dim f11 As Object
                            Dim f12 As Object
                            Dim f13 As Object
                            Dim f14 As Object
                            Dim f15 As Object
                            Dim f16 As Object
                            Dim f17 As Object
                            Dim f18 As Object
                            Dim f19 As Object
                            Dim f20 As Object
                            Dim f21 As Object
                            Dim f22 As Object

                            tr1_back_color = Color.LightCyan
                            tr2_back_color = Color.Yellow
                            tr1_fore_color = Color.DarkRed
                            tr2_fore_color = Color.Black

                            ' 22 fonts, one for each of the 11 × 2 cells. The two header cells use
                            ' 14 and every other cell uses 20, so, unlike earlier exercises,
                            ' labels and values share one size.
                            f1 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f2 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f3 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f4 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f5 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f6 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f7 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f8 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f9 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f10 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f11 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f12 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f13 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f14 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f15 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f16 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f17 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f18 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f19 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f20 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f21 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)
                            f22 = New System.Drawing.Font("arial", 20 * rsh, FontStyle.Bold)

                            ' 2 * 11 - 1 = 21 gives indexes 0 to 21, which is 22 slots to match 11
                            ' rows × 2 columns.
                            Dim a_font_i_b(2 * 11 - 1)
                            Dim a_forecolor_i_b(2 * 11 - 1)
                            a_font_i_b(0) = f1
                            a_font_i_b(1) = f2
                            a_font_i_b(2) = f3
                            a_font_i_b(3) = f4
                            a_font_i_b(4) = f5
                            a_font_i_b(5) = f6
                            a_font_i_b(6) = f7
                            a_font_i_b(7) = f8
                            a_font_i_b(8) = f9
                            a_font_i_b(9) = f10
                            a_font_i_b(10) = f11
                            a_font_i_b(11) = f12
                            ' The header slots get DarkRed and the remaining 20 slots get Black.
                            a_forecolor_i_b(0) = tr1_fore_color
                            a_forecolor_i_b(1) = tr1_fore_color
                            a_forecolor_i_b(2) = tr2_fore_color
                            a_forecolor_i_b(3) = tr2_fore_color
                            a_forecolor_i_b(4) = tr2_fore_color
                            a_forecolor_i_b(5) = tr2_fore_color
                            a_forecolor_i_b(6) = tr2_fore_color
                            a_forecolor_i_b(7) = tr2_fore_color
                            a_forecolor_i_b(8) = tr2_fore_color
                            a_forecolor_i_b(9) = tr2_fore_color
                            a_forecolor_i_b(10) = tr2_fore_color
                            a_forecolor_i_b(11) = tr2_fore_color
                            a_forecolor_i_b(12) = tr2_fore_color
                            a_forecolor_i_b(13) = tr2_fore_color
                            a_forecolor_i_b(14) = tr2_fore_color
                            a_forecolor_i_b(15) = tr2_fore_color
                            a_forecolor_i_b(16) = tr2_fore_color
                            a_forecolor_i_b(17) = tr2_fore_color
                            a_forecolor_i_b(18) = tr2_fore_color
                            a_forecolor_i_b(19) = tr2_fore_color
                            a_forecolor_i_b(20) = tr2_fore_color
                            a_forecolor_i_b(21) = tr2_fore_color
                            ' These font slots are filled after the colour slots. The order does
                            ' not matter as long as all 22 slots are set before p_t4 runs.
                            a_font_i_b(12) = f13
                            a_font_i_b(13) = f14
                            a_font_i_b(14) = f15
                            a_font_i_b(15) = f16
                            a_font_i_b(16) = f17
                            a_font_i_b(17) = f18
                            a_font_i_b(18) = f19
                            a_font_i_b(19) = f20
                            a_font_i_b(20) = f21
                            a_font_i_b(21) = f22


                            Dim a_back_col_i_b(2 * 11 - 1)
                            Dim a_nlati4
                            Dim a_larg4
                            Dim a_posx4
                            Dim a_posy4
                            Dim cont4
                            ' Only the two header slots get LightCyan here. Both the class column
                            ' and the number column are Yellow, unlike the alternating pattern of
                            ' exercises 1 and 2.
                            a_back_col_i_b(0) = tr1_back_color
                            a_back_col_i_b(1) = tr1_back_color
                            a_back_col_i_b(2) = tr2_back_color
                            a_back_col_i_b(3) = tr2_back_color
                            a_back_col_i_b(4) = tr2_back_color
                            a_back_col_i_b(5) = tr2_back_color
                            a_back_col_i_b(6) = tr2_back_color
                            a_back_col_i_b(7) = tr2_back_color
                            a_back_col_i_b(8) = tr2_back_color
                            a_back_col_i_b(9) = tr2_back_color
                            a_back_col_i_b(10) = tr2_back_color
                            a_back_col_i_b(11) = tr2_back_color
                            a_back_col_i_b(12) = tr2_back_color
                            a_back_col_i_b(13) = tr2_back_color
                            a_back_col_i_b(14) = tr2_back_color
                            a_back_col_i_b(15) = tr2_back_color
                            a_back_col_i_b(16) = tr2_back_color
                            a_back_col_i_b(17) = tr2_back_color
                            a_back_col_i_b(18) = tr2_back_color
                            a_back_col_i_b(19) = tr2_back_color
                            a_back_col_i_b(20) = tr2_back_color
                            a_back_col_i_b(21) = tr2_back_color

                            ' 145 and 40 are each one more than the steps 144 and 39 passed below.
                            ' The counts 11 and 2 multiply to the 22 cells.
                            a_nlati4 = {145}
                            a_larg4 = {40}
                            a_posx4 = calc_posx(260, 144, 11, 2)
                            a_posy4 = calc_posy(120, 39, 11, 2)
                            ' Counting from 1, positions 1–2 are the header and positions 3, 5 and
                            ' 7 hold the prefilled classes. The counts for those classes and
                            ' everything from position 8 on are blank.
                            cont4 = {"Classes", "No. of students", "1A", "", "1B", "", "2A", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}


                            ' This exercise has no AutoSize/Multiline loop after p_t4, unlike
                            ' exercise 2.
                            p_t4(a_larg4, a_nlati4, cont4, a_posx4, a_posy4, a_back_col_i_b, a_forecolor_i_b, a_font_i_b)

                            ' The first seven values are class names for odd positions 9–21, the
                            ' label column of rows 4–10; for example, 9 is the cell below "2A".
                            ' The next ten values are counts for even positions 4–22, the number
                            ' column of rows 1–10; for example, 4 → "17" beside "1A". Both arrays
                            ' hold 17 entries and are paired by position, not sorted.
                            att_scrivi_tab_t4_3({"2B", "3A", "3B", "4A", "4B", "5A", "5B", "17", "19", "25", "24", "15", "16", "22", "21", "18", "18"}, {9, 11, 13, 15, 17, 19, 21, 4, 6, 8, 10, 12, 14, 16, 18, 20, 22}, True)

                        End If

                    ' This repeats the answer call without a rebuild. Keep it identical to the
                    ' call in the layout branch.
                    Case Is > 1
                        att_scrivi_tab_t4_3({"2B", "3A", "3B", "4A", "4B", "5A", "5B", "17", "19", "25", "24", "15", "16", "22", "21", "18", "18"}, {9, 11, 13, 15, 17, 19, 21, 4, 6, 8, 10, 12, 14, 16, 18, 20, 22}, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' On the first sub-step, draws two complete 6 × 2 tables side by side with the same makes but
    ''' different counts, then a 6 × 3 table that combines them with 11 blank cells. With sotto_es
    ''' above 1, only the answer registration runs again.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim enun1 As Object
                        Dim enun2 As Object
                        enun1 = memorizza(, , , , , , , , , , , True)
                        enun2 = memorizza(, , , , , , , , , , , , , True)
                        If enun1 = "inizio" Then
                            Dim testo As String
                            testo = "The table on the top left is from the car survey conducted in 3A, while the one on the right is from the survey conducted in 3B. The results of these two tables can be put into a single table so that they can be more easily compared. Complete the table below with the data from the other two tables."
                            Dim vis_click As Object
                            vis_click = spieg_scrivi
                            ' The third argument is 12 here instead of 14.
                            p_cons8(testo, 110, 12, 12, 1, True, vis_click, 1)

                            Dim tr1_back_color
                            Dim tr2_back_color
                            Dim tr1_fore_color
                            Dim tr2_fore_color
                            tr1_back_color = Color.LightCyan
                            tr2_back_color = Color.Yellow
                            tr1_fore_color = Color.DarkRed
                            tr2_fore_color = Color.Black

                            Dim f1 As Object
                            Dim f2 As Object
                            Dim f3 As Object
                            Dim f4 As Object
                            Dim f5 As Object
                            Dim f6 As Object
                            Dim f7 As Object
                            Dim f8 As Object
                            Dim f9 As Object
                            Dim f10 As Object
                            Dim f11 As Object
                            Dim f12 As Object
                            ' The two header cells use 10 and the ten body cells use 14, which is
                            ' smaller than in exercises 1–3.
                            f1 = New System.Drawing.Font("arial", 10 * rsh, FontStyle.Bold)
                            f2 = New System.Drawing.Font("arial", 10 * rsh, FontStyle.Bold)
                            f3 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f4 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f5 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f6 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f7 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f8 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f9 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f10 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f11 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f12 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)

                            Dim a_larg
                            Dim a_nlati
                            Dim a_posx
                            Dim a_posy
                            Dim cont
                            Dim a_riga_br
                            Dim a_riga_ni
                            Dim a_font_i_b(2 * 6 - 1)
                            Dim a_forecolor_i_b(2 * 6 - 1)
                            Dim a_back_color_i_b(2 * 6 - 1)
                            a_larg = {40}
                            a_nlati = {121}
                            ' The two small tables get identical calc_posy arguments and differ
                            ' only in calc_posx's first argument, 5 here and 305 for the second.
                            ' 121 is one more than the 120 step.
                            a_posx = calc_posx(5, 120, 6, 2)
                            a_posy = calc_posy(120, 39, 6, 2)
                            ' These are the same counts as the table in exercise 1.
                            cont = {"Car brand", "Dads who own it", "Ford", "2", "Peugeot", "5", "Fiat", "8", "Renault", "3", "Alfa Romeo", "1"}
                            a_font_i_b(0) = f1
                            a_font_i_b(1) = f2
                            a_font_i_b(2) = f3
                            a_font_i_b(3) = f4
                            a_font_i_b(4) = f5
                            a_font_i_b(5) = f6
                            a_font_i_b(6) = f7
                            a_font_i_b(7) = f8
                            a_font_i_b(8) = f9
                            a_font_i_b(9) = f10
                            a_font_i_b(10) = f11
                            a_font_i_b(11) = f12
                            a_riga_br = {2}
                            a_riga_ni = {1}
                            a_back_color_i_b(0) = tr1_back_color
                            a_back_color_i_b(1) = tr1_back_color
                            a_back_color_i_b(2) = tr1_back_color
                            a_back_color_i_b(3) = tr2_back_color
                            a_back_color_i_b(4) = tr1_back_color
                            a_back_color_i_b(5) = tr2_back_color
                            a_back_color_i_b(6) = tr1_back_color
                            a_back_color_i_b(7) = tr2_back_color
                            a_back_color_i_b(8) = tr1_back_color
                            a_back_color_i_b(9) = tr2_back_color
                            a_back_color_i_b(10) = tr1_back_color
                            a_back_color_i_b(11) = tr2_back_color

                            a_forecolor_i_b(0) = tr1_fore_color
                            a_forecolor_i_b(1) = tr1_fore_color
                            a_forecolor_i_b(2) = tr2_fore_color
                            a_forecolor_i_b(3) = tr2_fore_color
                            a_forecolor_i_b(4) = tr2_fore_color
                            a_forecolor_i_b(5) = tr2_fore_color
                            a_forecolor_i_b(6) = tr2_fore_color
                            a_forecolor_i_b(7) = tr2_fore_color
                            a_forecolor_i_b(8) = tr2_fore_color
                            a_forecolor_i_b(9) = tr2_fore_color
                            a_forecolor_i_b(10) = tr2_fore_color
                            a_forecolor_i_b(11) = tr2_fore_color
                            ' First of two p_l2 calls. Each call gets its own cont, but the
                            ' per-cell style arrays below are reused for the second call.
                            p_l2(a_larg, a_nlati, cont, a_posx, a_posy,
                     a_font_i_b, a_riga_br, a_riga_ni, a_back_color_i_b, a_forecolor_i_b)

                            ' f1–f12 are rebound to new Font objects with the same sizes as
                            ' before, and the slots of a_font_i_b are then overwritten with them.
                            f1 = New System.Drawing.Font("arial", 10 * rsh, FontStyle.Bold)
                            f2 = New System.Drawing.Font("arial", 10 * rsh, FontStyle.Bold)
                            f3 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f4 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f5 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f6 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f7 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f8 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f9 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f10 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f11 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f12 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)

                            ' a_larg, a_nlati, a_posx, a_posy and cont are rebound to new arrays.
                            ' a_font_i_b, a_back_color_i_b and a_forecolor_i_b stay the same array
                            ' objects used in the first call, with their slots overwritten by
                            ' equal values.
                            a_larg = {40}
                            a_nlati = {121}
                            a_posx = calc_posx(305, 120, 6, 2)
                            a_posy = calc_posy(120, 39, 6, 2)
                            ' These are the counts given in the prompt of exercise 2 (Ford 5,
                            ' Peugeot 4, Fiat 7, Renault 2, Alfa Romeo 3). They become the third
                            ' column of the combined table.
                            cont = {"Car brand", "Dads who own it", "Ford", "5", "Peugeot", "4", "Fiat", "7", "Renault", "2", "Alfa Romeo", "3"}
                            a_font_i_b(0) = f1
                            a_font_i_b(1) = f2
                            a_font_i_b(2) = f3
                            a_font_i_b(3) = f4
                            a_font_i_b(4) = f5
                            a_font_i_b(5) = f6
                            a_font_i_b(6) = f7
                            a_font_i_b(7) = f8
                            a_font_i_b(8) = f9
                            a_font_i_b(9) = f10
                            a_font_i_b(10) = f11
                            a_font_i_b(11) = f12
                            a_riga_br = {2}
                            a_riga_ni = {1}
                            a_back_color_i_b(0) = tr1_back_color
                            a_back_color_i_b(1) = tr1_back_color
                            a_back_color_i_b(2) = tr1_back_color
                            a_back_color_i_b(3) = tr2_back_color
                            a_back_color_i_b(4) = tr1_back_color
                            a_back_color_i_b(5) = tr2_back_color
                            a_back_color_i_b(6) = tr1_back_color
                            a_back_color_i_b(7) = tr2_back_color
                            a_back_color_i_b(8) = tr1_back_color
                            a_back_color_i_b(9) = tr2_back_color
                            a_back_color_i_b(10) = tr1_back_color
                            a_back_color_i_b(11) = tr2_back_color

                            a_forecolor_i_b(0) = tr1_fore_color
                            a_forecolor_i_b(1) = tr1_fore_color
                            a_forecolor_i_b(2) = tr2_fore_color
                            a_forecolor_i_b(3) = tr2_fore_color
                            a_forecolor_i_b(4) = tr2_fore_color
                            a_forecolor_i_b(5) = tr2_fore_color
                            a_forecolor_i_b(6) = tr2_fore_color
                            a_forecolor_i_b(7) = tr2_fore_color
                            a_forecolor_i_b(8) = tr2_fore_color
                            a_forecolor_i_b(9) = tr2_fore_color
                            a_forecolor_i_b(10) = tr2_fore_color
                            a_forecolor_i_b(11) = tr2_fore_color
                            p_l2(a_larg, a_nlati, cont, a_posx, a_posy,
                        a_font_i_b, a_riga_br, a_riga_ni, a_back_color_i_b, a_forecolor_i_b)

                            ' For the 6 × 3 table, slots 0–2 are the three header cells at 10 and
                            ' the other 15 cells use 14. That is why f13–f18 are added.
                            f1 = New System.Drawing.Font("arial", 10 * rsh, FontStyle.Bold)
                            f2 = New System.Drawing.Font("arial", 10 * rsh, FontStyle.Bold)
                            f3 = New System.Drawing.Font("arial", 10 * rsh, FontStyle.Bold)
                            f4 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f5 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f6 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f7 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f8 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f9 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f10 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f11 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f12 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            Dim f13 As Object
                            Dim f14 As Object
                            Dim f15 As Object
                            Dim f16 As Object
                            Dim f17 As Object
                            Dim f18 As Object
                            f13 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f14 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f15 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f16 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f17 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)
                            f18 = New System.Drawing.Font("arial", 14 * rsh, FontStyle.Bold)

                            Dim a_larg4
                            Dim a_nlati4
                            Dim a_posx4
                            Dim a_posy4
                            Dim cont4
                            ' An upper bound of 17 gives 18 slots, which matches 6 rows × 3
                            ' columns.
                            Dim a_font_i_b4(17)
                            Dim a_forecol_i_b4(17)
                            Dim a_back_col_i_b(17)

                            a_font_i_b4(0) = f1
                            a_font_i_b4(1) = f2
                            a_font_i_b4(2) = f3
                            a_font_i_b4(3) = f4
                            a_font_i_b4(4) = f5
                            a_font_i_b4(5) = f6
                            a_font_i_b4(6) = f7
                            a_font_i_b4(7) = f8
                            a_font_i_b4(8) = f9
                            a_font_i_b4(9) = f10
                            a_font_i_b4(10) = f11
                            a_font_i_b4(11) = f12
                            a_font_i_b4(12) = f13
                            a_font_i_b4(13) = f14
                            a_font_i_b4(14) = f15
                            a_font_i_b4(15) = f16
                            a_font_i_b4(16) = f17
                            a_font_i_b4(17) = f18
                            ' Three header slots get DarkRed here, one more than in the two-column
                            ' tables.
                            a_forecol_i_b4(0) = tr1_fore_color
                            a_forecol_i_b4(1) = tr1_fore_color
                            a_forecol_i_b4(2) = tr1_fore_color
                            a_forecol_i_b4(3) = tr2_fore_color
                            a_forecol_i_b4(4) = tr2_fore_color
                            a_forecol_i_b4(5) = tr2_fore_color
                            a_forecol_i_b4(6) = tr2_fore_color
                            a_forecol_i_b4(7) = tr2_fore_color
                            a_forecol_i_b4(8) = tr2_fore_color
                            a_forecol_i_b4(9) = tr2_fore_color
                            a_forecol_i_b4(10) = tr2_fore_color
                            a_forecol_i_b4(11) = tr2_fore_color
                            a_forecol_i_b4(12) = tr2_fore_color
                            a_forecol_i_b4(13) = tr2_fore_color
                            a_forecol_i_b4(14) = tr2_fore_color
                            a_forecol_i_b4(15) = tr2_fore_color
                            a_forecol_i_b4(16) = tr2_fore_color
                            a_forecol_i_b4(17) = tr2_fore_color

                            ' Slots 0–2 (the header) and every third slot from 3 (the make column:
                            ' 3, 6, 9, 12, 15) are LightCyan. The two count columns are Yellow.
                            a_back_col_i_b(0) = tr1_back_color
                            a_back_col_i_b(1) = tr1_back_color
                            a_back_col_i_b(2) = tr1_back_color
                            a_back_col_i_b(3) = tr1_back_color
                            a_back_col_i_b(4) = tr2_back_color
                            a_back_col_i_b(5) = tr2_back_color
                            a_back_col_i_b(6) = tr1_back_color
                            a_back_col_i_b(7) = tr2_back_color
                            a_back_col_i_b(8) = tr2_back_color
                            a_back_col_i_b(9) = tr1_back_color
                            a_back_col_i_b(10) = tr2_back_color
                            a_back_col_i_b(11) = tr2_back_color
                            a_back_col_i_b(12) = tr1_back_color
                            a_back_col_i_b(13) = tr2_back_color
                            a_back_col_i_b(14) = tr2_back_color
                            a_back_col_i_b(15) = tr1_back_color
                            a_back_col_i_b(16) = tr2_back_color
                            a_back_col_i_b(17) = tr2_back_color

                            ' 31 and 121 are each one more than the steps 30 and 120, and the 6
                            ' and 3 passed below give the 18 cells.
                            a_larg4 = {31}
                            a_nlati4 = {121}
                            a_posx4 = calc_posx(90, 120, 6, 3)
                            a_posy4 = calc_posy(390, 30, 6, 3)
                            ' Entries run in triples: make, 3A count, 3B count. Row 1 is prefilled
                            ' with Ford 2 and 5 from the two small tables, and row 2 has only
                            ' "Peugeot". Counting from 1, every blank position lies between 8 and
                            ' 18.
                            cont4 = {"Make", "No. of cars 3A", "No. of cars 3B", "Ford", "2", "5", "Peugeot", "", "", "", "", "", "", "", "", "", "", ""}

                            p_t4(a_larg4, a_nlati4, cont4, a_posx4, a_posy4, a_back_col_i_b, a_forecol_i_b4, a_font_i_b4)

                            ' Counting from 1, positions 10, 13 and 16 (the make column of rows
                            ' 3–5) take Fiat, Renault and Alfa Romeo. Positions 8, 11, 14 and 17
                            ' take the 3A counts 5, 8, 3 and 1, and positions 9, 12, 15 and 18
                            ' take the 3B counts 4, 7, 2 and 3. For example, 11 → "8" is Fiat's
                            ' count in the left table.
                            att_scrivi_tab_t4_3({"Fiat", "Renault", "Alfa Romeo", "5", "8", "3", "1", "4", "7", "2", "3"}, {10, 13, 16, 8, 11, 14, 17, 9, 12, 15, 18}, True)
                        End If

                    ' This is the same answer call as in the layout branch, repeated without
                    ' redrawing. Both copies must change together.
                    Case Is > 1
                        att_scrivi_tab_t4_3({"Fiat", "Renault", "Alfa Romeo", "5", "8", "3", "1", "4", "7", "2", "3"}, {10, 13, 16, 8, 11, 14, 17, 9, 12, 15, 18}, True)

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
    ''' Visible is a Boolean, so the ElseIf acts as an Else and exactly one branch runs.
    ''' </summary>
    Public Sub inizio()
        ' questa parte la scrivo in su', una sub per ogni punto attivato
        If MainForm.rit.Visible = False Then '  inizio intervento
            p_schermo()
        ElseIf MainForm.rit.Visible = True Then  ' cliccato su bottone preparazione
            ' Zeroing n_intervento and calling scarica_tutto both happen before ritorno. ritorno
            ' then dispatches on the current esercx, which this sub leaves unchanged, as it does
            ' ne and sotto_es.
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub

    ''' <summary>
    ''' Sets the shared state every dispatch relies on, then calls prep_intervento last so that it
    ''' sees these values.
    ''' </summary>
    Public Sub prep_int()
        ' Flags 1–4 are set to 1 and 5–12 to 0, matching ult_eserc = 4 and the four exercise cases
        ' in ritorno that call a sub.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 4
        ' Starting at esercx 1 with ne and sotto_es both 1 makes the first dispatch reach
        ' esercizio01's layout branch, provided memorizza returns "inizio".
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point that only forwards to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' The Integer result is converted to text implicitly. With ult_eserc 4, esercx 1 shows "3"
        ' and esercx 4 shows "0".
        MainForm.conta_es.Text = ult_eserc - esercx
        ' Only esercx values 1 to 4 call an exercise. For 5 to 12, or any other value, the counter
        ' line above is the only effect.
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
