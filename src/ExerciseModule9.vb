''' <summary>
''' Runs a sequence of subtraction exercises one step at a time, using an abacus, a column grid and
''' answer boxes. prep_int fills eserc with per-exercise figures, sets ult_eserc to 10 and puts
''' esercx, ne and sotto_es back to 1. inizio then either calls ScreenSetup.p_schermo, or resets
''' n_intervento, clears everything and calls ritorno. ritorno writes ult_eserc minus esercx into
''' MainForm.conta_es and calls the esercizioNN matching esercx, which picks its step on ne and then
''' on sotto_es. A step's first pass, when memorizza returns "inizio", writes the panel text, may
''' clear and build the abacus or grid, and arms a check; passes with sotto_es above 1 only arm that
''' check again, and the later steps of exercises 3 to 8 rely on what their step 1 drew.
''' </summary>
Module ExerciseModule9
    ''' <summary>
    ''' Runs the current step of exercise 1, which has twelve steps chosen by ne. Odd steps have the
    ''' pupil subtract on the abacus. Each even step asks two multiple-choice questions about the
    ''' exchange the pupil just made.
    ''' </summary>
    Private Sub esercizio01()
        ' Both memorizza calls run on every entry, before ne is looked at. They therefore happen
        ' even when ne matches none of the Cases below and the procedure ends without drawing
        ' anything.
        Dim stato_es As Object
        ' The two calls pass the same nineteen arguments except for the position of True: twelfth
        ' for stato_es and fourteenth for sotto_es_finito. Every procedure in this module that
        ' reads stato_es uses the twelfth-position form, so a new exercise should copy this call
        ' exactly.
        stato_es = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Dim sotto_es_finito As Object
        ' The fourteenth-position form of memorizza is called only here and in esercizio02. The
        ' guided exercises 3 to 10 read only stato_es.
        sotto_es_finito = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
        ' Odd and even values of ne pair up. Each odd step sets up a subtraction and the even step
        ' after it asks about that same subtraction. Adding a subtraction means adding both a case
        ' here and the matching slots in the Choose lists below.
        Select Case ne
            ' All six odd values run the same code. Only the panel text, the starting number and
            ' the expected difference change with ne, and they come from separate If blocks and
            ' Choose lists, each keyed on ne.
            Case 1, 3, 5, 7, 9, 11
                ' A sotto_es of 1 takes the build path and anything above 1 takes the re-arm path.
                ' A sotto_es of 0 or below matches neither Case, so that call does nothing at all.
                ' The same two-way split on sotto_es is used by every step in the module.
                Select Case sotto_es
                    Case 1
                        ' The screen is built only when stato_es reads "inizio". When sotto_es is
                        ' above 1, only the abacus check is armed again, so the texts and abacus
                        ' from the first pass are reused.
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            ' scarica_es is called only in the odd steps. The even steps build no
                            ' abacus of their own, and their questions refer to the abacus left by
                            ' the odd step before them.
                            GeneralHelpers.scarica_es()
                            ' The six If blocks are independent rather than chained with ElseIf.
                            ' ne has a single value, so at most one of them assigns testo1 on a
                            ' given call.
                            If ne = 1 Then
                                ' The "(6 tasks)" in this text counts the six odd steps, 1, 3, 5,
                                ' 7, 9 and 11, each of which asks for one subtraction on the
                                ' abacus.
                                testo1 = "From the number 45 represented with the abacus, remove 7 units. Attention! To remove 7 units you must right‑click 7 times on the white units tag (6 tasks)."
                            End If
                            If ne = 3 Then
                                ' This is the first subtraction whose subtrahend has tens. The
                                ' text orders units before tens, the same order the guided
                                ' exercises 3 to 6 follow in their numbered steps.
                                testo1 = "From 45 remove 27. Attention! First you must remove 7 units and then remove 2 tens."
                            End If
                            If ne = 5 Then
                                testo1 = "From 73 remove 36."
                            End If
                            If ne = 7 Then
                                testo1 = "From 136 remove 54."
                            End If
                            If ne = 9 Then
                                ' From ne = 9 the text no longer says in which order to remove
                                ' units and tens. The value handed to the abacus check below is
                                ' still only the final difference, 192 here.
                                testo1 = "Perform this subtraction with the abacus: 236–44."
                            End If
                            If ne = 11 Then
                                testo1 = "Perform this subtraction: 576–248."
                            End If
                            Dim ris1 As Object
                            ' ris1 gets the same prep_testo value for all six odd steps. It is the
                            ' seventh argument of p_cons8, the slot where the even steps pass
                            ' their own ris1.
                            ris1 = prep_testo.spieg_abaco_mod_ok2
                            ' Every odd ne from 1 to 11 sets testo1 in one of the If blocks above.
                            ' A new odd ne without its own text would pass Nothing here.
                            prep_cons.p_cons8(testo1, 80, 12, 12, 9, True, ris1, 1)
                            Dim num As Object
                            ' Choose is 1-based on ne. The zeros in even positions are never
                            ' reached, because this branch runs only for odd ne. They hold the
                            ' slots so that position still equals ne.
                            num = Choose(ne, 45, 0, 45, 0, 73, 0, 136, 0, 236, 0, 576, 0)
                            ' p_abaco receives the starting number as its last argument, with the
                            ' pair 3, 0 in fifth and sixth place. att_abaco_mod_ok2 below gets the
                            ' same 3, 0 pair right after its target value, so the two calls should
                            ' change together.
                            prep_blocch_abaco.p_abaco(300, 350, 30, 420, 3, 0, num)
                            Dim num_v As Object
                            ' num_v is the difference each subtraction should leave on the abacus,
                            ' one per odd ne: 45-7=38, 45-27=18, 73-36=37, 136-54=82, 236-44=192,
                            ' 576-248=328. If a starting number in the list above changes, the
                            ' value at the same position here must change with it.
                            num_v = Choose(ne, 38, 0, 18, 0, 37, 0, 82, 0, 192, 0, 328, 0)
                            ' The check is armed only after p_abaco has run. It receives the
                            ' difference, for example 38 when ne = 1, not the amount to remove
                            ' (7), so the pupil's final abacus value is what it is given to
                            ' compare against.
                            attiva_blocch_abaco_carte.att_abaco_mod_ok2(num_v, 3, 0, True)
                        End If
                    Case Is > 1
                        ' The local num and num_v of the Case 1 branch are out of scope here, so
                        ' the difference is taken again from the same list.
                        attiva_blocch_abaco_carte.att_abaco_mod_ok2(Choose(ne, 38, 0, 18, 0, 37, 0, 82, 0, 192, 0, 328, 0), 3, 0, True)
                End Select
            ' Even steps call neither scarica_es nor p_abaco. They add question labels and answer
            ' choices beside the abacus that is already on screen.
            Case 2, 4, 6, 8, 10, 12
                Select Case sotto_es
                    Case 1
                        ' As in the odd steps, the labels and answer choices are built only on the
                        ' "inizio" pass. A pass with sotto_es 1 and any other state arms nothing
                        ' in this step.
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim ris1 As Object
                            ' One shared instruction serves all six even steps. Only the two
                            ' question labels picked by ne below vary between them.
                            testo1 = "Answer the questions written next to the abacus by choosing the correct answer."
                            ' ris1 is set only for ne = 2. For ne 4 to 12 it stays Nothing when
                            ' passed to p_cons8.
                            If ne = 2 Then
                                ris1 = "The same instruction will be repeated 6 times"
                            End If
                            ' Compared with the odd steps, p_cons8 gets 16 instead of 12 as its
                            ' third argument and 3 instead of 1 as its last; the second argument,
                            ' 80, stays the same. The guided steps of exercises 3 to 8 also pass 3
                            ' as the last argument.
                            prep_cons.p_cons8(testo1, 80, 16, 12, 9, True, ris1, 3)
                            Dim lab1 As Object
                            ' Four label texts are built on every even step. vet_lab1 and vet_lab2
                            ' below then pick either the units pair, lab1 and lab2, or the tens
                            ' pair, lab3 and lab4, depending on which rod ran out in the
                            ' subtraction before.
                            lab1 = "What happened when there were no more beads to remove on the units rod?"
                            Dim lab2 As Object
                            lab2 = "After the EXCHANGE, how many tens were left?"
                            Dim lab3 As Object
                            lab3 = "What happened when there were no more beads to remove on the tens rod?"
                            Dim lab4 As Object
                            lab4 = "After the EXCHANGE, how many hundreds were left?"
                            Dim vet_lab1 As Object
                            Dim vet_lab2 As Object
                            ' This Choose has thirteen entries but is indexed by ne from 1 to 12.
                            ' Odd positions are unreachable here. ne 2, 4, 6 and 12 ask about
                            ' exchanging a ten, because 45-7, 45-27, 73-36 and 576-248 run out of
                            ' units. ne 8 and 10 ask about exchanging a hundred, because 136-54
                            ' and 236-44 run out of tens.
                            vet_lab1 = Choose(ne, Nothing, lab1, Nothing, lab1, Nothing, lab1, Nothing, lab3, Nothing, lab3, Nothing, lab1, Nothing)
                            ' The second label follows the same pattern as vet_lab1. A units
                            ' exchange is followed by "how many tens", and a tens exchange by "how
                            ' many hundreds".
                            vet_lab2 = Choose(ne, Nothing, lab2, Nothing, lab2, Nothing, lab2, Nothing, lab4, Nothing, lab4, Nothing, lab2, Nothing)
                            ' vet_x and vet_y carry one value each, 70 and 250. vet_lab carries
                            ' two labels, and the calc_posx and calc_posy results below are
                            ' requested for two items.
                            Dim vet_x(0) As Integer
                            vet_x(0) = 70
                            Dim vet_y(0) As Integer
                            vet_y(0) = 250
                            ' The array holds exactly two labels, one per question. p_c_6 below
                            ' sets up the answer choices for each of them, and att_risposte_c
                            ' expects one correct answer per label.
                            Dim vet_lab(1) As Object
                            vet_lab(0) = vet_lab1
                            vet_lab(1) = vet_lab2
                            Dim vet_x_cas As Object
                            ' The third argument, 2, matches the two labels in vet_lab, just as
                            ' exercise 2 passes 4 for its four questions. Adding a third question
                            ' here would mean raising this count and the matching calc_posy count.
                            vet_x_cas = GeneralHelpers.calc_posx(310, 200, 2, 1)
                            Dim vet_y_cas As Object
                            vet_y_cas = GeneralHelpers.calc_posy(150, 150, 2, 1)
                            Dim vet_font(0) As Font
                            ' The point size is 12 multiplied by rsh, the same expression exercise
                            ' 2 uses for its question font.
                            vet_font(0) = New Font("arial", 12 * rsh, FontStyle.Bold)
                            Dim vet_dis_tipo(0) As Integer
                            vet_dis_tipo(0) = 1
                            Dim n_linee(0) As Integer
                            ' vet_dis_tipo and n_linee are one-element arrays that both hold 1.
                            ' They are passed seventh and eighth to p_l1_11.
                            n_linee(0) = 1
                            Dim col_cas1(0) As Color
                            ' col_cas1 and col_cas2 go to p_l1_11 as its last two arguments, in
                            ' that order. Both are Color arrays, so swapping them would still
                            ' compile.
                            col_cas1(0) = Color.GreenYellow
                            Dim col_cas2(0) As Color
                            col_cas2(0) = Color.Transparent
                            ' p_l1_11 gets positions first, then the labels, the box positions and
                            ' the styles. Several arguments share a type (vet_x and vet_y,
                            ' col_cas1 and col_cas2), so an argument put in the wrong position is
                            ' not caught at compile time.
                            prep_la.p_l1_11(vet_x, vet_y, vet_lab, vet_x_cas, vet_y_cas, vet_font, vet_dis_tipo, n_linee, col_cas1, col_cas2)
                            '=====================================================================================================================================
                            Dim vet_x_c(0) As Integer
                            ' The same 116 is passed as the second argument of calc_posx for
                            ' vet_x_rip just below. A change to the spacing of the choices is
                            ' likely to touch both values.
                            vet_x_c(0) = 116
                            Dim vet_n_scelte(0) As Integer
                            vet_n_scelte(0) = 30
                            Dim vet_x_rip As Object
                            ' Both the x and y repeat positions pass 2, 2 as their last two
                            ' arguments, whereas the label positions above passed 2, 1.
                            vet_x_rip = GeneralHelpers.calc_posx(320, 116, 2, 2)
                            Dim vet_y_rip As Object
                            vet_y_rip = GeneralHelpers.calc_posy(215, 130, 2, 2)
                            ' The order of these four choices matters. The numbers passed to
                            ' att_risposte_c below are positions in this list.
                            Dim lab_scelte(3) As String
                            lab_scelte(0) = "The exchange"
                            lab_scelte(1) = "Nothing"
                            lab_scelte(2) = "One less"
                            lab_scelte(3) = "One more"
                            ' alt_car is an Object holding 12. It reaches p_c_6 as the fifth
                            ' argument, just before lab_scelte.
                            Dim alt_car As Object = 12
                            ' The order of calls is p_l1_11 for the labels, p_c_6 for the choices
                            ' and then att_risposte_c for the answers. The answer numbers below
                            ' therefore refer to the list handed to p_c_6 in this call.
                            prep_cb.p_c_6(vet_n_scelte, vet_x_c, vet_x_rip, vet_y_rip, alt_car, lab_scelte)
                            ' {1, 3} picks the first and third choices, "The exchange" and "One
                            ' less". These are the correct replies to the "what happened" and "how
                            ' many were left" questions. Reordering lab_scelte means changing
                            ' these numbers.
                            att_risp.att_risposte_c({1, 3}, True)
                        End If
                    ' The same {1, 3} fits all six even steps. Each question pair asks what
                    ' happened and how many were left, and the answers are "The exchange" and "One
                    ' less" whether a ten or a hundred was exchanged.
                    Case Is > 1
                        ' Must stay identical to the call in the Case 1 branch, or a revisited
                        ' step would accept different answers.
                        att_risp.att_risposte_c({1, 3}, True)
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Exercise 2 has two steps. Each shows a fixed abacus and four questions answered by typing
    ''' numbers, without touching the abacus.
    ''' </summary>
    Private Sub esercizio02()
        Dim stato_es As Object
        stato_es = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Dim sotto_es_finito As Object
        sotto_es_finito = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
        Select Case ne
            ' Both steps share one path. ne picks the panel text, the abacus number, the four
            ' questions and the four answers, through separate If blocks and one Choose.
            Case 1, 2
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            ' Unlike the even steps of exercise 1, each step here clears with
                            ' scarica_es and builds its own abacus, so neither step depends on
                            ' what the other drew.
                            GeneralHelpers.scarica_es()
                            If ne = 1 Then
                                testo1 = "Answer the questions by observing the abacus but without modifying it, that is, by working mentally."
                            End If
                            If ne = 2 Then
                                testo1 = "Observe the abacus and answer the questions."
                            End If
                            Dim ris1 As Object
                            ' ris1 is the same prep_testo value for both steps and is passed as
                            ' the seventh argument of p_cons8.
                            ris1 = prep_testo.spieg_scrivi_tab_t4_3
                            ' Third argument 16 and last argument 1, the same last value as the
                            ' odd steps of exercise 1 and as exercises 9 and 10.
                            prep_cons.p_cons8(testo1, 80, 16, 12, 9, True, ris1, 1)
                            Dim num As Object
                            ' ne 1 shows 45 and ne 2 shows 232. The questions and expected answers
                            ' below are worked out from these values.
                            num = Choose(ne, 45, 232)
                            ' The third argument is 2 here, where exercise 1 passes 30 and
                            ' exercises 3 to 6 pass 10. The other layout numbers, 300, 350 and
                            ' 420, match exercise 1's call.
                            prep_blocch_abaco.p_abaco(300, 350, 2, 420, 3, 0, num)
                            Dim d1 As String = ""
                            Dim dx As String = ""
                            Dim dy As String = ""
                            Dim es As String = ""
                            ' In both steps the first two questions remove no more than the rod
                            ' holds and the last two remove more. Each step thus sets a plain
                            ' removal against one that needs an exchange; for 45, removing 5 units
                            ' leaves 0, while removing 6 units needs a ten.
                            If ne = 1 Then
                                d1 = "If I remove 5 units, how many units remain on the rod?"
                                dx = "If I remove 5 units, how many tens remain on the rod?"
                                dy = "If I remove 6 units, how many units remain on the rod (after the exchange)?"
                                es = "If I remove 6 units, how many tens remain on the rod (after the exchange)?"
                            End If
                            If ne = 2 Then
                                d1 = "If I remove 2 tens, how many tens remain on the rod?"
                                dx = "If I remove 2 tens, how many HUNDREDS remain on the rod?"
                                dy = "If I remove 6 tens, how many tens remain on the rod?"
                                es = "If I remove 6 tens, how many HUNDREDS remain on the rod?"
                            End If
                            ' vet_larg and vet_alt hold one value each, 250 and 70, while four
                            ' question boxes are placed.
                            Dim vet_larg(0) As Integer
                            vet_larg(0) = 250
                            Dim vet_alt(0) As Integer
                            vet_alt(0) = 70
                            Dim vet_x As Object
                            ' Four positions are requested, one for each of the four questions
                            ' placed in vet_lab.
                            vet_x = GeneralHelpers.calc_posx(305, 68, 4, 1)
                            Dim vet_y As Object
                            vet_y = GeneralHelpers.calc_posy(120, 90, 4, 1)
                            Dim vet_lab(3) As String
                            ' This order decides which box each question lands in. Reordering this
                            ' array without reordering cor_t_u would attach each answer to a
                            ' different question.
                            vet_lab(0) = d1 : vet_lab(1) = dx : vet_lab(2) = dy : vet_lab(3) = es
                            Dim vet_font(0) As Font
                            vet_font(0) = New Font("arial", 12 * rsh, FontStyle.Bold)
                            Dim col_int(0) As Color
                            ' col_int is yellow and col_let black. Both are one-element Color
                            ' arrays passed side by side to p_t5_10.
                            col_int(0) = Color.Yellow
                            Dim col_let(0) As Color
                            col_let(0) = Color.Black
                            ' vet_alt comes before vet_larg here, the reverse of their declaration
                            ' order above, and the positions vet_x and vet_y follow the labels.
                            ' Both size arrays are Integer, so swapping them would still compile.
                            prep_tx.p_t5_10(vet_alt, vet_larg, vet_lab, vet_x, vet_y, col_int, col_let, vet_font)
                            ' cor_n_u pairs each expected answer in cor_t_u with a question box, 1
                            ' to 4, in the order d1, dx, dy, es.
                            Dim cor_n_u(3) As Integer
                            cor_n_u(0) = 1 : cor_n_u(1) = 2 : cor_n_u(2) = 3 : cor_n_u(3) = 4
                            Dim cor_t_u(3) As String
                            ' From 45: removing 5 units leaves 0 units and 4 tens. Removing 6
                            ' units needs an exchange: 15-6 = 9 units and 4-1 = 3 tens.
                            If ne = 1 Then
                                cor_t_u(0) = "0" : cor_t_u(1) = "4" : cor_t_u(2) = "9" : cor_t_u(3) = "3"
                            End If
                            ' From 232: removing 2 tens leaves 3-2 = 1 ten and 2 hundreds.
                            ' Removing 6 tens needs an exchange: 13-6 = 7 tens and 2-1 = 1
                            ' hundred.
                            If ne = 2 Then
                                cor_t_u(0) = "1" : cor_t_u(1) = "2" : cor_t_u(2) = "7" : cor_t_u(3) = "1"
                            End If

                            ' The expected answers are strings, so the first answer for ne = 1 is
                            ' the text "0" rather than a number. The final True is also passed
                            ' last to att_risposte_c in exercise 1 and to att_abaco_mod_ok2.
                            attiva_scrivi.att_scrivi_tab_t5_3(cor_t_u, cor_n_u, True)

                        End If
                    ' The table is built again here because cor_n_u and cor_t_u from the Case 1
                    ' branch are declared inside that branch and are out of scope.
                    Case Is > 1
                        ' This branch repeats the answer table of the Case 1 branch. Both copies
                        ' must change together, or a revisited step checks against different
                        ' answers.
                        Dim cor_n_u(3) As Integer
                        cor_n_u(0) = 1 : cor_n_u(1) = 2 : cor_n_u(2) = 3 : cor_n_u(3) = 4
                        Dim cor_t_u(3) As String
                        If ne = 1 Then
                            cor_t_u(0) = "0" : cor_t_u(1) = "4" : cor_t_u(2) = "9" : cor_t_u(3) = "3"
                        End If
                        If ne = 2 Then
                            cor_t_u(0) = "1" : cor_t_u(1) = "2" : cor_t_u(2) = "7" : cor_t_u(3) = "1"
                        End If
                        attiva_scrivi.att_scrivi_tab_t5_3(cor_t_u, cor_n_u, True)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 3 works 53-25 on both the abacus and the column grid over seven steps. Abacus steps
    ''' alternate with steps where a digit is typed into the grid, ending at 28.
    ''' </summary>
    Private Sub esercizio03()
        Dim stato_es As Object
        stato_es = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Dim min As Object
        ' Steps 2 and 5 arm abacus checks (48, then 28). Steps 3, 4 and 6 each arm one grid cell
        ' ("8", "4", "2"). Step 1 only builds and waits, and step 7 shows the closing text.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            ' Only ne = 1 clears, builds the abacus and builds the grid. Steps 2
                            ' to 6 only arm checks on what this step created, so they cannot be
                            ' reached on their own.
                            GeneralHelpers.scarica_es()
                            Dim testo1 As Object
                            Dim testom As Object
                            ' Steps that ask for abacus moves pass prep_testo.spieg_abaco as
                            ' testom. Steps that ask for a number, like this one, pass a literal
                            ' instead.
                            testo1 = "Perform this subtraction 53 - 25 with the abacus and with numbers, following step by step the instructions you will read on this panel. Press 'Enter' to start."
                            testom = ""
                            ' The second argument of p_cons8 is 100 in exercises 3 to 10, against
                            ' 80 in exercises 1 and 2.
                            prep_cons.p_cons8(testo1, 100, 16, 12, 9, True, testom, 3)
                            ' The abacus starts at the minuend, 53. Step 2 expects 48 on it and
                            ' step 5 expects 28, so changing 53 means changing both of those
                            ' targets and the grid digits below.
                            prep_blocch_abaco.p_abaco(340, 350, 10, 450, 3, 0, 53)
                            ' Each character of the column subtraction has its own cell. v_cx_n
                            ' gives the column and v_cx_t the row: tens in column 2, units in
                            ' column 3, sign in column 4. The minuend is on row 2 and the
                            ' subtrahend on row 3.
                            Dim v_ope(5) As String
                            ' Each index of v_ope, v_cx_n and v_cx_t describes one grid character.
                            ' For example, index 4 is "5" in column 3 of row 3, the units digit of
                            ' the subtrahend. The three arrays must keep the same length.
                            v_ope(0) = "5" : v_ope(1) = "3" : v_ope(2) = "-" : v_ope(3) = "2" : v_ope(4) = "5" : v_ope(5) = "="
                            Dim v_cx_n(5) As Integer
                            ' Columns run 2, 3, 4 on row 2 and again on row 3, so "-" at index 2
                            ' and "=" at index 5 share column 4, one per row.
                            v_cx_n(0) = 2 : v_cx_n(1) = 3 : v_cx_n(2) = 4 : v_cx_n(3) = 2 : v_cx_n(4) = 3 : v_cx_n(5) = 4
                            Dim v_cx_t(5) As Integer
                            v_cx_t(0) = 2 : v_cx_t(1) = 2 : v_cx_t(2) = 2 : v_cx_t(3) = 3 : v_cx_t(4) = 3 : v_cx_t(5) = 3
                            Dim v_x_0(1) As Double
                            ' v_x_0 is Double here, with 2.9 as its second value. The three-digit
                            ' layouts of exercises 5, 6, 8, 9 and 10 declare it Integer, with 2
                            ' and 2.
                            v_x_0(0) = 2 : v_x_0(1) = 2.9
                            Dim v_x_h(1) As Integer
                            v_x_h(0) = 4 : v_x_h(1) = 1
                            Dim v_x_c(1) As Double
                            ' v_x_c(0) is 3, the units column of this two-digit layout. The
                            ' three-digit layouts use 4, their units column.
                            v_x_c(0) = 3 : v_x_c(1) = 0.65
                            Dim dis_tipo As Object
                            dis_tipo = 1
                            Dim n_car_max As Object
                            ' n_car_max is 22 in every p_operaz call in the module.
                            n_car_max = 22
                            Dim num_unita As Object
                            ' num_unita and num_numeri are both 5 here, and every att_operaz call
                            ' of this exercise passes the same two values.
                            num_unita = 5
                            Dim num_numeri As Object
                            num_numeri = 5
                            ' This step waits for 'Enter' only; att_niente arms no answer check.
                            prep_operaz.p_operaz(350, 200, 30, 30, num_unita, num_numeri, v_ope, v_cx_n, v_cx_t, v_x_0, v_x_h, v_x_c, n_car_max, dis_tipo)
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        ' Revisits repeat only att_niente. Neither the abacus nor the grid is
                        ' rebuilt.
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            ' The numbering in the panel texts starts at this step, so the text
                            ' marked k belongs to ne = k + 1 throughout this exercise.
                            testo1 = "1. Remove 5 units from the abacus using the mouse buttons and press 'Enter'."
                            testom = prep_testo.spieg_abaco
                            ' In exercises 3 to 6 the abacus steps pass 18 as the third argument
                            ' of p_cons8, while the grid-entry steps pass 14 or 16.
                            prep_cons.p_cons8(testo1, 100, 18, 12, 9, True, testom, 3)
                            ' 53 minus 5 units is 48, which forces the exchange of one ten.
                            Dim num_v As Object = 48
                            ' num_v is declared inside this block, so it is gone after the call.
                            ' Only the num used in step 5 keeps its value between calls.
                            attiva_blocch_abaco_carte.att_abaco_mod_ok2(num_v, 3, 0, True)
                        End If
                    Case Is > 1
                        ' This literal must equal num_v above, 48, or a revisit checks the abacus
                        ' against a different value.
                        attiva_blocch_abaco_carte.att_abaco_mod_ok2(48, 3, 0, True)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "2. Now perform it with numbers: you can do 3 minus 5 if you make the exchange of one ten; basically you calculate 13 minus 5 and then write the result, which is 8."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 14, 12, 9, True, testom, 3)
                            Dim etich2(0) As Object
                            etich2(0) = "Write the result"
                            Dim v_ok_no(0) As String
                            ' After the exchange the units column is 13-5 = 8. It goes in column 3
                            ' (units), row 4 (below the subtrahend).
                            v_ok_no(0) = "8"
                            Dim x_c(0) As Integer
                            ' x_c and y_c give the column and row of the one cell being checked.
                            ' They use the same numbering as v_cx_n and v_cx_t in step 1, so the
                            ' answer lands under the 3 and 5 of the units column.
                            x_c(0) = 3
                            Dim y_c(0) As Integer
                            y_c(0) = 4
                            ' cor_ok and cor_no stay at the Integer default, 0. The only place in
                            ' the module where the matching array is set is exercise 10, where
                            ' alt_cifra_ok(0) becomes 1.
                            Dim cor_ok(0) As Integer
                            Dim cor_no(0) As Integer
                            ' max_cif_car_n is 1, and each expected answer in the grid steps of
                            ' this module is a single character, either a digit or the dash.
                            Dim max_cif_car_n As Object = 1
                            ' These repeat the num_numeri and num_unita values given to p_operaz
                            ' in step 1.
                            Dim num_numeri As Object = 5
                            Dim num_unita As Object = 5
                            ' etich2 goes in as the fifth argument, between cor_ok and cor_no, not
                            ' next to v_ok_no. The three cell arrays v_ok_no, x_c and y_c come
                            ' first.
                            attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                        End If
                    Case Is > 1
                        ' Revisits rebuild every argument because the Case 1 locals are out of
                        ' scope. The values must match the Case 1 branch: "8" in column 3 of row
                        ' 4.
                        Dim etich2(0) As Object
                        etich2(0) = "Write the result"
                        Dim v_ok_no(0) As String
                        v_ok_no(0) = "8"
                        Dim x_c(0) As Integer
                        x_c(0) = 3
                        Dim y_c(0) As Integer
                        y_c(0) = 4
                        Dim cor_ok(0) As Integer
                        Dim cor_no(0) As Integer
                        Dim max_cif_car_n As Object = 1
                        Dim num_numeri As Object = 5
                        Dim num_unita As Object = 5
                        attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "3. Now indicate how many tens remain after the exchange and write this information where you see the cursor."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 16, 12, 9, True, testom, 3)
                            '=========================================
                            lin_t(2).Visible = True

                            ' lin_t(2) has just been made visible above, before the answer is
                            ' armed. Step 6 sets it visible again, which changes nothing if it is
                            ' still shown.
                            Dim etich2(0) As Object
                            etich2(0) = "Write the result"
                            Dim v_ok_no(0) As String
                            ' 5 tens minus the exchanged one leaves 4. It is written in column 2
                            ' (tens), row 1 (above the minuend).
                            v_ok_no(0) = "4"
                            Dim x_c(0) As Integer
                            x_c(0) = 2
                            Dim y_c(0) As Integer
                            y_c(0) = 1
                            Dim cor_ok(0) As Integer
                            Dim cor_no(0) As Integer
                            Dim max_cif_car_n As Object = 1
                            Dim num_numeri As Object = 5
                            Dim num_unita As Object = 5
                            attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                        End If
                    Case Is > 1
                        ' Revisit copy of the Case 1 values: "4" in column 2 of row 1.
                        Dim etich2(0) As Object
                        etich2(0) = "Write the result"
                        Dim v_ok_no(0) As String
                        v_ok_no(0) = "4"
                        Dim x_c(0) As Integer
                        x_c(0) = 2
                        Dim y_c(0) As Integer
                        y_c(0) = 1
                        Dim cor_ok(0) As Integer
                        Dim cor_no(0) As Integer
                        Dim max_cif_car_n As Object = 1
                        Dim num_numeri As Object = 5
                        Dim num_unita As Object = 5
                        attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)

                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            ' After step 2 the abacus holds 48. With 4 tens on the rod, removing 2
                            ' tens needs no further exchange and leaves 28.
                            testo1 = "4. Remove the 2 tens from the abacus using the mouse buttons and press 'Enter'."
                            testom = prep_testo.spieg_abaco
                            prep_cons.p_cons8(testo1, 100, 18, 12, 9, True, testom, 3)
                            ' num is not declared in this procedure, so 28 (48 minus 2 tens) stays
                            ' set after this step. The sotto_es > 1 branches pass that value.
                            num = 28
                            attiva_blocch_abaco_carte.att_abaco_mod_ok2(num, 3, 0, True)
                        End If
                    Case Is > 1
                        ' This branch uses num as the Case 1 pass of this step left it. The Case 1
                        ' pass has to run first for the expected 28 to be there.
                        attiva_blocch_abaco_carte.att_abaco_mod_ok2(num, 3, 0, True)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "5. Now perform 4 minus 2 using numbers and write the result in the box where you see the cursor."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 16, 12, 9, True, testom, 3)
                            '=========================================
                            lin_t(2).Visible = True

                            Dim etich2(0) As Object
                            etich2(0) = "Write the result"
                            Dim v_ok_no(0) As String
                            ' Tens column after the exchange: 4-2 = 2, written under the tens in
                            ' row 4, giving 28.
                            v_ok_no(0) = "2"
                            Dim x_c(0) As Integer
                            x_c(0) = 2
                            Dim y_c(0) As Integer
                            y_c(0) = 4
                            Dim cor_ok(0) As Integer
                            Dim cor_no(0) As Integer
                            Dim max_cif_car_n As Object = 1
                            Dim num_numeri As Object = 5
                            Dim num_unita As Object = 5
                            attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                        End If
                    Case Is > 1
                        ' Revisit copy: "2" in column 2 of row 4.
                        Dim etich2(0) As Object
                        etich2(0) = "Write the result"
                        Dim v_ok_no(0) As String
                        v_ok_no(0) = "2"
                        Dim x_c(0) As Integer
                        x_c(0) = 2
                        Dim y_c(0) As Integer
                        y_c(0) = 4
                        Dim cor_ok(0) As Integer
                        Dim cor_no(0) As Integer
                        Dim max_cif_car_n As Object = 1
                        Dim num_numeri As Object = 5
                        Dim num_unita As Object = 5
                        attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        ' stato_es is read again here before the closing message, which is shown
                        ' only on the "inizio" pass.
                        stato_es = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            testo1 = "The operation is finished, you may proceed."
                            ' p_cons1 takes only the text, unlike the p_cons8 calls of the earlier
                            ' steps, which also take sizes, testom and a last mode value.
                            prep_cons.p_cons1(testo1)
                            ' The closing step arms att_niente on both passes, as step 1 does.
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
        End Select


    End Sub
    ''' <summary>
    ''' Exercise 4 runs the same seven steps as exercise 3 on 72-34, ending at 38.
    ''' </summary>
    Private Sub esercizio04()
        Dim stato_es As Object
        stato_es = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Dim min As Object
        '==========================================================================
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            GeneralHelpers.scarica_es()
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "Perform this subtraction 72 - 34 with the abacus and with numbers, following step by step the instructions you will read on this panel. Press 'Enter' to start."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 16, 12, 9, True, testom, 3)
                            ' Only this step builds the abacus and grid; the later steps depend on
                            ' them.
                            prep_blocch_abaco.p_abaco(340, 350, 10, 450, 3, 0, 72)
                            Dim v_ope(5) As String
                            ' The digits sit as in exercise 3: 7 and 3 in column 2, and 2 and 4 in
                            ' column 3, with the minuend on row 2 and the subtrahend on row 3.
                            v_ope(0) = "7" : v_ope(1) = "2" : v_ope(2) = "-" : v_ope(3) = "3" : v_ope(4) = "4" : v_ope(5) = "="
                            Dim v_cx_n(5) As Integer
                            v_cx_n(0) = 2 : v_cx_n(1) = 3 : v_cx_n(2) = 4 : v_cx_n(3) = 2 : v_cx_n(4) = 3 : v_cx_n(5) = 4
                            Dim v_cx_t(5) As Integer
                            v_cx_t(0) = 2 : v_cx_t(1) = 2 : v_cx_t(2) = 2 : v_cx_t(3) = 3 : v_cx_t(4) = 3 : v_cx_t(5) = 3
                            Dim v_x_0(1) As Double
                            ' The layout arrays v_cx_n, v_cx_t, v_x_0, v_x_h and v_x_c match
                            ' exercise 3 value for value; only v_ope changes.
                            v_x_0(0) = 2 : v_x_0(1) = 2.9
                            Dim v_x_h(1) As Integer
                            v_x_h(0) = 4 : v_x_h(1) = 1
                            Dim v_x_c(1) As Double
                            v_x_c(0) = 3 : v_x_c(1) = 0.65
                            Dim dis_tipo As Object
                            dis_tipo = 1
                            Dim n_car_max As Object
                            n_car_max = 22
                            Dim num_unita As Object
                            num_unita = 5
                            Dim num_numeri As Object
                            num_numeri = 5
                            ' Same position and cell size as exercise 3: 350, 200, 30, 30.
                            prep_operaz.p_operaz(350, 200, 30, 30, num_unita, num_numeri, v_ope, v_cx_n, v_cx_t, v_x_0, v_x_h, v_x_c, n_car_max, dis_tipo)
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "1. Remove 4 units from the abacus using the mouse buttons and press 'Enter'."
                            testom = prep_testo.spieg_abaco
                            prep_cons.p_cons8(testo1, 100, 18, 12, 9, True, testom, 3)
                            ' 72 minus 4 units is 68, which needs the exchange of one ten.
                            Dim num_v As Object = 68
                            attiva_blocch_abaco_carte.att_abaco_mod_ok2(num_v, 3, 0, True)
                        End If
                    Case Is > 1
                        ' Must equal num_v above, 68.
                        attiva_blocch_abaco_carte.att_abaco_mod_ok2(68, 3, 0, True)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "2. Now perform 2 minus 4 with numbers (with the exchange it is like doing 12 − 4) and write the result."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 14, 12, 9, True, testom, 3)
                            Dim etich2(0) As Object
                            etich2(0) = "Write the result"
                            Dim v_ok_no(0) As String
                            ' Units after the exchange: 12-4 = 8, in the units column of the
                            ' answer row.
                            v_ok_no(0) = "8"
                            Dim x_c(0) As Integer
                            x_c(0) = 3
                            Dim y_c(0) As Integer
                            y_c(0) = 4
                            Dim cor_ok(0) As Integer
                            Dim cor_no(0) As Integer
                            Dim max_cif_car_n As Object = 1
                            Dim num_numeri As Object = 5
                            Dim num_unita As Object = 5
                            attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                        End If
                    Case Is > 1
                        ' Revisit copy: "8" in column 3 of row 4.
                        Dim etich2(0) As Object
                        etich2(0) = "Write the result"
                        Dim v_ok_no(0) As String
                        v_ok_no(0) = "8"
                        Dim x_c(0) As Integer
                        x_c(0) = 3
                        Dim y_c(0) As Integer
                        y_c(0) = 4
                        Dim cor_ok(0) As Integer
                        Dim cor_no(0) As Integer
                        Dim max_cif_car_n As Object = 1
                        Dim num_numeri As Object = 5
                        Dim num_unita As Object = 5
                        attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "3. Now indicate how many tens remain after the exchange and write this information where you see the cursor."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 16, 12, 9, True, testom, 3)
                            '=========================================
                            lin_t(2).Visible = True

                            ' lin_t(2) is made visible just above, as in exercise 3 step 4, and
                            ' again in step 6.
                            Dim etich2(0) As Object
                            etich2(0) = "Write the result"
                            Dim v_ok_no(0) As String
                            ' 7 tens minus the exchanged one leaves 6, written above the tens
                            ' column.
                            v_ok_no(0) = "6"
                            Dim x_c(0) As Integer
                            x_c(0) = 2
                            Dim y_c(0) As Integer
                            y_c(0) = 1
                            Dim cor_ok(0) As Integer
                            Dim cor_no(0) As Integer
                            Dim max_cif_car_n As Object = 1
                            Dim num_numeri As Object = 5
                            Dim num_unita As Object = 5
                            attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                        End If
                    Case Is > 1
                        ' Revisit copy: "6" in column 2 of row 1.
                        Dim etich2(0) As Object
                        etich2(0) = "Write the result"
                        Dim v_ok_no(0) As String
                        v_ok_no(0) = "6"
                        Dim x_c(0) As Integer
                        x_c(0) = 2
                        Dim y_c(0) As Integer
                        y_c(0) = 1
                        Dim cor_ok(0) As Integer
                        Dim cor_no(0) As Integer
                        Dim max_cif_car_n As Object = 1
                        Dim num_numeri As Object = 5
                        Dim num_unita As Object = 5
                        attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)

                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            ' After step 2 the abacus holds 68. With 6 tens on the rod, removing 3
                            ' tens needs no exchange.
                            testo1 = "4. Remove the 3 tens from the abacus using the mouse buttons and press 'Enter'."
                            testom = prep_testo.spieg_abaco
                            prep_cons.p_cons8(testo1, 100, 18, 12, 9, True, testom, 3)
                            ' 68 minus 3 tens is 38, the final value on the abacus.
                            num = 38
                            attiva_blocch_abaco_carte.att_abaco_mod_ok2(num, 3, 0, True)
                        End If
                    Case Is > 1
                        ' num holds 38 only after the Case 1 pass of this step has run. Exercise 3
                        ' leaves 28 in the same variable, so the order of passes matters.
                        attiva_blocch_abaco_carte.att_abaco_mod_ok2(num, 3, 0, True)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "5. Now perform 6 minus 3 using numbers and write the result in the box where you see the cursor."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 16, 12, 9, True, testom, 3)
                            '=========================================
                            lin_t(2).Visible = True

                            Dim etich2(0) As Object
                            etich2(0) = "Write the result"
                            Dim v_ok_no(0) As String
                            ' 6-3 = 3 in the tens column completes 38.
                            v_ok_no(0) = "3"
                            Dim x_c(0) As Integer
                            x_c(0) = 2
                            Dim y_c(0) As Integer
                            y_c(0) = 4
                            Dim cor_ok(0) As Integer
                            Dim cor_no(0) As Integer
                            Dim max_cif_car_n As Object = 1
                            Dim num_numeri As Object = 5
                            Dim num_unita As Object = 5
                            attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                        End If
                    Case Is > 1
                        ' Revisit copy: "3" in column 2 of row 4.
                        Dim etich2(0) As Object
                        etich2(0) = "Write the result"
                        Dim v_ok_no(0) As String
                        v_ok_no(0) = "3"
                        Dim x_c(0) As Integer
                        x_c(0) = 2
                        Dim y_c(0) As Integer
                        y_c(0) = 4
                        Dim cor_ok(0) As Integer
                        Dim cor_no(0) As Integer
                        Dim max_cif_car_n As Object = 1
                        Dim num_numeri As Object = 5
                        Dim num_unita As Object = 5
                        attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        ' This is the same second memorizza read as in the last step of exercise
                        ' 3. The closing text depends on this read, not on the one at the top of
                        ' the procedure.
                        stato_es = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            testo1 = "The operation is finished, you may proceed."
                            prep_cons.p_cons1(testo1)
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 5 works 315-134 over nine steps. No exchange is needed for the units, and a hundred
    ''' is exchanged for the tens. It ends at 181.
    ''' </summary>
    Private Sub esercizio05()
        Dim stato_es As Object
        stato_es = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Dim min As Object
        '==========================================================================
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            GeneralHelpers.scarica_es()
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "Perform this subtraction 315 - 134 with the abacus and with numbers, following step by step the instructions you will read on this panel. Press 'Enter' to start."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 16, 12, 9, True, testom, 3)
                            ' The abacus starts at 315 and should read 181 after step 7. Changing
                            ' the minuend means changing all three abacus targets and the grid
                            ' answers.
                            prep_blocch_abaco.p_abaco(340, 350, 10, 450, 3, 0, 315)
                            ' With three digits the hundreds move to column 2, tens to 3, units to
                            ' 4 and the sign to 5. The subtrahend 134 uses the same columns on row
                            ' 3.
                            Dim v_ope(7) As String
                            ' v_ope has eight entries, indices 0 to 7. "-" is at index 3 and "="
                            ' at index 7, and both sit in column 5.
                            v_ope(0) = "3" : v_ope(1) = "1" : v_ope(2) = "5" : v_ope(3) = "-" : v_ope(4) = "1" : v_ope(5) = "3" : v_ope(6) = "4" : v_ope(7) = "="
                            Dim v_cx_n(7) As Integer
                            v_cx_n(0) = 2 : v_cx_n(1) = 3 : v_cx_n(2) = 4 : v_cx_n(3) = 5 : v_cx_n(4) = 2 : v_cx_n(5) = 3 : v_cx_n(6) = 4 : v_cx_n(7) = 5
                            Dim v_cx_t(7) As Integer
                            v_cx_t(0) = 2 : v_cx_t(1) = 2 : v_cx_t(2) = 2 : v_cx_t(3) = 2 : v_cx_t(4) = 3 : v_cx_t(5) = 3 : v_cx_t(6) = 3 : v_cx_t(7) = 3
                            Dim v_x_0(1) As Integer
                            v_x_0(0) = 2 : v_x_0(1) = 2
                            Dim v_x_h(1) As Integer
                            v_x_h(0) = 4 : v_x_h(1) = 1
                            Dim v_x_c(1) As Double
                            ' v_x_c(0) moves to 4, matching the units column of this three-digit
                            ' layout, where exercises 3 and 4 used 3.
                            v_x_c(0) = 4 : v_x_c(1) = 0.65
                            Dim dis_tipo As Object
                            dis_tipo = 1
                            Dim n_car_max As Object
                            n_car_max = 22
                            Dim num_unita As Object
                            ' num_unita is 6 here, one more than the two-digit exercises use. The
                            ' answer steps of this exercise mostly pass 6 too.
                            num_unita = 6
                            Dim num_numeri As Object
                            num_numeri = 5
                            ' Same position and cell size as exercises 3 and 4. Only the digit
                            ' count and the arrays differ.
                            prep_operaz.p_operaz(350, 200, 30, 30, num_unita, num_numeri, v_ope, v_cx_n, v_cx_t, v_x_0, v_x_h, v_x_c, n_car_max, dis_tipo)
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "1. Remove 4 units from the abacus using the mouse buttons and press 'Enter'."
                            testom = prep_testo.spieg_abaco
                            prep_cons.p_cons8(testo1, 100, 18, 12, 9, True, testom, 3)
                            ' 315 minus 4 units is 311; 5 ≥ 4, so there is no exchange.
                            Dim num_v As Object = 311
                            attiva_blocch_abaco_carte.att_abaco_mod_ok2(num_v, 3, 0, True)
                        End If
                    Case Is > 1
                        ' Must equal num_v above, 311.
                        attiva_blocch_abaco_carte.att_abaco_mod_ok2(311, 3, 0, True)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "2. Now perform 5 minus 4 using numbers and write the result where the cursor is."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 14, 12, 9, True, testom, 3)
                            Dim etich2(0) As Object
                            etich2(0) = "Write the result"
                            Dim v_ok_no(0) As String
                            ' 5-4 = 1 goes in column 4, the units column for three digits.
                            v_ok_no(0) = "1"
                            Dim x_c(0) As Integer
                            x_c(0) = 4
                            Dim y_c(0) As Integer
                            y_c(0) = 4
                            Dim cor_ok(0) As Integer
                            Dim cor_no(0) As Integer
                            Dim max_cif_car_n As Object = 1
                            ' num_unita 6 and num_numeri 5 match the values handed to p_operaz in
                            ' step 1. They are declared in the opposite order from exercise 3,
                            ' which has no effect because they are passed by position.
                            Dim num_unita As Object = 6
                            Dim num_numeri As Object = 5
                            attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                        End If
                    Case Is > 1
                        ' Revisit copy: "1" in column 4 of row 4.
                        Dim etich2(0) As Object
                        etich2(0) = "Write the result"
                        Dim v_ok_no(0) As String
                        v_ok_no(0) = "1"
                        Dim x_c(0) As Integer
                        x_c(0) = 4
                        Dim y_c(0) As Integer
                        y_c(0) = 4
                        Dim cor_ok(0) As Integer
                        Dim cor_no(0) As Integer
                        Dim max_cif_car_n As Object = 1
                        Dim num_unita As Object = 6
                        Dim num_numeri As Object = 5
                        attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            ' 311 has 1 ten, fewer than 3, so a hundred is exchanged. That gives
                            ' 11 - 3 = 8 tens and 3 - 1 = 2 hundreds, which reads 281.
                            testo1 = "3. Remove 3 tens from the abacus using the mouse buttons and press 'Enter'."
                            testom = prep_testo.spieg_abaco
                            prep_cons.p_cons8(testo1, 100, 18, 12, 9, True, testom, 3)
                            ' 311 minus 3 tens needs one hundred exchanged, leaving 281.
                            num = 281
                            attiva_blocch_abaco_carte.att_abaco_mod_ok2(num, 3, 0, True)
                        End If
                    Case Is > 1
                        ' This branch relies on num = 281 left by the Case 1 pass of this step.
                        attiva_blocch_abaco_carte.att_abaco_mod_ok2(num, 3, 0, True)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "4. Now perform 1 minus 3 using numbers (with the exchange it is like doing 11 − 3) and write the result."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 14, 12, 9, True, testom, 3)
                            Dim etich2(0) As Object
                            etich2(0) = "Write the result"
                            Dim v_ok_no(0) As String
                            ' Tens after the exchange: 11-3 = 8, in column 3.
                            v_ok_no(0) = "8"
                            Dim x_c(0) As Integer
                            x_c(0) = 3
                            Dim y_c(0) As Integer
                            y_c(0) = 4
                            Dim cor_ok(0) As Integer
                            Dim cor_no(0) As Integer
                            Dim max_cif_car_n As Object = 1
                            Dim num_unita As Object = 6
                            Dim num_numeri As Object = 5
                            attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                        End If
                    Case Is > 1
                        ' Revisit copy: "8" in column 3 of row 4.
                        Dim etich2(0) As Object
                        etich2(0) = "Write the result"
                        Dim v_ok_no(0) As String
                        v_ok_no(0) = "8"
                        Dim x_c(0) As Integer
                        x_c(0) = 3
                        Dim y_c(0) As Integer
                        y_c(0) = 4
                        Dim cor_ok(0) As Integer
                        Dim cor_no(0) As Integer
                        Dim max_cif_car_n As Object = 1
                        Dim num_unita As Object = 6
                        Dim num_numeri As Object = 5
                        attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "5. Now indicate how many hundreds remain after the exchange and write this information where you see the cursor."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 16, 12, 9, True, testom, 3)
                            '=========================================
                            lin_t(2).Visible = True

                            ' lin_t(2) is first made visible in this exercise at this step, just
                            ' above, and again at step 8.
                            Dim etich2(0) As Object
                            etich2(0) = "Write the result"
                            Dim v_ok_no(0) As String
                            ' 3 hundreds minus the exchanged one leaves 2, written above the
                            ' hundreds column.
                            v_ok_no(0) = "2"
                            Dim x_c(0) As Integer
                            x_c(0) = 2
                            Dim y_c(0) As Integer
                            y_c(0) = 1
                            Dim cor_ok(0) As Integer
                            Dim cor_no(0) As Integer
                            Dim max_cif_car_n As Object = 1
                            Dim num_numeri As Object = 5
                            Dim num_unita As Object = 5
                            attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                        End If
                    Case Is > 1
                        ' Revisit copy: "2" in column 2 of row 1.
                        Dim etich2(0) As Object
                        etich2(0) = "Write the result"
                        Dim v_ok_no(0) As String
                        v_ok_no(0) = "2"
                        Dim x_c(0) As Integer
                        x_c(0) = 2
                        Dim y_c(0) As Integer
                        y_c(0) = 1
                        Dim cor_ok(0) As Integer
                        Dim cor_no(0) As Integer
                        Dim max_cif_car_n As Object = 1
                        Dim num_numeri As Object = 5
                        Dim num_unita As Object = 5
                        attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            ' After step 4 the hundreds rod holds 2. Removing the single hundred
                            ' of 134 leaves 1 there.
                            testo1 = "6. Remove the hundred from the abacus using the mouse buttons and press 'Enter'."
                            testom = prep_testo.spieg_abaco
                            prep_cons.p_cons8(testo1, 100, 18, 12, 9, True, testom, 3)
                            ' 281 minus one hundred is 181, the final value.
                            num = 181
                            attiva_blocch_abaco_carte.att_abaco_mod_ok2(num, 3, 0, True)
                        End If
                    Case Is > 1
                        ' This branch relies on num = 181 left by the Case 1 pass of this step.
                        attiva_blocch_abaco_carte.att_abaco_mod_ok2(num, 3, 0, True)
                End Select
            Case 8
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "7. Now perform 2 minus 1 using numbers and write the result in the box where you see the cursor."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 16, 12, 9, True, testom, 3)
                            '=========================================
                            lin_t(2).Visible = True
                            Dim etich2(0) As Object
                            etich2(0) = "Write the result"
                            Dim v_ok_no(0) As String
                            ' 2-1 = 1 in the hundreds column completes 181.
                            v_ok_no(0) = "1"
                            Dim x_c(0) As Integer
                            x_c(0) = 2
                            Dim y_c(0) As Integer
                            y_c(0) = 4
                            Dim cor_ok(0) As Integer
                            Dim cor_no(0) As Integer
                            Dim max_cif_car_n As Object = 1
                            Dim num_unita As Object = 6
                            Dim num_numeri As Object = 5
                            attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                        End If
                    Case Is > 1
                        ' Revisit copy: "1" in column 2 of row 4.
                        Dim etich2(0) As Object
                        etich2(0) = "Write the result"
                        Dim v_ok_no(0) As String
                        v_ok_no(0) = "1"
                        Dim x_c(0) As Integer
                        x_c(0) = 2
                        Dim y_c(0) As Integer
                        y_c(0) = 4
                        Dim cor_ok(0) As Integer
                        Dim cor_no(0) As Integer
                        Dim max_cif_car_n As Object = 1
                        Dim num_unita As Object = 6
                        Dim num_numeri As Object = 5
                        attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                End Select
            Case 9
                Select Case sotto_es
                    Case 1
                        ' Second read of stato_es before the closing text, in the same way as the
                        ' last steps of the other guided exercises.
                        stato_es = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            testo1 = "The operation is finished, you may proceed."
                            prep_cons.p_cons1(testo1)
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 6 works 136-54 over eight steps. A hundred is exchanged for the tens, which leaves
    ''' a zero hundreds digit.
    ''' </summary>
    Private Sub esercizio06()
        Dim stato_es As Object
        stato_es = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Dim min As Object
        '==========================================================================
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            GeneralHelpers.scarica_es()
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "Perform this subtraction 136 - 54 with the abacus and with numbers, following step by step the instructions you will read on this panel. Press 'Enter' to start."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 16, 12, 9, True, testom, 3)
                            ' The abacus starts at 136, the same starting number as ne = 7 of
                            ' exercise 1, which also asks for 136-54.
                            prep_blocch_abaco.p_abaco(340, 350, 10, 450, 3, 0, 136)
                            Dim v_ope(6) As String
                            ' The subtrahend has only two digits, so v_cx_n places it
                            ' right-aligned in columns 3 and 4, under the minuend's tens and
                            ' units.
                            v_ope(0) = "1" : v_ope(1) = "3" : v_ope(2) = "6" : v_ope(3) = "-" : v_ope(4) = "5" : v_ope(5) = "4" : v_ope(6) = "="
                            Dim v_cx_n(6) As Integer
                            ' Columns 2 to 4 of row 2 hold 1, 3 and 6. The subtrahend's 5 and 4
                            ' use columns 3 and 4 of row 3, so no character sits in column 2 of
                            ' row 3.
                            v_cx_n(0) = 2 : v_cx_n(1) = 3 : v_cx_n(2) = 4 : v_cx_n(3) = 5 : v_cx_n(4) = 3 : v_cx_n(5) = 4 : v_cx_n(6) = 5
                            Dim v_cx_t(6) As Integer
                            ' v_cx_t has seven entries, one for each v_ope entry, as does v_cx_n.
                            ' All three arrays must keep the same length.
                            v_cx_t(0) = 2 : v_cx_t(1) = 2 : v_cx_t(2) = 2 : v_cx_t(3) = 2 : v_cx_t(4) = 3 : v_cx_t(5) = 3 : v_cx_t(6) = 3
                            Dim v_x_0(1) As Integer
                            v_x_0(0) = 2 : v_x_0(1) = 2
                            Dim v_x_h(1) As Integer
                            v_x_h(0) = 4 : v_x_h(1) = 1
                            Dim v_x_c(1) As Double
                            v_x_c(0) = 4 : v_x_c(1) = 0.65
                            Dim dis_tipo As Object
                            dis_tipo = 1
                            Dim n_car_max As Object
                            n_car_max = 22
                            Dim num_unita As Object
                            num_unita = 6
                            Dim num_numeri As Object
                            num_numeri = 5
                            prep_operaz.p_operaz(350, 200, 30, 30, num_unita, num_numeri, v_ope, v_cx_n, v_cx_t, v_x_0, v_x_h, v_x_c, n_car_max, dis_tipo)
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "1. Remove 4 units from the abacus using the mouse buttons and press 'Enter'."
                            testom = prep_testo.spieg_abaco
                            prep_cons.p_cons8(testo1, 100, 18, 12, 9, True, testom, 3)
                            ' 136 minus 4 units is 132, with no exchange.
                            Dim num_v As Object = 132
                            attiva_blocch_abaco_carte.att_abaco_mod_ok2(num_v, 3, 0, True)
                        End If
                    Case Is > 1
                        ' Must equal num_v above, 132.
                        attiva_blocch_abaco_carte.att_abaco_mod_ok2(132, 3, 0, True)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "2. Now perform 6 minus 4 using numbers and write the result where the cursor is."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 14, 12, 9, True, testom, 3)
                            Dim etich2(0) As Object
                            etich2(0) = "Write the result"
                            Dim v_ok_no(0) As String
                            ' 6-4 = 2 in column 4, the units.
                            v_ok_no(0) = "2"
                            Dim x_c(0) As Integer
                            x_c(0) = 4
                            Dim y_c(0) As Integer
                            y_c(0) = 4
                            Dim cor_ok(0) As Integer
                            Dim cor_no(0) As Integer
                            Dim max_cif_car_n As Object = 1
                            Dim num_unita As Object = 6
                            Dim num_numeri As Object = 5
                            attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                        End If
                    Case Is > 1
                        ' Revisit copy: "2" in column 4 of row 4.
                        Dim etich2(0) As Object
                        etich2(0) = "Write the result"
                        Dim v_ok_no(0) As String
                        v_ok_no(0) = "2"
                        Dim x_c(0) As Integer
                        x_c(0) = 4
                        Dim y_c(0) As Integer
                        y_c(0) = 4
                        Dim cor_ok(0) As Integer
                        Dim cor_no(0) As Integer
                        Dim max_cif_car_n As Object = 1
                        Dim num_unita As Object = 6
                        Dim num_numeri As Object = 5
                        attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            ' After step 2 the tens rod holds 3, fewer than 5, so the only hundred
                            ' is exchanged. That gives 13 - 5 = 8 tens and 1 - 1 = 0 hundreds.
                            testo1 = "3. Remove 5 tens from the abacus using the mouse buttons and press 'Enter'."
                            testom = prep_testo.spieg_abaco
                            prep_cons.p_cons8(testo1, 100, 18, 12, 9, True, testom, 3)
                            ' 132 minus 5 tens needs the exchange of the only hundred, leaving 82.
                            num = 82
                            attiva_blocch_abaco_carte.att_abaco_mod_ok2(num, 3, 0, True)
                        End If
                    Case Is > 1
                        ' This branch relies on num = 82 left by the Case 1 pass of this step.
                        attiva_blocch_abaco_carte.att_abaco_mod_ok2(num, 3, 0, True)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "4. Now perform 3 minus 5 using numbers (with the exchange it is like doing 13−5) and write the result."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 14, 12, 9, True, testom, 3)
                            Dim etich2(0) As Object
                            etich2(0) = "Write the result"
                            Dim v_ok_no(0) As String
                            ' Tens after the exchange: 13-5 = 8, in column 3.
                            v_ok_no(0) = "8"
                            Dim x_c(0) As Integer
                            x_c(0) = 3
                            Dim y_c(0) As Integer
                            y_c(0) = 4
                            Dim cor_ok(0) As Integer
                            Dim cor_no(0) As Integer
                            Dim max_cif_car_n As Object = 1
                            Dim num_unita As Object = 6
                            Dim num_numeri As Object = 5
                            attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                        End If
                    Case Is > 1
                        ' Revisit copy: "8" in column 3 of row 4.
                        Dim etich2(0) As Object
                        etich2(0) = "Write the result"
                        Dim v_ok_no(0) As String
                        v_ok_no(0) = "8"
                        Dim x_c(0) As Integer
                        x_c(0) = 3
                        Dim y_c(0) As Integer
                        y_c(0) = 4
                        Dim cor_ok(0) As Integer
                        Dim cor_no(0) As Integer
                        Dim max_cif_car_n As Object = 1
                        Dim num_unita As Object = 6
                        Dim num_numeri As Object = 5
                        attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "5. Now indicate how many hundreds remain after the exchange and write this information where you see the cursor."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 16, 12, 9, True, testom, 3)
                            '=========================================
                            lin_t(2).Visible = True

                            ' lin_t(2) is made visible just above, and again at step 7.
                            Dim etich2(0) As Object
                            etich2(0) = "Write the result"
                            Dim v_ok_no(0) As String
                            ' 1 hundred minus the exchanged one leaves 0, written above the
                            ' hundreds column.
                            v_ok_no(0) = "0"
                            Dim x_c(0) As Integer
                            x_c(0) = 2
                            Dim y_c(0) As Integer
                            y_c(0) = 1
                            Dim cor_ok(0) As Integer
                            Dim cor_no(0) As Integer
                            Dim max_cif_car_n As Object = 1
                            Dim num_numeri As Object = 5
                            Dim num_unita As Object = 5
                            attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                        End If
                    Case Is > 1
                        ' Revisit copy: "0" in column 2 of row 1.
                        Dim etich2(0) As Object
                        etich2(0) = "Write the result"
                        Dim v_ok_no(0) As String
                        v_ok_no(0) = "0"
                        Dim x_c(0) As Integer
                        x_c(0) = 2
                        Dim y_c(0) As Integer
                        y_c(0) = 1
                        Dim cor_ok(0) As Integer
                        Dim cor_no(0) As Integer
                        Dim max_cif_car_n As Object = 1
                        Dim num_numeri As Object = 5
                        Dim num_unita As Object = 5
                        attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "6. Now perform 0 minus 0 using numbers and place a dash '-' instead of zero in the box where you see the cursor."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 16, 12, 9, True, testom, 3)
                            '=========================================
                            lin_t(2).Visible = True

                            Dim etich2(0) As Object
                            etich2(0) = "Write the result"
                            Dim v_ok_no(0) As String
                            ' The expected entry for 0-0 in the hundreds column is the dash, not
                            ' "0", so the result reads -82 in the grid.
                            v_ok_no(0) = "-"
                            Dim x_c(0) As Integer
                            x_c(0) = 2
                            Dim y_c(0) As Integer
                            y_c(0) = 4
                            Dim cor_ok(0) As Integer
                            Dim cor_no(0) As Integer
                            Dim max_cif_car_n As Object = 1
                            Dim num_unita As Object = 6
                            Dim num_numeri As Object = 5
                            attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                        End If
                    Case Is > 1
                        ' Revisit copy: the dash in column 2 of row 4.
                        Dim etich2(0) As Object
                        etich2(0) = "Write the result"
                        Dim v_ok_no(0) As String
                        v_ok_no(0) = "-"
                        Dim x_c(0) As Integer
                        x_c(0) = 2
                        Dim y_c(0) As Integer
                        y_c(0) = 4
                        Dim cor_ok(0) As Integer
                        Dim cor_no(0) As Integer
                        Dim max_cif_car_n As Object = 1
                        Dim num_unita As Object = 6
                        Dim num_numeri As Object = 5
                        attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                End Select
            Case 8
                Select Case sotto_es
                    Case 1
                        ' Second read of stato_es, so the closing text is shown only when this
                        ' read gives "inizio".
                        stato_es = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            testo1 = "The operation is finished, you may proceed."
                            prep_cons.p_cons1(testo1)
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 7 works 62-34 on the grid only, with no abacus, and ends at 28.
    ''' </summary>
    Private Sub esercizio07()
        Dim stato_es As Object
        stato_es = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Dim min As Object
        '==========================================================================
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            ' No p_abaco call follows, so the steps here only arm grid answers.
                            GeneralHelpers.scarica_es()
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "Perform this subtraction 62 - 34 without the help of the abacus, following step by step the instructions you will read on this panel. Press 'Enter' to start."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 16, 12, 9, True, testom, 3)
                            Dim v_ope(5) As String
                            ' 6 and 2 go on row 2 and 3 and 4 on row 3, in the same cells that
                            ' exercises 3 and 4 use.
                            v_ope(0) = "6" : v_ope(1) = "2" : v_ope(2) = "-" : v_ope(3) = "3" : v_ope(4) = "4" : v_ope(5) = "="
                            Dim v_cx_n(5) As Integer
                            v_cx_n(0) = 2 : v_cx_n(1) = 3 : v_cx_n(2) = 4 : v_cx_n(3) = 2 : v_cx_n(4) = 3 : v_cx_n(5) = 4
                            Dim v_cx_t(5) As Integer
                            v_cx_t(0) = 2 : v_cx_t(1) = 2 : v_cx_t(2) = 2 : v_cx_t(3) = 3 : v_cx_t(4) = 3 : v_cx_t(5) = 3
                            Dim v_x_0(1) As Double
                            ' The layout arrays equal those of exercises 3 and 4, so the two-digit
                            ' grid looks the same without the abacus.
                            v_x_0(0) = 2 : v_x_0(1) = 2.9
                            Dim v_x_h(1) As Integer
                            v_x_h(0) = 4 : v_x_h(1) = 1
                            Dim v_x_c(1) As Double
                            v_x_c(0) = 3 : v_x_c(1) = 0.65
                            Dim dis_tipo As Object
                            dis_tipo = 1
                            Dim n_car_max As Object
                            n_car_max = 22
                            Dim num_unita As Object
                            num_unita = 5
                            Dim num_numeri As Object
                            num_numeri = 5
                            prep_operaz.p_operaz(350, 200, 30, 30, num_unita, num_numeri, v_ope, v_cx_n, v_cx_t, v_x_0, v_x_h, v_x_c, n_car_max, dis_tipo)

                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "1. You can do 2 minus 4 if you exchange one ten; basically you calculate 12 minus 4 and then write the result."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 14, 12, 9, True, testom, 3)
                            ' labi2, alt_cifra_ok and alt_cifra_no fill the same argument
                            ' positions that etich2, cor_ok and cor_no fill in other steps. Only
                            ' the names differ.
                            Dim labi2(0) As Object
                            labi2(0) = "Write the result"
                            Dim v_ok_no(0) As String
                            ' Units: 2 is less than 4, so one ten is exchanged and 12-4 = 8.
                            v_ok_no(0) = "8"
                            Dim x_c(0) As Integer
                            x_c(0) = 3
                            Dim y_c(0) As Integer
                            y_c(0) = 4
                            Dim alt_cifra_ok(0) As Integer
                            Dim alt_cifra_no(0) As Integer
                            Dim max_cif_num_car_n As Object = 1
                            Dim num_numeri As Object = 5
                            Dim num_unita As Object = 5
                            attiva.att_operaz(v_ok_no, x_c, y_c, alt_cifra_ok, labi2, alt_cifra_no, num_unita, num_numeri, max_cif_num_car_n)
                        End If
                    Case Is > 1
                        ' Revisit copy: "8" in column 3 of row 4.
                        Dim labi2(0) As Object
                        labi2(0) = "Write the result"
                        Dim v_ok_no(0) As String
                        v_ok_no(0) = "8"
                        Dim x_c(0) As Integer
                        x_c(0) = 3
                        Dim y_c(0) As Integer
                        y_c(0) = 4
                        Dim alt_cifra_ok(0) As Integer
                        Dim alt_cifra_no(0) As Integer
                        Dim max_cif_num_car_n As Object = 1
                        Dim num_numeri As Object = 5
                        Dim num_unita As Object = 5
                        attiva.att_operaz(v_ok_no, x_c, y_c, alt_cifra_ok, labi2, alt_cifra_no, num_unita, num_numeri, max_cif_num_car_n)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "2. Now indicate how many tens remain after the exchange and write this information where you see the cursor."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 16, 12, 9, True, testom, 3)
                            '=========================================
                            lin_t(2).Visible = True

                            ' lin_t(2) is made visible just above. This is the only step of this
                            ' exercise that does so.
                            Dim etich2(0) As Object
                            etich2(0) = "Write the result"
                            Dim v_ok_no(0) As String
                            ' 6 tens minus the exchanged one leaves 5, written above the tens
                            ' column.
                            v_ok_no(0) = "5"
                            Dim x_c(0) As Integer
                            x_c(0) = 2
                            Dim y_c(0) As Integer
                            y_c(0) = 1
                            Dim cor_ok(0) As Integer
                            Dim cor_no(0) As Integer
                            Dim max_cif_car_n As Object = 1
                            Dim num_numeri As Object = 5
                            Dim num_unita As Object = 5
                            attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                        End If
                    Case Is > 1
                        ' Revisit copy: "5" in column 2 of row 1.
                        Dim etich2(0) As Object
                        etich2(0) = "Write the result"
                        Dim v_ok_no(0) As String
                        v_ok_no(0) = "5"
                        Dim x_c(0) As Integer
                        x_c(0) = 2
                        Dim y_c(0) As Integer
                        y_c(0) = 1
                        Dim cor_ok(0) As Integer
                        Dim cor_no(0) As Integer
                        Dim max_cif_car_n As Object = 1
                        Dim num_numeri As Object = 5
                        Dim num_unita As Object = 5
                        attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "3. Now perform 5 minus 3 using numbers and write the result in the box where you see the cursor."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 16, 12, 9, True, testom, 3)
                            Dim etich2(0) As Object
                            etich2(0) = "Write the result"
                            Dim v_ok_no(0) As String
                            ' 5-3 = 2 in the tens column completes 28.
                            v_ok_no(0) = "2"
                            Dim x_c(0) As Integer
                            x_c(0) = 2
                            Dim y_c(0) As Integer
                            y_c(0) = 4
                            Dim cor_ok(0) As Integer
                            Dim cor_no(0) As Integer
                            Dim max_cif_car_n As Object = 1
                            Dim num_numeri As Object = 5
                            Dim num_unita As Object = 5
                            attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                        End If
                    Case Is > 1
                        ' Revisit copy: "2" in column 2 of row 4.
                        Dim etich2(0) As Object
                        etich2(0) = "Write the result"
                        Dim v_ok_no(0) As String
                        v_ok_no(0) = "2"
                        Dim x_c(0) As Integer
                        x_c(0) = 2
                        Dim y_c(0) As Integer
                        y_c(0) = 4
                        Dim cor_ok(0) As Integer
                        Dim cor_no(0) As Integer
                        Dim max_cif_car_n As Object = 1
                        Dim num_numeri As Object = 5
                        Dim num_unita As Object = 5
                        attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        ' Second read of stato_es before the closing text.
                        stato_es = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            testo1 = "The operation is finished, you may proceed."
                            prep_cons.p_cons1(testo1)
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 8 works 124-62 on the grid only. A hundred is exchanged for the tens and the
    ''' hundreds digit becomes a dash; the result is 62.
    ''' </summary>
    Private Sub esercizio08()
        Dim stato_es As Object
        stato_es = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Dim min As Object
        '==========================================================================
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            GeneralHelpers.scarica_es()
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "Perform this subtraction 124 - 62 without the abacus and with numbers, following step by step the instructions you will read on this panel. Press 'Enter' to start."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 16, 12, 9, True, testom, 3)
                            Dim v_ope(6) As String
                            ' As in exercise 6, the two-digit subtrahend sits in columns 3 and 4
                            ' under the tens and units.
                            v_ope(0) = "1" : v_ope(1) = "2" : v_ope(2) = "4" : v_ope(3) = "-" : v_ope(4) = "6" : v_ope(5) = "2" : v_ope(6) = "="
                            Dim v_cx_n(6) As Integer
                            ' The column and row arrays are the same as in exercise 6, since both
                            ' place a two-digit subtrahend under a three-digit minuend.
                            v_cx_n(0) = 2 : v_cx_n(1) = 3 : v_cx_n(2) = 4 : v_cx_n(3) = 5 : v_cx_n(4) = 3 : v_cx_n(5) = 4 : v_cx_n(6) = 5
                            Dim v_cx_t(6) As Integer
                            v_cx_t(0) = 2 : v_cx_t(1) = 2 : v_cx_t(2) = 2 : v_cx_t(3) = 2 : v_cx_t(4) = 3 : v_cx_t(5) = 3 : v_cx_t(6) = 3
                            Dim v_x_0(1) As Integer
                            v_x_0(0) = 2 : v_x_0(1) = 2
                            Dim v_x_h(1) As Integer
                            v_x_h(0) = 4 : v_x_h(1) = 1
                            Dim v_x_c(1) As Double
                            v_x_c(0) = 4 : v_x_c(1) = 0.65
                            Dim dis_tipo As Object
                            dis_tipo = 1
                            Dim n_car_max As Object
                            n_car_max = 22
                            Dim num_unita As Object
                            num_unita = 6
                            Dim num_numeri As Object
                            num_numeri = 5
                            prep_operaz.p_operaz(350, 200, 30, 30, num_unita, num_numeri, v_ope, v_cx_n, v_cx_t, v_x_0, v_x_h, v_x_c, n_car_max, dis_tipo)
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "2. Perform 4 minus 2 using numbers and write the result where the cursor is."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 14, 12, 9, True, testom, 3)
                            ' etichetta2 and val_exp fill the argument slots that etich2 and
                            ' v_ok_no fill in other steps.
                            Dim etichetta2(0) As Object
                            etichetta2(0) = "Write the result"
                            Dim val_exp(0) As String
                            ' Units: 4-2 = 2, no exchange, in column 4.
                            val_exp(0) = "2"
                            Dim x_c(0) As Integer
                            ' Units are in column 4 in this three-digit grid, one column right of
                            ' the two-digit exercises.
                            x_c(0) = 4
                            Dim y_c(0) As Integer
                            y_c(0) = 4
                            Dim alt_cifra_ok(0) As Integer
                            Dim alt_cifra_no(0) As Integer
                            Dim max_cif_num_car_n As Object = 1
                            Dim num_unita As Object = 6
                            Dim num_numeri As Object = 5
                            attiva.att_operaz(val_exp, x_c, y_c, alt_cifra_ok, etichetta2, alt_cifra_no, num_unita, num_numeri, max_cif_num_car_n)
                        End If
                    Case Is > 1
                        ' Revisit copy: "2" in column 4 of row 4.
                        Dim etichetta2(0) As Object
                        etichetta2(0) = "Write the result"
                        Dim val_exp(0) As String
                        val_exp(0) = "2"
                        Dim x_c(0) As Integer
                        x_c(0) = 4
                        Dim y_c(0) As Integer
                        y_c(0) = 4
                        Dim alt_cifra_ok(0) As Integer
                        Dim alt_cifra_no(0) As Integer
                        Dim max_cif_num_car_n As Object = 1
                        Dim num_unita As Object = 6
                        Dim num_numeri As Object = 5
                        attiva.att_operaz(val_exp, x_c, y_c, alt_cifra_ok, etichetta2, alt_cifra_no, num_unita, num_numeri, max_cif_num_car_n)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "4. Now perform 2 minus 6 using numbers (with the exchange it is like doing 12−6) and write the result."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 16, 12, 9, True, testom, 3)
                            '=========================================
                            lin_t(2).Visible = True

                            ' lin_t(2) is made visible just above. This is the only step of this
                            ' exercise that does so.
                            Dim etich2(0) As Object
                            etich2(0) = "Write the result"
                            Dim v_ok_no(0) As String
                            ' Tens: 2 is less than 6, so one hundred is exchanged and 12-6 = 6, in
                            ' column 3.
                            v_ok_no(0) = "6"
                            Dim x_c(0) As Integer
                            x_c(0) = 3
                            Dim y_c(0) As Integer
                            y_c(0) = 4
                            Dim cor_ok(0) As Integer
                            Dim cor_no(0) As Integer
                            Dim max_cif_car_n As Object = 1
                            Dim num_unita As Object = 6
                            Dim num_numeri As Object = 5
                            attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                        End If
                    Case Is > 1
                        ' Revisit copy: "6" in column 3 of row 4.
                        Dim etich2(0) As Object
                        etich2(0) = "Write the result"
                        Dim v_ok_no(0) As String
                        v_ok_no(0) = "6"
                        Dim x_c(0) As Integer
                        x_c(0) = 3
                        Dim y_c(0) As Integer
                        y_c(0) = 4
                        Dim cor_ok(0) As Integer
                        Dim cor_no(0) As Integer
                        Dim max_cif_car_n As Object = 1
                        Dim num_unita As Object = 6
                        Dim num_numeri As Object = 5
                        attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "5. Now indicate how many hundreds remain after the exchange and write this information where you see the cursor."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 16, 12, 9, True, testom, 3)
                            Dim etich2(0) As Object
                            etich2(0) = "Write the result"
                            Dim v_ok_no(0) As String
                            ' 1 hundred minus the exchanged one leaves 0, written above the
                            ' hundreds column.
                            v_ok_no(0) = "0"
                            Dim x_c(0) As Integer
                            x_c(0) = 2
                            Dim y_c(0) As Integer
                            y_c(0) = 1
                            Dim cor_ok(0) As Integer
                            Dim cor_no(0) As Integer
                            Dim max_cif_car_n As Object = 1
                            Dim num_numeri As Object = 5
                            Dim num_unita As Object = 6
                            attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                        End If
                    Case Is > 1
                        ' Revisit copy: "0" in column 2 of row 1.
                        Dim etich2(0) As Object
                        etich2(0) = "Write the result"
                        Dim v_ok_no(0) As String
                        v_ok_no(0) = "0"
                        Dim x_c(0) As Integer
                        x_c(0) = 2
                        Dim y_c(0) As Integer
                        y_c(0) = 1
                        Dim cor_ok(0) As Integer
                        Dim cor_no(0) As Integer
                        Dim max_cif_car_n As Object = 1
                        Dim num_numeri As Object = 5
                        Dim num_unita As Object = 6
                        attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)

                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "6. Now perform 0 minus 0 using numbers and place a dash '-' instead of zero in the box where you see the cursor."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 16, 12, 9, True, testom, 3)
                            Dim etich2(0) As Object
                            etich2(0) = "Write the result"
                            Dim v_ok_no(0) As String
                            ' 0-0 in the hundreds column is entered as a dash.
                            v_ok_no(0) = "-"
                            Dim x_c(0) As Integer
                            x_c(0) = 2
                            Dim y_c(0) As Integer
                            y_c(0) = 4
                            Dim cor_ok(0) As Integer
                            Dim cor_no(0) As Integer
                            Dim max_cif_car_n As Object = 1
                            Dim num_unita As Object = 6
                            Dim num_numeri As Object = 5
                            attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                        End If
                    Case Is > 1
                        ' Revisit copy: the dash in column 2 of row 4.
                        Dim etich2(0) As Object
                        etich2(0) = "Write the result"
                        Dim v_ok_no(0) As String
                        v_ok_no(0) = "-"
                        Dim x_c(0) As Integer
                        x_c(0) = 2
                        Dim y_c(0) As Integer
                        y_c(0) = 4
                        Dim cor_ok(0) As Integer
                        Dim cor_no(0) As Integer
                        Dim max_cif_car_n As Object = 1
                        Dim num_unita As Object = 6
                        Dim num_numeri As Object = 5
                        attiva.att_operaz(v_ok_no, x_c, y_c, cor_ok, etich2, cor_no, num_unita, num_numeri, max_cif_car_n)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        ' Second read of stato_es before the closing text.
                        stato_es = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato_es = "inizio" Then
                            Dim testo1 As Object
                            testo1 = "The operation is finished, you may proceed."
                            prep_cons.p_cons1(testo1)
                            attiva.att_niente()
                        End If
                    Case Is > 1
                        attiva.att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 9 has a single step. The pupil fills in all of 536-242 alone, so every expected
    ''' digit is armed at once.
    ''' </summary>
    Private Sub esercizio09()
        Dim stato_es As Object
        stato_es = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Dim min As Object
        '==========================================================================
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            GeneralHelpers.scarica_es()
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "Perform this subtraction on your own, writing in the boxes where the cursor is and remembering to make the exchange where necessary."
                            testom = ""
                            ' The last argument is 1, as in exercise 2 and the odd steps of
                            ' exercise 1. The guided steps of exercises 3 to 8 pass 3.
                            prep_cons.p_cons8(testo1, 100, 16, 12, 9, True, testom, 1)
                            Dim v_ope(7) As String
                            ' 536 over 242, both three digits, so v_cx_n runs 2 to 5 on both rows,
                            ' as in exercise 5.
                            v_ope(0) = "5" : v_ope(1) = "3" : v_ope(2) = "6" : v_ope(3) = "-" : v_ope(4) = "2" : v_ope(5) = "4" : v_ope(6) = "2" : v_ope(7) = "="
                            Dim v_cx_n(7) As Integer
                            v_cx_n(0) = 2 : v_cx_n(1) = 3 : v_cx_n(2) = 4 : v_cx_n(3) = 5 : v_cx_n(4) = 2 : v_cx_n(5) = 3 : v_cx_n(6) = 4 : v_cx_n(7) = 5
                            Dim v_cx_t(7) As Integer
                            v_cx_t(0) = 2 : v_cx_t(1) = 2 : v_cx_t(2) = 2 : v_cx_t(3) = 2 : v_cx_t(4) = 3 : v_cx_t(5) = 3 : v_cx_t(6) = 3 : v_cx_t(7) = 3
                            Dim v_x_0(1) As Integer
                            v_x_0(0) = 2 : v_x_0(1) = 2
                            Dim v_x_h(1) As Integer
                            v_x_h(0) = 4 : v_x_h(1) = 1
                            Dim v_x_c(1) As Double
                            v_x_c(0) = 4 : v_x_c(1) = 0.65
                            Dim dis_tipo As Object
                            dis_tipo = 1
                            Dim n_car_max As Object
                            n_car_max = 22
                            Dim num_unita As Object
                            num_unita = 6
                            Dim num_numeri As Object
                            num_numeri = 5
                            ' The grid starts further left with larger cells than in exercises 3
                            ' to 8.
                            prep_operaz.p_operaz(220, 200, 40, 40, num_unita, num_numeri, v_ope, v_cx_n, v_cx_t, v_x_0, v_x_h, v_x_c, n_car_max, dis_tipo)
                            '=============================================================================================================
                            Dim labi2(0) As Object
                            labi2(0) = "Write the result"
                            ' The four answers line up index by index with x_c and y_c. Units 6-2
                            ' = 4. Tens 13-4 = 9 after exchanging a hundred. Hundreds left 5-1 =
                            ' 4, above column 2. Hundreds 4-2 = 2. Result 294.
                            Dim v_ok_no(3) As String
                            v_ok_no(0) = "4"
                            v_ok_no(1) = "9"
                            v_ok_no(2) = "4"
                            v_ok_no(3) = "2"
                            ' The cells go in solving order rather than left to right: units at
                            ' column 4 row 4, tens at column 3 row 4, then the reduced hundreds at
                            ' column 2 row 1 before the hundreds result at column 2 row 4.
                            Dim x_c(3) As Integer
                            x_c(0) = 4
                            x_c(1) = 3
                            x_c(2) = 2
                            x_c(3) = 2
                            Dim y_c(3) As Integer
                            y_c(0) = 4
                            y_c(1) = 4
                            y_c(2) = 1
                            y_c(3) = 4
                            ' These one-slot arrays stay at the Integer default of 0, as in the
                            ' guided exercises, even though four answers are armed.
                            Dim alt_cifra_ok(0) As Integer
                            Dim alt_cifra_no(0) As Integer
                            Dim max_cif_num_car_n As Object = 1
                            num_unita = 6
                            num_numeri = 5
                            attiva.att_operaz(v_ok_no, x_c, y_c, alt_cifra_ok, labi2, alt_cifra_no, num_unita, num_numeri, max_cif_num_car_n)
                        End If
                    Case Is > 1
                        Dim labi2(0) As Object
                        labi2(0) = "Write the result"
                        ' This branch repeats the four answers and positions of the Case 1 branch.
                        ' Both copies must stay aligned.
                        Dim v_ok_no(3) As String
                        v_ok_no(0) = "4"
                        v_ok_no(1) = "9"
                        v_ok_no(2) = "4"
                        v_ok_no(3) = "2"
                        Dim x_c(3) As Integer
                        x_c(0) = 4
                        x_c(1) = 3
                        x_c(2) = 2
                        x_c(3) = 2
                        Dim y_c(3) As Integer
                        y_c(0) = 4
                        y_c(1) = 4
                        y_c(2) = 1
                        y_c(3) = 4
                        Dim alt_cifra_ok(0) As Integer
                        Dim alt_cifra_no(0) As Integer
                        Dim max_cif_num_car_n As Object = 1
                        Dim num_numeri As Object = 5
                        Dim num_unita As Object = 6
                        attiva.att_operaz(v_ok_no, x_c, y_c, alt_cifra_ok, labi2, alt_cifra_no, num_unita, num_numeri, max_cif_num_car_n)

                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 10 has a single step. The pupil fills in all of 454-416 alone; the hundreds cancel
    ''' and are entered as a dash.
    ''' </summary>
    Private Sub esercizio10()
        Dim stato_es As Object
        stato_es = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Dim min As Object
        '==========================================================================
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If stato_es = "inizio" Then
                            GeneralHelpers.scarica_es()
                            Dim testo1 As Object
                            Dim testom As Object
                            testo1 = "Perform this subtraction on your own, writing in the boxes where the cursor is and remembering to make the exchange where necessary."
                            testom = ""
                            prep_cons.p_cons8(testo1, 100, 16, 12, 9, True, testom, 1)
                            Dim v_ope(7) As String
                            ' 454 over 416. 4 units cannot give 6, so a ten is exchanged. After
                            ' that the tens (4 - 1) and the hundreds (4 - 4) need no exchange.
                            v_ope(0) = "4" : v_ope(1) = "5" : v_ope(2) = "4" : v_ope(3) = "-" : v_ope(4) = "4" : v_ope(5) = "1" : v_ope(6) = "6" : v_ope(7) = "="
                            Dim v_cx_n(7) As Integer
                            v_cx_n(0) = 2 : v_cx_n(1) = 3 : v_cx_n(2) = 4 : v_cx_n(3) = 5 : v_cx_n(4) = 2 : v_cx_n(5) = 3 : v_cx_n(6) = 4 : v_cx_n(7) = 5
                            Dim v_cx_t(7) As Integer
                            v_cx_t(0) = 2 : v_cx_t(1) = 2 : v_cx_t(2) = 2 : v_cx_t(3) = 2 : v_cx_t(4) = 3 : v_cx_t(5) = 3 : v_cx_t(6) = 3 : v_cx_t(7) = 3
                            Dim v_x_0(1) As Integer
                            v_x_0(0) = 2 : v_x_0(1) = 2
                            Dim v_x_h(1) As Integer
                            v_x_h(0) = 4 : v_x_h(1) = 1
                            Dim v_x_c(1) As Double
                            v_x_c(0) = 4 : v_x_c(1) = 0.65
                            Dim dis_tipo As Object
                            dis_tipo = 1
                            Dim n_car_max As Object
                            n_car_max = 22
                            Dim num_unita As Object
                            num_unita = 6
                            Dim num_numeri As Object
                            num_numeri = 5
                            ' Same larger grid as exercise 9: 220, 200, 40, 40.
                            prep_operaz.p_operaz(220, 200, 40, 40, num_unita, num_numeri, v_ope, v_cx_n, v_cx_t, v_x_0, v_x_h, v_x_c, n_car_max, dis_tipo)
                            '=============================================================================================================
                            Dim labi2(0) As Object
                            ' This label differs from the "Write the result" used elsewhere and
                            ' refers to the dash expected as the fourth answer.
                            labi2(0) = "Put a dash in place of zero."
                            ' Answers by index with x_c and y_c. Units 14-6 = 8 after exchanging a
                            ' ten. Tens left 5-1 = 4, above column 3. Tens 4-1 = 3. Hundreds 4-4 =
                            ' 0, entered as "-". The grid shows -38.
                            Dim v_ok_no(3) As String
                            v_ok_no(0) = "8"
                            v_ok_no(1) = "4"
                            v_ok_no(2) = "3"
                            v_ok_no(3) = "-"
                            Dim x_c(3) As Integer
                            ' The cells go in solving order: units at column 4 row 4, reduced tens
                            ' at column 3 row 1, tens result at column 3 row 4, and hundreds at
                            ' column 2 row 4.
                            x_c(0) = 4
                            x_c(1) = 3
                            x_c(2) = 3
                            x_c(3) = 2
                            Dim y_c(3) As Integer
                            y_c(0) = 4
                            y_c(1) = 1
                            y_c(2) = 4
                            y_c(3) = 4
                            Dim alt_cifra_ok(0) As Integer
                            ' alt_cifra_ok(0) is 1 here and in the revisit branch. In every other
                            ' att_operaz call of the module the matching array keeps its default
                            ' 0.
                            alt_cifra_ok(0) = 1
                            Dim alt_cifra_no(0) As Integer
                            Dim max_cif_num_car_n As Object = 1
                            num_numeri = 5
                            num_unita = 6
                            attiva.att_operaz(v_ok_no, x_c, y_c, alt_cifra_ok, labi2, alt_cifra_no, num_unita, num_numeri, max_cif_num_car_n)
                        End If
                    Case Is > 1
                        ' Revisit copy of the four answers and cells, including alt_cifra_ok(0) =
                        ' 1. Both copies must change together.
                        Dim labi2(0) As Object
                        labi2(0) = "Put a dash in place of zero."
                        Dim v_ok_no(3) As String
                        v_ok_no(0) = "8"
                        v_ok_no(1) = "4"
                        v_ok_no(2) = "3"
                        v_ok_no(3) = "-"
                        Dim x_c(3) As Integer
                        x_c(0) = 4
                        x_c(1) = 3
                        x_c(2) = 3
                        x_c(3) = 2
                        Dim y_c(3) As Integer
                        y_c(0) = 4
                        y_c(1) = 1
                        y_c(2) = 4
                        y_c(3) = 4
                        Dim alt_cifra_ok(0) As Integer
                        alt_cifra_ok(0) = 1
                        Dim alt_cifra_no(0) As Integer
                        Dim max_cif_num_car_n As Object = 1
                        Dim num_numeri As Object = 5
                        Dim num_unita As Object = 6
                        attiva.att_operaz(v_ok_no, x_c, y_c, alt_cifra_ok, labi2, alt_cifra_no, num_unita, num_numeri, max_cif_num_car_n)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' ritorno calls neither this procedure nor esercizio12.
    ''' </summary>
    Private Sub esercizio11()

    End Sub
    Private Sub esercizio12()

    End Sub
    ''' <summary>
    ''' Entry point. When MainForm.rit is hidden only the screen is set up. When it is visible the
    ''' counter is reset, everything is cleared and the current exercise is redrawn through ritorno.
    ''' </summary>
    Public Sub inizio()
        ' a receives the visibility read below, and b is fixed at True, so the ElseIf test a = b
        ' is the same as a = True.
        Dim a As Boolean
        Dim b As Boolean
        b = True
        a = MainForm.rit.Visible
        ' a is a Boolean, so exactly one of the two branches runs on each call.
        If a = False Then
            ' When MainForm.rit is hidden, p_schermo is the only action. No counter is reset and
            ' ritorno is not called.
            ScreenSetup.p_schermo()
        ElseIf a = b Then
            ' n_intervento is cleared before scarica_tutto and ritorno run, so it is already 0
            ' when they do.
            n_intervento = 0
            GeneralHelpers.scarica_tutto()
            ' ritorno redraws from the current esercx, ne and sotto_es, none of which this branch
            ' changes.
            ritorno()
        End If
    End Sub
    ''' <summary>
    ''' Sets up this module's run: per-exercise figures, the last exercise number, and every step
    ''' counter back to the start.
    ''' </summary>
    Public Sub prep_int()
        ' eserc(1) to eserc(11) equal the number of ne steps handled by the matching esercizioNN:
        ' 12, 2, 7, 7, 9, 8, 5, 6, 1, 1 and 0. Adding or removing a step in one of them means
        ' changing its value here.
        eserc(1) = 12
        eserc(2) = 2
        eserc(3) = 7
        eserc(4) = 7
        eserc(5) = 9
        eserc(6) = 8
        eserc(7) = 5
        eserc(8) = 6
        eserc(9) = 1
        eserc(10) = 1
        eserc(11) = 0
        eserc(12) = 2
        ' 10 is the highest exercise number that ritorno sends to a procedure with a body.
        ult_eserc = 10
        '========================
        esercx = 1
        ' ne and sotto_es start at 1. Every esercizioNN has a Case 1 for both, and that case is
        ' where its first build pass happens.
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' prep_intervento runs last, after every counter above has its start value.
        ScreenSetup.prep_intervento()

    End Sub
    ''' <summary>
    ''' Public route to the private ritorno for callers outside the module. It adds nothing of its
    ''' own.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' Shows how many exercises remain and runs the current one.
    ''' </summary>
    Private Sub ritorno()
        ' a is a late-bound Object, so .text below is resolved at run time on MainForm.conta_es.
        Dim a As Object
        a = MainForm.conta_es
        ' With ult_eserc = 10 the counter reads 9 on exercise 1 and 0 on exercise 10.
        a.text = ult_eserc - esercx
        Dim b As Object
        ' b is a copy of esercx taken once, so every test in the chain below checks the same
        ' value.
        b = esercx
        ' esercx 11 and 12 fall through with no call, and so does any value outside 1 to 12.
        ' Nothing is drawn for them.
        If b = 1 Then
            ' No argument is passed. Each esercizioNN reads ne and sotto_es itself.
            esercizio01()
        ElseIf b = 2 Then
            esercizio02()
        ElseIf b = 3 Then
            esercizio03()
        ElseIf b = 4 Then
            esercizio04()
        ElseIf b = 5 Then
            esercizio05()
        ElseIf b = 6 Then
            esercizio06()
        ElseIf b = 7 Then
            esercizio07()
        ElseIf b = 8 Then
            esercizio08()
        ElseIf b = 9 Then
            esercizio09()
        ElseIf b = 10 Then
            esercizio10()
        ElseIf b = 11 Then
        ElseIf b = 12 Then
        End If
    End Sub


End Module
