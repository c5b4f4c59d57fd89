''' <summary>
''' Runs five short arithmetic word problems, each in four steps picked by ne and, within a step, by
''' sotto_es. prep_int sets the shared counters (eserc, ult_eserc, esercx, ne, sotto_es,
''' sotto_sotto_es, numi) and then calls prep_intervento. ritorno shows how many exercises remain
''' and dispatches on esercx to the matching esercizio method. Every implemented exercise follows
''' the same path: show the problem, ask for the operation on the card, lay the operation out in a
''' grid and ask for the result digits, then hide the grid and write the finished equation. On the
''' first pass of a step (sotto_es 1), the screen is built only when memorizza returns "inizio".
''' Later passes only repeat that step's att_ call. All state is held in module-level and form-level
''' members, so ritorno relies on them being set first, as prep_int does.
''' </summary>
Module ExerciseModule5

    ''' <summary>
    ''' Problem 35 + 27. Each ne value from 1 to 4 is one step. The nested sotto_es select separates
    ''' the first pass through a step (1) from every later pass (greater than 1).
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Only the twelfth argument, True, is supplied. The setup below runs only
                        ' when the returned value equals "inizio"; any other result leaves the
                        ' step untouched on this pass.
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo As String = "Solve this problem in one operation. Press 'Continue' to begin."
                                p_cons8(testo, 80, 18, 12, 1, True, "", 3)

                                ' The two string keys are the only arguments that change between
                                ' exercises. esercizio01 to esercizio05 pass probl_14 to probl_18
                                ' and f.i.n.e.17 to f.i.n.e.21, and every other argument is the
                                ' same.
                                p_rtb(120, 560, 0, 80, Color.Yellow, "probl_14", "f.i.n.e.17")

                                ' p_t2_7 and p_l2_7 take parallel arrays, and every array here has
                                ' one entry, so each call describes a single item.
                                p_t2_7({200}, {40}, {1}, {350}, {Color.White}, {""}, 18)

                                p_l2_7({20}, {100}, {1}, {330}, {"Operation"}, 10, {Color.LightCyan})

                                att_niente()

                        End Select

                    ' Passes after the first in step 1 only call att_niente again. Nothing is
                    ' rebuilt, so the controls created on the first pass stay as they are.
                    Case Is > 1

                        att_niente()


                End Select

            Case 2
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("Write the unsuccessful operation on the white card and then press 'Enter'.")


                                ' Four accepted spellings with no spaces: both operand orders,
                                ' each with and without a trailing "=". The same array is built
                                ' again for later passes below.
                                Dim testo() As String = {"35+27", "35+27=", "27+35", "27+35="}
                                att_scrivi_etich_mult_t2_2(testo, 1)

                        End Select


                    ' Later passes rebuild the identical array and repeat the call. Any change to
                    ' the accepted answers must therefore be made in both places.
                    Case Is > 1
                        Dim testo() As String = {"35+27", "35+27=", "27+35", "27+35="}
                        att_scrivi_etich_mult_t2_2(testo, 1)


                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim testo As String = "Perform the operation on the square (read the explanations on the side)."
                                p_cons3(testo, spieg_operaz, 1)

                                ' tx, col and ris are read index by index. The entries with ris 2
                                ' ("3", "5", "+") form the first operand line and those with ris 3
                                ' ("2", "7", "=") the second. In both lines col 2 and 3 hold the
                                ' tens and units digits, and col 4 holds the sign.
                                Dim tx() As String = {"3", "5", "+", "2", "7", "="}
                                Dim col() As Integer = {2, 3, 4, 2, 3, 4}
                                Dim ris() As Integer = {2, 2, 2, 3, 3, 3}
                                ' The six leading numbers and the trailing 18 and 1 are the same
                                ' in every exercise. Only tx, col, ris and the last single-element
                                ' array change: that array is 3 here, where col reaches 4, and 4
                                ' in the three-digit layouts, where col reaches 5.
                                p_operaz(300, 400, 30, 30, 5, 5, tx, col, ris, {2}, {4}, {3}, 18, 1)

                                Dim tq = "Write the result"
                                att_operaz(New String() {"2", "6"},
                               New Integer() {3, 2},
                               New Integer() {4, 4},
                               New Integer(0) {},
                               New Object() {tq},
                               New Integer(0) {},
                               5, 5, 1)

                        End Select


                    ' Later passes repeat the same att_operaz call without redrawing the grid, so
                    ' this call and the one above must be kept identical.
                    Case Is > 1

                        Dim tq = "Write the result"
                        att_operaz(New String() {"2", "6"},
                               New Integer() {3, 2},
                               New Integer() {4, 4},
                               New Integer(0) {},
                               New Object() {tq},
                               New Integer(0) {},
                               5, 5, 1)

                End Select


            Case 4
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                ' The fixed bounds hide op_t(1) to op_t(30) and lin_t(1) to
                                ' lin_t(10), whatever the size of the grid drawn in step 3.
                                For a = 1 To 30
                                    op_t(a).visible = False
                                Next a

                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next a

                                MainForm.curs.Visible = False

                                ' The finished equation has a space around each sign, a different
                                ' form from the unspaced answers accepted in step 2.
                                t2_t(1).text = "35 + 27 = 62"
                                p_cons1("The problem is over, you can proceed.")

                                att_niente()


                        End Select


                    Case Is > 1

                        ' Later passes of the last step only call att_niente again, so the
                        ' finished text written above stays in place.
                        att_niente()
                End Select

        End Select
    End Sub


    ''' <summary>
    ''' Same four steps as esercizio01, for 126 + 138. The three-digit operands widen the grid by
    ''' one column.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo As String = "Solve this problem in one operation. Press 'Continue' to begin."
                                p_cons8(testo, 80, 18, 12, 1, True, "", 3)

                                p_rtb(120, 560, 0, 80, Color.Yellow, "probl_15", "f.i.n.e.18")

                                p_t2_7({200}, {40}, {1}, {350}, {Color.White}, {""}, 18)

                                p_l2_7({20}, {100}, {1}, {330}, {"Operation"}, 10, {Color.LightCyan})

                                att_niente()

                        End Select

                    Case Is > 1

                        att_niente()


                End Select

            Case 2
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("Write the unsuccessful operation on the white card and then press 'Enter'.")


                                ' Accepted spellings of 126 + 138: both operand orders, each with
                                ' and without "=".
                                Dim testo() As String = {"126+138", "126+138=", "138+126", "138+126="}
                                att_scrivi_etich_mult_t2_2(testo, 1)

                        End Select


                    Case Is > 1
                        ' Kept identical to the array in the first pass.
                        Dim testo() As String = {"126+138", "126+138=", "138+126", "138+126="}
                        att_scrivi_etich_mult_t2_2(testo, 1)


                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim testo As String = "Perform the operation on the square (read the explanations on the side)."
                                p_cons3(testo, spieg_operaz, 1)

                                ' Three-digit layout. col 2 to 4 hold the hundreds, tens and
                                ' units, col 5 holds the sign, and ris 2 and 3 are the two operand
                                ' lines.
                                Dim tx() As String = {"1", "2", "6", "+", "1", "3", "8", "="}
                                Dim col() As Integer = {2, 3, 4, 5, 2, 3, 4, 5}
                                Dim ris() As Integer = {2, 2, 2, 2, 3, 3, 3, 3}
                                p_operaz(300, 400, 30, 30, 5, 5, tx, col, ris, {2}, {4}, {4}, 18, 1)

                                Dim tq = "Write the result"
                                att_operaz(New String() {"4", "6", "2"},
                               New Integer() {4, 3, 2},
                               New Integer() {4, 4, 4},
                               New Integer(0) {},
                               New Object() {tq},
                               New Integer(0) {},
                               5, 5, 1)

                        End Select


                    ' Must match the att_operaz call in the first pass.
                    Case Is > 1

                        Dim tq = "Write the result"
                        att_operaz(New String() {"4", "6", "2"},
                               New Integer() {4, 3, 2},
                               New Integer() {4, 4, 4},
                               New Integer(0) {},
                               New Object() {tq},
                               New Integer(0) {},
                               5, 5, 1)

                End Select


            Case 4
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                For a = 1 To 30
                                    op_t(a).visible = False
                                Next a

                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next a

                                MainForm.curs.Visible = False

                                ' Written in the same spaced form as the other exercises' final
                                ' step.
                                t2_t(1).text = "126 + 138 = 264"
                                p_cons1("The problem is over, you can proceed.")

                                att_niente()


                        End Select


                    Case Is > 1

                        att_niente()
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Subtraction 48 - 32, using the same four steps and the two-digit grid.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo As String = "Solve this problem in one operation. Press 'Continue' to begin."
                                p_cons8(testo, 80, 18, 12, 1, True, "", 3)

                                p_rtb(120, 560, 0, 80, Color.Yellow, "probl_16", "f.i.n.e.19")

                                p_t2_7({200}, {40}, {1}, {350}, {Color.White}, {""}, 18)

                                p_l2_7({20}, {100}, {1}, {330}, {"Operation"}, 10, {Color.LightCyan})

                                att_niente()

                        End Select

                    Case Is > 1

                        att_niente()


                End Select

            Case 2
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("Write the unsuccessful operation on the white card and then press 'Enter'.")


                                ' A subtraction has only one operand order, so the four-entry list
                                ' holds the same two strings twice.
                                Dim testo() As String = {"48-32", "48-32=", "48-32", "48-32="}
                                att_scrivi_etich_mult_t2_2(testo, 1)

                        End Select


                    Case Is > 1
                        Dim testo() As String = {"48-32", "48-32=", "48-32", "48-32="}
                        att_scrivi_etich_mult_t2_2(testo, 1)


                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim testo As String = "Perform the operation on the square (read the explanations on the side)."
                                p_cons3(testo, spieg_operaz, 1)

                                ' The "-" sign takes col 4, the position "+" takes in the
                                ' two-digit additions.
                                Dim tx() As String = {"4", "8", "-", "3", "2", "="}
                                Dim col() As Integer = {2, 3, 4, 2, 3, 4}
                                Dim ris() As Integer = {2, 2, 2, 3, 3, 3}
                                p_operaz(300, 400, 30, 30, 5, 5, tx, col, ris, {2}, {4}, {3}, 18, 1)

                                Dim tq = "Write the result"
                                ' Result 16, units first: 8 - 2 = 6 at col 3, then 4 - 3 = 1 at
                                ' col 2, with no borrowing.
                                att_operaz(New String() {"6", "1"},
                               New Integer() {3, 2},
                               New Integer() {4, 4},
                               New Integer(0) {},
                               New Object() {tq},
                               New Integer(0) {},
                               5, 5, 1)

                        End Select


                    Case Is > 1

                        Dim tq = "Write the result"
                        ' Must match the att_operaz call in the first pass.
                        att_operaz(New String() {"6", "1"},
                               New Integer() {3, 2},
                               New Integer() {4, 4},
                               New Integer(0) {},
                               New Object() {tq},
                               New Integer(0) {},
                               5, 5, 1)

                End Select


            Case 4
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                For a = 1 To 30
                                    op_t(a).visible = False
                                Next a

                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next a

                                MainForm.curs.Visible = False

                                ' Spaced final form of 48 - 32.
                                t2_t(1).text = "48 - 32 = 16"
                                p_cons1("The problem is over, you can proceed.")

                                att_niente()


                        End Select


                    Case Is > 1

                        att_niente()


                End Select

        End Select
    End Sub


    ''' <summary>
    ''' Three-digit addition 265 + 380, using the same four steps as esercizio02.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim testo As String = "Solve this problem in one operation. Press 'Continue' to begin."
                                p_cons8(testo, 80, 18, 12, 1, True, "", 3)

                                p_rtb(120, 560, 0, 80, Color.Yellow, "probl_17", "f.i.n.e.20")

                                p_t2_7({200}, {40}, {1}, {350}, {Color.White}, {""}, 18)

                                p_l2_7({20}, {100}, {1}, {330}, {"Operation"}, 10, {Color.LightCyan})

                                att_niente()

                        End Select

                    Case Is > 1

                        att_niente()


                End Select

            Case 2
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("Write the unsuccessful operation on the white card and then press 'Enter'.")


                                ' Both operand orders, with and without "=".
                                Dim testo() As String = {"265+380", "265+380=", "380+265", "380+265="}
                                att_scrivi_etich_mult_t2_2(testo, 1)

                        End Select


                    Case Is > 1
                        Dim testo() As String = {"265+380", "265+380=", "380+265", "380+265="}
                        att_scrivi_etich_mult_t2_2(testo, 1)


                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim testo As String = "Perform the operation on the square (read the explanations on the side)."
                                p_cons3(testo, spieg_operaz, 1)

                                ' The digits of 265 and 380 go in col 2 to 4 and the signs in col
                                ' 5.
                                Dim tx() As String = {"2", "6", "5", "+", "3", "8", "0", "="}
                                Dim col() As Integer = {2, 3, 4, 5, 2, 3, 4, 5}
                                Dim ris() As Integer = {2, 2, 2, 2, 3, 3, 3, 3}
                                p_operaz(300, 400, 30, 30, 5, 5, tx, col, ris, {2}, {4}, {4}, 18, 1)

                                Dim tq = "Write the result"
                                ' Result 645, units first: 5 + 0 = 5 at col 4; 6 + 8 = 14 gives 4
                                ' at col 3 and carries 1; 2 + 3 + 1 = 6 at col 2.
                                att_operaz(New String() {"5", "4", "6"},
                               New Integer() {4, 3, 2},
                               New Integer() {4, 4, 4},
                               New Integer(0) {},
                               New Object() {tq},
                               New Integer(0) {},
                               5, 5, 1)

                        End Select


                    Case Is > 1

                        Dim tq = "Write the result"
                        ' Must match the att_operaz call in the first pass.
                        att_operaz(New String() {"5", "4", "6"},
                               New Integer() {4, 3, 2},
                               New Integer() {4, 4, 4},
                               New Integer(0) {},
                               New Object() {tq},
                               New Integer(0) {},
                               5, 5, 1)

                End Select


            Case 4
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                For a = 1 To 30
                                    op_t(a).visible = False
                                Next a

                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next a

                                MainForm.curs.Visible = False

                                ' Spaced final form of 265 + 380.
                                t2_t(1).text = "265 + 380 = 645"
                                p_cons1("The problem is over, you can proceed.")

                                att_niente()


                        End Select


                    Case Is > 1

                        att_niente()


                End Select

        End Select
    End Sub


    ''' <summary>
    ''' Subtraction 48 - 23, using the same four steps as esercizio03.
    ''' </summary>
    Private Sub esercizio05()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' The prompt text is compared nowhere; it is only passed to
                                ' p_cons8.
                                Dim testo As String = "Solve this problem In one operation. Press 'Continue' to begin."
                                p_cons8(testo, 80, 18, 12, 1, True, "", 3)

                                p_rtb(120, 560, 0, 80, Color.Yellow, "probl_18", "f.i.n.e.21")

                                p_t2_7({200}, {40}, {1}, {350}, {Color.White}, {""}, 18)

                                p_l2_7({20}, {100}, {1}, {330}, {"Operation"}, 10, {Color.LightCyan})

                                att_niente()

                        End Select

                    Case Is > 1

                        att_niente()


                End Select

            Case 2
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons1("Write the unsuccessful operation on the white card and then press 'Enter'.")


                                ' As in esercizio03, the single operand order fills the four-entry
                                ' list with each form twice.
                                Dim testo() As String = {"48-23", "48-23=", "48-23", "48-23="}
                                att_scrivi_etich_mult_t2_2(testo, 1)

                        End Select


                    Case Is > 1
                        Dim testo() As String = {"48-23", "48-23=", "48-23", "48-23="}
                        att_scrivi_etich_mult_t2_2(testo, 1)


                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim testo As String = "Perform the operation on the square (read the explanations on the side)."
                                p_cons3(testo, spieg_operaz, 1)

                                ' Two-digit subtraction layout, the same as in esercizio03.
                                Dim tx() As String = {"4", "8", "-", "2", "3", "="}
                                Dim col() As Integer = {2, 3, 4, 2, 3, 4}
                                Dim ris() As Integer = {2, 2, 2, 3, 3, 3}
                                p_operaz(300, 400, 30, 30, 5, 5, tx, col, ris, {2}, {4}, {3}, 18, 1)

                                Dim tq = "Write the result"
                                ' Result 25, units first: 8 - 3 = 5 at col 3, then 4 - 2 = 2 at
                                ' col 2.
                                att_operaz(New String() {"5", "2"},
                               New Integer() {3, 2},
                               New Integer() {4, 4},
                               New Integer(0) {},
                               New Object() {tq},
                               New Integer(0) {},
                               5, 5, 1)

                        End Select


                    Case Is > 1

                        Dim tq = "Write the result"
                        ' Must match the att_operaz call in the first pass.
                        att_operaz(New String() {"5", "2"},
                               New Integer() {3, 2},
                               New Integer() {4, 4},
                               New Integer(0) {},
                               New Object() {tq},
                               New Integer(0) {},
                               5, 5, 1)

                End Select


            Case 4
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                For a = 1 To 30
                                    op_t(a).visible = False
                                Next a

                                For a = 1 To 10
                                    lin_t(a).visible = False
                                Next a

                                MainForm.curs.Visible = False

                                ' Spaced final form of 48 - 23.
                                t2_t(1).text = "48 - 23 = 25"
                                p_cons1("The problem is over, you can proceed.")

                                att_niente()


                        End Select


                    Case Is > 1

                        att_niente()


                End Select

        End Select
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
    ''' Picks a path from rit's visibility. When rit is hidden, only p_schermo runs. When it is
    ''' shown, n_intervento is reset to 0 and scarica_tutto runs before ritorno. ritorno therefore
    ''' re-enters the current exercise using whatever esercx, ne and sotto_es already hold.
    ''' </summary>
    Public Sub inizio()
        If MainForm.rit.Visible = False Then
            p_schermo()
        ElseIf MainForm.rit.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub

    ''' <summary>
    ''' Sets the shared counters before prep_intervento runs. eserc(1) to eserc(5) get 4, the number
    ''' of ne cases in esercizio01 to esercizio05. eserc(6) to eserc(12) get 0.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 4
        eserc(2) = 4
        eserc(3) = 4
        eserc(4) = 4
        eserc(5) = 4
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' 5 is the highest esercx that ritorno routes to a method with steps. With esercx at 1,
        ' ritorno first shows a remaining count of 5 - 1 = 4.
        ult_eserc = 5
        esercx = 1
        ' Each run starts at step 1, first pass, with numi cleared.
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' Called last, so prep_intervento sees every value set above.
        prep_intervento()
    End Sub

    '**************************************************************************************
    Public Sub ritorno_int()

        ' Public entry point, because ritorno itself is Private.
        ritorno()
    End Sub

    ''' <summary>
    ''' Updates the remaining-exercise counter and then runs the method for esercx. That method
    ''' reads ne and sotto_es itself, so both must already be set when this is called.
    ''' </summary>
    Private Sub ritorno()

        ' The Integer difference is assigned to a text property by implicit conversion. esercx 1
        ' shows 4, esercx 3 shows 2 and esercx 5 shows 0.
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
            ' esercx 6 to 12 match a case but run nothing. A value outside 1 to 12 matches no case
            ' at all. In either situation ritorno only updates conta_es.
            Case 6
                Exit Select
            Case 7
                Exit Select
            Case 8
                Exit Select
            Case 9
                Exit Select
            Case 10
                Exit Select
            Case 11
                Exit Select
            Case 12

        End Select

    End Sub


End Module
