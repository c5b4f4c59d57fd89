''' <summary>
''' Runs a fixed sequence of ten place-value exercises built on arithmetic blocks. The first four
''' ask which blocks show units, tens or hundreds, how many of one place make the next, what number
''' some blocks show, and how to build a labelled number. The other six ask for one unit, ten or
''' hundred to be added or removed and the result written down. prep_int stores each exercise's item
''' count in eserc and resets esercx, ne and sotto_es; ritorno then dispatches on esercx. Each
''' routine builds its screen only when sotto_es is 1 and memorizza returns "inizio"; higher
''' sotto_es values only re-arm the answer check.
''' </summary>
Module ExerciseFlow

#Region "Intervento 'True or fals'"

#Region "esercizio 1"

    ''' <summary>
    ''' Asks which blocks stand for units (ne=1), tens (ne=2) or hundreds (ne=3). It draws the
    ''' blocks with p_blocchi_0 and passes att_risposta_im the value chosen by ne.
    ''' </summary>
    Private Sub esercizio01()
        ' Only items 1 to 3 are handled, matching eserc(1)=3 in prep_int. Any other ne value falls
        ' through both Selects and does nothing.
        Select Case ne
            Case 1, 2, 3
                Select Case sotto_es
                    Case 1
                        ' The value returned when only the twelfth optional argument is set is
                        ' compared with "inizio" below. Any other value skips the whole setup, so
                        ' nothing is redrawn.
                        Dim oggetto = memorizza(, , , , , , , , , , , True)
                        Dim azione = memorizza(, , , , , , , , , , , , , True)
                        If oggetto = "inizio" Then
                            ' scarica_es is called before any new text or block is created, so
                            ' whatever it removes cannot affect the controls built after it.
                            scarica_es()

                            ' Starts empty and is filled by exactly one of the three If tests. The
                            ' outer Select already limits ne to 1, 2 or 3.
                            Dim domanda As String = ""
                            If ne = 1 Then
                                domanda = "Which arithmetic blocks represent units?"
                            End If
                            If ne = 2 Then
                                domanda = "Which arithmetic blocks represent the tens?"
                            End If
                            If ne = 3 Then
                                domanda = "Which arithmetic blocks represent hundreds?"
                            End If
                            Dim indicazioni As String = "Indicates with a 'click' the area containing the required arithmetic blocks."
                            ' Exercise 2 makes the same call with 69 in the second position;
                            ' exercises 3 to 10 pass 71 or 72 there.
                            p_cons8(domanda, 69, 18, 12, 0, True, indicazioni, 3)

                            ' For the tens and hundreds items, pt(1) to pt(40) are hidden before
                            ' p_blocchi_0 draws. The units item leaves them as they are.
                            If ne = 2 Or ne = 3 Then
                                For a = 1 To 40
                                    pt(a).visible = False
                                Next
                            End If

                            p_blocchi_0()
                            ' Choose is 1-based: ne=1 gives 30, ne=2 gives 29 and ne=3 gives 28.
                            ' These are the same three pt indices that exercises 4 to 10 disable.
                            Dim att_risposta As Integer = Choose(ne, 30, 29, 28)
                            att_risposta_im(att_risposta, True)
                        End If


                    ' Matches sotto_es 2 and above; sotto_es 0 or below matches neither case.
                    ' Nothing is rebuilt here; the same Choose result is simply passed again.
                    Case Is > 1
                        att_risposta_im(Choose(ne, 30, 29, 28), True)
                End Select
        End Select

    End Sub

#End Region

#Region "esercizio 2"

    ''' <summary>
    ''' Asks how many units make a ten or a hundred, or how many tens make a hundred. The answer is
    ''' picked from three labelled buttons, and the index of the correct one is passed to
    ''' att_risposta_c.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1, 2, 3
                Select Case sotto_es
                    Case 1
                        Dim oggetto = memorizza(, , , , , , , , , , , True)
                        Dim azione = memorizza(, , , , , , , , , , , , , True)
                        If oggetto = "inizio" Then
                            scarica_es()

                            ' The leading line feed and spaces push each question down one line
                            ' and indent it inside the panel.
                            Dim domanda2 As String = vbLf & "   How many units make up a ten?"
                            Dim domanda3 As String = vbLf & "   How many units make up a hundred?"
                            Dim domanda4 As String = vbLf & "   How many tens make a hundred?"
                            ' Choose picks the text by item, for example ne=3 gives domanda4 about
                            ' tens in a hundred.
                            Dim domanda As String = Choose(ne, domanda2, domanda3, domanda4)
                            Dim indicazioni As String = "Choose the correct answer by clicking on the buttons below."
                            p_cons8(domanda, 69, 18, 12, 0, True, indicazioni, 3)

                            ' ne=1 gives 11, ne=2 gives 101 and ne=3 gives 110. The value only
                            ' decides what p_blocchi_1 draws and is not the answer checked later.
                            Dim att_risposta As Integer = Choose(ne, 11, 101, 110)
                            p_blocchi_1(att_risposta)

                            ' prep etich
                            Dim F2() As Font = {New Font("arial", 12 * rsh, FontStyle.Bold)}
                            Dim dim_y() As Integer = {150}
                            Dim h_riga() As Integer = {45}
                            ' The y call receives 598 minus the 45-pixel row height, which is 553.
                            ' The x call starts from 75 with a 150 step for the three buttons.
                            Dim Pos_x As Object = calc_posx(75, 150, 1, 3)
                            Dim Pos_y As Object = calc_posy(598 - h_riga(0), 50, 1, 3)
                            Dim B1() As Color = {Color.DarkGray}
                            ' Order matters: a_1 below is read against these positions.
                            Dim nome_etic() As String = {"10", "100", "1000"}
                            ' Row height and dim_y are one-element arrays even though there are
                            ' three labels.
                            prep_cb.p_c(h_riga, dim_y, nome_etic, Pos_x, Pos_y, B1, F2)

                            ' The indices line up with nome_etic. ne=1 gives 1 ("10" units per
                            ' ten), ne=2 gives 2 ("100" units per hundred) and ne=3 gives 1 ("10"
                            ' tens per hundred).
                            Dim a_1 As Integer = Choose(ne, 1, 2, 1)
                            att_risposta_c(a_1, True)
                        End If


                    Case Is > 1
                        ' a_1 is local to each branch, so later sub-steps work it out again with
                        ' the same Choose.
                        Dim a_1 As Integer = Choose(ne, 1, 2, 1)
                        att_risposta_c(a_1, True)
                End Select
        End Select

    End Sub

#End Region

#Region "esercizio 3"

    ''' <summary>
    ''' Shows blocks for a number and asks the student to type that number into one text box. Eight
    ''' items use the targets listed in the Choose below.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1
                        Dim oggetto = memorizza(, , , , , , , , , , , True)
                        Dim azione = memorizza(, , , , , , , , , , , , , True)
                        If oggetto = "inizio" Then
                            scarica_es()

                            Dim domanda As String = "Write the number represented by the arithmetic blocks."
                            Dim indicazioni As String = "After writing the number represented by the arithmetic blocks in the card at the bottom, press the 'Enter' key on the keyboard. You can also press the 'Enter' key instead of the 'Continue' button."

                            ' The question panel is drawn only for the first item; items 2 to 8
                            ' skip this call.
                            If ne = 1 Then

                                p_cons8(domanda, 71, 18, 12, 0, True, indicazioni, 3)
                            End If
                            ' The targets are strings here, unlike the integer targets in exercise
                            ' 4. For example, ne=6 gives "210" and ne=8 gives "205".
                            Dim att_risposta As String = Choose(ne, "3", "6", "10", "14", "25", "210", "234", "205")
                            p_blocchi_1(att_risposta)

                            ' prep etich
                            Dim Colore_scritte_t1() As Color = {Color.Black}
                            Dim font_t1() As Font = {New Font("arial", 24 * rsh, FontStyle.Bold)}
                            Dim dim_x() As Integer = {70}
                            Dim dim_y() As Integer = {50}
                            Dim pos_x() As Integer = {470}
                            ' 600 minus the 50-pixel box height gives y 550. Exercises 4 to 10 use
                            ' 598 minus 45 instead.
                            Dim pos_y() As Object = {600 - dim_y(0)}
                            Dim Colore_sfondo_t1() As Color = {Color.White}
                            Dim Contenuto() As String = {""}
                            ' One white text box, 70 by 50 pixels at x 470, starts empty for the
                            ' student's entry.
                            prep_tx.p_t1_10(dim_y, dim_x, Contenuto, pos_x, pos_y, Colore_sfondo_t1, Colore_scritte_t1, font_t1)

                            ' The expected string and the first entry of t1_t go to
                            ' att_scrivi_etich_t_3, with False as the second argument.
                            vecchie.att_scrivi_etich_t_3(att_risposta, False, t1_t(1))
                        End If


                    Case Is > 1
                        vecchie.att_scrivi_etich_t_3("", False, t1_t(1))
                End Select
        End Select

    End Sub

#End Region

#Region "esercizio 4"

    ''' <summary>
    ''' Shows a number on a label and asks the student to build it with blocks. Left clicks add
    ''' blocks and right clicks remove them. The screen starts with no blocks, and att_blocc_mod_ok
    ''' is armed with the target.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1
                        Dim oggetto = memorizza(, , , , , , , , , , , True)
                        Dim azione = memorizza(, , , , , , , , , , , , , True)
                        If oggetto = "inizio" Then
                            scarica_es()

                            Dim domanda As String = "Represent the number written on the label with the arithmetic blocks (see instructions on the side)."
                            Dim indicazioni As String = "By clicking on the various colored areas, you can add or remove arithmetic blocks. Pressing the left mouse button adds a block, while pressing the right mouse button removes it. When you've finished representing the number, you must press the 'Enter' key to determine whether it was correct or incorrect (the task is repeated 8 times)."


                            ' As in exercise 3, only the first item shows the question panel.
                            If ne = 1 Then

                                p_cons8(domanda, 72, 18, 12, 0, True, indicazioni, 3)
                            End If
                            ' Eight targets, for example ne=7 gives 320 and ne=8 gives 402.
                            Dim att_risposta As Integer = Choose(ne, 2, 4, 20, 31, 42, 120, 320, 402)

                            ' prep etich
                            Dim n_cif() As Integer = {2}
                            Dim n_c() As Integer = {1}
                            Dim Colore_scritte_t1() As Color = {Color.Black}
                            Dim font_t1() As Font = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            Dim dim_x() As Integer = {70}
                            Dim dim_y() As Integer = {45}
                            Dim pos_x() As Integer = {470}
                            ' 598 - 45 = 553, the same label y that exercises 5 to 10 use.
                            Dim pos_y() As Object = {598 - dim_y(0)}
                            Dim Colore_sfondo_t1() As Color = {Color.White}
                            ' The untyped array holds the integer target, so the label shows the
                            ' number to be built.
                            Dim txt() = {att_risposta}
                            prep_la.p_l(dim_y, dim_x, txt, pos_x, pos_y, Colore_sfondo_t1, font_t1, n_cif, n_c, Colore_scritte_t1)

                            ' Zero is passed instead of the target, so the student builds the
                            ' number from an empty board.
                            p_blocchi_1(0)

                            ' a = 1 to 3 gives pt(28), pt(29) and pt(30). These are the indices
                            ' exercise 1 passes to att_risposta_im.
                            For a = 1 To 3
                                pt(27 + a).Enabled = False
                            Next

                            ' The ok button is shown before the check is armed; exercises 5 to 10
                            ' follow the same order.
                            MainForm.ok.Visible = True
                            attiva_blocch_abaco_carte.att_blocc_mod_ok(att_risposta, False)

                        End If


                    Case Is > 1
                        attiva_blocch_abaco_carte.att_blocc_mod_ok(num, False)
                End Select
        End Select

    End Sub

#End Region

#End Region

#Region "Operazioni"

#Region "Operazione 1"

    ''' <summary>
    ''' Adds one unit to a start number. A label at x 470 shows the start number, an empty text box
    ''' at x 380 takes the student's result, and blocks for the start number are drawn.
    ''' att_blocc_agg_ok is armed with start + 1.
    ''' </summary>
    Private Sub esercizio05()
        ' Kept between calls. memo_a is set only in the setup branch.
        Static memo_a As Integer = 0

        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Dim oggetto = memorizza(, , , , , , , , , , , True)
                        Dim azione = memorizza(, , , , , , , , , , , , , True)
                        If oggetto = "inizio" Then
                            scarica_es()

                            Dim domanda As String = "Add a UNIT, then press 'Enter', finally write the number on the tag."
                            Dim indicazioni As String = "To add a unit, click on the units area, the purple area, so the tens digit is automatically changed. After adding the unit, press the 'Enter' key on your keyboard to verify whether your entry was correct or incorrect."
                            p_cons8(domanda, 72, 18, 12, 0, True, indicazioni, 3)

                            ' Every start value ends in 9, so adding a unit always carries: 9
                            ' becomes 10, 59 becomes 60, and 99 carries twice to become 100.
                            Dim att_risposta As Integer = Choose(ne, 9, 19, 59, 99)

                            ' prep etich
                            Dim n_cif() As Integer = {2}
                            Dim n_c() As Integer = {1}

                            ' seconda tabella
                            Dim Colore_scritte_t1() As Color = {Color.Black}
                            Dim font_t1() As Font = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            Dim dim_x() As Integer = {70}
                            Dim dim_y() As Integer = {45}
                            Dim pos_x() As Integer = {470}
                            Dim pos_y() As Object = {598 - dim_y(0)}
                            Dim Colore_sfondo_t1() As Color = {Color.White}
                            Dim txt() = {att_risposta}
                            ' The label shows the start number, not the expected result.
                            prep_la.p_l(dim_y, dim_x, txt, pos_x, pos_y, Colore_sfondo_t1, font_t1, n_cif, n_c, Colore_scritte_t1)

                            ' prima tabella
                            Dim Colore_scritte() As Color = {Color.Black}
                            Dim Carattere2() As Font = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            Dim dim_x2() As Integer = {70}
                            Dim dim_y2() As Integer = {45}
                            ' At x 380 and 70 pixels wide, the text box ends at 450, leaving a
                            ' 20-pixel gap before the label at 470 on the same row.
                            Dim pos_x2() As Integer = {380}
                            Dim pos_y2() As Object = {598 - dim_y2(0)}
                            Dim Colore_sfondo() As Color = {Color.White}
                            Dim Contenuto() As String = {""}
                            prep_tx.p_t1_10(dim_y2, dim_x2, Contenuto, pos_x2, pos_y2, Colore_sfondo, Colore_scritte, Carattere2)

                            ' Blocks for the start number are on screen before the student adds
                            ' one.
                            p_blocchi_1(att_risposta)


                            ' The same three pt entries disabled in exercise 4 are disabled here.
                            For a = 1 To 3
                                pt(27 + a).Enabled = False
                            Next
                            MainForm.ok.Visible = True

                            Dim inc_risposta As Integer = 1
                            ' For example, ne=4 stores 99 + 1 = 100. The Static declaration keeps
                            ' this value for the branch below.
                            memo_a = att_risposta + inc_risposta

                            attiva_blocch_abaco_carte.att_blocc_agg_ok(memo_a, False)
                        End If


                    Case Is > 1
                        ' Reuses the memo_a stored by the setup call of the current item.
                        attiva_blocch_abaco_carte.att_blocc_agg_ok(memo_a, False)
                End Select
        End Select

    End Sub

#End Region

#Region "Operazione 2"

    ''' <summary>
    ''' Same layout and flow as exercise 5, with 10 added instead of 1. The text box font is 24 here
    ''' against 18 in exercise 5.
    ''' </summary>
    Private Sub esercizio06()
        Dim memo_a

        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Dim oggetto = memorizza(, , , , , , , , , , , True)
                        Dim azione = memorizza(, , , , , , , , , , , , , True)
                        If oggetto = "inizio" Then
                            scarica_es()

                            Dim domanda As String = "Add a TEN, then press 'Enter', finally write the number on the card."
                            Dim indicazioni As String = "To add a ten, click on the tens area, the orange area. After adding the ten, press Enter on your keyboard to check whether your entry was correct or incorrect."
                            p_cons8(domanda, 72, 18, 12, 0, True, indicazioni, 3)

                            ' ne=1 expects 79 + 10 = 89, ne=3 expects 98 + 10 = 108 (a carry into
                            ' hundreds) and ne=4 expects 203.
                            Dim att_risposta As Integer = Choose(ne, 79, 58, 98, 193)

                            ' prep etich
                            Dim n_cif() As Integer = {2}
                            Dim n_c() As Integer = {1}

                            Dim Colore_scritte_t1() As Color = {Color.Black}
                            Dim font_t1() As Font = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            Dim dim_x() As Integer = {70}
                            Dim dim_y() As Integer = {45}
                            Dim pos_x() As Integer = {470}
                            Dim pos_y() As Object = {598 - dim_y(0)}
                            Dim Colore_sfondo_t1() As Color = {Color.White}
                            Dim txt() = {att_risposta}
                            prep_la.p_l(dim_y, dim_x, txt, pos_x, pos_y, Colore_sfondo_t1, font_t1, n_cif, n_c, Colore_scritte_t1)

                            Dim Colore_scritte() As Color = {Color.Black}
                            Dim Carattere() As Font = {New Font("arial", 24 * rsh, FontStyle.Bold)}
                            Dim dim_x2() As Integer = {70}
                            Dim dim_y2() As Integer = {45}
                            Dim pos_x2() As Integer = {380}
                            Dim pos_y2() As Object = {598 - dim_y2(0)}
                            Dim Colore_sfondo() As Color = {Color.White}
                            Dim Contenuto() As String = {""}
                            prep_tx.p_t1_10(dim_y2, dim_x2, Contenuto, pos_x2, pos_y2, Colore_sfondo, Colore_scritte, Carattere)

                            p_blocchi_1(att_risposta)

                            For a = 1 To 3
                                pt(27 + a).Enabled = False
                            Next
                            MainForm.ok.Visible = True

                            Dim inc_risposta As Integer = 10
                            ' memo_a is declared without a type, so it holds the Integer sum as an
                            ' Object.
                            memo_a = att_risposta + inc_risposta

                            attiva_blocch_abaco_carte.att_blocc_agg_ok(memo_a, False)
                        End If


                    Case Is > 1
                        attiva_blocch_abaco_carte.att_blocc_agg_ok(memo_a, False)
                End Select
        End Select

    End Sub

#End Region

#Region "Operazione 3"

    ''' <summary>
    ''' Same flow as exercise 6 with 100 added. It uses the same four start numbers, so the targets
    ''' are 179, 158, 198 and 293.
    ''' </summary>
    Private Sub esercizio07()
        Dim memo_a

        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Dim oggetto = memorizza(, , , , , , , , , , , True)
                        Dim azione = memorizza(, , , , , , , , , , , , , True)
                        If oggetto = "inizio" Then
                            scarica_es()

                            Dim domanda As String = "Add a HUNDRED, then press 'Enter', finally write the number on the tag."
                            Dim indicazioni As String = "To add a hundred, click on the hundreds area, which is the green area. After adding the hundred, press Enter on your keyboard to check whether your entry was correct or incorrect."
                            p_cons8(domanda, 72, 18, 12, 0, True, indicazioni, 3)

                            ' Identical to exercise 6's list; only inc_risposta differs.
                            Dim att_risposta As Integer = Choose(ne, 79, 58, 98, 193)

                            ' prep etich
                            Dim n_cif() As Integer = {2}
                            Dim n_c() As Integer = {1}

                            Dim Colore_scritte_t1() As Color = {Color.Black}
                            Dim font_t1() As Font = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            Dim dim_x() As Integer = {70}
                            Dim dim_y() As Integer = {45}
                            Dim pos_x() As Integer = {470}
                            Dim pos_y() As Object = {598 - dim_y(0)}
                            Dim Colore_sfondo_t1() As Color = {Color.White}
                            Dim txt() = {att_risposta}
                            prep_la.p_l(dim_y, dim_x, txt, pos_x, pos_y, Colore_sfondo_t1, font_t1, n_cif, n_c, Colore_scritte_t1)

                            Dim Colore_scritte() As Color = {Color.Black}
                            Dim Carattere() As Font = {New Font("arial", 24 * rsh, FontStyle.Bold)}
                            Dim dim_x2() As Integer = {70}
                            Dim dim_y2() As Integer = {45}
                            Dim pos_x2() As Integer = {380}
                            Dim pos_y2() As Object = {598 - dim_y2(0)}
                            Dim Colore_sfondo() As Color = {Color.White}
                            Dim Contenuto() As String = {""}
                            prep_tx.p_t1_10(dim_y2, dim_x2, Contenuto, pos_x2, pos_y2, Colore_sfondo, Colore_scritte, Carattere)

                            p_blocchi_1(att_risposta)

                            For a = 1 To 3
                                pt(27 + a).Enabled = False
                            Next
                            MainForm.ok.Visible = True

                            Dim inc_risposta As Integer = 100
                            ' For example, ne=4 stores 193 + 100 = 293.
                            memo_a = att_risposta + inc_risposta

                            attiva_blocch_abaco_carte.att_blocc_agg_ok(memo_a, False)
                        End If


                    Case Is > 1
                        attiva_blocch_abaco_carte.att_blocc_agg_ok(memo_a, False)
                End Select
        End Select

    End Sub

#End Region

#Region "Operazione 4"

    ''' <summary>
    ''' Same flow with one hundred removed. Every start number is at least 100, so each target is
    ''' non-negative: 400 to 300, 700 to 600, 350 to 250, 143 to 43.
    ''' </summary>
    Private Sub esercizio08()
        Dim memo_a

        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Dim oggetto = memorizza(, , , , , , , , , , , True)
                        Dim azione = memorizza(, , , , , , , , , , , , , True)
                        If oggetto = "inizio" Then
                            scarica_es()

                            Dim domanda As String = "Subtract a HUNDRED, then press 'Enter', finally write the number on the card."
                            Dim indicazioni As String = "To subtract a hundred, right-click on the hundreds area, which is the green area. After subtracting the hundred, press Enter to verify whether your action was correct."
                            p_cons8(domanda, 72, 18, 12, 0, True, indicazioni, 3)

                            Dim att_risposta As Integer = Choose(ne, 400, 700, 350, 143)

                            ' prep etich
                            Dim n_cif() As Integer = {2}
                            Dim n_c() As Integer = {1}

                            Dim Colore_scritte_t1() As Color = {Color.Black}
                            Dim font_t1() As Font = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            Dim dim_x() As Integer = {70}
                            Dim dim_y() As Integer = {45}
                            Dim pos_x() As Integer = {470}
                            Dim pos_y() As Object = {598 - dim_y(0)}
                            Dim Colore_sfondo_t1() As Color = {Color.White}
                            Dim txt() = {att_risposta}
                            prep_la.p_l(dim_y, dim_x, txt, pos_x, pos_y, Colore_sfondo_t1, font_t1, n_cif, n_c, Colore_scritte_t1)

                            Dim Colore_scritte() As Color = {Color.Black}
                            Dim Carattere() As Font = {New Font("arial", 24 * rsh, FontStyle.Bold)}
                            Dim dim_x2() As Integer = {70}
                            Dim dim_y2() As Integer = {45}
                            Dim pos_x2() As Integer = {380}
                            Dim pos_y2() As Object = {598 - dim_y2(0)}
                            Dim Colore_sfondo() As Color = {Color.White}
                            Dim Contenuto() As String = {""}
                            prep_tx.p_t1_10(dim_y2, dim_x2, Contenuto, pos_x2, pos_y2, Colore_sfondo, Colore_scritte, Carattere)

                            p_blocchi_1(att_risposta)

                            For a = 1 To 3
                                pt(27 + a).Enabled = False
                            Next
                            MainForm.ok.Visible = True

                            ' A negative step is handled by the same att_blocc_agg_ok call as the
                            ' additions.
                            Dim inc_risposta As Integer = -100
                            memo_a = att_risposta + inc_risposta

                            attiva_blocch_abaco_carte.att_blocc_agg_ok(memo_a, False)
                        End If


                    Case Is > 1
                        attiva_blocch_abaco_carte.att_blocc_agg_ok(memo_a, False)
                End Select
        End Select

    End Sub

#End Region

#Region "Operazione 5"

    ''' <summary>
    ''' Same flow with one ten removed. Targets are 10, 190, 290 and 393. For 200 and 300 the tens
    ''' digit is 0, so the student must break a hundred: 200 - 10 = 190.
    ''' </summary>
    Private Sub esercizio09()
        Dim memo_a

        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Dim oggetto = memorizza(, , , , , , , , , , , True)
                        Dim azione = memorizza(, , , , , , , , , , , , , True)
                        If oggetto = "inizio" Then
                            scarica_es()

                            Dim domanda As String = "Remove a TEN, then press 'Enter', finally write the number on the card."
                            Dim indicazioni As String = "To remove a ten, right-click on the tens area, which is the orange area. After removing a ten, press Enter to verify whether you did what you did correctly."
                            p_cons8(domanda, 72, 18, 12, 0, True, indicazioni, 3)

                            Dim att_risposta As Integer = Choose(ne, 20, 200, 300, 403)

                            ' prep etich
                            Dim n_cif() As Integer = {2}
                            Dim n_c() As Integer = {1}

                            Dim Colore_scritte_t1() As Color = {Color.Black}
                            Dim font_t1() As Font = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            Dim dim_x() As Integer = {70}
                            Dim dim_y() As Integer = {45}
                            Dim pos_x() As Integer = {470}
                            Dim pos_y() As Object = {598 - dim_y(0)}
                            Dim Colore_sfondo_t1() As Color = {Color.White}
                            Dim txt() = {att_risposta}
                            prep_la.p_l(dim_y, dim_x, txt, pos_x, pos_y, Colore_sfondo_t1, font_t1, n_cif, n_c, Colore_scritte_t1)

                            Dim Colore_scritte() As Color = {Color.Black}
                            Dim Carattere() As Font = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            Dim dim_x2() As Integer = {70}
                            Dim dim_y2() As Integer = {45}
                            Dim pos_x2() As Integer = {380}
                            Dim pos_y2() As Object = {598 - dim_y2(0)}
                            Dim Colore_sfondo() As Color = {Color.White}
                            Dim Contenuto() As String = {""}
                            prep_tx.p_t1_10(dim_y2, dim_x2, Contenuto, pos_x2, pos_y2, Colore_sfondo, Colore_scritte, Carattere)

                            p_blocchi_1(att_risposta)

                            For a = 1 To 3
                                pt(27 + a).Enabled = False
                            Next
                            MainForm.ok.Visible = True

                            ' ne=4 gives 403 - 10 = 393, which again borrows because 403 has no
                            ' tens.
                            Dim inc_risposta As Integer = -10
                            memo_a = att_risposta + inc_risposta

                            attiva_blocch_abaco_carte.att_blocc_agg_ok(memo_a, False)
                        End If


                    Case Is > 1
                        attiva_blocch_abaco_carte.att_blocc_agg_ok(memo_a, False)
                End Select
        End Select

    End Sub

#End Region

#Region "Operazione 6"

    ''' <summary>
    ''' Same flow with one unit removed. Targets are 6, 49, 139 and 99. The starts 50, 140 and 100
    ''' end in 0, so borrowing is needed; 100 - 1 = 99 borrows across two places.
    ''' </summary>
    Private Sub esercizio10()
        Dim memo_a

        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Dim oggetto = memorizza(, , , , , , , , , , , True)
                        Dim azione = memorizza(, , , , , , , , , , , , , True)
                        If oggetto = "inizio" Then
                            scarica_es()

                            Dim domanda As String = "Remove a UNIT, then press 'Enter', finally write the number on the tag."
                            Dim indicazioni As String = "To remove a unit, right-click on the units area, i.e., the purple area. After removing a unit, press Enter to verify whether you did what you did correctly."
                            p_cons8(domanda, 72, 18, 12, 0, True, indicazioni, 3)

                            Dim att_risposta As Integer = Choose(ne, 7, 50, 140, 100)

                            ' prep etich
                            Dim n_cif() As Integer = {2}
                            Dim n_c() As Integer = {1}

                            Dim Colore_scritte_t1() As Color = {Color.Black}
                            Dim font_t1() As Font = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            Dim dim_x() As Integer = {70}
                            Dim dim_y() As Integer = {45}
                            Dim pos_x() As Integer = {470}
                            Dim pos_y() As Object = {598 - dim_y(0)}
                            Dim Colore_sfondo_t1() As Color = {Color.White}
                            Dim txt() = {att_risposta}
                            prep_la.p_l(dim_y, dim_x, txt, pos_x, pos_y, Colore_sfondo_t1, font_t1, n_cif, n_c, Colore_scritte_t1)

                            Dim Colore_scritte() As Color = {Color.Black}
                            Dim Carattere() As Font = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            Dim dim_x2() As Integer = {70}
                            Dim dim_y2() As Integer = {45}
                            Dim pos_x2() As Integer = {380}
                            Dim pos_y2() As Object = {598 - dim_y2(0)}
                            Dim Colore_sfondo() As Color = {Color.White}
                            Dim Contenuto() As String = {""}
                            prep_tx.p_t1_10(dim_y2, dim_x2, Contenuto, pos_x2, pos_y2, Colore_sfondo, Colore_scritte, Carattere)

                            p_blocchi_1(att_risposta)

                            For a = 1 To 3
                                pt(27 + a).Enabled = False
                            Next
                            MainForm.ok.Visible = True

                            ' For example, ne=2 stores 50 - 1 = 49.
                            Dim inc_risposta As Integer = -1
                            memo_a = att_risposta + inc_risposta

                            attiva_blocch_abaco_carte.att_blocc_agg_ok(memo_a, False)
                        End If


                    Case Is > 1
                        attiva_blocch_abaco_carte.att_blocc_agg_ok(memo_a, False)
                End Select
        End Select

    End Sub

#End Region

#End Region







#Region "interventi"



#Region "PARTE COMUNE"

    ''' <summary>
    ''' Chooses between drawing the screen and restarting the current exercise, depending on whether
    ''' the rit control on MainForm is visible.
    ''' </summary>
    Public Sub inizio()

        ' A Boolean Select: False draws the screen with p_schermo. True resets n_intervento to 0,
        ' calls scarica_tutto, then re-enters the current exercise through ritorno.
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
    ''' Must run before ritorno is first used, because it sets the item counts and the starting
    ''' position the exercise routines read.
    ''' </summary>
    Public Sub prep_int()
        ' eserc(i) is the number of items of exercise i. Each value matches the Case list on ne in
        ' that exercise, for example 8 for exercises 3 and 4 and 4 for exercises 5 to 10.
        eserc(1) = 3
        eserc(2) = 3
        eserc(3) = 8
        eserc(4) = 8
        eserc(5) = 4
        eserc(6) = 4
        eserc(7) = 4
        eserc(8) = 4
        eserc(9) = 4
        eserc(10) = 4
        ' Slots 11 and 12 are set to zero; ritorno does nothing for esercx 11 and 12.
        eserc(11) = 0
        eserc(12) = 0

        ' ritorno subtracts esercx from this value for the on-screen counter.
        ult_eserc = 10

        ' Start at the first exercise, first item and first sub-step. The routines build their
        ' screens only when sotto_es is 1.
        esercx = 1

        ne = 1

        sotto_es = 1
        sotto_sotto_es = 1

        numi = 0

        ' Called last, after every counter above is set.
        ScreenSetup.prep_intervento()

    End Sub

    ''' <summary>
    ''' A public entry point that forwards to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

#End Region


#Region "PARTE SPECIFICA"

    ''' <summary>
    ''' Updates the remaining-exercise counter, then runs the routine for esercx. That routine reads
    ''' ne and sotto_es to pick the item and step.
    ''' </summary>
    Private Sub ritorno()
        ' The Integer result is converted to text, for example esercx=1 shows 9 and esercx=10
        ' shows 0.
        MainForm.conta_es.text = ult_eserc - esercx

        Select Case esercx
            ' cliccare quelli che rappresentano
            Case 1
                esercizio01()
            Case 2
                esercizio02()
            Case 3
                esercizio03()
            Case 4
                esercizio04()

                ' ___________________________OPERAZIONE 1 CON I BLOCCHI DELL'ABACO_________________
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

            ' Exercise 11 exits the Select at once, and 12 has an empty body. Values above 12
            ' match no case, so in all these cases nothing is shown.
            Case 11
                Exit Select

            Case 12

        End Select

    End Sub

#End Region


#End Region

End Module
