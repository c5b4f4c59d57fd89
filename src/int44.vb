''' <summary>
''' Lesson 44: numbers over 1000 on the abacus of four rods, built as lesson 2 does for the numbers
''' over 100. Each exercise draws its screen when memorizza reports "inizio"; later sub-steps only
''' call the check again.
''' </summary>
Module int44

#Region "esercizio1"
    ''' <summary>
    ''' Item 1 asks about a hundred and item 2 about a thousand. The buttons are listed in the same
    ''' order, so the number of the right button equals ne.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1, 2
                Select Case sotto_es
                    Case 1
                        ' The call with the twelfth argument True returns the kind of step. Any
                        ' value other than "inizio" leaves the screen as it stands and calls
                        ' nothing further in this sub-step.
                        Dim tip_es = memorizza(, , , , , , , , , , , True)
                        If tip_es = "inizio" Then
                            scarica_es()
                            Dim testo = Choose(ne, "What does a hundred consist of?", "What does a thousand consist of?")
                            p_cons8(testo, 70, 18, 12, 0, True, "Indicate by clicking the correct answer written in the buttons at the bottom.", 3)

                            ' 110 and 1100: a bead of the place asked about beside one of the place
                            ' below it.
                            p_abaco(540, 350, 10, 450, 4, 0, Choose(ne, 110, 1100))

                            ' The fonts array holds a single font, used for both texts in t_coman.
                            Dim fon() As Font = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            Dim t_coman() As String = {"From ten tens", "From ten hundreds"}
                            p_c({45}, {250}, t_coman, calc_posx(45, 250, 1, 2), calc_posy(553, 50, 1, 2), {Color.DarkGray}, fon)
                            ' The button of the answer: ten tens make a hundred, ten hundreds a
                            ' thousand.
                            att_risposta_c(ne, False)
                        End If

                    ' Later sub-steps do not redraw anything. They repeat the check with the same
                    ' expected button, ne.
                    Case Is > 1
                        att_risposta_c(ne, False)
                End Select
        End Select
    End Sub
#End Region

#Region "esercizio2"
    ''' <summary>
    ''' Item ne asks for one bead on rod ne, counted from the units.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Dim tip_es = memorizza(, , , , , , , , , , , True)
                        If tip_es = "inizio" Then
                            scarica_es()
                            Dim testo = Choose(ne, "Place a bead on the units rod and then press the 'Enter' key (read the instructions on the side).",
                                               "Place a bead on the tens rod.", "Place a bead on the hundreds rod.", "Place a bead on the thousands rod.")
                            p_cons8(testo, 90, 18, 12, 0, True, spieg_abaco, 3)

                            ' An empty abacus with four whole rods and no decimals, 530 pixels
                            ' wide between 10 and 540. For ne = 3 the target given to
                            ' att_abaco_mod_ok is 10 ^ 2 = 100: one bead on the hundreds rod.
                            p_abaco(540, 350, 10, 450, 4, 0, 0)
                            ' 1, 10, 100, 1000: one bead on the rod that ne names.
                            att_abaco_mod_ok(10 ^ (ne - 1), 4, 0)
                        End If

                    Case Is > 1
                        ' The check is given num, not 10 ^ (ne - 1), so num must still hold this
                        ' item's target between sub-steps.
                        att_abaco_mod_ok(num, 4, 0)
                End Select
        End Select
    End Sub
#End Region

#Region "esercizio3"
    ''' <summary>
    ''' Each item shows a four-digit number on the abacus, and the child types it into one box.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1
                        Dim tip_es = memorizza(, , , , , , , , , , , True)
                        If tip_es = "inizio" Then
                            scarica_es()
                            p_cons8("Write the number shown on the abacus (8 times) and then press 'Enter'.", 70, 18, 12, 0, True, "", 2)

                            ' The same eight numbers as esercizio04 reads in words.
                            Dim numero = Choose(ne, 1027, 2004, 3040, 1302, 4123, 2234, 5204, 6053)
                            ' For ne = 5 the abacus shows 4123: 4 orange beads on the thousands, 1
                            ' green bead on the hundreds, 2 red on the tens and 3 blue on the
                            ' units. The reading card is lt(abaco_lt + 4), so hiding lt(5) assumes
                            ' the abacus took lt slots 1 to 5.
                            p_abaco(540, 350, 10, 450, 4, 0, numero)
                            ' The card that reads the abacus (after its four rod cards) would
                            ' give the answer away.
                            lt(5).Visible = False

                            ' One box of t1_t. Its KeyPress handler records each key but leaves it
                            ' in the box, so the typed digits stay there for att_scrivi_etich_t_3
                            ' to read.
                            p_t1_10({50}, {90}, {""}, {200}, {550}, {Color.White}, {Color.Black}, {New Font("arial", 24 * rsh, FontStyle.Bold)})
                            att_scrivi_etich_t_3(numero, False, t1_t(1))
                        End If

                    Case Is > 1
                        ' As in esercizio02, the later sub-steps rely on num still holding this
                        ' item's number.
                        att_scrivi_etich_t_3(num, False, t1_t(1))
                End Select
        End Select
    End Sub
#End Region

#Region "esercizio4"
    Private Sub esercizio04()
        Select Case ne
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1
                        Dim tip_es = memorizza(, , , , , , , , , , , True)
                        If tip_es = "inizio" Then
                            scarica_es()
                            p_cons8("How is the number on the abacus read? Choose one of the 3 answers written at the bottom (8 times).", 80, 16, 12, 0, True, "", 2)

                            ' This list must match esercizio03's list, since both exercises use
                            ' the same readings.
                            Dim numero = Choose(ne, 1027, 2004, 3040, 1302, 4123, 2234, 5204, 6053)
                            p_abaco(540, 350, 10, 450, 4, 0, numero)
                            lt(5).Visible = False

                            ' r1 is the reading of the number; r2 and r3 move or swap its digits.
                            Dim r1 = Choose(ne, "one thousand and twenty-seven", "two thousand and four", "three thousand and forty", "one thousand three hundred and two",
                                            "four thousand one hundred and twenty-three", "two thousand two hundred and thirty-four", "five thousand two hundred and four", "six thousand and fifty-three")
                            ' For ne = 1 (1027), r2 reads 1207 and r3 reads 127, because r3 drops
                            ' the thousands.
                            Dim r2 = Choose(ne, "one thousand two hundred and seven", "two thousand and forty", "three thousand four hundred", "one thousand three hundred and twenty",
                                            "four thousand two hundred and thirteen", "two thousand three hundred and forty-two", "five thousand and twenty-four", "six thousand five hundred and three")
                            Dim r3 = Choose(ne, "one hundred and twenty-seven", "two hundred and four", "three hundred and forty", "one hundred and thirty-two",
                                            "four hundred and twenty-three", "two hundred and thirty-four", "five hundred and twenty-four", "six hundred and fifty-three")
                            ' The place of r1 among the buttons changes from item to item.
                            Dim ris = Choose(ne, 1, 3, 2, 2, 1, 3, 2, 1)
                            ' ris is the button that carries r1. For ne = 2, ris = 3, so the
                            ' buttons read "two thousand and forty", "two hundred and four" and
                            ' "two thousand and four".
                            Dim ris_conf() As String = Choose(ris, New String() {r1, r2, r3}, New String() {r2, r1, r3}, New String() {r2, r3, r1})

                            p_c({60}, {185}, ris_conf, calc_posx(1, 185, 1, 3), calc_posy(535, 60, 1, 3), {Color.DarkGray}, {New Font("arial", 11 * rsh, FontStyle.Bold)})
                            ' The check expects the button at position ris, not the text.
                            att_risposta_c(ris, False)
                        End If

                    Case Is > 1
                        ' This list must stay identical to ris above. If the two differ, the later
                        ' sub-steps check a different button from the one that holds r1.
                        att_risposta_c(Choose(ne, 1, 3, 2, 2, 1, 3, 2, 1), False)
                End Select
        End Select
    End Sub
#End Region

#Region "esercizio5"
    Private Sub esercizio05()
        Select Case ne
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1
                        Dim tip_es = memorizza(, , , , , , , , , , , True)
                        If tip_es = "inizio" Then
                            scarica_es()
                            ' Only the first item writes the instruction.
                            If ne = 1 Then p_cons8("Represent the number written on the white label on the abacus and then press 'Enter'.", 70, 18, 12, 0, True, spieg_abaco, 3)

                            p_abaco(540, 350, 10, 450, 4, 0, 0)
                            Dim numero = Choose(ne, 1004, 2026, 1400, 3010, 1200, 1002, 2330, 3303)
                            ' The white label with the number to set.
                            p_l({40}, {90}, {numero}, {200}, {530}, {Color.White}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {2}, {1}, {Color.Black})
                            ' For ne = 2 the target is 2026: 2 beads on the thousands rod, none on
                            ' the hundreds, 2 on the tens and 6 on the units.
                            att_abaco_mod_ok(numero, 4, 0)
                        End If

                    Case Is > 1
                        att_abaco_mod_ok(num, 4, 0)
                End Select
        End Select
    End Sub
#End Region

#Region "esercizio6"
    ''' <summary>
    ''' car and ris_ go together by position: ris_(i) is the expected text for row car(i). For
    ''' example, car(0) = 2 is the row "1100=", which expects "one thousand one hundred". Row 1 is
    ''' the worked example, so car leaves it out.
    ''' </summary>
    Private Sub esercizio06()
        ' Rows 2 to 10 of the table below the example, and what is written in each.
        Dim car = {2, 3, 4, 5, 6, 7, 8, 9, 10}
        Dim ris_ = {"one thousand one hundred", "two thousand", "three thousand and ten", "one thousand two hundred and fifty", "four thousand and five",
                    "two thousand three hundred", "five thousand and forty", "one thousand and six", "seven thousand seven hundred"}
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim tip_es = memorizza(, , , , , , , , , , , True)
                        If tip_es = "inizio" Then
                            scarica_es()
                            p_cons8("Write the number in letters as shown in the example. Press 'Enter' to move to the next card.", 90, 18, 12, 0, True, spieg_scrivi_tab_t_3, 1)
                            ' Ten rows, one for each box of tt. The row text holds the number
                            ' before "=".
                            Dim riga_tes = {"1000=one thousand", "1100=", "2000=", "3010=", "1250=", "4005=", "2300=", "5040=", "1006=", "7700="}
                            p_t({30}, {500}, riga_tes, calc_posx(20, 68, 10, 1), calc_posy(100, 45, 10, 1), {Color.Yellow}, {Color.Black}, {New Font("courier", 14 * rsh, FontStyle.Bold)})
                            ' The tt boxes drop every typed key after recording it. The check, not
                            ' the keyboard, writes the right text into the box.
                            att_scrivi_tab_t_3(ris_, car, tt, True)
                        End If

                    Case Is > 1
                        att_scrivi_tab_t_3(ris_, car, tt, True)
                End Select
        End Select
    End Sub
#End Region

#Region "esercizio7"
    Private Sub esercizio07()
        Dim car = {2, 3, 4, 5, 6, 7, 8, 9, 10}
        ' Answers are kept as digit strings. Row 2, "one thousand two hundred and thirty-four=",
        ' expects "1234".
        Dim ris_ = {"1234", "1000", "1010", "6000", "3019", "4400", "4002", "4020", "7100"}
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim tip_es = memorizza(, , , , , , , , , , , True)
                        If tip_es = "inizio" Then
                            scarica_es()
                            p_cons8("Write the number in digits as in the example.", 90, 18, 12, 0, True, spieg_scrivi_tab_t_3, 1)
                            ' The first row is the filled example, and the other nine pair with
                            ' car and ris_ by position.
                            Dim riga_tes = {"two thousand=2000", "one thousand two hundred and thirty-four=", "one thousand=", "one thousand and ten=", "six thousand=",
                                            "three thousand and nineteen=", "four thousand four hundred=", "four thousand and two=", "four thousand and twenty=", "seven thousand one hundred="}
                            p_t({30}, {500}, riga_tes, calc_posx(20, 68, 10, 1), calc_posy(100, 45, 10, 1), {Color.Yellow}, {Color.Black}, {New Font("courier", 12 * rsh, FontStyle.Bold)})
                            att_scrivi_tab_t_3(ris_, car, tt, True)
                        End If

                    Case Is > 1
                        att_scrivi_tab_t_3(ris_, car, tt, True)
                End Select
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Sets up the lesson state before ScreenSetup.prep_intervento runs: how many items each
    ''' exercise has, the last exercise, and the start at exercise 1, item 1, sub-step 1.
    ''' </summary>
    Public Sub prep_int()
        ' The items of each exercise, as many as its Case lists: 2, 4, 8, 8, 8, 1 and 1.
        eserc(1) = 2
        eserc(2) = 4
        eserc(3) = 8
        eserc(4) = 8
        eserc(5) = 8
        eserc(6) = 1
        eserc(7) = 1
        ' Exercises 8 to 12 get no items, so nothing past exercise 7 is counted for this lesson.
        For e = 8 To 12
            eserc(e) = 0
        Next
        ' ult_eserc must match the last Case in ritorno_int.
        ult_eserc = 7
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ScreenSetup.prep_intervento()
    End Sub

    ''' <summary>
    ''' Each call runs the current exercise once. With esercx = 3 the counter shows 7 - 3 = 4, and
    ''' any esercx outside 1 to 7 runs no exercise.
    ''' </summary>
    Public Sub ritorno_int()
        ' How many exercises remain after the current one.
        MainForm.conta_es.Text = ult_eserc - esercx
        Select Case esercx
            Case 1 : esercizio01()
            Case 2 : esercizio02()
            Case 3 : esercizio03()
            Case 4 : esercizio04()
            Case 5 : esercizio05()
            Case 6 : esercizio06()
            Case 7 : esercizio07()
        End Select
    End Sub
End Module
