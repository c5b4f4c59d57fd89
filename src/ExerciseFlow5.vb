''' <summary>
''' Runs a series of six timed drills on the 8 times table, each made of ten prompts such as "8x4="
''' with matching answers, and the time limit drops from 75 to 50 seconds in steps of 5. prep_int
''' sets the starting state, marks exercises one to six as available and hands over to
''' prep_intervento. ritorno updates the remaining-exercise count on MainForm and calls the drill
''' chosen by esercx. Each drill acts only when ne is 1. At sotto_es 1 it calls memorizza and, if
''' that returns "inizio", builds the instruction, prompts and timed check. At higher sotto_es it
''' only calls att_calc_vel again with the same limit and answers.
''' </summary>
Module ExerciseFlow5
    Private Sub esercizio01()

        ' Only exercise number 1 does anything here; for any other value of ne the routine returns
        ' without touching the form.
        If ne = 1 Then
            ' sotto_es 1 builds the drill from scratch, any value above 1 only starts the timed
            ' check again, and 0 or less matches no case.
            Select Case sotto_es
                Case 1
                    ' memorizza gets True in its twelfth position and Nothing everywhere else; the
                    ' setup below runs only when it returns the string "inizio", and any other
                    ' result leaves the form as it is.
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                              Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing,
                              Nothing, Nothing, Nothing) = "inizio" Then

                        ' After scarica_es, p_cons8 prepares the instruction, then p_calc_vel the
                        ' ten prompts, and only then att_calc_vel starts the 75-second attempt.
                        ' Each answer sits at the same position as its prompt: "8x4=" is first and
                        ' "32" is first, and "8x10=" is last with "80" last.
                        scarica_es()

                        '       prepara la consegna 

                        p_cons8("Complete the skipped 8 times table within 75 seconds (read the explanations beside it).",
                                80, 18, 10, 1, True, spieg_cal_vel, 5)

                        '       prepara il calcolo 

                        p_calc_vel(
                            {"8x4=",
                             "8x2=",
                             "8x5=",
                             "8x9=",
                             "8x8=",
                             "8x6=",
                             "8x7=",
                             "8x3=",
                             "8x1=",
                             "8x10="}, 110)

                        '      attiva il calcolo 

                        att_calc_vel(75,
                                     {"32",
                                      "16",
                                      "40",
                                      "72",
                                      "64",
                                      "48",
                                      "56",
                                      "24",
                                      "8",
                                      "80"})
                    End If

                ' On a later sub-step the prompts are not rebuilt; att_calc_vel gets the same
                ' 75-second limit and answer list again, so this copy must be kept identical to
                ' the one above or the answers would stop matching the prompts set at sotto_es 1.
                Case Is > 1
                    att_calc_vel(75,
                                 {"32",
                                  "16",
                                  "40",
                                  "72",
                                  "64",
                                  "48",
                                  "56",
                                  "24",
                                  "8",
                                  "80"})
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Second drill, same flow as esercizio01 but with a 70-second limit and the prompts in a new
    ''' order starting 8x8, 8x4, 8x5.
    ''' </summary>
    Private Sub esercizio02()

        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    ' The memorizza call and its "inizio" check are the same in every drill, so
                    ' only the limit and the two lists tell the drills apart.
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                              Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing,
                              Nothing, Nothing, Nothing) = "inizio" Then

                        scarica_es()

                        '       prepara la consegna 

                        p_cons8("Now try it in 70 seconds.",
                                80, 18, 10, 1, True, spieg_cal_vel, 5)

                        '       prepara il calcolo 

                        p_calc_vel(
                            {"8x8=",
                             "8x4=",
                             "8x5=",
                             "8x1=",
                             "8x3=",
                             "8x6=",
                             "8x2=",
                             "8x10=",
                             "8x7=",
                             "8x9="}, 110)

                        '      attiva il calcolo 

                        att_calc_vel(70,
                                     {"64",
                                      "32",
                                      "40",
                                      "8",
                                      "24",
                                      "48",
                                      "16",
                                      "80",
                                      "56",
                                      "72"})
                    End If

                ' Starts the check again with 70 seconds and answers starting 64, 32, 40, in the
                ' order of the prompts set up at sotto_es 1.
                Case Is > 1
                    att_calc_vel(70,
                                 {"64",
                                  "32",
                                  "40",
                                  "8",
                                  "24",
                                  "48",
                                  "16",
                                  "80",
                                  "56",
                                  "72"})
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Third drill, 65 seconds, prompts starting with 8x7. The limit passed to att_calc_vel and the
    ''' number written in the instruction text are separate literals, so changing one without the
    ''' other makes the instruction disagree with the timer.
    ''' </summary>
    Private Sub esercizio03()

        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                              Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing,
                              Nothing, Nothing, Nothing) = "inizio" Then

                        scarica_es()

                        '       prepara la consegna 

                        p_cons8("Now try it in 65 seconds.",
                                80, 18, 10, 1, True, spieg_cal_vel, 5)

                        '       prepara il calcolo 

                        p_calc_vel(
                            {"8x7=",
                             "8x2=",
                             "8x9=",
                             "8x6=",
                             "8x4=",
                             "8x5=",
                             "8x10=",
                             "8x8=",
                             "8x1=",
                             "8x3="}, 110)

                        '      attiva il calcolo 

                        att_calc_vel(65,
                                     {"56",
                                      "16",
                                      "72",
                                      "48",
                                      "32",
                                      "40",
                                      "80",
                                      "64",
                                      "8",
                                      "24"})
                    End If

                ' Same 65-second limit and answer order as the setup branch, with 56 first because
                ' 8x7 is the first prompt.
                Case Is > 1
                    att_calc_vel(65,
                                 {"56",
                                  "16",
                                  "72",
                                  "48",
                                  "32",
                                  "40",
                                  "80",
                                  "64",
                                  "8",
                                  "24"})
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Fourth drill reuses the exact prompt order and answers of esercizio01 with the limit cut to
    ''' 60 seconds. The drills cycle through three orders, so drills 1 and 4, 2 and 5, and 3 and 6
    ''' share their lists.
    ''' </summary>
    Private Sub esercizio04()

        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                              Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing,
                              Nothing, Nothing, Nothing) = "inizio" Then

                        scarica_es()

                        '       prepara la consegna 

                        p_cons8("Now try it in 60 seconds.",
                                80, 18, 10, 1, True, spieg_cal_vel, 5)

                        '       prepara il calcolo 

                        p_calc_vel(
                            {"8x4=",
                             "8x2=",
                             "8x5=",
                             "8x9=",
                             "8x8=",
                             "8x6=",
                             "8x7=",
                             "8x3=",
                             "8x1=",
                             "8x10="}, 110)

                        '      attiva il calcolo 

                        att_calc_vel(60,
                                     {"32",
                                      "16",
                                      "40",
                                      "72",
                                      "64",
                                      "48",
                                      "56",
                                      "24",
                                      "8",
                                      "80"})
                    End If

                ' Starts the check again with 60 seconds and the same answer list as esercizio01.
                Case Is > 1
                    att_calc_vel(60,
                                 {"32",
                                  "16",
                                  "40",
                                  "72",
                                  "64",
                                  "48",
                                  "56",
                                  "24",
                                  "8",
                                  "80"})
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Fifth drill uses the lists of esercizio02 with a 55-second limit.
    ''' </summary>
    Private Sub esercizio05()

        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                              Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing,
                              Nothing, Nothing, Nothing) = "inizio" Then

                        scarica_es()

                        '       prepara la consegna 

                        p_cons8("Now try it in 55 seconds.",
                                80, 18, 10, 1, True, spieg_cal_vel, 5)

                        '       prepara il calcolo 

                        p_calc_vel(
                            {"8x8=",
                             "8x4=",
                             "8x5=",
                             "8x1=",
                             "8x3=",
                             "8x6=",
                             "8x2=",
                             "8x10=",
                             "8x7=",
                             "8x9="}, 110)

                        '      attiva il calcolo 

                        att_calc_vel(55,
                                     {"64",
                                      "32",
                                      "40",
                                      "8",
                                      "24",
                                      "48",
                                      "16",
                                      "80",
                                      "56",
                                      "72"})
                    End If

                ' Answers here start 64, 32, 40, matching the 8x8, 8x4, 8x5 order set at sotto_es
                ' 1.
                Case Is > 1
                    att_calc_vel(55,
                                 {"64",
                                  "32",
                                  "40",
                                  "8",
                                  "24",
                                  "48",
                                  "16",
                                  "80",
                                  "56",
                                  "72"})
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Sixth and last drill, reached when esercx is 6, uses the lists of esercizio03 with 50
    ''' seconds, the shortest limit of the series.
    ''' </summary>
    Private Sub esercizio06()

        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                              Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing,
                              Nothing, Nothing, Nothing) = "inizio" Then

                        scarica_es()

                        '       prepara la consegna 

                        p_cons8("Now try it in 50 seconds.",
                                80, 18, 10, 1, True, spieg_cal_vel, 5)

                        '       prepara il calcolo 

                        p_calc_vel(
                            {"8x7=",
                             "8x2=",
                             "8x9=",
                             "8x6=",
                             "8x4=",
                             "8x5=",
                             "8x10=",
                             "8x8=",
                             "8x1=",
                             "8x3="}, 110)

                        '      attiva il calcolo 

                        att_calc_vel(50,
                                     {"56",
                                      "16",
                                      "72",
                                      "48",
                                      "32",
                                      "40",
                                      "80",
                                      "64",
                                      "8",
                                      "24"})
                    End If

                ' Starts the check again with 50 seconds; as in every drill, the answer list is
                ' repeated rather than shared with the setup branch.
                Case Is > 1
                    att_calc_vel(50,
                                 {"56",
                                  "16",
                                  "72",
                                  "48",
                                  "32",
                                  "40",
                                  "80",
                                  "64",
                                  "8",
                                  "24"})
            End Select
        End If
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
    ''' Branches on whether MainForm.rit is visible. When it is hidden, p_schermo is called. When it
    ''' is shown, the counter is reset, scarica_tutto runs and ritorno shows the drill chosen by
    ''' esercx. Visible is a Boolean, so exactly one branch runs.
    ''' </summary>
    Sub inizio()

        If MainForm.rit.Visible = False Then
            p_schermo()
        ElseIf MainForm.rit.Visible = True Then
            ' n_intervento is zeroed before scarica_tutto and ritorno, so both of those calls
            ' already see the reset value.
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub
    ''' <summary>
    ''' Sets the starting state of a session. It must run before ritorno, which reads esercx and
    ''' ult_eserc, while the drills read ne and sotto_es.
    ''' </summary>
    Sub prep_int()
        ' Flags 1 through 6 are set to 1 and flags 7 through 12 to 0, matching the six drill
        ' routines that have a body.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc equals the number of flags set to 1. With esercx starting at 1, the counter on
        ' MainForm first shows 6 - 1 = 5.
        ult_eserc = 6
        esercx = 1
        ne = 1 '          numero dell'esercizio 
        sotto_es = 1 '             num. sotto-esercizio
        sotto_sotto_es = 1
        numi = 0 '             num. interventi

        ' prep_intervento runs last, after every counter above has its starting value.
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point that only forwards to the private ritorno.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()

        ' Shows how many drills follow the current one: esercx 3 gives 6 - 3 = 3, and esercx 6
        ' gives 0.
        MainForm.conta_es.text = ult_eserc - esercx

        ' Values 1 to 6 call the matching drill. Values 7 to 12, and any value outside 1 to 12,
        ' call no drill and leave only the counter update above.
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
                Exit Sub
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
