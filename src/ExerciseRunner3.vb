''' <summary>
''' Runs a short arithmetic lesson made of three exercises, each a fixed sequence of steps. prep_int
''' sets how many steps each exercise has and puts the cursors at exercise 1, step 1, sub-step 1;
''' inizio or ritorno_int then reach ritorno, which picks the exercise routine from esercx. Each
''' exercise routine branches on ne (the step) and sotto_es (the sub-step). On sub-step 1 it builds
''' the step's screen only when memorizza returns "inizio", and on later sub-steps it just repeats
''' the step's closing att_ call. The exercise routines read ne and sotto_es through
''' variabili_public but never assign them.
''' </summary>
Module ExerciseRunner3

    ''' <summary>
    ''' Word problem solved as 37 + 25 = 62 in five steps: show the text with empty cards, type the
    ''' operation, work it in columns, type the answer into the sentence, then close.
    ''' </summary>
    Private Sub esercizio01()
        Select Case variabili_public.ne
            Case 1
                Select Case variabili_public.sotto_es
                    Case 1
                        ' The twelfth argument is the only one that is not Nothing. The setup
                        ' below runs only when the call returns "inizio", so any other result
                        ' leaves the screen as it is.
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim testo As Object
                            testo = "Solve this problem in one step. Click 'Continue' to begin."
                            p_cons8(testo, 80, 18, 12, 1, True, "", 3)
                            p_rtb(120, 560, 0, 80, Color.Yellow, "probl_03", "f.i.n.e.6")
                            p_t2_7({200}, {40}, {1}, {300}, {Color.White}, {""}, 18)
                            ' The ".." in this sentence is the gap that step 4 fills with "62" and
                            ' " birds.".
                            p_t_7({32}, {558}, {1}, {410}, {"In all, in the pond, there are .. birds "}, 18, {Color.Yellow})
                            p_t2_7({100}, {20}, {1, 1}, {280, 390}, {Color.LightCyan}, {"Operation", "Response"}, 10)
                            att_niente()
                        End If

                    ' Later sub-steps of the opening step only repeat att_niente, so the screen
                    ' stays as built above.
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case variabili_public.sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("Write the unsuccessful operation on the white card and then press 'Enter'.")
                            ' Addition is commutative, so both orders are accepted, each with and
                            ' without a trailing "=", which gives four spellings. The sotto_es > 1
                            ' branch repeats this list and must be kept identical to it.
                            att_scrivi_etich_mult_t2_2({"37+25", "37+25=", "25+37", "25+37="}, 1)

                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2({"37+25", "37+25=", "25+37", "25+37="}, 1)
                End Select

            Case 3
                Select Case variabili_public.sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons3("Perform the operation on the square (read the explanations on the side).", spieg_operaz, 1)
                            ' The last three arrays before the size place the six symbols on the
                            ' grid as column,row pairs: "3" at 2,2, "7" at 3,2, "+" at 4,2, "2" at
                            ' 2,3, "5" at 3,3 and "=" at 4,3. Column 3 therefore holds units and
                            ' column 2 holds tens.
                            p_operaz(300, 250, 30, 30, 5, 5, {"3", "7", "+", "2", "5", "="}, {2, 3, 4, 2, 3, 4}, {2, 2, 2, 3, 3, 3}, {2}, {4}, {3}, 18, 1)
                            ' The expected digits follow the grid above: "2" (7 + 5 = 12, units 2)
                            ' goes at column 3, row 4, and "6" (3 + 2 + 1 carried) goes at column
                            ' 2, row 4. The call in the later sub-step repeats these values.
                            att_operaz({"2", "6"}, {3, 2}, {4, 4}, {0}, New Object() {"Write the result"}, {0}, 5, 5, 1)

                        End If

                    Case Is > 1
                        att_operaz({"2", "6"}, {3, 2}, {4, 4}, {0}, New Object() {"Write the result"}, {0}, 5, 5, 1)
                End Select

            Case 4
                Select Case variabili_public.sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' The grid symbols and lines from step 3 are hidden so that only the
                            ' finished operation, written into t2_t(1), stays visible.
                            For a = 1 To 30
                                op_t(a).visible = False
                            Next

                            For a = 1 To 10
                                lin_t(a).visible = False
                            Next
                            MainForm.curs.Visible = False
                            t2_t(1).Text = "37 + 25 = 62"
                            p_cons3("Complete the card with the answer.", "Complete your answer by typing the appropriate characters. Any typos are recorded. Finally, press 'Enter'.", 1)
                            ' "62" is the expected text, and " birds." matches the end of the
                            ' sentence shown in step 1.
                            att_scrivi_etich_mezzo_t("62", tt(1), " birds.", 2, False)
                        End If

                    Case Is > 1
                        att_scrivi_etich_mezzo_t("62", tt(1), " birds.", 2, False)
                End Select
            Case 5
                Select Case variabili_public.sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("The problem is over, you can proceed.")
                            att_niente()
                        End If

                    Case Is > 1
                        att_niente()
                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Same five-step shape as esercizio01, for the problem 78 - 24 = 54.
    ''' </summary>
    Private Sub esercizio02()
        Select Case variabili_public.ne
            Case 1
                Select Case variabili_public.sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim testo As Object
                            testo = "Solve this problem in one operation. Press 'Continue' to begin."
                            p_cons8(testo, 80, 18, 12, 1, True, "", 3)
                            p_rtb(120, 560, 0, 80, Color.Yellow, "probl_04", "f.i.n.e.7")
                            p_t2_7({200}, {40}, {1}, {300}, {Color.White}, {""}, 18)
                            ' The ".." gap is filled in step 4 with "54" and " football
                            ' stickers.".
                            p_t_7({32}, {558}, {1}, {410}, {"Luca is left with .. football stickers."}, 18, {Color.Yellow})
                            p_t2_7({100}, {20}, {1, 1}, {280, 390}, {Color.LightCyan}, {"Operation", "Response"}, 10)
                            att_niente()
                        End If

                    Case Is > 1
                        att_niente()

                End Select

            Case 2
                Select Case variabili_public.sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("Write the unsuccessful operation on the white card and then press 'Enter'.")
                            ' Subtraction is not commutative, so only the given order is accepted:
                            ' two spellings, with and without "=".
                            att_scrivi_etich_mult_t2_2({"78-24", "78-24="}, 1)

                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2({"78-24", "78-24="}, 1)
                End Select

            Case 3
                Select Case variabili_public.sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons3("Perform the operation on the square (read the explanations on the side).", spieg_operaz, 1)
                            ' The layout matches esercizio01: minuend digits on row 2, subtrahend
                            ' digits on row 3, units in column 3 and tens in column 2.
                            p_operaz(300, 250, 30, 30, 5, 5, {"7", "8", "-", "2", "4", "="}, {2, 3, 4, 2, 3, 4}, {2, 2, 2, 3, 3, 3}, {2}, {4}, {3}, 18, 1)
                            ' "4" (8 - 4) goes at column 3 and "5" (7 - 2) at column 2, both on
                            ' row 4, with no borrowing needed.
                            att_operaz({"4", "5"}, {3, 2}, {4, 4}, {0}, New Object() {"Write the result"}, {0}, 5, 5, 1)

                        End If

                    Case Is > 1
                        att_operaz({"4", "5"}, {3, 2}, {4, 4}, {0}, New Object() {"Write the result"}, {0}, 5, 5, 1)
                End Select

            Case 4
                Select Case variabili_public.sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            For a = 1 To 30
                                op_t(a).visible = False
                            Next

                            For a = 1 To 10
                                lin_t(a).visible = False
                            Next
                            MainForm.curs.Visible = False
                            t2_t(1).Text = "78 - 24 = 54"
                            p_cons3("Complete the card with the answer.", "Complete your answer by typing the appropriate characters. Any typos are recorded. Finally, press 'Enter'.", 1)
                            ' The answer "54" must fit the gap before " football stickers." from
                            ' the step-1 sentence.
                            att_scrivi_etich_mezzo_t("54", tt(1), " football stickers.", 2, False)
                        End If

                    Case Is > 1
                        att_scrivi_etich_mezzo_t("54", tt(1), " football stickers.", 2, False)
                End Select
            Case 5
                Select Case variabili_public.sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons1("The problem is over, you can proceed.")
                            att_niente()
                        End If

                    Case Is > 1
                        att_niente()
                End Select

        End Select
    End Sub


    ''' <summary>
    ''' All five steps share one branch. Choose picks the per-step values by ne, counting from 1,
    ''' and Case 1 To 5 keeps ne inside every Choose list.
    ''' </summary>
    Private Sub esercizio03()
        Select Case variabili_public.ne

            Case 1 To 5
                Select Case variabili_public.sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim testo As String = ""
                            If variabili_public.ne = 1 Then
                                testo = "What action should be taken to solve this problem? Choose the correct answer."

                            End If
                            ' Only step 1 shows the full instruction; steps 2 to 5 show the
                            ' shorter line, so testo is never left empty for ne from 1 to 5.
                            If variabili_public.ne > 1 Then
                                testo = "continue with this other problem."

                            End If
                            p_cons8(testo, 80, 18, 12, 7, True, "", 3)

                            ' For example, ne = 4 loads "probl_08" with "f.i.n.e.11". The two
                            ' lists must stay the same length and in the same order.
                            p_rtb(120, 560, 0, 80, Color.Yellow, Choose(variabili_public.ne, "probl_05", "probl_06", "probl_07", "probl_08", "probl_09"), Choose(variabili_public.ne, "f.i.n.e.8", "f.i.n.e.9", "f.i.n.e.10", "f.i.n.e.11", "f.i.n.e.12"))
                            p_risposta_c_6(180, 210, 200, 50, 18, {"addition", "subtraction", "multiplication", "division"})
                            ' The expected value is a position in the four-option list above: 1 is
                            ' "addition" and 2 is "subtraction". For ne = 3 the answer is 2,
                            ' subtraction. The later sub-step repeats this same Choose.
                            att_risposta_c(Choose(variabili_public.ne, 1, 2, 2, 1, 2), False)

                        End If


                    Case Is > 1

                        att_risposta_c(Choose(variabili_public.ne, 1, 2, 2, 1, 2), False)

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

    ''' <summary>
    ''' Exactly one branch runs because Visible is a Boolean. When MainForm.rit is hidden, the
    ''' screen is built by p_schermo. When it is shown, n_intervento is reset to 0 and scarica_tutto
    ''' runs before ritorno redraws the current exercise.
    ''' </summary>
    Public Sub inizio()  'la prima volta, poi al riavvio solo ritorno_int

        If MainForm.rit.Visible = False Then
            p_schermo()
        ElseIf MainForm.rit.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If

    End Sub
    Public Sub prep_int()
        ' Each value is the step count of one exercise. The 5 set for exercises 1 to 3 matches the
        ' ne cases 1 to 5 in those routines.
        variabili_public.eserc(1) = 5 'Qui comandi di preparazione.
        variabili_public.eserc(2) = 5
        variabili_public.eserc(3) = 5
        variabili_public.eserc(4) = 0
        variabili_public.eserc(5) = 0
        variabili_public.eserc(6) = 0
        variabili_public.eserc(7) = 0
        variabili_public.eserc(8) = 0
        variabili_public.eserc(9) = 0
        variabili_public.eserc(10) = 0
        variabili_public.eserc(11) = 0
        variabili_public.eserc(12) = 0
        ' With ult_eserc at 3, the remaining-exercises counter in ritorno reads 2, 1 and 0 across
        ' the three exercises.
        variabili_public.ult_eserc = 3
        variabili_public.esercx = 1
        variabili_public.ne = 1
        variabili_public.sotto_es = 1
        variabili_public.sotto_sotto_es = 1
        variabili_public.numi = 0


        ' The cursors are set before this call, so prep_intervento sees exercise 1, step 1.
        prep_intervento() ' risposte iniziali

    End Sub
    ''' <summary>
    ''' Public entry point for the private ritorno, so other modules can redraw the current exercise
    ''' without going through inizio.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Worked example: with ult_eserc = 3 and esercx = 1, the label shows 3 - 1 = 2.
        MainForm.conta_es.text = variabili_public.ult_eserc - variabili_public.esercx 'se è l'ultimo mette 0. 
        ' Only esercx values 1 to 3 call a routine here; each routine then finds its step from ne
        ' and sotto_es.
        Select Case variabili_public.esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
            Case 3
                esercizio03()
            Case 4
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
