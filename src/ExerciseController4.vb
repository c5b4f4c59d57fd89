''' <summary>
''' Runs a short sequence of card and probability exercises. prep_int fills the shared counters,
''' ritorno picks an exercise Sub from esercx, and each exercise Sub picks a step with Select Case
''' on ne and a sub-step on sotto_es. Each step follows one pattern. On sub-step 1, when memorizza
''' (twelfth argument True) returns "inizio", it passes the prompt to p_cons8, lays out cards or
''' answer boxes, then calls an att_ routine with the card lists or answer numbers for that step. On
''' later sub-steps it only repeats that att_ call. inizio is the entry point: it either restarts
''' through ritorno or hands control to ScreenSetup.p_schermo.
''' </summary>
Module ExerciseController4
    ''' <summary>
    ''' Three steps selected by ne, matching eserc(1) = 3 in prep_int: a shuffle step, a
    ''' three-option question, and a step that turns the four cards. A ne value outside 1 to 3
    ''' matches no Case, and the Sub does nothing.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1 'entrata variabili
                Select Case sotto_es
                    Case 1
                        ' memorizza is called with eleven arguments left out and True as the
                        ' twelfth. The setup runs only when the result equals "inizio", so any
                        ' other result on sub-step 1 leaves this branch without drawing anything.
                        Dim u = memorizza(, , , , , , , , , , , True)
                        If u = "inizio" Then
                            Dim testo_c As Object = "Observe how many spade aces and heart aces there are, then shuffle and deal the cards face down by pressing the 'Enter' key."
                            Dim tx1_c As Object = ""
                            p_cons8(testo_c, 90, 14, 12, 6, True, tx1_c, 0)
                            ' These four values go to p_carte together with the layout numbers
                            ' before them. Exercises 1 to 4 all pass this same set, so all four
                            ' blocks start from an identical set of values.
                            Dim u1 As Object = New Integer() {82, 83, 84, 85}
                            p_carte(20, 300, 1.2, 4, 1, 120, 400, u1)
                            Dim l1 As Object = New Integer() {1, 2, 3, 4}
                            ' l2 is a fixed order, not a random one: against l1 = 1,2,3,4 it lists
                            ' 4,3,2,1, so the same arrangement comes back on every run. The Case >
                            ' 1 branch rebuilds both arrays with identical values, so each repeat
                            ' of att_mesc_carte gets the same lists.
                            Dim l2 As Object = New Integer() {4, 3, 2, 1}
                            att_mesc_carte(l1, l2, True)
                        End If
                    ' Later sub-steps skip the prompt and the layout and only repeat the att_
                    ' call. A sotto_es of 0 or below matches neither Case.
                    Case > 1
                        Dim l1 As Object = New Integer() {1, 2, 3, 4}
                        Dim l2 As Object = New Integer() {4, 3, 2, 1}
                        att_mesc_carte(l1, l2, True)
                End Select
            Case 2 'entrata variabili
                Select Case sotto_es
                    Case 1
                        Dim u = memorizza(, , , , , , , , , , , True)
                        If u = "inizio" Then
                            Dim testo_c As Object = "These are the same cards as before, reshuffled and face down. By turning over just one card, will you find the ace of hearts? Choose the correct answer."
                            Dim tx1_c As Object = ""
                            p_cons8(testo_c, 90, 14, 12, 6, True, tx1_c, 3)
                            Dim i1 As Object
                            Dim i2 As Object = New Integer() {180}
                            i1 = New Integer() {60}
                            ' The result of calc_posx goes into pos_y and the result of calc_posy
                            ' into pos_x, and p_c_6 receives them in that order. The final 3 in
                            ' both calls equals the three entries in scr_c; the two-option
                            ' questions in esercizio05 pass 2 instead.
                            Dim pos_y As Object = calc_posx(5, 180, 1, 3)
                            Dim pos_x As Object = calc_posy(530, 60, 1, 3)
                            Dim dim_font As Object
                            Dim scr_c As Object = New String() {"It is possible", "It is impossible", "It is certain"}
                            dim_font = 18
                            p_c_6(i1, i2, pos_y, pos_x, dim_font, scr_c)
                            ' The 1 lines up with "It is possible", the first scr_c entry counted
                            ' from one. esercizio03 passes 3 ("It is certain") and esercizio04
                            ' passes 2 ("It is impossible"). Case > 1 repeats the same number, so
                            ' both places have to change together.
                            att_risposta_c(1, True)
                        End If
                    Case > 1
                        att_risposta_c(1, True)
                End Select
            Case 3 'entrata variabili
                Select Case sotto_es
                    Case 1
                        Dim u = memorizza(, , , , , , , , , , , True)
                        If u = "inizio" Then
                            Dim testo_c As Object = "Now turn all the cards over by clicking on each one."
                            Dim tx1_c As Object = ""
                            p_cons8(testo_c, 90, 14, 12, 6, True, tx1_c, 0)
                            ' The numbers 1 to 4 match the positions listed in l1 for the shuffle
                            ' step. The same array is rebuilt in the Case > 1 branch.
                            att_gira_carte(New Integer() {1, 2, 3, 4}, True)
                        End If
                    Case > 1
                        att_gira_carte(New Integer() {1, 2, 3, 4}, True)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same three-step shape as esercizio01, with another fixed order in l2 and a question about a
    ''' different card.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1 'entrata variabili
                Select Case sotto_es
                    Case 1
                        Dim u = memorizza(, , , , , , , , , , , True)
                        If u = "inizio" Then
                            Dim testo_c As Object = "Observe the same cards as before and then shuffle them using the 'Enter' key."
                            Dim tx1_c As Object = ""
                            p_cons8(testo_c, 90, 14, 12, 6, True, tx1_c, 0)
                            Dim u1 As Object = New Integer() {82, 83, 84, 85}
                            p_carte(20, 300, 1.2, 4, 1, 120, 400, u1)
                            Dim l1 As Object = New Integer() {1, 2, 3, 4}
                            ' Read index by index against l1 = 1,2,3,4, this order is 2,4,3,1. The
                            ' third entry equals its l1 counterpart; the other three differ.
                            Dim l2 As Object = New Integer() {2, 4, 3, 1}
                            att_mesc_carte(l1, l2, True)
                        End If
                    Case > 1
                        Dim l1 As Object = New Integer() {1, 2, 3, 4}
                        Dim l2 As Object = New Integer() {2, 4, 3, 1}
                        att_mesc_carte(l1, l2, True)
                End Select
            Case 2 'entrata variabili
                Select Case sotto_es
                    Case 1
                        Dim u = memorizza(, , , , , , , , , , , True)
                        If u = "inizio" Then
                            Dim testo_c As Object = "By turning over just one card, will you find the ace of spades? Choose the correct answer."
                            Dim tx1_c As Object = ""
                            p_cons8(testo_c, 90, 14, 12, 6, True, tx1_c, 3)
                            Dim i1 As Object
                            Dim i2 As Object = New Integer() {180}
                            i1 = New Integer() {60}
                            Dim pos_y As Object = calc_posx(5, 180, 1, 3)
                            Dim pos_x As Object = calc_posy(530, 60, 1, 3)
                            Dim dim_font As Object
                            Dim scr_c As Object = New String() {"It is possible", "It is impossible", "It is certain"}
                            dim_font = 18
                            p_c_6(i1, i2, pos_y, pos_x, dim_font, scr_c)
                            ' Answer number 1 again, the first scr_c entry, repeated unchanged in
                            ' the Case > 1 branch.
                            att_risposta_c(1, True)
                        End If
                    Case > 1
                        att_risposta_c(1, True)
                End Select
            Case 3 'entrata variabili
                Select Case sotto_es
                    Case 1
                        Dim u = memorizza(, , , , , , , , , , , True)
                        If u = "inizio" Then
                            Dim testo_c As Object = "Now turn all the cards over by clicking on each one."
                            Dim tx1_c As Object = ""
                            p_cons8(testo_c, 90, 14, 12, 6, True, tx1_c, 0)
                            att_gira_carte(New Integer() {1, 2, 3, 4}, True)
                        End If
                    Case > 1
                        att_gira_carte(New Integer() {1, 2, 3, 4}, True)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same structure as the two blocks before. The prompt drops the observe step, and the question
    ''' asks about finding any ace.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1 'entrata variabili
                Select Case sotto_es
                    Case 1
                        Dim u = memorizza(, , , , , , , , , , , True)
                        If u = "inizio" Then
                            Dim testo_c As Object = "Shuffle using the 'Enter' key."
                            Dim tx1_c As Object = ""
                            p_cons8(testo_c, 90, 14, 12, 6, True, tx1_c, 0)
                            Dim u1 As Object = New Integer() {82, 83, 84, 85}
                            p_carte(20, 300, 1.2, 4, 1, 120, 400, u1)
                            Dim l1 As Object = New Integer() {1, 2, 3, 4}
                            ' The order 3,2,1,4 leaves the fourth entry equal to l1's. esercizio04
                            ' reuses this exact order in both of its branches.
                            Dim l2 As Object = New Integer() {3, 2, 1, 4}
                            att_mesc_carte(l1, l2, True)
                        End If
                    Case > 1
                        Dim l1 As Object = New Integer() {1, 2, 3, 4}
                        Dim l2 As Object = New Integer() {3, 2, 1, 4}
                        att_mesc_carte(l1, l2, True)
                End Select
            Case 2 'entrata variabili
                Select Case sotto_es
                    Case 1
                        Dim u = memorizza(, , , , , , , , , , , True)
                        If u = "inizio" Then
                            Dim testo_c As Object = "By turning over just one card, will you find any ace? Choose the correct answer."
                            Dim tx1_c As Object = ""
                            p_cons8(testo_c, 90, 14, 12, 6, True, tx1_c, 3)
                            Dim i1 As Object
                            Dim i2 As Object = New Integer() {180}
                            i1 = New Integer() {60}
                            Dim pos_y As Object = calc_posx(5, 180, 1, 3)
                            Dim pos_x As Object = calc_posy(530, 60, 1, 3)
                            Dim dim_font As Object
                            Dim scr_c As Object = New String() {"It is possible", "It is impossible", "It is certain"}
                            dim_font = 18
                            p_c_6(i1, i2, pos_y, pos_x, dim_font, scr_c)
                            ' 3 lines up with "It is certain", the third scr_c entry counted from
                            ' one.
                            att_risposta_c(3, True)
                        End If
                    Case > 1
                        att_risposta_c(3, True)
                End Select
            Case 3 'entrata variabili
                Select Case sotto_es
                    Case 1
                        Dim u = memorizza(, , , , , , , , , , , True)
                        If u = "inizio" Then
                            Dim testo_c As Object = "Now turn all the cards over by clicking on each one."
                            Dim tx1_c As Object = ""
                            p_cons8(testo_c, 90, 14, 12, 6, True, tx1_c, 0)
                            att_gira_carte(New Integer() {1, 2, 3, 4}, True)
                        End If
                    Case > 1
                        att_gira_carte(New Integer() {1, 2, 3, 4}, True)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Identical to esercizio03 except for the question text and the answer number 2.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1 'entrata variabili
                Select Case sotto_es
                    Case 1
                        Dim u = memorizza(, , , , , , , , , , , True)
                        If u = "inizio" Then
                            Dim testo_c As Object = "Shuffle using the 'Enter' key."
                            Dim tx1_c As Object = ""
                            p_cons8(testo_c, 90, 14, 12, 6, True, tx1_c, 0)
                            Dim u1 As Object = New Integer() {82, 83, 84, 85}
                            p_carte(20, 300, 1.2, 4, 1, 120, 400, u1)
                            Dim l1 As Object = New Integer() {1, 2, 3, 4}
                            Dim l2 As Object = New Integer() {3, 2, 1, 4}
                            att_mesc_carte(l1, l2, True)
                        End If
                    Case > 1
                        Dim l1 As Object = New Integer() {1, 2, 3, 4}
                        Dim l2 As Object = New Integer() {3, 2, 1, 4}
                        att_mesc_carte(l1, l2, True)
                End Select
            Case 2 'entrata variabili
                Select Case sotto_es
                    Case 1
                        Dim u = memorizza(, , , , , , , , , , , True)
                        If u = "inizio" Then
                            Dim testo_c As Object = "By turning over just one card, will you find the two of hearts? Choose the correct answer."
                            Dim tx1_c As Object = ""
                            p_cons8(testo_c, 90, 14, 12, 6, True, tx1_c, 3)
                            Dim i1 As Object
                            Dim i2 As Object = New Integer() {180}
                            i1 = New Integer() {60}
                            Dim pos_y As Object = calc_posx(5, 180, 1, 3)
                            Dim pos_x As Object = calc_posy(530, 60, 1, 3)
                            Dim dim_font As Object
                            Dim scr_c As Object = New String() {"It is possible", "It is impossible", "It is certain"}
                            dim_font = 18
                            p_c_6(i1, i2, pos_y, pos_x, dim_font, scr_c)
                            ' 2 lines up with "It is impossible", the second scr_c entry. Case > 1
                            ' repeats it.
                            att_risposta_c(2, True)
                        End If
                    Case > 1
                        att_risposta_c(2, True)
                End Select
            Case 3 'entrata variabili
                Select Case sotto_es
                    Case 1
                        Dim u = memorizza(, , , , , , , , , , , True)
                        If u = "inizio" Then
                            Dim testo_c As Object = "Now turn all the cards over by clicking on each one."
                            Dim tx1_c As Object = ""
                            p_cons8(testo_c, 90, 14, 12, 6, True, tx1_c, 0)
                            att_gira_carte(New Integer() {1, 2, 3, 4}, True)
                        End If
                    Case > 1
                        att_gira_carte(New Integer() {1, 2, 3, 4}, True)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Four steps, matching eserc(5) = 4: eight cards instead of four, two two-option questions,
    ''' then turning all eight.
    ''' </summary>
    Private Sub esercizio05()
        Select Case ne
            Case 1 'entrata variabili
                Select Case sotto_es
                    Case 1
                        Dim u = memorizza(, , , , , , , , , , , True)
                        If u = "inizio" Then
                            Dim testo_c As Object = "Observe how many aces of hearts and aces of spades there are, then shuffle and deal the cards face down by pressing the 'Enter' key."
                            Dim tx1_c As Object = ""
                            p_cons8(testo_c, 90, 14, 12, 6, True, tx1_c, 0)
                            ' Eight values with repeats, five of one value and three of another,
                            ' unlike the four distinct values of earlier blocks. p_carte also gets
                            ' 2 in place of 1, and 250 and 180 in place of 300 and 400.
                            Dim u1 As Object = New Integer() {82, 82, 82, 82, 82, 85, 85, 85}
                            p_carte(20, 250, 1.2, 4, 2, 120, 180, u1)
                            Dim l1 As Object = New Integer() {1, 2, 3, 4, 5, 6, 7, 8}
                            ' Every number from 1 to 8 appears once in l2, so it is a reordering
                            ' of l1. Only the eighth entry keeps its place.
                            Dim l2 As Object = New Integer() {5, 3, 1, 6, 7, 2, 4, 8}
                            att_mesc_carte(l1, l2, True)
                        End If
                    Case > 1
                        Dim l1 As Object = New Integer() {1, 2, 3, 4, 5, 6, 7, 8}
                        Dim l2 As Object = New Integer() {5, 3, 1, 6, 7, 2, 4, 8}
                        att_mesc_carte(l1, l2, True)
                End Select
            Case 2 'entrata variabili
                Select Case sotto_es
                    Case 1
                        Dim u = memorizza(, , , , , , , , , , , True)
                        If u = "inizio" Then
                            Dim testo_c As Object = "These are the same cards as before, reshuffled and face down. By turning over just one card, is it more likely to find the ace of hearts or the ace of spades? Choose the correct answer."
                            Dim tx1_c As Object = ""
                            p_cons8(testo_c, 90, 14, 12, 6, True, tx1_c, 3)
                            Dim i1 As Object
                            Dim i2 As Object = New Integer() {180}
                            i1 = New Integer() {60}
                            ' The first argument is 95 instead of 5 and the count is 2 instead of
                            ' 3, matching the two entries of scr_c.
                            Dim pos_y As Object = calc_posx(95, 180, 1, 2)
                            Dim pos_x As Object = calc_posy(530, 60, 1, 2)
                            Dim dim_font As Object
                            Dim scr_c As Object = New String() {"The ace of hearts", "The ace of spades"}
                            dim_font = 16
                            p_c_6(i1, i2, pos_y, pos_x, dim_font, scr_c)
                            ' 1 lines up with "The ace of hearts", the first of the two options.
                            att_risposta_c(1, True)
                        End If
                    Case > 1
                        att_risposta_c(1, True)
                End Select
            Case 3 'entrata variabili
                Select Case sotto_es
                    Case 1
                        Dim u = memorizza(, , , , , , , , , , , True)
                        If u = "inizio" Then
                            ' Sets Visible to False on ct entries 1 through 80 before the
                            ' follow-up question. ct must hold an entry at each of those indexes
                            ' for the loop to finish.
                            For a = 1 To 80
                                ct(a).visible = False
                            Next
                            Dim testo_c As Object = "Why is it more likely to find the ace of hearts? Choose the correct answer."
                            Dim tx1_c As Object = ""
                            p_cons8(testo_c, 90, 14, 12, 6, True, tx1_c, 0)
                            Dim i1 As Object
                            Dim i2 As Object = New Integer() {180}
                            i1 = New Integer() {60}
                            Dim pos_y As Object = calc_posx(95, 180, 1, 2)
                            Dim pos_x As Object = calc_posy(530, 60, 1, 2)
                            Dim dim_font As Object
                            Dim scr_c As Object = New String() {"Because there are more hearts cards.", "Because there are fewer hearts cards."}
                            ' Font size 12, smaller than the 16 and 18 used for the shorter
                            ' options in the other questions.
                            dim_font = 12
                            p_c_6(i1, i2, pos_y, pos_x, dim_font, scr_c)
                            ' 1 lines up with "Because there are more hearts cards.", the first
                            ' option.
                            att_risposta_c(1, True)
                        End If
                    Case > 1
                        att_risposta_c(1, True)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Dim u = memorizza(, , , , , , , , , , , True)
                        If u = "inizio" Then
                            Dim testo_c As Object = "Now turn all the cards over by clicking on each one."
                            Dim tx1_c As Object = ""
                            p_cons8(testo_c, 90, 14, 12, 6, True, tx1_c, 0)
                            ' Eight card numbers here, one for each position in the eight-entry l1
                            ' of step 1.
                            att_gira_carte(New Integer() {1, 2, 3, 4, 5, 6, 7, 8}, True)
                        End If
                    Case > 1
                        att_gira_carte(New Integer() {1, 2, 3, 4, 5, 6, 7, 8}, True)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' A single step, matching eserc(6) = 1. Six statements are placed through p_l1_11, then an
    ''' 18-entry answer grid through p_c_6. Then att_risposte_c receives one answer position per
    ''' statement.
    ''' </summary>
    Private Sub esercizio06()
        Select Case ne
            Case 1 'entrata variabili
                Select Case sotto_es
                    Case 1
                        Dim u = memorizza(, , , , , , , , , , , True)
                        If u = "inizio" Then
                            Dim testo_c As Object = "For each of these statements, indicate whether they are certain, possible, or impossible."
                            Dim tx1_c As Object = ""
                            p_cons8(testo_c, 90, 18, 12, 2, True, tx1_c, 2)
                            Dim l_1 As Object
                            Dim l_2 As Object
                            Dim l_3 As Object
                            Dim l_4 As Object
                            Dim l_5 As Object
                            Dim l_6 As Object
                            Dim l_7 As Object
                            Dim l_11 As Object
                            Dim l_12 As Object
                            Dim l_8 As Object
                            Dim scr As Object = "If today is Monday, tomorrow is Tuesday."
                            Dim scr1 As Object = "Double 3 is 7."
                            Dim scr2 As Object = "If I roll a die, the number 5 comes up."
                            Dim scr3 As Object = "It will rain in 10 days."
                            Dim scr4 As Object = "After the day comes the night."
                            Dim scr5 As Object = "If I flip a coin 3 times in a row, it comes up heads 3 times."
                            l_1 = New Integer() {30}
                            l_2 = New Integer() {552}
                            ' l_3 holds the six statements in order. calc_posx and calc_posy get 6
                            ' and 1, matching six rows in one column.
                            l_3 = New Object() {scr, scr1, scr2, scr3, scr4, scr5}
                            l_4 = calc_posx(4, 200, 6, 1)
                            l_5 = calc_posy(110, 80, 6, 1)
                            ' The font size is 14 multiplied by rsh, so the statement text scales
                            ' with that factor.
                            l_6 = New Font() {New Font("arial", 14 * rsh, FontStyle.Bold)}
                            l_11 = New Integer() {1}
                            l_12 = New Integer() {1}
                            l_7 = New Color() {Color.Black}
                            l_8 = New Color() {Color.Transparent}
                            p_l1_11(l_1, l_2, l_3, l_4, l_5, l_6, l_11, l_12, l_7, l_8)
                            ' scr, scr1 and scr2 are reused for the three labels only after
                            ' p_l1_11 has received the statements. The earlier l_3 array already
                            ' holds references to the old strings, so reassigning these variables
                            ' does not change what it contains.
                            scr = "Certain"
                            scr1 = "Possible"
                            scr2 = "Impossible"
                            l_2 = New Integer() {130}
                            l_1 = New Integer() {25}
                            l_4 = calc_posx(15, 130, 6, 3)
                            l_5 = calc_posy(135, 80, 6, 3)
                            ' The three labels repeat six times, giving 18 entries: one group of
                            ' Certain, Possible, Impossible per statement. calc_posx and calc_posy
                            ' get 6 and 3 to match. Position n belongs to statement (n - 1) \ 3 +
                            ' 1 and label (n - 1) Mod 3 + 1.
                            l_3 = New Object() {scr, scr1, scr2, scr, scr1, scr2, scr, scr1, scr2, scr, scr1, scr2, scr, scr1, scr2, scr, scr1, scr2}
                            ' l_7 held a Color array above and is now reused as the font size 12.
                            ' The Object type lets the variable change kind.
                            l_7 = 12
                            p_c_6(l_1, l_2, l_4, l_5, l_7, l_3)
                            ' Each number is a position in l_3 counted from one, with exactly one
                            ' per group of three. 1 is statement 1 Certain, 6 is statement 2
                            ' Impossible, 8 is statement 3 Possible, 11 is statement 4 Possible,
                            ' 13 is statement 5 Certain, and 17 is statement 6 Possible. The Case
                            ' > 1 branch must carry the same list.
                            att_risposte_c(New Integer() {1, 6, 8, 11, 13, 17}, True)
                        End If
                    Case > 1
                        att_risposte_c(New Integer() {1, 6, 8, 11, 13, 17}, True)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same layout as esercizio06, with six other statements and another answer list.
    ''' </summary>
    Private Sub esercizio07()
        Select Case ne
            Case 1 'entrata variabili
                Select Case sotto_es
                    Case 1
                        Dim u = memorizza(, , , , , , , , , , , True)
                        If u = "inizio" Then
                            Dim testo_c As Object = "For each of these statements, indicate whether they are certain, possible, or impossible."
                            Dim tx1_c As Object = ""
                            p_cons8(testo_c, 90, 18, 12, 2, True, tx1_c, 2)
                            Dim l_1 As Object
                            Dim l_2 As Object
                            Dim l_3 As Object
                            Dim l_4 As Object
                            Dim l_5 As Object
                            Dim l_6 As Object
                            Dim l_7 As Object
                            Dim l_11 As Object
                            Dim l_12 As Object
                            Dim l_8 As Object
                            Dim scr As Object = "If I draw a card from a deck, it is the 3 of hearts."
                            Dim scr1 As Object = "If I roll a die, the result is a number greater than zero."
                            Dim scr2 As Object = "If I roll a die, the result is a number less than 7."
                            Dim scr3 As Object = "If I roll a die, the result is a number greater than 5."
                            Dim scr4 As Object = "If today we are in January, we will still be in January tomorrow."
                            Dim scr5 As Object = "If I flip a coin, it does not come up heads nor tails."
                            l_1 = New Integer() {30}
                            l_2 = New Integer() {552}
                            l_3 = New Object() {scr, scr1, scr2, scr3, scr4, scr5}
                            l_4 = calc_posx(4, 200, 6, 1)
                            l_5 = calc_posy(110, 80, 6, 1)
                            l_6 = New Font() {New Font("arial", 14 * rsh, FontStyle.Bold)}
                            l_11 = New Integer() {1}
                            l_12 = New Integer() {1}
                            l_7 = New Color() {Color.Black}
                            l_8 = New Color() {Color.Transparent}
                            p_l1_11(l_1, l_2, l_3, l_4, l_5, l_6, l_11, l_12, l_7, l_8)
                            scr = "Certain"
                            scr1 = "Possible"
                            scr2 = "Impossible"
                            l_2 = New Integer() {130}
                            l_1 = New Integer() {25}
                            l_4 = calc_posx(15, 130, 6, 3)
                            l_5 = calc_posy(135, 80, 6, 3)
                            l_3 = New Object() {scr, scr1, scr2, scr, scr1, scr2, scr, scr1, scr2, scr, scr1, scr2, scr, scr1, scr2, scr, scr1, scr2}
                            l_7 = 12
                            p_c_6(l_1, l_2, l_4, l_5, l_7, l_3)
                            ' Traced the same way: 2 is statement 1 Possible, 4 is statement 2
                            ' Certain, 7 is statement 3 Certain, 11 is statement 4 Possible, 14 is
                            ' statement 5 Possible, and 18 is statement 6 Impossible.
                            att_risposte_c(New Integer() {2, 4, 7, 11, 14, 18}, True)
                        End If
                    Case > 1
                        att_risposte_c(New Integer() {2, 4, 7, 11, 14, 18}, True)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' esercizio08 to esercizio12 have empty bodies. prep_int gives their blocks 0 exercises, and
    ''' ritorno never calls them: its Cases 8 to 12 exit or do nothing.
    ''' </summary>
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
    ''' The Select Case on a Boolean works as an If/Else. When MainForm.rit is visible, the run
    ''' restarts inside this module. Otherwise control passes to ScreenSetup.p_schermo, and ritorno
    ''' is not called here.
    ''' </summary>
    Public Sub inizio()
        'inserito ripeti intervento
        Select Case MainForm.rit.Visible 'ripeti intervento abilitato
            Case True
                n_intervento = 0 'a 0 attiva l'elaborazione
                ' n_intervento is reset before scarica_tutto and ritorno run, so both see it at 0.
                scarica_tutto()
                ritorno() 'elaboraz in cui si torna
            Case Else
                ScreenSetup.p_schermo()
        End Select
    End Sub
    ''' <summary>
    ''' Fills the shared counters, then calls prep_intervento last, so it sees every value set
    ''' above.
    ''' </summary>
    Public Sub prep_int() 'qui inserisci le variabili per far partire l'intervento
        ' Each count matches the number of ne Cases in the corresponding exercise Sub: 3 each for
        ' 1 to 4, 4 for esercizio05, 1 each for esercizio06 and esercizio07, and 0 for the empty
        ' 08 to 12. That makes 3+3+3+3+4+1+1 = 18 steps in total.
        eserc(1) = 3 'riporta qui il numero degli esercizi di ogni blocco dell'intervmento
        eserc(2) = 3
        eserc(3) = 3
        eserc(4) = 3
        eserc(5) = 4
        eserc(6) = 1 'ex
        eserc(7) = 1 'ex
        eserc(8) = 0 'ex
        eserc(9) = 0 'ex
        eserc(10) = 0 'ex
        eserc(11) = 0 'ex
        eserc(12) = 0 'ex
        ' ult_eserc equals the highest esercx value that ritorno maps to a non-empty exercise.
        ult_eserc = 7 'numero degli esercizi totali senza reinserimento (vedi anche FUNEV)
        ' esercx, ne and sotto_es all start at 1. That selects esercizio01, its first step, and
        ' the only sub-step whose branch draws the opening screen.
        esercx = 1 'valore iniziale che rappresenta il primo esercizio del primo blocco
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0 'mettere numeri d'ordine in scritte
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Public wrapper so code outside the module can reach the private ritorno.
    ''' </summary>
    Public Sub ritorno_int() 'elaborazione di collegamento alla selezione al termine dell'intervento
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises remain after the current one. With ult_eserc = 7, esercx = 1
        ' gives 6 and esercx = 7 gives 0. The Integer result reaches text through implicit
        ' conversion.
        MainForm.conta_es.text = ult_eserc - esercx
        'qui inserisci la chiamata all'esercizio iniziale (uno per volta)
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
                Exit Sub
            Case 9
                Exit Sub
            Case 10
                Exit Sub
            Case 11
                Exit Sub
            Case 12
        End Select
    End Sub
End Module
