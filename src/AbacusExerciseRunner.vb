''' <summary>
''' Runs the fourteen double-exchange exercises. ritorno picks an esercizioNN from esercx. Inside
''' each one, the outer Select on ne chooses the step. The inner Select on sotto_es chooses between
''' two passes. Case 1 is the first pass and builds the step's screen. Case Is &gt; 1 covers every
''' later pass: it redraws nothing and only sets up the same answer check again. Locals are declared
''' As Object and compared late-bound, as in oggetto = "inizio", so the compiler does not check
''' the types handed to the drawing and checking calls.
''' </summary>
Module AbacusExerciseRunner
    ''' <summary>
    ''' Exercise 1: the abacus starts at 400 and one unit is removed. Step 1 is done on the abacus
    ''' and expects 400 - 1 = 399. Step 2 asks four multiple-choice questions about the result: 9
    ''' units, 9 tens, 3 hundreds, and that a double exchange took place.
    ''' </summary>
    Private Sub esercizio01()
        ' One oggetto serves both steps of this exercise. It is read once per call, before ne is
        ' examined, so on a given pass step 1 and step 2 would both see the same result from
        ' memorizza.
        Dim oggetto As Object
        ' Only the twelfth optional argument is passed. Each step compares the result with
        ' "inizio" to decide whether its screen is built on this pass.
        oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione As Object
        azione = memorizza(, , , , , , , , , , , , , True)

        ' Only steps 1 and 2 are handled here, matching eserc(1) = 2 in prep_int. A ne of 3 or
        ' more falls through every Case, and the call returns without drawing anything or arming
        ' any check.
        Select Case ne
            Case 1
                ' A sotto_es of 0 or less matches neither Case 1 nor Case Is > 1, so such a pass
                ' does nothing for this step.
                Select Case sotto_es
                    Case 1
                        ' When oggetto is not "inizio", this first pass does nothing at all.
                        If oggetto = "inizio" Then
                            ' Called only on the first step. Step 2 does not call p_abaco and
                            ' works with the abacus built here.
                            Call scarica_es()

                            ' The instruction describes a single right-click starting from 400.
                            ' The expected total armed at the end of this block is 399, so this
                            ' text and that number have to be changed together.
                            Dim scrivi As Object = "THE DOUBLE EXCHANGE: starting from the number 400 represented on the abacus, remove 1 unit by right‑clicking on the white unit card; observe what happens and press 'Enter'."

                            ' The explanation shares its suffix with att_abaco_mod_ok2, the check
                            ' armed at the end of this block. The same pairing of explanation and
                            ' check appears in esercizio02, esercizio05 and esercizio06.
                            Dim spiegone As Object = spieg_abaco_mod_ok2
                            ' In the first-step prompts of esercizio01 to esercizio06 the second
                            ' argument is always 90. The third is 12 here and in esercizio02, and
                            ' 16 in esercizio03 to esercizio06. The step-by-step exercises pass
                            ' 100 in second place.
                            Call p_cons8(scrivi, 90, 12, 12, 9, True, spiegone, 1)

                            ' The abacus starts at 400 with 3 as the fifth argument. The second
                            ' argument of att_abaco_mod_ok2 below is also 3, and both go to 4 in
                            ' the exercises that use four-digit numbers.
                            Call p_abaco(250, 350, 1, 440, 3, 0, 400)

                            ' Expected value after the step: 400 - 1 = 399. Because units and tens
                            ' are both empty, the hundreds and tens change too: 4, 0, 0 becomes 3,
                            ' 9, 9.
                            Call att_abaco_mod_ok2(399, 3, 0, True)

                        End If
                    ' Later passes call neither scarica_es nor p_abaco, so nothing in this branch
                    ' resets the abacus between one attempt and the next.
                    Case Is > 1
                        ' The 3 and 0 repeat the first-pass call. Changing one without the other
                        ' would make a retry compare against a different digit setting than the
                        ' first attempt did.
                        Call att_abaco_mod_ok2(num, 3, 0, True)
                End Select

            ' Step 2 calls neither scarica_es nor p_abaco. It adds only the question labels and
            ' the answer options on top of what step 1 left on screen.
            Case 2
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then
                            ' A general instruction that covers all four questions. It goes to
                            ' p_cons8 with an empty explanation, whereas step 1 passed
                            ' spieg_abaco_mod_ok2.
                            Dim testo1 As Object = "Answer the questions written next to the abacus by choosing the correct answer."
                            Dim spieg As Object = ""
                            ' Here the second and third arguments are 80 and 16, compared with 90
                            ' and 12 for the step 1 prompt of this exercise.
                            Call p_cons8(testo1, 80, 16, 12, 9, True, spieg, 1)

                            ' The questions keep the same order in dm as their option pairs in
                            ' dm1, so question k owns options 2k - 1 and 2k. For example, the
                            ' hundreds question, dom7, is question 3 and owns options 5 and 6.
                            Dim dom5 As Object = "Before removing one unit, there were zero blue beads on the UNITS rod. How many are there now?"
                            Dim dom6 As Object = "Before removing one unit, there were zero red beads on the TENS rod. How many are there now?"
                            Dim dom7 As Object = "Before removing one unit, there were 4 green beads on the HUNDREDS rod. How many are there now?"
                            ' This is the only question answered by words rather than a digit. Its
                            ' pair, sb1 and sb2, takes the last two slots of dm1, positions 7 and
                            ' 8.
                            Dim dom8 As Object = "By removing one unit, the number of TENS and also the number of HUNDREDS changed. What happened?"

                            ' These sizes and the positions below are used for the four question
                            ' labels. Afterwards the variables receive new arrays for the answer
                            ' options.
                            Dim tlg As Object = New Integer() {85}
                            ' ttp and tlg hold one value each, although dm has four entries. The
                            ' font, the two line arrays and the two colours passed with them are
                            ' also single-element arrays.
                            Dim ttp As Object = New Integer() {300}
                            ' This order decides which label each calc_posx/calc_posy slot
                            ' receives: dom5 first and dom8 last.
                            Dim dm As Object = New Object() _
                              {dom5, dom6, dom7, dom8}

                            ' The third argument, 4, equals the number of questions in dm. The
                            ' option positions computed later keep that 4 and change only the
                            ' fourth argument.
                            Dim xttost As Object = calc_posx(255, 200, 4, 1)
                            ' The labels start at 100 here and the options further down start at
                            ' 180. Both calls use the same 120 as their second argument.
                            Dim yttost As Object = calc_posy(100, 120, 4, 1)

                            ' The font size is 12 multiplied by rsh. The same 12 is passed as a
                            ' plain number, fntarispc, for the options.
                            Dim fntl1 As Object =
                                New Font() {New Font("arial", 12 * rsh, FontStyle.Bold)}

                            ' ilinl1l2 and iline are both the one-element array {1}. They are
                            ' passed to p_l1_11 in seventh and eighth place.
                            Dim ilinl1l2 As Object = New Integer() {1}

                            Dim iline As Object = New Integer() {1}
                            ' col1 is GreenYellow and col2 is Transparent. Each is wrapped in a
                            ' one-element Color array, in the same way as the font.
                            Dim col1 As Object = New Color() {Color.GreenYellow}
                            Dim col2 As Object = New Color() {Color.Transparent}

                            ' The labels are drawn first. As a result, p_l1_11 sees the label
                            ' values 85 and 300 and the positions from the first calc calls, while
                            ' p_c_6 later sees 30 and 150 and the second positions.
                            Call p_l1_11(tlg, ttp, dm, xttost, yttost, fntl1, ilinl1l2, iline, col1, col2)

                            ' Options come in pairs, one pair per question: r1/r2 for units, r3/r4
                            ' for tens, r5/r6 for hundreds, and sb1/sb2 for the question about
                            ' what happened. They become entries 1 to 8 of dm1 in this order.
                            Dim r1 As Object = "0"
                            ' Units after 400 - 1: the units become 9, so r2 is the correct
                            ' option. r1, "0", repeats the unit count before the move.
                            Dim r2 As Object = "9"
                            ' r3 repeats the 0 tens that 400 had before the move. It is a
                            ' distractor.
                            Dim r3 As Object = "0"
                            ' The tens also end at 9, because the exchange turns the empty tens
                            ' into 10 and hands one of them to the units. That makes r4 the
                            ' correct option.
                            Dim r4 As Object = "9"
                            ' The hundreds are correct at r5 = "3", because one hundred was broken
                            ' up: 4 - 1 = 3.
                            Dim r5 As Object = "3"
                            ' r6 = "4" is the starting hundreds count. It is a distractor.
                            Dim r6 As Object = "4"

                            ' sb1 names the single exchange. The answer key lists only sb2,
                            ' position 8, because both the tens and the hundreds changed.
                            Dim sb1 As Object = "The exchange"
                            Dim sb2 As Object = "The double exchange"

                            ' New arrays replace the question values. p_l1_11 has already been
                            ' called with the old ones, and assigning a new array to a variable
                            ' leaves the array already passed unchanged.
                            ttp = New Integer() {150}
                            ' The option values are 30 and 150, compared with 85 and 300 for the
                            ' labels.
                            tlg = New Integer() {30}

                            ' The fourth argument is 2 here and 1 for the labels. The product of
                            ' the third and fourth arguments equals the entry count in both calls:
                            ' 4 × 1 = 4 for dm and 4 × 2 = 8 for dm1.
                            xttost = calc_posx(255, 150, 4, 2)
                            ' The options start at 180 vertically, below the 100 used for the
                            ' labels.
                            yttost = calc_posy(180, 120, 4, 2)

                            ' Eight options in fixed order, from r1 at position 1 to sb2 at
                            ' position 8. The correct answers are identified only by position,
                            ' never by text.
                            Dim dm1 As Object = New Object() _
                      {r1, r2, r3, r4, r5, r6, sb1, sb2}

                            ' A plain number rather than a Font array, unlike fntl1 for the
                            ' labels. p_c_6 receives the size 12 directly.
                            Dim fntarispc As Object = 12

                            ' This call draws the options with the reassigned ttp, tlg, xttost and
                            ' yttost. It comes after p_l1_11, so the label and option values never
                            ' mix.
                            Call p_c_6(tlg, ttp, xttost, yttost, fntarispc, dm1)

                            ' 2, 4, 5 and 8 are the 1-based positions in dm1 of the options that
                            ' match 399: "9" units (r2), "9" tens (r4), "3" hundreds (r5) and "The
                            ' double exchange" (sb2). Reordering dm1 means changing these indices
                            ' both here and in Case Is > 1.
                            Call att_risposte_c(New Integer() {2, 4, 5, 8}, True)
                        End If
                    ' Retries pass True as the second argument of att_risposte_c, just as the
                    ' first pass does.
                    Case Is > 1
                        ' Later passes set up the same check without redrawing. These indices stay
                        ' identical to the ones in Case 1.
                        Call att_risposte_c(New Integer() {2, 4, 5, 8}, True)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Exercise 2: same layout as exercise 1, but starting from 302 and removing 5 units, so 302 -
    ''' 5 = 297.
    ''' </summary>
    Private Sub esercizio02()
        ' Same per-call pattern as esercizio01: oggetto is read once, before ne is tested, and
        ' both steps compare that same value.
        Dim oggetto As Object
        ' The single True sits in the twelfth argument position. The call that fills azione passes
        ' True in the fourteenth position instead.
        oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione As Object
        azione = memorizza(, , , , , , , , , , , , , True)

        ' Two steps, matching eserc(2) = 2 in prep_int.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then
                            ' Only step 1 calls scarica_es, and it does so before anything is
                            ' drawn. Step 2 builds on this screen without clearing it.
                            Call scarica_es()

                            ' Five right-clicks are required. 302 has only 2 units, so after two
                            ' clicks the units are empty, and the third click needs a unit taken
                            ' from the hundreds through the empty tens.
                            Dim scrivi As Object = "THE DOUBLE EXCHANGE: starting from the number 302 represented on the abacus, remove 5 units by right‑clicking five times on the white unit card; observe what happens and press 'Enter'."

                            ' As in esercizio01, the explanation matches the att_abaco_mod_ok2
                            ' check armed at the end of this block.
                            Dim spiegone As Object = spieg_abaco_mod_ok2
                            ' Same arguments as the step 1 prompt of esercizio01: 90, 12, 12, 9
                            ' and True, then the explanation and 1.
                            Call p_cons8(scrivi, 90, 12, 12, 9, True, spiegone, 1)

                            ' The last argument, 302, is the value the abacus starts from. The
                            ' fifth argument, 3, matches its three digits.
                            Call p_abaco(250, 350, 1, 440, 3, 0, 302)

                            ' Expected value 302 - 5 = 297. The 2 units cannot give 5 and the tens
                            ' are empty, so a hundred is exchanged through the tens: 3, 0, 2
                            ' becomes 2, 9, 7.
                            Call att_abaco_mod_ok2(297, 3, 0, True)

                        End If
                    Case Is > 1
                        ' Retries here pass the literal 297. The value compared on a retry is
                        ' therefore written out in the same form as on the first pass.
                        Call att_abaco_mod_ok2(297, 3, 0, True)
                End Select

            ' Step 2 repeats the question panel of esercizio01 step 2. Only the question texts, r1
            ' to r6 and the correct positions differ.
            Case 2
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then
                            Dim testo1 As Object = "Answer the questions written next to the abacus by choosing the correct answer."
                            Dim spieg As Object = ""
                            ' 80 and 16 here, the same as the question prompt in esercizio01.
                            Call p_cons8(testo1, 80, 16, 12, 9, True, spieg, 1)

                            ' Each question quotes the starting digit of 302 (2 units, 0 tens, 3
                            ' hundreds) and asks for the digit now shown on the abacus, which
                            ' reads 297.
                            Dim dom5 As Object = "Before removing the 5 units, there were 2 blue beads on the UNITS rod. How many are there now?"
                            Dim dom6 As Object = "Before removing the 5 units, there were zero red beads on the TENS rod. How many are there now?"
                            Dim dom7 As Object = "Before removing the 5 units, there were 3 green beads on the HUNDREDS rod. How many are there now?"
                            ' The expected option for this question is sb2, because 302 - 5
                            ' changes both the tens and the hundreds.
                            Dim dom8 As Object = "By removing 5 units, the number of TENS and also the number of HUNDREDS changed. What happened?"

                            ' The label sizes and positions are identical to those in esercizio01
                            ' step 2, so both panels are laid out the same way.
                            Dim tlg As Object = New Integer() {85}
                            Dim ttp As Object = New Integer() {300}
                            Dim dm As Object = New Object() _
                              {dom5, dom6, dom7, dom8}

                            ' Third argument 4 for the four questions in dm, fourth argument 1 for
                            ' the labels.
                            Dim xttost As Object = calc_posx(255, 200, 4, 1)
                            Dim yttost As Object = calc_posy(100, 120, 4, 1)

                            ' Bold Arial with size 12 times rsh, the same font as in esercizio01.
                            Dim fntl1 As Object =
                                New Font() {New Font("arial", 12 * rsh, FontStyle.Bold)}

                            Dim ilinl1l2 As Object = New Integer() {1}

                            Dim iline As Object = New Integer() {1}
                            Dim col1 As Object = New Color() {Color.GreenYellow}
                            Dim col2 As Object = New Color() {Color.Transparent}

                            ' The labels are drawn before the option arrays replace ttp, tlg,
                            ' xttost and yttost.
                            Call p_l1_11(tlg, ttp, dm, xttost, yttost, fntl1, ilinl1l2, iline, col1, col2)

                            ' Pairs per question, as in exercise 1: units 9 or 7, tens 9 or 7,
                            ' hundreds 3 or 2.
                            Dim r1 As Object = "9"
                            ' The units are correct at r2 = "7": the 2 units become 12 after the
                            ' exchange, and 12 - 5 = 7. r1 = "9" is a distractor.
                            Dim r2 As Object = "7"
                            ' The tens are correct at r3 = "9", since the empty tens become 10 and
                            ' pass 1 to the units. In this exercise the correct tens option comes
                            ' first in its pair.
                            Dim r3 As Object = "9"
                            ' r4 = "7" repeats the units answer. It is a distractor for the tens
                            ' question.
                            Dim r4 As Object = "7"
                            ' r5 = "3" is the hundreds count before the move. It is the distractor
                            ' of the hundreds pair.
                            Dim r5 As Object = "3"
                            ' The hundreds are correct at r6 = "2", because 3 - 1 = 2 after a
                            ' hundred is broken up.
                            Dim r6 As Object = "2"

                            Dim sb1 As Object = "The exchange"
                            ' sb2 is again the correct word answer, at position 8 of dm1.
                            Dim sb2 As Object = "The double exchange"

                            ' The same option values as in esercizio01, 150 and 30, replace the
                            ' label arrays after p_l1_11 has run.
                            ttp = New Integer() {150}
                            tlg = New Integer() {30}

                            ' Fourth argument 2, so that 4 × 2 = 8 matches the eight entries of
                            ' dm1.
                            xttost = calc_posx(255, 150, 4, 2)
                            yttost = calc_posy(180, 120, 4, 2)

                            ' The correct entries are 2, 3, 6 and 8. The correct digit is the
                            ' second option of the units and hundreds pairs and the first option
                            ' of the tens pair.
                            Dim dm1 As Object = New Object() _
                      {r1, r2, r3, r4, r5, r6, sb1, sb2}

                            Dim fntarispc As Object = 12

                            ' Same p_c_6 call as in esercizio01. Only the texts inside dm1 differ.
                            Call p_c_6(tlg, ttp, xttost, yttost, fntarispc, dm1)

                            ' Positions in dm1 of the options that match 297: "7" units (r2), "9"
                            ' tens (r3), "2" hundreds (r6) and "The double exchange" (sb2).
                            Call att_risposte_c(New Integer() {2, 3, 6, 8}, True)
                        End If
                    Case Is > 1
                        ' Retries pass the same {2, 3, 6, 8} as the first pass. If an option moves
                        ' within dm1, both lists must change.
                        Call att_risposte_c(New Integer() {2, 3, 6, 8}, True)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Exercise 3: a single step of mental questions on 304 minus 7. The abacus is shown, but the
    ''' answers are typed into the table.
    ''' </summary>
    Private Sub esercizio03()
        ' The same memorizza reading as in the first two exercises, done once before the single
        ' step is chosen.
        Dim oggetto As Object
        oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione As Object
        azione = memorizza(, , , , , , , , , , , , , True)

        ' Only ne = 1 is handled, matching eserc(3) = 1.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then
                            ' scarica_es runs before the prompt and the abacus are drawn, as in
                            ' every first step of this module.
                            Call scarica_es()

                            ' The third argument of this prompt is 16, the same as esercizio04,
                            ' compared with 12 in the first two exercises.
                            Dim scrivi As Object = "Answer the questions without changing the beads on the abacus, but by thinking mentally."

                            ' spieg_scrivi_tab_t5_3 shares its suffix with att_scrivi_tab_t5_3,
                            ' the table check armed at the end of this step. In the same way,
                            ' spieg_abaco_mod_ok2 pairs with att_abaco_mod_ok2 in the abacus
                            ' exercises.
                            Dim spiegone As Object = spieg_scrivi_tab_t5_3
                            ' Same placement arguments as the esercizio04 prompt: 90, 16, 12 and
                            ' 9.
                            Call p_cons8(scrivi, 90, 16, 12, 9, True, spiegone, 1)

                            ' The abacus shows 304. The pupil is told not to move beads, and this
                            ' step checks only the table.
                            Call p_abaco(250, 350, 1, 440, 3, 0, 304)

                            ' The questions ask for units, tens and hundreds in that order. x_st
                            ' and colonne further down follow the same order.
                            Dim scrit1 As Object = "If I remove 7 units from the abacus, how many ONES remain?"
                            Dim scrit2 As Object = "How many TENS remain?"
                            Dim scrit3 As Object = "How many HUNDREDS remain?"

                            ' tlista has one entry, while ttesto has three.
                            Dim tlista As Object = New Integer() {250}
                            ' The values 100, 70 and 70 line up by position with scrit1, scrit2
                            ' and scrit3.
                            Dim ttesto As Object = New Integer() {100, 70, 70}

                            ' Third argument 3 for the three questions in scrit, and 1 in fourth
                            ' place, as for the question labels of esercizio01.
                            Dim xtabt As Object = calc_posx(280, 200, 3, 1)
                            ' Vertical values 120 and 150, compared with 100 and 120 for the
                            ' multiple-choice labels.
                            Dim ytabt As Object = calc_posy(120, 150, 3, 1)

                            ' Three questions, and three expected answers in x_st. The two arrays
                            ' must keep the same length.
                            Dim scrit As Object = New Object() {scrit1, scrit2, scrit3}

                            ' Font size 18 times rsh, larger than the 12 used in the
                            ' multiple-choice panels.
                            Dim fntlt As Object =
                                New Font() {New Font("arial", 18 * rsh, FontStyle.Bold)}

                            ' colt1 is Yellow and colt2 is Black, each in a one-element Color
                            ' array.
                            Dim colt1 As Object = New Color() {Color.Yellow}
                            Dim colt2 As Object = New Color() {Color.Black}

                            ' The table is drawn before the expected answers are armed, so the
                            ' check is set up only after its entries exist.
                            Call p_t5_10(ttesto, tlista, scrit, xtabt, ytabt, colt1, colt2, fntlt)

                            ' colonne {1, 2, 3} pairs each expected answer with a table entry by
                            ' position: x_st(0) goes with 1 and x_st(2) with 3.
                            Dim colonne As Object = New Integer() {1, 2, 3}
                            ' Expected answers in the order of scrit, paired with colonne by
                            ' position. 304 - 7 = 297 gives 7 ones, 9 tens and 2 hundreds.
                            Dim x_st As Object = New String() {"7", "9", "2"}

                            ' True as the third argument, on this pass and on retries.
                            Call att_scrivi_tab_t5_3(x_st, colonne, True)
                        End If

                    ' Case 1's locals are scoped to its If block, so retries declare colonne and
                    ' x_st again as new locals.
                    Case Is > 1
                        ' The same answers are armed again on later passes and are kept equal to
                        ' those in Case 1.
                        Dim colonne As Object = New Integer() {1, 2, 3}
                        ' Must equal the first-pass x_st: 7 ones, 9 tens and 2 hundreds.
                        Dim x_st As Object = New String() {"7", "9", "2"}

                        Call att_scrivi_tab_t5_3(x_st, colonne, True)

                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Exercise 4: same questions as exercise 3, on 502 minus 7.
    ''' </summary>
    Private Sub esercizio04()
        ' Read once per call, as in esercizio03.
        Dim oggetto As Object
        oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione As Object
        azione = memorizza(, , , , , , , , , , , , , True)

        ' A single step, matching eserc(4) = 1.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then
                            Call scarica_es()

                            ' Worded slightly differently from esercizio03, but the questions and
                            ' the table setup that follow are identical.
                            Dim scrivi As Object = "Answer the questions without changing the abacus, but by thinking mentally."

                            Dim spiegone As Object = spieg_scrivi_tab_t5_3
                            ' Same arguments as in esercizio03, including the table explanation.
                            Call p_cons8(scrivi, 90, 16, 12, 9, True, spiegone, 1)

                            ' 502 has no tens, so removing 7 units needs a hundred exchanged
                            ' through the tens: 5, 0, 2 becomes 4, 9, 5.
                            Call p_abaco(250, 350, 1, 440, 3, 0, 502)

                            ' The same three questions as in esercizio03. Only the number on the
                            ' abacus changes.
                            Dim scrit1 As Object = "If I remove 7 units from the abacus, how many ONES remain?"
                            Dim scrit2 As Object = "How many TENS remain?"
                            Dim scrit3 As Object = "How many HUNDREDS remain?"

                            Dim tlista As Object = New Integer() {250}
                            ' Per-question values 100, 70 and 70, as in esercizio03.
                            Dim ttesto As Object = New Integer() {100, 70, 70}

                            Dim xtabt As Object = calc_posx(280, 200, 3, 1)
                            Dim ytabt As Object = calc_posy(120, 150, 3, 1)

                            Dim scrit As Object = New Object() {scrit1, scrit2, scrit3}

                            Dim fntlt As Object =
                                New Font() {New Font("arial", 18 * rsh, FontStyle.Bold)}

                            Dim colt1 As Object = New Color() {Color.Yellow}
                            Dim colt2 As Object = New Color() {Color.Black}

                            ' Same table layout as esercizio03, drawn before the check is armed.
                            Call p_t5_10(ttesto, tlista, scrit, xtabt, ytabt, colt1, colt2, fntlt)

                            ' Same column pairing as in esercizio03: first answer to 1, second to
                            ' 2, third to 3.
                            Dim colonne As Object = New Integer() {1, 2, 3}
                            ' 502 - 7 = 495 gives 5 ones, 9 tens and 4 hundreds. The hundreds drop
                            ' from 5 to 4 because the tens were empty.
                            Dim x_st As Object = New String() {"5", "9", "4"}

                            ' Armed with True, as on the retry pass.
                            Call att_scrivi_tab_t5_3(x_st, colonne, True)
                        End If

                    Case Is > 1
                        Dim colonne As Object = New Integer() {1, 2, 3}
                        ' Must equal the first-pass answers: 5 ones, 9 tens and 4 hundreds.
                        Dim x_st As Object = New String() {"5", "9", "4"}

                        Call att_scrivi_tab_t5_3(x_st, colonne, True)

                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Exercise 5: two full subtractions on the abacus that share one block of code. ne picks the
    ''' numbers: 203 - 45 for step 1 and 405 - 137 for step 2.
    ''' </summary>
    Private Sub esercizio05()
        ' One memorizza reading serves both subtractions of this exercise.
        Dim oggetto As Object
        oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione As Object
        azione = memorizza(, , , , , , , , , , , , , True)

        ' Case 1, 2 lets both steps share one block. eserc(5) = 2 in prep_int matches these two
        ' values.
        Select Case ne
            Case 1, 2
                Select Case sotto_es
                    Case 1
                        ' As in the other exercises, the screen is built only when oggetto is
                        ' "inizio".
                        If oggetto = "inizio" Then
                            ' scarica_es is called on both steps, because each one draws a fresh
                            ' abacus with a new starting value.
                            Call scarica_es()

                            ' Declared without a value. Exactly one of the two If lines below
                            ' fills it for each ne.
                            Dim scrivi5 As Object
                            ' scrivi5 is set only for ne 1 or 2, which is all that Case 1, 2 lets
                            ' through.
                            If ne = 1 Then scrivi5 = "Perform this subtraction on the abacus: 203–45. " &
                               "First remove the 5 units, then the 4 tens. When you are finished, press 'Enter'."

                            ' For ne = 2 the text adds a hundreds instruction, because 137 has a
                            ' hundreds digit and 45 does not.
                            If ne = 2 Then scrivi5 = "Perform this subtraction on the abacus: 405–137. " &
                               "First remove the 7 units, then the 3 tens, and finally 1 hundred. When you are finished, press 'Enter'."

                            ' The abacus explanation is paired with the att_abaco_mod_ok2 check,
                            ' as in esercizio01.
                            Dim spiegone As Object = spieg_abaco_mod_ok2

                            ' Both steps use the same p_cons8 arguments. Only scrivi5 changes with
                            ' ne.
                            Call p_cons8(scrivi5, 90, 16, 12, 9, True, spiegone, 1)

                            ' Choose is 1-based, so ne = 1 gives 203 and ne = 2 gives 405. An
                            ' index outside 1 to 2 would return Nothing, which the Case 1, 2 guard
                            ' rules out.
                            Dim vz As Object = Choose(ne, 203, 405)

                            ' The first argument is 350 here, compared with 250 in esercizio01 to
                            ' esercizio04. Worked trace for ne = 1: 203 - 45 needs 5 units from 3,
                            ' so the hundreds drop to 1, the empty tens become 9 and the units
                            ' become 13 - 5 = 8. Then 9 - 4 = 5 tens, giving 158.
                            Call p_abaco(350, 350, 1, 440, 3, 0, vz)

                            ' Expected results in the same order: 203 - 45 = 158 and 405 - 137 =
                            ' 268. Each value lines up with the prompt text for the same ne.
                            Dim prezzo As Object = Choose(ne, 158, 268)

                            ' prezzo holds 158 or 268 depending on ne. The 3 matches the fifth
                            ' argument of p_abaco above. Trace for ne = 2: 15 - 7 = 8 units, 9 - 3
                            ' = 6 tens, 3 - 1 = 2 hundreds, giving 268.
                            Call att_abaco_mod_ok2(prezzo, 3, 0, True)

                        End If
                    Case Is > 1
                        ' Retries pass num rather than prezzo. prezzo is a local of the first-pass
                        ' branch and is out of scope here.
                        Call att_abaco_mod_ok2(num, 3, 0, True)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Exercise 6: like exercise 5 with four-digit numbers, 2035 - 352 and 4047 - 1353.
    ''' </summary>
    Private Sub esercizio06()
        ' One memorizza reading per call, as in esercizio05.
        Dim oggetto As Object
        oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione As Object
        azione = memorizza(, , , , , , , , , , , , , True)

        ' Two steps share one block, matching eserc(6) = 2.
        Select Case ne
            Case 1, 2
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then
                            ' Each step starts from a fresh abacus, so scarica_es is called for
                            ' both values of ne.
                            Call scarica_es()

                            Dim scrivi5 As Object
                            ' Unlike esercizio05, the prompt gives only the subtraction and no
                            ' order of steps.
                            If ne = 1 Then scrivi5 = "Perform this subtraction on the abacus: 2035–352."
                            ' Both minuends have four digits, which is why the calls below pass 4
                            ' where esercizio05 passes 3.
                            If ne = 2 Then scrivi5 = "Perform this subtraction on the abacus: 4047–1353."

                            Dim spiegone As Object = spieg_abaco_mod_ok2

                            ' Same prompt arguments as esercizio05.
                            Call p_cons8(scrivi5, 90, 16, 12, 9, True, spiegone, 1)

                            ' Choose returns 2035 for ne = 1 and 4047 for ne = 2, matching the
                            ' prompt texts above.
                            Dim vz As Object = Choose(ne, 2035, 4047)

                            ' 4 as the fifth argument because both minuends have four digits. The
                            ' first-pass check below also passes 4.
                            Call p_abaco(350, 350, 1, 440, 4, 0, vz)

                            ' 2035 - 352 = 1683 and 4047 - 1353 = 2694. In both, the tens borrow
                            ' through the empty hundreds from the thousands.
                            Dim prezzo As Object = Choose(ne, 1683, 2694)

                            ' Trace for ne = 1: units 5 - 2 = 3; the tens need 5 from 3, so the
                            ' thousands drop to 1, the empty hundreds become 9 and the tens become
                            ' 13 - 5 = 8; then 9 - 3 = 6 hundreds; result 1683. For ne = 2: units
                            ' 4, tens 14 - 5 = 9, hundreds 9 - 3 = 6, thousands 3 - 1 = 2; result
                            ' 2694.
                            Call att_abaco_mod_ok2(prezzo, 4, 0, True)

                        End If
                    Case Is > 1
                        ' 4 here, as in the first-pass check.
                        Call att_abaco_mod_ok2(num, 4, 0, True)
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Exercise 7: 402 - 134 in ten steps that alternate between the abacus and the written
    ''' columns. Step 1 draws both. Steps 2, 6 and 8 change the abacus: 402 → 398 → 368 → 268. Steps
    ''' 3, 4, 5, 7 and 9 each ask for one digit. Step 10 closes the exercise.
    ''' </summary>
    Private Sub esercizio07()
        ' Unlike esercizio01 to esercizio06, only oggetto is read here.
        Dim oggetto As Object
        oggetto = memorizza(, , , , , , , , , , , True)

        ' Ten steps, matching eserc(7) = 10 in prep_int. The abacus steps and the written-digit
        ' steps alternate as the summary lists.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then
                            ' scarica_es is called only in step 1. Every later step adds to the
                            ' screen built here.
                            Call scarica_es()

                            ' Step 1 only shows the instruction and the two layouts. The check it
                            ' arms is att_niente, not an abacus or digit check.
                            Dim scr_ris_no_ab As Object =
                                 "Perform this subtraction 402 − 134 on the abacus and with numbers, following step‑by‑" &
                                 "step the instructions you will read on this panel. Press 'Enter' to begin."
                            Dim spieg As Object = ""

                            ' Second argument 100, used for every p_cons8 prompt in the
                            ' step-by-step exercises.
                            Call p_cons8(scr_ris_no_ab, 100, 16, 12, 9, True, spieg, 1)

                            ' The abacus starts at 402. Later steps never call p_abaco again and
                            ' check against this abacus.
                            Call p_abaco(340, 350, 10, 450, 3, 0, 402)
                            ' Called right after p_abaco and before p_operaz draws the written
                            ' subtraction.
                            lt(1).BringToFront()

                            ' One entry per symbol of the written subtraction. ypo and ty give the
                            ' column and the row of each entry by position, so all three arrays
                            ' have the same length, 8 here.
                            Dim testo As Object = New String() _
                     {"4", "0", "2", "-", "1", "3", "4", "="}

                            ' Each number's digits sit in columns 2 to 4, with its sign in column
                            ' 5. Both numbers have three digits, so the units line up in column 4.
                            Dim ypo As Object =
                         New Integer() {2, 3, 4, 5, 2, 3, 4, 5}
                            ' Row 2 holds the minuend and "-", row 3 the subtrahend and "=".
                            Dim ty As Object =
                         New Integer() {2, 2, 2, 2, 3, 3, 3, 3}
                            ' ty2, numero and ll each have three entries in every layout of this
                            ' module, whatever the number of symbols in testo.
                            Dim ty2 As Object =
                         New Integer() {2, 2, 2}
                            ' numero is {4, 2, 2} in all eight p_operaz calls of this module.
                            Dim numero As Object =
                         New Integer() {4, 2, 2}
                            ' The first entry is 4 in the three-digit layouts and 5 in the
                            ' four-digit ones.
                            Dim ll As Object =
                         New Double() {4, 0.7, 0.7}

                            ' ts is 1 here, and the single-answer att_operaz_2 calls of this
                            ' exercise also pass 1 as their last argument.
                            Dim ts As Object = 1

                            ' spz is 20 in exercises 7 to 11, 22 in esercizio12, and 24 in
                            ' esercizio13 and esercizio14.
                            Dim spz As Object = 20
                            ' spt is 6 for the three-digit layouts. Every att_operaz_2 call of
                            ' this exercise receives the same 6.
                            Dim spt As Object = 6
                            ' spln is 5 in every p_operaz and att_operaz_2 call of this module.
                            Dim spln As Object = 5
                            ' Origin 350, 200 with spacing 30, 30. The written exercises without
                            ' an abacus use 150, 200 with 40, 40.
                            Call p_operaz(350, 200, 30, 30, spt, spln, testo, ypo, ty, ty2, numero, ll, spz, ts)

                            ' lin_t(2) and lin_t(3) are placed 30 apart horizontally (413 - 383),
                            ' the same 30 passed third to p_operaz. The layouts drawn with 40 use
                            ' a 40 gap.
                            lin_t(2).Top = 245 * rsh
                            ' Left values are multiplied by rs and Top values by rsh.
                            lin_t(2).Left = 413 * rs
                            lin_t(3).Top = 245 * rsh
                            ' lin_t(3) sits 30 to the left of lin_t(2), at the same Top of 245.
                            lin_t(3).Left = 383 * rs
                            ' step 1 arms att_niente, and retries call it again.
                            Call att_niente()

                        End If
                    Case Is > 1
                        ' Retries of the opening step only re-arm att_niente. Nothing is redrawn.
                        Call att_niente()

                End Select

            ' Step 2 is the first abacus move. p_abaco is not called, so the check works on the
            ' abacus drawn in step 1.
            Case 2
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' The units are removed first, as in written subtraction, so the
                            ' double exchange happens in this step.
                            Dim scrivi As Object = "Remove 4 units from the abacus using the mouse buttons and press 'Enter'."
                            ' spieg_abaco is passed here, not spieg_abaco_mod_ok2, although the
                            ' check is still att_abaco_mod_ok2.
                            Dim eg As Object = spieg_abaco
                            ' Third argument 18 for the prompts that ask for an abacus move. The
                            ' digit prompts of this exercise use 14 or 16.
                            Call p_cons8(scrivi, 100, 18, 12, 9, True, eg, 1)

                            ' 402 - 4 = 398. The 2 units cannot give 4, so a hundred is exchanged
                            ' through the empty tens.
                            Dim v As Object = 398

                            ' 3 and 0 match the first-step p_abaco of this exercise.
                            Call att_abaco_mod_ok2(v, 3, 0, True)
                        End If
                    Case Is > 1
                        Call att_abaco_mod_ok2(num, 3, 0, True)
                End Select

            ' Step 3 writes the units digit that the abacus produced in step 2.
            Case 3
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' The text already states the answer, 8. stxl must hold the same
                            ' digit.
                            Dim scrivi As Object = "2. do it with numbers: you can calculate 2 minus 4 by using the double exchange; " &
                                       "basically you compute 12 minus 4 and then write the result, which is 8."
                            Dim ris4 As Object = ""
                            ' Third argument 14 here, compared with 16 for the other digit prompts
                            ' of this exercise.
                            Call p_cons8(scrivi, 100, 14, 12, 9, True, ris4, 1)

                            ' ris7 is the only entry of ris6, the fifth argument of att_operaz_2
                            ' in every single-digit step.
                            Dim ris7 As Object = "Write the result"
                            ' Units digit of the result: 12 - 4 = 8.
                            Dim stxl As Object = New String() {"8"}
                            ' tcol1 uses the ypo column numbers, where 4 is the units column of
                            ' this layout. tcol2 is 4 for digits of the result and 1 for the
                            ' digits rewritten by the exchange.
                            Dim tcol1 As Object = New Integer() {4}
                            ' The result digit goes in the units column, so tcol1 and tcol2 are
                            ' both 4.
                            Dim tcol2 As Object = New Integer() {4}
                            ' linee is {1, 0} for the digit worked out by borrowing. Step 4 passes
                            ' {1}, and the other digit steps pass New Integer(0) {}.
                            Dim linee As Object = New Integer() {1, 0}
                            Dim ris6 As Object = New Object() {ris7}
                            ' New Integer(0) {} has an upper bound of 0, so ris12 is a one-element
                            ' array holding 0, not an empty array.
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 6
                            Dim spln As Object = 5
                            ' ts, spt and spln are 1, 6 and 5, the same values passed to p_operaz
                            ' in step 1.
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If

                    ' Same expected digit as in Case 1, armed again without redrawing.
                    Case Is > 1
                        ' Case 1's locals belong to its If block, so each value is declared again
                        ' here with identical contents.
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"8"}
                        Dim tcol1 As Object = New Integer() {4}
                        Dim tcol2 As Object = New Integer() {4}
                        Dim linee As Object = New Integer() {1, 0}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 6
                        Dim spln As Object = 5
                        ' The same nine arguments as on the first pass, so a retry checks for the
                        ' same 8 in the same place.
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                End Select

            ' Step 4 asks for the tens digit that the exchange rewrote, not for a digit of the
            ' result.
            Case 4
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            Dim scrivi As Object = "3. Now indicate how many tens remain after the double exchange and write this number where you see the cursor."
                            Dim ris4 As Object = ""
                            ' 16 as the third argument, as in the other digit prompts of this
                            ' exercise except step 3.
                            Call p_cons8(scrivi, 100, 16, 12, 9, True, ris4, 1)

                            Dim ris7 As Object = "Write the result"
                            ' Tens left after the exchange: the empty tens become 10, and passing
                            ' 1 on to the units leaves 9. It goes in column 3 with tcol2 = 1.
                            Dim stxl As Object = New String() {"9"}
                            ' Column 3 is the tens column of 402, where the 0 stood before the
                            ' exchange.
                            Dim tcol1 As Object = New Integer() {3}
                            Dim tcol2 As Object = New Integer() {1}
                            ' {1}, the value used wherever the 9 passed through by the exchange is
                            ' written.
                            Dim linee As Object = New Integer() {1}
                            Dim ris6 As Object = New Object() {ris7}
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 6
                            Dim spln As Object = 5
                            ' spt 6 as in p_operaz.
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If
                    ' The retry rebuilds the tens question with "9", column 3, tcol2 1 and linee
                    ' {1}, identical to the first pass.
                    Case Is > 1
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"9"}
                        Dim tcol1 As Object = New Integer() {3}
                        Dim tcol2 As Object = New Integer() {1}
                        Dim linee As Object = New Integer() {1}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 6
                        Dim spln As Object = 5
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)

                End Select

            ' Step 5 writes the hundreds left after the exchange, 3, before any hundreds are
            ' removed on the abacus.
            Case 5
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            Dim scrivi As Object = "4. Now indicate how many hundreds remain after the double exchange and write this number where you see the cursor."
                            Dim ris4 As Object = ""
                            ' Same prompt arguments as step 4.
                            Call p_cons8(scrivi, 100, 16, 12, 9, True, ris4, 1)

                            Dim ris7 As Object = "Write the result"
                            ' Hundreds left after the exchange: 4 - 1 = 3, in column 2.
                            Dim stxl As Object = New String() {"3"}
                            ' Column 2 holds the 4 hundreds of 402 in the layout from step 1.
                            Dim tcol1 As Object = New Integer() {2}
                            Dim tcol2 As Object = New Integer() {1}
                            ' New Integer(0) {} gives {0}, compared with {1} for the rewritten
                            ' tens in step 4.
                            Dim linee As Object = New Integer(0) {}
                            Dim ris6 As Object = New Object() {ris7}
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 6
                            Dim spln As Object = 5
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If
                    ' The retry uses "3", column 2, tcol2 1, the same as the first pass.
                    Case Is > 1
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"3"}
                        Dim tcol1 As Object = New Integer() {2}
                        Dim tcol2 As Object = New Integer() {1}
                        Dim linee As Object = New Integer(0) {}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 6
                        Dim spln As Object = 5
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                End Select


            ' Step 6 is the second abacus move: the 3 tens of 134.
            Case 6
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' 398 has 9 tens, enough for 3, so this move needs no exchange.
                            Dim scrivi As Object = "5. Remove the 3 tens from the abacus using the mouse buttons and press 'Enter'."
                            Dim eg As Object = spieg_abaco
                            ' Same prompt arguments and explanation as the other abacus step in
                            ' this exercise.
                            Call p_cons8(scrivi, 100, 18, 12, 9, True, eg, 1)

                            ' Assigned to num rather than a local, because the Case Is > 1 branch
                            ' below reads num. 398 - 30 = 368.
                            num = 368

                            ' This check compares against num, which the retry branch below also
                            ' reads.
                            Call att_abaco_mod_ok2(num, 3, 0, True)
                        End If
                    Case Is > 1
                        ' Retries compare against num, which the first pass set to 368.
                        Call att_abaco_mod_ok2(num, 3, 0, True)
                End Select

            ' Step 7 writes the tens digit of the result.
            Case 7
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' 9 minus 3 uses the 9 tens left by the exchange, not the original 0.
                            Dim scrivi As Object = "6. Now do it with numbers: calculate 9 minus 3 and write " &
                                       "the result in the box where you see the cursor."
                            Dim ris4 As Object = ""
                            Call p_cons8(scrivi, 100, 16, 12, 9, True, ris4, 1)

                            Dim ris7 As Object = "Write the result"
                            ' Tens digit of the result: 9 - 3 = 6, in column 3 with tcol2 = 4.
                            Dim stxl As Object = New String() {"6"}
                            ' Same column as the step 4 answer. Here tcol2 is 4, because the digit
                            ' belongs to the result.
                            Dim tcol1 As Object = New Integer() {3}
                            Dim tcol2 As Object = New Integer() {4}
                            ' {0} from New Integer(0) {}, as for every non-exchange digit in this
                            ' exercise.
                            Dim linee As Object = New Integer(0) {}
                            Dim ris6 As Object = New Object() {ris7}
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 6
                            Dim spln As Object = 5
                            ' spt 6 and spln 5 are unchanged from p_operaz.
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If

                    ' The retry repeats "6", column 3 and tcol2 4.
                    Case Is > 1
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"6"}
                        Dim tcol1 As Object = New Integer() {3}
                        Dim tcol2 As Object = New Integer() {4}
                        Dim linee As Object = New Integer(0) {}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 6
                        Dim spln As Object = 5
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                End Select

            ' Step 8 is the last abacus move: the hundred of 134.
            Case 8
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' 368 has 3 hundreds, enough for 1, so no exchange is needed.
                            Dim scrivi As Object = "7. Remove 1 hundred from the abacus using the mouse buttons and press 'Enter'."
                            Dim eg As Object = spieg_abaco
                            Call p_cons8(scrivi, 100, 18, 12, 9, True, eg, 1)

                            ' 368 - 100 = 268, the final result of 402 - 134.
                            num = 268

                            ' num now holds 268, the value the retry below compares against.
                            Call att_abaco_mod_ok2(num, 3, 0, True)
                        End If
                    Case Is > 1
                        ' Retries compare against the 268 set on the first pass.
                        Call att_abaco_mod_ok2(num, 3, 0, True)
                End Select

            ' Step 9 writes the hundreds digit of the result.
            Case 9
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' 3 minus 1 uses the hundreds left after the exchange, 3, and the 1 of
                            ' 134.
                            Dim scrivi As Object = "8. Now do it with numbers: calculate 3 minus 1 and write " &
                                       "the result in the box where you see the cursor."
                            Dim ris4 As Object = ""
                            Call p_cons8(scrivi, 100, 16, 12, 9, True, ris4, 1)

                            ' lin_t(2) is set visible only on this first pass. The Case Is > 1
                            ' branch does not touch it.
                            lin_t(2).Visible = True

                            Dim ris7 As Object = "Write the result"
                            ' Hundreds digit of the result: 3 - 1 = 2, which completes 268.
                            Dim stxl As Object = New String() {"2"}
                            ' Hundreds column 2, with tcol2 4 for the result.
                            Dim tcol1 As Object = New Integer() {2}
                            Dim tcol2 As Object = New Integer() {4}
                            Dim linee As Object = New Integer(0) {}
                            Dim ris6 As Object = New Object() {ris7}
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 6
                            Dim spln As Object = 5
                            ' Same single-answer call shape as steps 3, 4, 5 and 7.
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If

                    ' The retry repeats "2", column 2 and tcol2 4.
                    Case Is > 1
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"2"}
                        Dim tcol1 As Object = New Integer() {2}
                        Dim tcol2 As Object = New Integer() {4}
                        Dim linee As Object = New Integer(0) {}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 6
                        Dim spln As Object = 5
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)

                End Select

            ' Step 10 ends the exercise. Its only check is att_niente.
            Case 10
                Select Case sotto_es
                    Case 1
                        ' memorizza is called again here, replacing the value read at the top of
                        ' the method. Only this second result decides whether the closing text is
                        ' shown.
                        oggetto = memorizza(, , , , , , , , , , , True)
                        If oggetto = "inizio" Then
                            Dim scrivi As Object = "The operation is finished, you may proceed."
                            ' p_cons1 takes only the text, unlike the p_cons8 calls used in the
                            ' other steps.
                            Call p_cons1(scrivi)

                            ' No answer is expected, so att_niente is armed, as in step 1.
                            Call att_niente()
                        End If

                    Case Is > 1
                        ' Retries re-arm att_niente without showing the text again.
                        Call att_niente()
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Exercise 8: 504 - 46 in nine steps. The abacus goes 504 → 498 → 458. No hundreds are removed
    ''' because 46 has none. The result is 458.
    ''' </summary>
    Private Sub esercizio08()
        ' Only oggetto is read, as in esercizio07.
        Dim oggetto As Object
        oggetto = memorizza(, , , , , , , , , , , True)

        ' Nine steps, matching eserc(8) = 9. There is one abacus move fewer than in esercizio07,
        ' because 46 has no hundreds.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then
                            ' scarica_es is called only in step 1, before the abacus and the
                            ' written layout are drawn.
                            Call scarica_es()

                            Dim scr_ris_no_ab As Object =
                                 "Perform this subtraction 504 - 46 with the abacus and with numbers, following step by step the instructions you will read on this panel. " &
                                 "Press 'Enter' to start."
                            Dim spieg As Object = ""

                            ' 100 and 16 as in the opening step of esercizio07.
                            Call p_cons8(scr_ris_no_ab, 100, 16, 12, 9, True, spieg, 1)

                            ' The same p_abaco arguments as esercizio07. Only the start value,
                            ' 504, differs.
                            Call p_abaco(340, 350, 10, 450, 3, 0, 504)
                            ' BringToFront on lt(1) follows p_abaco, in the same order as in
                            ' esercizio07.
                            lt(1).BringToFront()

                            ' 46 has two digits, so its entries start at column 4 (see ypo) to
                            ' keep units under units. testo, ypo and ty have seven entries each.
                            Dim testo As Object = New String() _
                     {"5", "0", "4", "-", "4", "6", "="}

                            ' The 4 and 6 of 46 take columns 3 and 4, under the 0 and 4 of 504.
                            ' "=" takes column 5, under "-".
                            Dim ypo As Object =
                         New Integer() {2, 3, 4, 5, 3, 4, 5}
                            ' The first four entries go on row 2 and the last three on row 3.
                            Dim ty As Object =
                         New Integer() {2, 2, 2, 2, 3, 3, 3}
                            Dim ty2 As Object =
                         New Integer() {2, 2, 2}
                            Dim numero As Object =
                         New Integer() {4, 2, 2}
                            ' ll starts with 4, as in every three-digit layout.
                            Dim ll As Object =
                         New Double() {4, 0.7, 0.7}

                            Dim ts As Object = 1

                            Dim spz As Object = 20
                            Dim spt As Object = 6
                            Dim spln As Object = 5
                            ' Identical to the esercizio07 call apart from testo, ypo and ty.
                            Call p_operaz(350, 200, 30, 30, spt, spln, testo, ypo, ty, ty2, numero, ll, spz, ts)

                            ' The lin_t positions match esercizio07 exactly: Top 245, Left 413 and
                            ' 383.
                            lin_t(2).Top = 245 * rsh
                            lin_t(2).Left = 413 * rs
                            lin_t(3).Top = 245 * rsh
                            lin_t(3).Left = 383 * rs
                            ' Step 1 arms att_niente, and retries do the same.
                            Call att_niente()

                        End If
                    Case Is > 1
                        Call att_niente()

                End Select

            ' Step 2 is the first abacus move, on the abacus drawn in step 1.
            Case 2
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' 504 has 4 units, fewer than 6. This move therefore forces a hundred
                            ' through the empty tens, the same situation as 402 - 4 in
                            ' esercizio07.
                            Dim scrivi As Object = "1. Remove 6 units from the abacus using the mouse buttons and press 'Enter'."
                            Dim eg As Object = spieg_abaco
                            ' spieg_abaco and 18, as for every abacus-move prompt in exercises 7
                            ' to 10.
                            Call p_cons8(scrivi, 100, 18, 12, 9, True, eg, 1)

                            ' 504 - 6 = 498. The 4 units cannot give 6, and the exchange passes
                            ' through the empty tens.
                            Dim v As Object = 498

                            ' 3 and 0 for the three-digit abacus.
                            Call att_abaco_mod_ok2(v, 3, 0, True)
                        End If
                    Case Is > 1
                        ' Retries compare against num. No value is stored in num during this step.
                        Call att_abaco_mod_ok2(num, 3, 0, True)
                End Select

            ' Step 3 writes the units digit produced by the exchange.
            Case 3
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' The prompt gives away 8, the digit stxl expects.
                            Dim scrivi As Object = "2. Now do it with numbers: you can calculate 4 minus 6 by performing the double exchange; " &
                                       "essentially you compute 14 minus 6 and then write the result, which is 8."
                            Dim ris4 As Object = ""
                            ' Third argument 14, as in the matching step of esercizio07.
                            Call p_cons8(scrivi, 100, 14, 12, 9, True, ris4, 1)

                            Dim ris7 As Object = "Write the result"
                            ' Units digit: 14 - 6 = 8.
                            Dim stxl As Object = New String() {"8"}
                            ' Column 4 is the units column, because the units digit of 504 sits at
                            ' ypo 4.
                            Dim tcol1 As Object = New Integer() {4}
                            Dim tcol2 As Object = New Integer() {4}
                            ' {1, 0} is passed wherever a digit is computed by borrowing, like 14
                            ' - 6 here and 12 - 4 in esercizio07.
                            Dim linee As Object = New Integer() {1, 0}
                            Dim ris6 As Object = New Object() {ris7}
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 6
                            Dim spln As Object = 5
                            ' spt 6 matches p_operaz in step 1.
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If

                    ' The retry repeats "8", column 4, tcol2 4 and linee {1, 0}.
                    Case Is > 1
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"8"}
                        Dim tcol1 As Object = New Integer() {4}
                        Dim tcol2 As Object = New Integer() {4}
                        Dim linee As Object = New Integer() {1, 0}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 6
                        Dim spln As Object = 5
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                End Select

            ' Step 4 asks for the tens after the exchange.
            Case 4
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' The prompt asks for a count on the abacus, not a subtraction.
                            Dim scrivi As Object = "3. Now indicate how many tens remain after the double exchange and write this value where you see the cursor."
                            Dim ris4 As Object = ""
                            Call p_cons8(scrivi, 100, 16, 12, 9, True, ris4, 1)

                            Dim ris7 As Object = "Write the result"
                            ' Tens after the exchange: 9.
                            Dim stxl As Object = New String() {"9"}
                            ' Column 3 is where the 0 tens of 504 stand.
                            Dim tcol1 As Object = New Integer() {3}
                            Dim tcol2 As Object = New Integer() {1}
                            ' {1} for the rewritten tens, as in esercizio07 step 4.
                            Dim linee As Object = New Integer() {1}
                            Dim ris6 As Object = New Object() {ris7}
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 6
                            Dim spln As Object = 5
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If
                    ' The retry repeats "9", column 3, tcol2 1 and linee {1}.
                    Case Is > 1
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"9"}
                        Dim tcol1 As Object = New Integer() {3}
                        Dim tcol2 As Object = New Integer() {1}
                        Dim linee As Object = New Integer() {1}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 6
                        Dim spln As Object = 5
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)

                End Select

            ' Step 5 asks for the hundreds after the exchange.
            Case 5
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            Dim scrivi As Object = "4. Now indicate how many hundreds remain after the double exchange and write this value where you see the cursor."
                            Dim ris4 As Object = ""
                            Call p_cons8(scrivi, 100, 16, 12, 9, True, ris4, 1)

                            Dim ris7 As Object = "Write the result"
                            ' Hundreds after the exchange: 5 - 1 = 4.
                            Dim stxl As Object = New String() {"4"}
                            ' Column 2 holds the 5 hundreds of 504, which the exchange rewrites to
                            ' 4.
                            Dim tcol1 As Object = New Integer() {2}
                            Dim tcol2 As Object = New Integer() {1}
                            ' {0} from New Integer(0) {}, as in the rewritten-hundreds step of
                            ' esercizio07.
                            Dim linee As Object = New Integer(0) {}
                            Dim ris6 As Object = New Object() {ris7}
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 6
                            Dim spln As Object = 5
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If
                    ' The retry repeats "4", column 2 and tcol2 1.
                    Case Is > 1
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"4"}
                        Dim tcol1 As Object = New Integer() {2}
                        Dim tcol2 As Object = New Integer() {1}
                        Dim linee As Object = New Integer(0) {}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 6
                        Dim spln As Object = 5
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                End Select


            ' Step 6 removes the tens of 46 on the abacus.
            Case 6
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' 498 has 9 tens, so removing 4 needs no exchange.
                            Dim scrivi As Object = "5. Remove the 4 tens from the abacus using the mouse buttons and press 'Enter'."
                            Dim eg As Object = spieg_abaco
                            Call p_cons8(scrivi, 100, 18, 12, 9, True, eg, 1)

                            ' 498 - 40 = 458. Stored in num for the Case Is > 1 branch.
                            num = 458

                            ' The check compares against num, now 458, the final result of 504 -
                            ' 46.
                            Call att_abaco_mod_ok2(num, 3, 0, True)
                        End If
                    Case Is > 1
                        ' Retries compare against the 458 stored on the first pass.
                        Call att_abaco_mod_ok2(num, 3, 0, True)
                End Select

            ' Step 7 writes the tens digit of the result.
            Case 7
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' 9 minus 4 uses the rewritten 9 tens and the 4 of 46.
                            Dim scrivi As Object = "6. Now do it with numbers: calculate 9 minus 4 and write " &
                                       "the result in the box where you see the cursor."
                            Dim ris4 As Object = ""
                            Call p_cons8(scrivi, 100, 16, 12, 9, True, ris4, 1)

                            Dim ris7 As Object = "Write the result"
                            ' Tens digit of the result: 9 - 4 = 5.
                            Dim stxl As Object = New String() {"5"}
                            ' Tens column 3, with tcol2 4 for the result row.
                            Dim tcol1 As Object = New Integer() {3}
                            Dim tcol2 As Object = New Integer() {4}
                            Dim linee As Object = New Integer(0) {}
                            Dim ris6 As Object = New Object() {ris7}
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 6
                            Dim spln As Object = 5
                            ' Same call shape as the single-digit steps of esercizio07.
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If

                    ' The retry repeats "5", column 3 and tcol2 4.
                    Case Is > 1
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"5"}
                        Dim tcol1 As Object = New Integer() {3}
                        Dim tcol2 As Object = New Integer() {4}
                        Dim linee As Object = New Integer(0) {}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 6
                        Dim spln As Object = 5
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                End Select

            ' Step 8 is the only written step not preceded by an abacus move in this exercise.
            Case 8
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' 46 has no hundreds digit, so the hundreds of 504, rewritten to 4,
                            ' lose nothing: 4 - 0 = 4.
                            Dim scrivi As Object = "8. Now do it with numbers: calculate 4 minus 0 and write the result in the box where you see the cursor."
                            Dim ris4 As Object = ""
                            Call p_cons8(scrivi, 100, 16, 12, 9, True, ris4, 1)

                            ' lin_t(2) is made visible at the last digit step, as in esercizio07
                            ' step 9.
                            lin_t(2).Visible = True

                            Dim ris7 As Object = "Write the result"
                            ' Hundreds digit: 4 - 0 = 4. No abacus step comes before it, because
                            ' 46 has no hundreds.
                            Dim stxl As Object = New String() {"4"}
                            ' Hundreds column 2, with tcol2 4.
                            Dim tcol1 As Object = New Integer() {2}
                            Dim tcol2 As Object = New Integer() {4}
                            Dim linee As Object = New Integer(0) {}
                            Dim ris6 As Object = New Object() {ris7}
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 6
                            Dim spln As Object = 5
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If

                    ' The retry repeats "4", column 2 and tcol2 4, without touching lin_t(2).
                    Case Is > 1
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"4"}
                        Dim tcol1 As Object = New Integer() {2}
                        Dim tcol2 As Object = New Integer() {4}
                        Dim linee As Object = New Integer(0) {}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 6
                        Dim spln As Object = 5
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)

                End Select

            ' Step 9 closes the exercise.
            Case 9
                Select Case sotto_es
                    Case 1
                        ' A second memorizza call decides this step, as in the closing step of
                        ' esercizio07.
                        oggetto = memorizza(, , , , , , , , , , , True)
                        If oggetto = "inizio" Then
                            Dim scrivi As Object = "The operation is finished, you may proceed."
                            Call p_cons1(scrivi)

                            ' No answer is expected here.
                            Call att_niente()
                        End If

                    Case Is > 1
                        Call att_niente()
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Exercise 9: 3046 - 462 on four rods, in eleven steps. The abacus goes 3046 → 3044 → 2984 →
    ''' 2584. The exchange starts in the tens and reaches the thousands through the empty hundreds.
    ''' </summary>
    Private Sub esercizio09()
        Dim oggetto As Object
        oggetto = memorizza(, , , , , , , , , , , True)

        ' Eleven steps, matching eserc(9) = 11.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then
                            ' Only step 1 calls scarica_es.
                            Call scarica_es()

                            Dim scr_ris_no_ab As Object =
                                 "Perform this subtraction 3046 - 462 with the abacus and with numbers, following step by step the instructions you will read on this panel. " &
                                 "Press 'Enter' to start."
                            Dim spieg As Object = ""

                            ' Same opening prompt arguments as esercizio07 and esercizio08.
                            Call p_cons8(scr_ris_no_ab, 100, 16, 12, 9, True, spieg, 1)

                            ' 4 as the fifth argument for a four-digit minuend. The four-digit
                            ' written layouts also pass 7 for spt and 5 as the first ll entry.
                            Call p_abaco(380, 350, 10, 450, 4, 0, 3046)
                            ' BringToFront on lt(1) follows p_abaco here too, before the written
                            ' layout is drawn.
                            lt(1).BringToFront()

                            ' The minuend fills columns 2 to 5 and 462 fills columns 3 to 5, so
                            ' the units line up in column 5. Both signs are in column 6.
                            Dim testo As Object = New String() _
                     {"3", "0", "4", "6", "-", "4", "6", "2", "="}

                            Dim ypo As Object =
                         New Integer() {2, 3, 4, 5, 6, 3, 4, 5, 6}
                            ' Five entries go on row 2 (four digits and "-") and four on row 3
                            ' (three digits and "=").
                            Dim ty As Object =
                         New Integer() {2, 2, 2, 2, 2, 3, 3, 3, 3}
                            Dim ty2 As Object =
                         New Integer() {2, 2, 2}
                            Dim numero As Object =
                         New Integer() {4, 2, 2}
                            ' First entry 5 for the four-digit layout.
                            Dim ll As Object =
                         New Double() {5, 0.7, 0.7}

                            Dim ts As Object = 1

                            Dim spz As Object = 20
                            ' spt 7, passed unchanged to every att_operaz_2 call of this exercise.
                            Dim spt As Object = 7
                            Dim spln As Object = 5
                            ' Same origin and spacing as the three-digit layouts: 350, 200 and 30,
                            ' 30.
                            Call p_operaz(350, 200, 30, 30, spt, spln, testo, ypo, ty, ty2, numero, ll, spz, ts)

                            ' The lin_t positions are the same 245/413/383 set used in esercizio07
                            ' and esercizio08, although this layout has one more column.
                            lin_t(2).Top = 245 * rsh
                            lin_t(2).Left = 413 * rs
                            lin_t(3).Top = 245 * rsh
                            lin_t(3).Left = 383 * rs
                            Call att_niente()

                        End If
                    Case Is > 1
                        Call att_niente()

                End Select

            ' Step 2 removes the units of 462.
            Case 2
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' Unlike the earlier exercises, the first move here needs no exchange.
                            Dim scrivi As Object = "1. Remove 2 units from the abacus using the mouse buttons and press 'Enter'."
                            Dim eg As Object = spieg_abaco
                            Call p_cons8(scrivi, 100, 18, 12, 9, True, eg, 1)

                            ' 3046 - 2 = 3044. No exchange is needed, since 6 units cover 2.
                            Dim v As Object = 3044

                            ' 4 in second place, matching the four-digit p_abaco.
                            Call att_abaco_mod_ok2(v, 4, 0, True)
                        End If
                    Case Is > 1
                        ' Retries compare against num. This step stores 3044 only in the local v.
                        Call att_abaco_mod_ok2(num, 4, 0, True)
                End Select

            ' Step 3 writes the units digit.
            Case 3
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' 6 minus 2 needs no borrowing.
                            Dim scrivi As Object = "2. Now do it with numbers: calculate 6 minus 2 and write " &
                                       "the result in the box where you see the cursor."
                            Dim ris4 As Object = ""
                            ' Third argument 14 here, although this digit needs no exchange.
                            Call p_cons8(scrivi, 100, 14, 12, 9, True, ris4, 1)

                            Dim ris7 As Object = "Write the result"
                            ' 6 - 2 = 4 in column 5, the units column of the four-digit layout.
                            Dim stxl As Object = New String() {"4"}
                            ' Column 5 is the units column of the four-digit layout.
                            Dim tcol1 As Object = New Integer() {5}
                            Dim tcol2 As Object = New Integer() {4}
                            ' linee is {0} here. The borrowing step later in this exercise passes
                            ' {1, 0}.
                            Dim linee As Object = New Integer(0) {}
                            Dim ris6 As Object = New Object() {ris7}
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 7
                            Dim spln As Object = 5
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If

                    ' The retry repeats "4", column 5 and tcol2 4.
                    Case Is > 1
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"4"}
                        Dim tcol1 As Object = New Integer() {5}
                        Dim tcol2 As Object = New Integer() {4}
                        Dim linee As Object = New Integer(0) {}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 7
                        Dim spln As Object = 5
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                End Select

            ' Step 4 removes the tens of 462 on the abacus.
            Case 4
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' 3044 has 4 tens, too few for 6, and 0 hundreds, so the exchange
                            ' reaches the thousands.
                            Dim scrivi As Object = "3. Remove 6 tens from the abacus using the mouse buttons and press 'Enter'."
                            Dim eg As Object = spieg_abaco
                            Call p_cons8(scrivi, 100, 18, 12, 9, True, eg, 1)

                            ' 3044 - 60 = 2984. The 4 tens cannot give 6, so a thousand is
                            ' exchanged through the empty hundreds: 3, 0, 4, 4 becomes 2, 9, 8, 4.
                            num = 2984

                            ' The check compares against num, set to 2984 just above.
                            Call att_abaco_mod_ok2(num, 4, 0, True)
                        End If
                    Case Is > 1
                        ' Retries compare against the 2984 stored on the first pass.
                        Call att_abaco_mod_ok2(num, 4, 0, True)
                End Select

            ' Step 5 writes the tens digit computed by borrowing.
            Case 5
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' The 4 tens plus the 10 brought in by the exchange give 14, and 14 -
                            ' 6 = 8.
                            Dim scrivi As Object = "4. Now do it with numbers: you can calculate 4 minus 6 by performing the double exchange; " &
                                       "essentially you compute 14 minus 6 and then write the result, which is 8."
                            Dim ris4 As Object = ""
                            ' Third argument 16 here, whereas the matching borrowing step in
                            ' esercizio07 and esercizio08 used 14.
                            Call p_cons8(scrivi, 100, 16, 12, 9, True, ris4, 1)

                            Dim ris7 As Object = "Write the result"
                            ' Tens digit: 14 - 6 = 8, in column 4.
                            Dim stxl As Object = New String() {"8"}
                            ' Column 4 is the tens column in the four-digit layout, one column to
                            ' the right of the three-digit case.
                            Dim tcol1 As Object = New Integer() {4}
                            Dim tcol2 As Object = New Integer() {4}
                            ' {1, 0} for the digit computed by borrowing.
                            Dim linee As Object = New Integer() {1, 0}
                            Dim ris6 As Object = New Object() {ris7}
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 7
                            Dim spln As Object = 5
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If
                    ' The retry repeats "8", column 4, tcol2 4 and linee {1, 0}.
                    Case Is > 1
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"8"}
                        Dim tcol1 As Object = New Integer() {4}
                        Dim tcol2 As Object = New Integer() {4}
                        Dim linee As Object = New Integer() {1, 0}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 7
                        Dim spln As Object = 5
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)

                End Select

            ' Step 6 asks for the hundreds after the exchange.
            Case 6
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            Dim scrivi As Object = "5. Now indicate how many hundreds remain after the double exchange and write this value where you see the cursor."
                            Dim ris4 As Object = ""
                            Call p_cons8(scrivi, 100, 16, 12, 9, True, ris4, 1)

                            Dim ris7 As Object = "Write the result"
                            ' Hundreds after the exchange: 9, in column 3 with tcol2 = 1.
                            Dim stxl As Object = New String() {"9"}
                            ' Column 3 held the 0 hundreds of 3046, which the exchange turns into
                            ' 9.
                            Dim tcol1 As Object = New Integer() {3}
                            Dim tcol2 As Object = New Integer() {1}
                            ' {1} for the 9 passed through by the exchange, as for the tens in
                            ' esercizio07.
                            Dim linee As Object = New Integer() {1}
                            Dim ris6 As Object = New Object() {ris7}
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 7
                            Dim spln As Object = 5
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If

                    ' The retry repeats "9", column 3, tcol2 1 and linee {1}.
                    Case Is > 1
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"9"}
                        Dim tcol1 As Object = New Integer() {3}
                        Dim tcol2 As Object = New Integer() {1}
                        Dim linee As Object = New Integer() {1}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 7
                        Dim spln As Object = 5
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)

                End Select

            ' Step 7 asks for the thousands after the exchange.
            Case 7
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            Dim scrivi As Object = "6. Now indicate how many thousands remain after the double exchange and write this value where you see the cursor."
                            Dim ris4 As Object = ""
                            Call p_cons8(scrivi, 100, 16, 12, 9, True, ris4, 1)

                            Dim ris7 As Object = "Write the result"
                            ' Thousands after the exchange: 3 - 1 = 2, in column 2.
                            Dim stxl As Object = New String() {"2"}
                            ' Column 2 is the thousands column, where 3 becomes 2.
                            Dim tcol1 As Object = New Integer() {2}
                            Dim tcol2 As Object = New Integer() {1}
                            ' {0} from New Integer(0) {}, for the digit decreased by one at the
                            ' start of the exchange.
                            Dim linee As Object = New Integer(0) {}
                            Dim ris6 As Object = New Object() {ris7}
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 7
                            Dim spln As Object = 5
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If

                    ' The retry repeats "2", column 2 and tcol2 1.
                    Case Is > 1
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"2"}
                        Dim tcol1 As Object = New Integer() {2}
                        Dim tcol2 As Object = New Integer() {1}
                        Dim linee As Object = New Integer(0) {}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 7
                        Dim spln As Object = 5
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                End Select

            ' Step 8 removes the hundreds of 462 on the abacus.
            Case 8
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' 2984 has 9 hundreds, so 4 come off without an exchange.
                            Dim scrivi As Object = "7. Remove the 4 hundreds from the abacus using the mouse buttons and press 'Enter'."
                            Dim eg As Object = spieg_abaco
                            Call p_cons8(scrivi, 100, 18, 12, 9, True, eg, 1)

                            ' 2984 - 400 = 2584, the final result.
                            num = 2584

                            ' The check compares against num, now 2584.
                            Call att_abaco_mod_ok2(num, 4, 0, True)
                        End If
                    Case Is > 1
                        ' Retries compare against the 2584 set on the first pass.
                        Call att_abaco_mod_ok2(num, 4, 0, True)
                End Select

            ' Step 9 writes the hundreds digit of the result.
            Case 9
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' 9 minus 4 uses the rewritten 9 hundreds and the 4 of 462.
                            Dim scrivi As Object = "8. Now do it with numbers: calculate 9 minus 4 and write " &
                                       "the result in the box where you see the cursor."
                            Dim ris4 As Object = ""
                            Call p_cons8(scrivi, 100, 16, 12, 9, True, ris4, 1)

                            ' lin_t(2) is made visible here and again in step 10, only on first
                            ' passes.
                            lin_t(2).Visible = True

                            Dim ris7 As Object = "Write the result"
                            ' Hundreds digit: 9 - 4 = 5.
                            Dim stxl As Object = New String() {"5"}
                            ' Hundreds column 3, with tcol2 4 for the result row.
                            Dim tcol1 As Object = New Integer() {3}
                            Dim tcol2 As Object = New Integer() {4}
                            Dim linee As Object = New Integer(0) {}
                            Dim ris6 As Object = New Object() {ris7}
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 7
                            Dim spln As Object = 5
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If

                    ' The retry repeats "5", column 3 and tcol2 4.
                    Case Is > 1
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"5"}
                        Dim tcol1 As Object = New Integer() {3}
                        Dim tcol2 As Object = New Integer() {4}
                        Dim linee As Object = New Integer(0) {}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 7
                        Dim spln As Object = 5
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                End Select

            ' Step 10 writes the thousands digit of the result without an abacus move, because 462
            ' has no thousands.
            Case 10
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' 462 has no thousands digit, so the rewritten 2 thousands lose
                            ' nothing.
                            Dim scrivi As Object = "8. Now do it with numbers: calculate 2 minus 0 and write the result in the box where you see the cursor."
                            Dim ris4 As Object = ""
                            Call p_cons8(scrivi, 100, 16, 12, 9, True, ris4, 1)

                            ' The same Visible assignment as in step 9. Retries leave it as set.
                            lin_t(2).Visible = True

                            Dim ris7 As Object = "Write the result"
                            ' Thousands digit: 2 - 0 = 2, which completes 2584.
                            Dim stxl As Object = New String() {"2"}
                            ' Thousands column 2, with tcol2 4.
                            Dim tcol1 As Object = New Integer() {2}
                            Dim tcol2 As Object = New Integer() {4}
                            Dim linee As Object = New Integer(0) {}
                            Dim ris6 As Object = New Object() {ris7}
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 7
                            Dim spln As Object = 5
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If

                    ' The retry repeats "2", column 2 and tcol2 4.
                    Case Is > 1
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"2"}
                        Dim tcol1 As Object = New Integer() {2}
                        Dim tcol2 As Object = New Integer() {4}
                        Dim linee As Object = New Integer(0) {}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 7
                        Dim spln As Object = 5
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)

                End Select

            ' Step 11 closes the exercise.
            Case 11
                Select Case sotto_es
                    Case 1
                        ' A second memorizza call decides the closing branch.
                        oggetto = memorizza(, , , , , , , , , , , True)
                        If oggetto = "inizio" Then
                            Dim scrivi As Object = "The operation is finished, you may proceed."
                            Call p_cons1(scrivi)

                            Call att_niente()
                        End If

                    Case Is > 1
                        ' Retries only re-arm att_niente.
                        Call att_niente()
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Exercise 10: 5037 - 2543 in twelve steps. The abacus goes 5037 → 5034 → 4994 → 4494 → 2494.
    ''' </summary>
    Private Sub esercizio10()
        Dim oggetto As Object
        oggetto = memorizza(, , , , , , , , , , , True)

        ' Twelve steps, matching eserc(10) = 12. There is one abacus move for each of the four
        ' digits of 2543.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then
                            Call scarica_es()

                            Dim scr_ris_no_ab As Object =
                                 "Perform this subtraction 5037 - 2543 with the abacus and with numbers, following step by step the instructions you will read on this panel. " &
                                 "Press 'Enter' to start."
                            Dim spieg As Object = ""

                            Call p_cons8(scr_ris_no_ab, 100, 16, 12, 9, True, spieg, 1)

                            ' First argument 380, as in esercizio09, with 4 in fifth place for the
                            ' four-digit start value 5037.
                            Call p_abaco(380, 350, 10, 450, 4, 0, 5037)
                            ' BringToFront on lt(1) follows p_abaco, as in the other abacus
                            ' exercises.
                            lt(1).BringToFront()

                            ' 2543 has four digits, so both rows have five entries.
                            Dim testo As Object = New String() _
                     {"5", "0", "3", "7", "-", "2", "5", "4", "3", "="}

                            ' Row 3 uses the same columns, 2 to 6, as row 2, unlike esercizio09,
                            ' where 462 started at column 3.
                            Dim ypo As Object =
                         New Integer() {2, 3, 4, 5, 6, 2, 3, 4, 5, 6}
                            ' Five entries on row 2 and five on row 3.
                            Dim ty As Object =
                         New Integer() {2, 2, 2, 2, 2, 3, 3, 3, 3, 3}
                            Dim ty2 As Object =
                         New Integer() {2, 2, 2}
                            Dim numero As Object =
                         New Integer() {4, 2, 2}
                            ' First entry 5 for the four-digit layout.
                            Dim ll As Object =
                         New Double() {5, 0.7, 0.7}

                            Dim ts As Object = 1

                            Dim spz As Object = 20
                            ' spt 7, the value repeated in every att_operaz_2 call of this
                            ' exercise.
                            Dim spt As Object = 7
                            Dim spln As Object = 5
                            ' Same origin and spacing as esercizio09.
                            Call p_operaz(350, 200, 30, 30, spt, spln, testo, ypo, ty, ty2, numero, ll, spz, ts)

                            ' The same lin_t positions as esercizio07 to esercizio09.
                            lin_t(2).Top = 245 * rsh
                            lin_t(2).Left = 413 * rs
                            lin_t(3).Top = 245 * rsh
                            lin_t(3).Left = 383 * rs
                            Call att_niente()

                        End If
                    Case Is > 1
                        Call att_niente()

                End Select

            ' Step 2 removes the units of 2543.
            Case 2
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' 7 units cover 3, so no exchange is needed.
                            Dim scrivi As Object = "1. Remove 3 units from the abacus using the mouse buttons and press 'Enter'."
                            Dim eg As Object = spieg_abaco
                            Call p_cons8(scrivi, 100, 18, 12, 9, True, eg, 1)

                            ' 5037 - 3 = 5034, with no exchange.
                            Dim v As Object = 5034

                            ' 4 as in p_abaco.
                            Call att_abaco_mod_ok2(v, 4, 0, True)
                        End If
                    Case Is > 1
                        ' Retries compare against num. This step stores 5034 only in v.
                        Call att_abaco_mod_ok2(num, 4, 0, True)
                End Select

            ' Step 3 writes the units digit.
            Case 3
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            Dim scrivi As Object = "2. Now do it with numbers: calculate 7 minus 3 and write " &
                                       "the result in the box where you see the cursor."
                            Dim ris4 As Object = ""
                            ' Third argument 14, as in step 3 of esercizio09.
                            Call p_cons8(scrivi, 100, 14, 12, 9, True, ris4, 1)

                            Dim ris7 As Object = "Write the result"
                            ' Units digit: 7 - 3 = 4.
                            Dim stxl As Object = New String() {"4"}
                            ' Units column 5 of the four-digit layout.
                            Dim tcol1 As Object = New Integer() {5}
                            Dim tcol2 As Object = New Integer() {4}
                            ' {0}, as for the other digits computed without borrowing.
                            Dim linee As Object = New Integer(0) {}
                            Dim ris6 As Object = New Object() {ris7}
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 7
                            Dim spln As Object = 5
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If

                    ' The retry repeats "4", column 5 and tcol2 4.
                    Case Is > 1
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"4"}
                        Dim tcol1 As Object = New Integer() {5}
                        Dim tcol2 As Object = New Integer() {4}
                        Dim linee As Object = New Integer(0) {}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 7
                        Dim spln As Object = 5
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                End Select

            ' Step 4 removes the tens of 2543 on the abacus.
            Case 4
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' 5034 has 3 tens and 0 hundreds, so a thousand is exchanged.
                            Dim scrivi As Object = "3. Remove 4 tens from the abacus using the mouse buttons and press 'Enter'."
                            Dim eg As Object = spieg_abaco
                            Call p_cons8(scrivi, 100, 18, 12, 9, True, eg, 1)

                            ' 5034 - 40 = 4994. The 3 tens cannot give 4, so a thousand passes
                            ' through the empty hundreds: 5, 0, 3, 4 becomes 4, 9, 9, 4.
                            num = 4994

                            ' The check compares against num, set to 4994 just above.
                            Call att_abaco_mod_ok2(num, 4, 0, True)
                        End If
                    Case Is > 1
                        ' Retries compare against the 4994 stored on the first pass.
                        Call att_abaco_mod_ok2(num, 4, 0, True)
                End Select

            ' Step 5 writes the tens digit computed by borrowing.
            Case 5
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' The 3 tens plus the 10 brought in by the exchange give 13, and 13 -
                            ' 4 = 9.
                            Dim scrivi As Object = "4. Now do it with numbers: you can calculate 3 minus 4 by performing the double exchange; " &
                                       "essentially you compute 13 minus 4 and then write the result, which is 9."
                            Dim ris4 As Object = ""
                            ' Third argument 14 here, where esercizio09's borrowing step used 16.
                            Call p_cons8(scrivi, 100, 14, 12, 9, True, ris4, 1)

                            Dim ris7 As Object = "Write the result"
                            ' Tens digit: 13 - 4 = 9.
                            Dim stxl As Object = New String() {"9"}
                            ' Tens column 4 of the four-digit layout.
                            Dim tcol1 As Object = New Integer() {4}
                            Dim tcol2 As Object = New Integer() {4}
                            ' {1, 0} for the digit computed by borrowing.
                            Dim linee As Object = New Integer() {1, 0}
                            Dim ris6 As Object = New Object() {ris7}
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 7
                            Dim spln As Object = 5
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If
                    ' The retry repeats "9", column 4, tcol2 4 and linee {1, 0}.
                    Case Is > 1
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"9"}
                        Dim tcol1 As Object = New Integer() {4}
                        Dim tcol2 As Object = New Integer() {4}
                        Dim linee As Object = New Integer() {1, 0}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 7
                        Dim spln As Object = 5
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)

                End Select

            ' Step 6 asks for the hundreds after the exchange.
            Case 6
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' Same wording as step 6 of esercizio09.
                            Dim scrivi As Object = "5. Now indicate how many hundreds remain after the double exchange and write this value where you see the cursor."
                            Dim ris4 As Object = ""
                            Call p_cons8(scrivi, 100, 16, 12, 9, True, ris4, 1)

                            Dim ris7 As Object = "Write the result"
                            ' Hundreds after the exchange: 9.
                            Dim stxl As Object = New String() {"9"}
                            ' Column 3 held the 0 hundreds of 5037, which the exchange turns into
                            ' 9.
                            Dim tcol1 As Object = New Integer() {3}
                            Dim tcol2 As Object = New Integer() {1}
                            ' {1} for the 9 passed through by the exchange.
                            Dim linee As Object = New Integer() {1}
                            Dim ris6 As Object = New Object() {ris7}
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 7
                            Dim spln As Object = 5
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If

                    ' The retry repeats "9", column 3, tcol2 1 and linee {1}.
                    Case Is > 1
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"9"}
                        Dim tcol1 As Object = New Integer() {3}
                        Dim tcol2 As Object = New Integer() {1}
                        Dim linee As Object = New Integer() {1}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 7
                        Dim spln As Object = 5
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)

                End Select

            ' Step 7 asks for the thousands after the exchange.
            Case 7
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            Dim scrivi As Object = "6. Now indicate how many thousands remain after the double exchange and write this value where you see the cursor."
                            Dim ris4 As Object = ""
                            Call p_cons8(scrivi, 100, 16, 12, 9, True, ris4, 1)

                            Dim ris7 As Object = "Write the result"
                            ' Thousands after the exchange: 5 - 1 = 4.
                            Dim stxl As Object = New String() {"4"}
                            ' Column 2 holds the 5 thousands of 5037, rewritten to 4.
                            Dim tcol1 As Object = New Integer() {2}
                            Dim tcol2 As Object = New Integer() {1}
                            ' {0} from New Integer(0) {}, for the digit decreased at the start of
                            ' the exchange.
                            Dim linee As Object = New Integer(0) {}
                            Dim ris6 As Object = New Object() {ris7}
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 7
                            Dim spln As Object = 5
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If

                    ' The retry repeats "4", column 2 and tcol2 1.
                    Case Is > 1
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"4"}
                        Dim tcol1 As Object = New Integer() {2}
                        Dim tcol2 As Object = New Integer() {1}
                        Dim linee As Object = New Integer(0) {}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 7
                        Dim spln As Object = 5
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                End Select

            ' Step 8 removes the hundreds of 2543 on the abacus.
            Case 8
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' 4994 has 9 hundreds, enough for 5.
                            Dim scrivi As Object = "7. Remove the 5 hundreds from the abacus using the mouse buttons and press 'Enter'."
                            Dim eg As Object = spieg_abaco
                            Call p_cons8(scrivi, 100, 18, 12, 9, True, eg, 1)

                            ' 4994 - 500 = 4494.
                            num = 4494

                            ' The check compares against num, now 4494.
                            Call att_abaco_mod_ok2(num, 4, 0, True)
                        End If
                    Case Is > 1
                        ' Retries compare against the 4494 set on the first pass.
                        Call att_abaco_mod_ok2(num, 4, 0, True)
                End Select

            ' Step 9 writes the hundreds digit of the result.
            Case 9
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' 9 minus 5 uses the rewritten 9 hundreds.
                            Dim scrivi As Object = "8. Now do it with numbers: calculate 9 minus 5 and write " &
                                       "the result in the box where you see the cursor."
                            Dim ris4 As Object = ""
                            Call p_cons8(scrivi, 100, 16, 12, 9, True, ris4, 1)

                            ' lin_t(2) is set visible here and again in step 11, only on first
                            ' passes.
                            lin_t(2).Visible = True

                            Dim ris7 As Object = "Write the result"
                            ' Hundreds digit: 9 - 5 = 4.
                            Dim stxl As Object = New String() {"4"}
                            ' Hundreds column 3, with tcol2 4.
                            Dim tcol1 As Object = New Integer() {3}
                            Dim tcol2 As Object = New Integer() {4}
                            Dim linee As Object = New Integer(0) {}
                            Dim ris6 As Object = New Object() {ris7}
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 7
                            Dim spln As Object = 5
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If

                    ' The retry repeats "4", column 3 and tcol2 4.
                    Case Is > 1
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"4"}
                        Dim tcol1 As Object = New Integer() {3}
                        Dim tcol2 As Object = New Integer() {4}
                        Dim linee As Object = New Integer(0) {}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 7
                        Dim spln As Object = 5
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                End Select

            ' Step 10 removes the thousands of 2543, the last abacus move.
            Case 10
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' Removing 2 thousands from 4 needs no exchange.
                            Dim scrivi As Object = "9. Remove the 2 thousands from the abacus using the mouse buttons and press 'Enter'."
                            Dim eg As Object = spieg_abaco
                            Call p_cons8(scrivi, 100, 18, 12, 9, True, eg, 1)

                            ' 4494 - 2000 = 2494, the final result.
                            num = 2494

                            ' num now holds 2494, the final result of 5037 - 2543.
                            Call att_abaco_mod_ok2(num, 4, 0, True)
                        End If
                    Case Is > 1
                        ' Retries compare against the 2494 stored on the first pass.
                        Call att_abaco_mod_ok2(num, 4, 0, True)
                End Select

            ' Step 11 writes the thousands digit of the result.
            Case 11
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' 4 minus 2 uses the thousands rewritten from 5 to 4.
                            Dim scrivi As Object = "10. Now do it with numbers: calculate 4 minus 2 and write the result in the box where you see the cursor."
                            Dim ris4 As Object = ""
                            Call p_cons8(scrivi, 100, 16, 12, 9, True, ris4, 1)

                            ' The same Visible assignment as in step 9. Retries leave it as set.
                            lin_t(2).Visible = True

                            Dim ris7 As Object = "Write the result"
                            ' Thousands digit: 4 - 2 = 2, which completes 2494.
                            Dim stxl As Object = New String() {"2"}
                            ' Thousands column 2, with tcol2 4.
                            Dim tcol1 As Object = New Integer() {2}
                            Dim tcol2 As Object = New Integer() {4}
                            Dim linee As Object = New Integer(0) {}
                            Dim ris6 As Object = New Object() {ris7}
                            Dim ris12 As Object = New Integer(0) {}

                            Dim ts As Object = 1
                            Dim spt As Object = 7
                            Dim spln As Object = 5
                            Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)
                        End If

                    ' The retry repeats "2", column 2 and tcol2 4.
                    Case Is > 1
                        Dim ris7 As Object = "Write the result"
                        Dim stxl As Object = New String() {"2"}
                        Dim tcol1 As Object = New Integer() {2}
                        Dim tcol2 As Object = New Integer() {4}
                        Dim linee As Object = New Integer(0) {}
                        Dim ris6 As Object = New Object() {ris7}
                        Dim ris12 As Object = New Integer(0) {}

                        Dim ts As Object = 1
                        Dim spt As Object = 7
                        Dim spln As Object = 5
                        Call att_operaz_2(stxl, tcol1, tcol2, linee, ris6, ris12, spt, spln, ts)

                End Select

            ' Step 12 closes the exercise.
            Case 12
                Select Case sotto_es
                    Case 1
                        ' A second memorizza call decides the closing branch, as in exercises 7 to
                        ' 9.
                        oggetto = memorizza(, , , , , , , , , , , True)
                        If oggetto = "inizio" Then
                            Dim scrivi As Object = "The operation is finished, you may proceed."
                            Call p_cons1(scrivi)

                            Call att_niente()
                        End If

                    Case Is > 1
                        ' Retries only re-arm att_niente.
                        Call att_niente()
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Exercise 11: 403 - 25 without the abacus. Step 2 collects every digit through a single
    ''' att_operaz_2 call.
    ''' </summary>
    Private Sub esercizio11()
        Dim oggetto As Object
        oggetto = memorizza(, , , , , , , , , , , True)

        ' Two steps, matching eserc(11) = 2: the layout, then one step that collects every answer.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then
                            ' There is no p_abaco call in this exercise. Only the written layout
                            ' is drawn.
                            Call scarica_es()

                            Dim scr_ris_no_ab As Object =
                                 "Perform this subtraction without the help of the abacus, following step by step the instructions you will read on this panel. " &
                                 "Press 'Enter' to start."
                            Dim spieg As Object = ""

                            ' Same opening prompt arguments as the abacus exercises.
                            Call p_cons8(scr_ris_no_ab, 100, 16, 12, 9, True, spieg, 1)

                            ' Seven entries, the same shape as esercizio08: 403 on row 2 and 25 on
                            ' row 3.
                            Dim testo As Object = New String() _
                     {"4", "0", "3", "-", "2", "5", "="}

                            ' The 2 and 5 of 25 take columns 3 and 4, under the 0 and 3 of 403.
                            ' "=" takes column 5.
                            Dim ypo As Object =
                         New Integer() {2, 3, 4, 5, 3, 4, 5}
                            Dim ty As Object =
                         New Integer() {2, 2, 2, 2, 3, 3, 3}
                            Dim ty2 As Object =
                         New Integer() {2, 2, 2}
                            Dim numero As Object =
                         New Integer() {4, 2, 2}
                            ' First entry 4 for the three-digit layout.
                            Dim ll As Object =
                         New Double() {4, 0.7, 0.7}

                            Dim ts As Object = 1

                            ' spz 20, as in the abacus exercises.
                            Dim spz As Object = 20
                            ' spt 6. The att_operaz_2 call in step 2 receives the same 6.
                            Dim spt As Object = 6
                            Dim spln As Object = 5
                            ' 40 is the third argument here, and the lin_t pair below is placed 40
                            ' apart (233 - 193).
                            Call p_operaz(150, 200, 40, 40, spt, spln, testo, ypo, ty, ty2,
                                          numero, ll, spz, ts)

                            ' Top 258 here instead of 245, with Left 233 and 193.
                            lin_t(2).Top = 258 * rsh
                            lin_t(2).Left = 233 * rs
                            lin_t(3).Top = 258 * rsh
                            lin_t(3).Left = 193 * rs
                            ' Step 1 arms att_niente only.
                            Call att_niente()

                        End If
                    Case Is > 1
                        Call att_niente()

                End Select

            ' Step 2 arms all five expected answers in one att_operaz_2 call.
            Case 2
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' The prompt covers the units, 13 - 5. domande holds the four
                            ' questions that follow it.
                            Dim scrivi As Object = "Perform 3 minus 5 by doing the double exchange; " &
                                                     "essentially you calculate 13 minus 5 and then write the result, which is 8."
                            Dim ris0 As Object = ""
                            ' Third argument 16, with an empty explanation.
                            Call p_cons8(scrivi, 100, 16, 12, 9, True, ris0, 1)

                            ' The questions follow this order: rewritten tens, rewritten hundreds,
                            ' then the tens and hundreds subtractions.
                            Dim domande() As Object = New Object() _
                      {"Write how many tens there are after the double exchange.",
                       "Write how many hundreds there are after the double exchange.",
                      "Compute 9 minus 2.",
                      "Compute 3 minus 0."}

                            ' Five expected answers for four questions. The first belongs to the
                            ' prompt shown by p_cons8: 13 - 5 = 8. The rest follow domande in
                            ' order: 9 tens and 3 hundreds after the exchange, then 9 - 2 = 7 and
                            ' 3 - 0 = 3. Read from left, the result is 378 = 403 - 25.
                            Dim risposte As Object = New String() _
                                                  {"8", "9", "3", "7", "3"}
                            ' One tcol1 and one tcol2 value per answer, by position. tcol1 uses
                            ' the ypo column numbers: units are column 4, tens 3, hundreds 2, and
                            ' the last two answers are tens and hundreds again. tcol2 is 1 for the
                            ' two digits rewritten by the exchange and 4 for digits of the result.
                            Dim tcol1 As Object = New Integer() {4, 3, 2, 3, 2}
                            ' Worked pair: the third answer is "3" in column 2 with tcol2 1, the
                            ' hundreds rewritten from 4. The fifth answer is also "3" in column 2,
                            ' but with tcol2 4, the result digit 3 - 0.
                            Dim tcol2 As Object = New Integer() {4, 1, 1, 4, 4}

                            ' Zero-based positions in risposte of the two entries whose tcol2
                            ' is 1: position 1 holds the tens and position 2 the hundreds
                            ' rewritten by the exchange. Inserting answers before them shifts both
                            ' numbers.
                            Dim linee As Object = New Integer() {1, 2}
                            ' frasi refers to the same array as domande. Assigning an array to
                            ' another variable shares it and does not copy it.
                            Dim frasi As Object = domande


                            ' One entry per question in domande, four here.
                            Dim ab As Object =
                      New Integer() {1, 2, 3, 4}

                            ' singolar is 1, the same value that the single-answer steps pass as
                            ' ts in ninth place.
                            Dim singolar As Object = 1

                            ' spt 6 matches the p_operaz call in step 1.
                            Dim spt As Object = 6
                            Dim spln As Object = 5

                            ' Unlike the single-answer steps, linee holds two positions and the
                            ' fifth argument is the question list.
                            Call att_operaz_2(risposte, tcol1, tcol2, linee, frasi, ab, spt, spln, singolar)

                        End If
                    ' The retry rebuilds every array, because Case 1's locals are scoped to its If
                    ' block.
                    Case Is > 1
                        ' The same four question texts as on the first pass.
                        Dim domande() As Object = New Object() _
                 {"Write how many tens there are after the double exchange.",
                  "Write how many hundreds there are after the double exchange.",
                 "Compute 9 minus 2.", "Compute 3 minus 0."}

                        ' Must match the first-pass risposte entry for entry: 8, 9, 3, 7, 3.
                        Dim risposte As Object = New String() _
                                     {"8", "9", "3", "7", "3"}

                        Dim tcol1 As Object = New Integer() {4, 3, 2, 3, 2}
                        Dim tcol2 As Object = New Integer() {4, 1, 1, 4, 4}
                        Dim frasi As Object = domande
                        ' The same positions {1, 2} as on the first pass.
                        Dim linee As Object = New Integer() {1, 2}

                        ' One entry per question, four here, as on the first pass.
                        Dim ab As Object =
                     New Integer() {1, 2, 3, 4}

                        Dim singolar As Object = 1

                        Dim spt As Object = 6
                        Dim spln As Object = 5

                        ' Same argument order as the first pass, with frasi and ab in fifth and
                        ' sixth place.
                        Call att_operaz_2(risposte, tcol1, tcol2, linee, frasi, ab, spt, spln, singolar)

                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 12: 3403 - 225 = 3178. The exchange for the units passes through the empty tens and
    ''' takes from the hundreds, which go from 4 to 3.
    ''' </summary>
    Private Sub esercizio12()
        Dim oggetto As Object
        oggetto = memorizza(, , , , , , , , , , , True)

        ' Two steps, matching eserc(12) = 2.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then
                            ' Only step 1 calls scarica_es.
                            Call scarica_es()

                            Dim scr_ris_no_ab As Object =
                                 "Perform this subtraction without the help of the abacus, following step by step the instructions you will read on this panel. " &
                                 "Press 'Enter' to start."
                            Dim spieg As Object = ""

                            Call p_cons8(scr_ris_no_ab, 100, 16, 12, 9, True, spieg, 1)

                            ' Nine entries: 3403 in columns 2 to 5 with "-", then 225 in columns 3
                            ' to 5 with "=".
                            Dim testo As Object = New String() _
                     {"3", "4", "0", "3", "-", "2", "2", "5", "="}

                            ' Same column pattern as esercizio09: the three-digit subtrahend
                            ' starts at column 3.
                            Dim ypo As Object =
                         New Integer() {2, 3, 4, 5, 6, 3, 4, 5, 6}
                            Dim ty As Object =
                         New Integer() {2, 2, 2, 2, 2, 3, 3, 3, 3}
                            Dim ty2 As Object =
                         New Integer() {2, 2, 2}
                            Dim numero As Object =
                         New Integer() {4, 2, 2}
                            ' First entry 5 for the four-digit layout.
                            Dim ll As Object =
                         New Double() {5, 0.7, 0.7}

                            Dim ts As Object = 1

                            ' spz 22, between the 20 of esercizio11 and the 24 of esercizio13 and
                            ' esercizio14.
                            Dim spz As Object = 22
                            ' spt 7, repeated in the step 2 call.
                            Dim spt As Object = 7
                            Dim spln As Object = 5
                            ' Same origin and spacing as esercizio11: 150, 200 and 40, 40.
                            Call p_operaz(150, 200, 40, 40, spt, spln, testo, ypo, ty, ty2,
                                          numero, ll, spz, ts)

                            ' 40 apart (273 - 233), matching the third argument of p_operaz.
                            lin_t(2).Top = 258 * rsh
                            ' Left 273 and 233 here, 40 to the right of the 233/193 pair used in
                            ' esercizio11, esercizio13 and esercizio14.
                            lin_t(2).Left = 273 * rs
                            lin_t(3).Top = 258 * rsh
                            lin_t(3).Left = 233 * rs
                            ' Step 1 arms att_niente only.
                            Call att_niente()

                        End If
                    Case Is > 1
                        Call att_niente()

                End Select

            ' Step 2 arms all six expected answers at once.
            Case 2
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' Same prompt as esercizio11, since 3403 also ends in 03 and 225 ends
                            ' in 5.
                            Dim scrivi As Object = "Perform 3 minus 5 by doing the double exchange; " &
                                                     "essentially you calculate 13 minus 5 and then write the result, which is 8."
                            Dim ris0 As Object = ""
                            Call p_cons8(scrivi, 100, 16, 12, 9, True, ris0, 1)

                            ' Five questions, one more than esercizio11, for the thousands digit.
                            Dim domande() As Object = New Object() _
                      {"Write how many tens there are after the double exchange.",
                       "Write how many hundreds there are after the double exchange.",
                      "Compute 9 minus 2.",
                      "Compute 3 minus 2.",
                      "Compute 3 minus 0."}

                            ' 13 - 5 = 8, then 9 tens and 3 hundreds after the exchange, then 9 -
                            ' 2 = 7, 3 - 2 = 1 and 3 - 0 = 3 thousands, giving 3178. The first
                            ' answer goes with the p_cons8 prompt and the other five with domande.
                            Dim risposte As Object = New String() _
                                                  {"8", "9", "3", "7", "1", "3"}
                            ' Four-digit layout: units in column 5, thousands in column 2.
                            Dim tcol1 As Object = New Integer() {5, 4, 3, 4, 3, 2}
                            ' Worked: position 1 is "9" in column 4, the tens of 3403 rewritten
                            ' from 0. Position 2 is "3" in column 3, the hundreds rewritten from
                            ' 4. Both carry tcol2 1.
                            Dim tcol2 As Object = New Integer() {4, 1, 1, 4, 4, 4}

                            ' {1, 2}, as in esercizio11: the prompt answer still comes first, so
                            ' the rewritten digits keep the same positions.
                            Dim linee As Object = New Integer() {1, 2}
                            ' frasi and domande are the same array.
                            Dim frasi As Object = domande


                            ' Five entries for the five questions in domande.
                            Dim ab As Object =
                      New Integer() {1, 2, 3, 4, 5}

                            Dim singolar As Object = 1

                            ' spt 7 matches the p_operaz call in step 1.
                            Dim spt As Object = 7
                            Dim spln As Object = 5

                            ' Same call shape as esercizio11, with six answers instead of five.
                            Call att_operaz_2(risposte, tcol1, tcol2, linee, frasi, ab, spt, spln, singolar)

                        End If
                    ' The retry rebuilds every array with the same contents as the first pass.
                    Case Is > 1
                        Dim domande() As Object = New Object() _
                 {"Write how many tens there are after the double exchange.",
                  "Write how many hundreds there are after the double exchange.",
                  "Compute 9 minus 2.",
                  "Compute 3 minus 2.",
                  "Compute 3 minus 0."}

                        ' Same six answers as the first pass: 8, 9, 3, 7, 1, 3.
                        Dim risposte As Object = New String() _
                                     {"8", "9", "3", "7", "1", "3"}

                        Dim tcol1 As Object = New Integer() {5, 4, 3, 4, 3, 2}
                        Dim tcol2 As Object = New Integer() {4, 1, 1, 4, 4, 4}
                        Dim frasi As Object = domande
                        ' The same positions {1, 2} as on the first pass.
                        Dim linee As Object = New Integer() {1, 2}

                        Dim ab As Object =
                     New Integer() {1, 2, 3, 4, 5}

                        Dim singolar As Object = 1

                        Dim spt As Object = 7
                        Dim spln As Object = 5

                        ' The retry call matches the first pass argument for argument.
                        Call att_operaz_2(risposte, tcol1, tcol2, linee, frasi, ab, spt, spln, singolar)

                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercise 13: 4006 - 1224 = 2782. The tens borrow through the empty hundreds from the
    ''' thousands.
    ''' </summary>
    Private Sub esercizio13()
        Dim oggetto As Object
        oggetto = memorizza(, , , , , , , , , , , True)

        ' Two steps, matching eserc(13) = 2.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then
                            ' Only step 1 calls scarica_es.
                            Call scarica_es()

                            Dim scr_ris_no_ab As Object =
                                 "Perform this subtraction without the help of the abacus, following step by step the instructions you will read on this panel. " &
                                 "Press 'Enter' to start."
                            Dim spieg As Object = ""

                            Call p_cons8(scr_ris_no_ab, 100, 16, 12, 9, True, spieg, 1)

                            ' Ten entries: both numbers have four digits, so each row has five
                            ' entries.
                            Dim testo As Object = New String() _
                     {"4", "0", "0", "6", "-", "1", "2", "2", "4", "="}

                            ' Both rows use columns 2 to 6, as in esercizio10.
                            Dim ypo As Object =
                         New Integer() {2, 3, 4, 5, 6, 2, 3, 4, 5, 6}
                            Dim ty As Object =
                         New Integer() {2, 2, 2, 2, 2, 3, 3, 3, 3, 3}
                            Dim ty2 As Object =
                         New Integer() {2, 2, 2}
                            Dim numero As Object =
                         New Integer() {4, 2, 2}
                            ' First entry 5 for the four-digit layout.
                            Dim ll As Object =
                         New Double() {5, 0.7, 0.7}

                            Dim ts As Object = 1

                            ' spz 24, shared with esercizio14.
                            Dim spz As Object = 24
                            Dim spt As Object = 7
                            Dim spln As Object = 5
                            ' Same origin and spacing as esercizio11 and esercizio12.
                            Call p_operaz(150, 200, 40, 40, spt, spln, testo, ypo, ty, ty2,
                                          numero, ll, spz, ts)

                            ' lin_t(1) is brought to the front before lin_t(2) and lin_t(3) are
                            ' placed. esercizio11 and esercizio12 do not make this call.
                            lin_t(1).BringToFront()
                            ' Same Top and Left values as esercizio11: 258, with 233 and 193.
                            lin_t(2).Top = 258 * rsh
                            lin_t(2).Left = 233 * rs
                            lin_t(3).Top = 258 * rsh
                            lin_t(3).Left = 193 * rs
                            ' Step 1 arms att_niente only.
                            Call att_niente()

                        End If
                    Case Is > 1
                        Call att_niente()

                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' The units come first: 6 minus 4 needs no exchange, so the prompt is
                            ' a plain subtraction.
                            Dim scrivi As Object = "Compute 6 minus 4."
                            Dim ris0 As Object = ""
                            ' Third argument 16 with an empty explanation, as in the other
                            ' multi-answer steps.
                            Call p_cons8(scrivi, 100, 16, 12, 9, True, ris0, 1)

                            ' The exchange question is the first entry of domande, because the
                            ' prompt asks for the units, which need no exchange (6 - 4).
                            Dim domande() As Object = New Object() _
                             {"Perform 0 minus 2 by doing the double exchange; essentially you calculate 10 minus 2 " &
                              "and then write the result, which is 8.",
                              "Write how many hundreds there are after the double exchange.",
                              "Write how many thousands there are after the double exchange.",
                               "Compute 9 minus 2.",
                               "Compute 3 minus 1."}

                            ' 6 - 4 = 2 units, then 10 - 2 = 8 tens, then 9 hundreds and 3
                            ' thousands after the exchange, then 9 - 2 = 7 hundreds and 3 - 1 = 2
                            ' thousands: 2782.
                            Dim risposte As Object = New String() _
                                                  {"2", "8", "9", "3", "7", "2"}
                            ' Column 5 for the units, 4 for the tens, 3 for the hundreds and 2 for
                            ' the thousands. The last two answers return to columns 3 and 2.
                            Dim tcol1 As Object = New Integer() {5, 4, 3, 2, 3, 2}
                            ' Worked pair: position 2 is "9" in column 3 with tcol2 1, the
                            ' hundreds rewritten from 0. Position 4 is "7" in the same column with
                            ' tcol2 4, the result digit 9 - 2.
                            Dim tcol2 As Object = New Integer() {4, 4, 1, 1, 4, 4}

                            ' Zero-based positions 2 and 3 are the hundreds and thousands
                            ' rewritten by the exchange, the entries with tcol2 = 1. They sit one
                            ' place later than in esercizio11 and esercizio12 because the units
                            ' answer, 6 - 4, comes first here.
                            Dim linee As Object = New Integer() {2, 3}
                            ' frasi and domande are the same array.
                            Dim frasi As Object = domande


                            ' Five questions in domande, five entries in ab.
                            Dim ab As Object =
                                       New Integer() {1, 2, 3, 4, 5}

                            Dim singolar As Object = 1

                            ' spt 7 matches the p_operaz call in step 1.
                            Dim spt As Object = 7
                            Dim spln As Object = 5

                            ' One call arms all six answers: 2, 8, 9, 3, 7, 2.
                            Call att_operaz_2(risposte, tcol1, tcol2, linee, frasi, ab, spt, spln, singolar)

                        End If
                    ' The retry rebuilds every array with the first-pass contents.
                    Case Is > 1
                        Dim domande() As Object = New Object() _
                             {"Perform 0 minus 2 by doing the double exchange; essentially you calculate 10 minus 2 " &
                              "and then write the result, which is 8.",
                              "Write how many hundreds there are after the double exchange.",
                              "Write how many thousands there are after the double exchange.",
                               "Compute 9 minus 2.",
                               "Compute 3 minus 1."}


                        ' Same answers as the first pass, in the same order.
                        Dim risposte As Object = New String() _
                                     {"2", "8", "9", "3", "7", "2"}

                        Dim tcol1 As Object = New Integer() {5, 4, 3, 2, 3, 2}
                        Dim tcol2 As Object = New Integer() {4, 4, 1, 1, 4, 4}
                        Dim frasi As Object = domande
                        ' The same positions {2, 3} as on the first pass.
                        Dim linee As Object = New Integer() {2, 3}

                        Dim ab As Object =
                     New Integer() {1, 2, 3, 4, 5}

                        Dim singolar As Object = 1

                        Dim spt As Object = 7
                        Dim spln As Object = 5

                        ' The retry call matches the first pass argument for argument.
                        Call att_operaz_2(risposte, tcol1, tcol2, linee, frasi, ab, spt, spln, singolar)

                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 14: 5037 - 2364 = 2673, with the same step layout as exercise 13.
    ''' </summary>
    Private Sub esercizio14()
        Dim oggetto As Object
        oggetto = memorizza(, , , , , , , , , , , True)

        ' Two steps, matching eserc(14) = 2.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then
                            ' Only step 1 calls scarica_es.
                            Call scarica_es()

                            Dim scr_ris_no_ab As Object =
                                 "Perform this subtraction without the help of the abacus, following step by step the instructions you will read on this panel. " &
                                 "Press 'Enter' to start."
                            Dim spieg As Object = ""

                            Call p_cons8(scr_ris_no_ab, 100, 16, 12, 9, True, spieg, 1)

                            ' 5037 over 2364: the same minuend as esercizio10 with a different
                            ' subtrahend.
                            Dim testo As Object = New String() _
                     {"5", "0", "3", "7", "-", "2", "3", "6", "4", "="}

                            ' Both rows use columns 2 to 6, since both numbers have four digits.
                            Dim ypo As Object =
                         New Integer() {2, 3, 4, 5, 6, 2, 3, 4, 5, 6}
                            Dim ty As Object =
                         New Integer() {2, 2, 2, 2, 2, 3, 3, 3, 3, 3}
                            Dim ty2 As Object =
                         New Integer() {2, 2, 2}
                            Dim numero As Object =
                         New Integer() {4, 2, 2}
                            ' First entry 5 for the four-digit layout.
                            Dim ll As Object =
                         New Double() {5, 0.7, 0.7}

                            Dim ts As Object = 1

                            ' spz 24, as in esercizio13.
                            Dim spz As Object = 24
                            Dim spt As Object = 7
                            Dim spln As Object = 5
                            Call p_operaz(150, 200, 40, 40, spt, spln, testo, ypo, ty, ty2,
                                          numero, ll, spz, ts)

                            ' lin_t(1) is brought to the front, as in esercizio13.
                            lin_t(1).BringToFront()
                            ' The same Top and Left values as esercizio13.
                            lin_t(2).Top = 258 * rsh
                            lin_t(2).Left = 233 * rs
                            lin_t(3).Top = 258 * rsh
                            lin_t(3).Left = 193 * rs
                            ' Step 1 arms att_niente only.
                            Call att_niente()

                        End If
                    Case Is > 1
                        Call att_niente()

                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If oggetto = "inizio" Then

                            ' 7 minus 4 for the units needs no exchange.
                            Dim scrivi As Object = "Compute 7 minus 4."
                            Dim ris0 As Object = ""
                            Call p_cons8(scrivi, 100, 16, 12, 9, True, ris0, 1)

                            ' 3 minus 6 in the tens forces the exchange through the empty
                            ' hundreds, taking one of the 5 thousands.
                            Dim domande() As Object = New Object() _
                             {"Perform 3 minus 6 by doing the double exchange; essentially you calculate 13 minus 6 " &
                              "and then write the result, which is 7.",
                              "Write how many hundreds there are after the double exchange.",
                              "Write how many thousands there are after the double exchange.",
                               "Compute 9 minus 3.",
                               "Compute 4 minus 2."}

                            ' 7 - 4 = 3, 13 - 6 = 7, then 9 hundreds and 4 thousands after the
                            ' exchange, then 9 - 3 = 6 and 4 - 2 = 2: 2673.
                            Dim risposte As Object = New String() _
                                                  {"3", "7", "9", "4", "6", "2"}
                            ' The columns follow esercizio13 exactly, since the exchange again
                            ' starts at the tens.
                            Dim tcol1 As Object = New Integer() {5, 4, 3, 2, 3, 2}
                            ' Worked pair: position 3 is "4" in column 2 with tcol2 1, the
                            ' thousands rewritten from 5. Position 5 is "2" in column 2 with tcol2
                            ' 4, the result digit 4 - 2.
                            Dim tcol2 As Object = New Integer() {4, 4, 1, 1, 4, 4}

                            ' Zero-based positions 2 and 3, the hundreds and thousands with tcol2
                            ' = 1, as in exercise 13.
                            Dim linee As Object = New Integer() {2, 3}
                            Dim frasi As Object = domande


                            ' Five entries for five questions.
                            Dim ab As Object =
                                       New Integer() {1, 2, 3, 4, 5}

                            Dim singolar As Object = 1

                            Dim spt As Object = 7
                            Dim spln As Object = 5

                            ' One call arms the six answers 3, 7, 9, 4, 6, 2.
                            Call att_operaz_2(risposte, tcol1, tcol2, linee, frasi, ab, spt, spln, singolar)

                        End If
                    ' The retry rebuilds every array with the first-pass contents.
                    Case Is > 1
                        Dim domande() As Object = New Object() _
                             {"Perform 3 minus 6 by doing the double exchange; essentially you calculate 13 minus 6 " &
                              "and then write the result, which is 7.",
                              "Write how many hundreds there are after the double exchange.",
                              "Write how many thousands there are after the double exchange.",
                               "Compute 9 minus 3.",
                               "Compute 4 minus 2."}


                        ' Must match the first-pass answers entry for entry.
                        Dim risposte As Object = New String() _
                                     {"3", "7", "9", "4", "6", "2"}

                        Dim tcol1 As Object = New Integer() {5, 4, 3, 2, 3, 2}
                        Dim tcol2 As Object = New Integer() {4, 4, 1, 1, 4, 4}
                        Dim frasi As Object = domande
                        Dim linee As Object = New Integer() {2, 3}

                        Dim ab As Object =
                     New Integer() {1, 2, 3, 4, 5}

                        Dim singolar As Object = 1

                        Dim spt As Object = 7
                        Dim spln As Object = 5

                        ' The retry call matches the first pass argument for argument.
                        Call att_operaz_2(risposte, tcol1, tcol2, linee, frasi, ab, spt, spln, singolar)

                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Branches on whether MainForm.rit is visible. When it is hidden, only p_schermo is called.
    ''' When it is shown, n_intervento goes back to 0, scarica_tutto is called, and the current
    ''' exercise is entered again through ritorno.
    ''' </summary>
    Public Sub inizio()

        Dim lib3 As Boolean
        lib3 = True

        ' lib3 is set to True just above and never changed, so Case lib3 acts as Case True.
        ' Together the two cases cover both values of Visible.
        Select Case MainForm.rit.Visible
            ' Case False is tested first. A hidden rit therefore only calls p_schermo and leaves
            ' n_intervento and the exercise position untouched.
            Case False
                Call p_schermo()

            Case lib3
                ' Reset before scarica_tutto and ritorno, so both run with n_intervento at 0.
                n_intervento = 0
                ' scarica_tutto runs before ritorno, so the exercise entered next sees whatever
                ' that call has done.
                Call scarica_tutto()
                ' inizio changes neither esercx, ne nor sotto_es, so ritorno enters the same
                ' exercise and step again.
                Call ritorno()
        End Select

    End Sub

    ''' <summary>
    ''' Sets the step count of every exercise and puts the position back at exercise 1, step 1,
    ''' first pass. Each eserc(k) equals the highest ne Case handled in the esercizioNN with the
    ''' same k. For example, eserc(7) is 10 because esercizio07 has Case 1 to 10, and eserc(5) is 2
    ''' because esercizio05 has Case 1, 2. Adding or removing a step Case in an exercise means
    ''' keeping the matching value here in step with it.
    ''' </summary>
    Public Sub prep_int()
        'dichiara numero di esercizi
        eserc(1) = 2
        ' Two steps each for esercizio01 and esercizio02: the abacus move and then the question
        ' panel.
        eserc(2) = 2
        ' esercizio03 and esercizio04 handle only Case 1.
        eserc(3) = 1
        eserc(4) = 1
        ' esercizio05 and esercizio06 cover both values with a single Case 1, 2.
        eserc(5) = 2
        eserc(6) = 2
        ' esercizio07 needs 1 setup step, 3 abacus moves, 5 digit steps and 1 closing step: 1 + 3
        ' + 5 + 1 = 10.
        eserc(7) = 10
        ' esercizio08 needs 1 + 2 + 5 + 1 = 9, one abacus move fewer than esercizio07.
        eserc(8) = 9
        ' esercizio09 needs 1 setup step, 3 abacus moves, 6 digit steps and 1 closing step: 11.
        eserc(9) = 11
        ' esercizio10 needs 1 setup step, 4 abacus moves, 6 digit steps and 1 closing step: 12.
        eserc(10) = 12

        ' Exercises 11 to 14 each have a layout step and one multi-answer step. Across all
        ' fourteen exercises the step counts add up to 60.
        eserc(11) = 2
        eserc(12) = 2
        eserc(13) = 2
        eserc(14) = 2

        ' Equals the last Case in ritorno, 14. The remaining-exercise counter in ritorno is
        ' computed from it.
        ult_eserc = 14

        ' These start values make the first pass of Case 1 in esercizio01 the first branch
        ' reached, which is where scarica_es and the opening abacus are called.
        esercx = 1
        ' With ne = 1 and sotto_es = 1, the next ritorno call runs the first pass of step 1.
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0

        ' prep_intervento runs last, after every step count and position value above is in place.
        Call prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry to ritorno, which is Private to this module.
    ''' </summary>
    Public Sub ritorno_int()
        ' Nothing is added before or after the call, so the counter update and the dispatch are
        ' exactly those of ritorno.
        Call ritorno()
    End Sub

    ''' <summary>
    ''' Updates the counter, then enters the exercise selected by esercx. Each exercise reads ne and
    ''' sotto_es itself to decide which step and pass to run.
    ''' </summary>
    Private Sub ritorno()

        ' Counter of exercises still to come: ult_eserc - esercx. It shows 14 - 1 = 13 during the
        ' first exercise and 14 - 14 = 0 during the last one.
        MainForm.conta_es.text = ult_eserc - esercx

        ' There is no Case Else, so an esercx outside 1 to 14 runs no exercise. The counter above
        ' is still updated; esercx = 15 would show -1.
        Select Case esercx

            ' Each Case k calls the esercizio method numbered k in two digits, so esercx and the
            ' eserc index refer to the same exercise.
            Case 1
                Call esercizio01()

            Case 2
                Call esercizio02()

            Case 3
                ' The two single-step table exercises.
                Call esercizio03()
            Case 4
                Call esercizio04()
            Case 5
                ' esercizio05 and esercizio06 each run two subtractions from a shared block.
                Call esercizio05()
            Case 6
                Call esercizio06()
            Case 7
                ' Exercises 7 to 10 pair the abacus with the written layout drawn at 350, 200.
                Call esercizio07()

            Case 8
                Call esercizio08()

            Case 9
                Call esercizio09()
            Case 10
                Call esercizio10()
            Case 11
                ' Exercises 11 to 14 use only the written layout, drawn at 150, 200 with spacing
                ' 40.
                Call esercizio11()

            Case 12
                Call esercizio12()

            Case 13
                Call esercizio13()

            Case 14
                ' 14 is the last Case and equals ult_eserc, so the counter reads 0 here.
                Call esercizio14()

        End Select

    End Sub
End Module
