''' <summary>
''' Runs six timed drills on the 7 times table, with all progress kept in shared module-level state.
''' prep_int sets the exercise flags, ult_eserc, esercx, ne and the sub-step counters, then calls
''' prep_intervento. ritorno picks the drill that matches esercx. On sub-step 1, each drill sets up
''' its prompts and answers only when memorizza returns "inizio". On later sub-steps it only calls
''' att_calc_vel again. The time limit drops by five seconds per drill, from 75 down to 50.
''' </summary>
Module ExerciseModule7
    Private Sub esercizio01()
        ' The drill acts only while ne is 1, the value prep_int gives it.
        If ne = 1 Then
            If sotto_es = 1 Then
                ' memorizza gets True only in its twelfth argument. The whole setup below runs
                ' only when its result equals "inizio".
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    scarica_es()
                    Dim testo = "Complete the skipped 7 times table within 75 seconds (read the explanations beside it)."
                    ' spieg_cal_vel is passed alongside the prompt, matching the text's
                    ' instruction to read the explanations beside the table.
                    p_cons8(testo, 80, 18, 10, 1, True, spieg_cal_vel, 5)
                    ' arg and arg2 are parallel arrays: arg2(i) is the product for arg(i). For
                    ' example, "7x4=" at index 0 pairs with "28" at index 0, so both arrays must
                    ' be reordered together.
                    Dim arg() = {"7x4=", "7x2=", "7x5=", "7x9=", "7x8=", "7x6=", "7x7=", "7x3=", "7x1=", "7x10="}
                    p_calc_vel(arg, 110)
                    Dim arg2() = {"28", "14", "35", "63", "56", "42", "49", "21", "7", "70"}
                    ' The 75 passed here is the same 75 seconds promised in the prompt text, so
                    ' the two must be changed together.
                    att_calc_vel(75, arg2)
                End If
            ElseIf sotto_es > 1 Then
                ' Later sub-steps do not rebuild the prompts. They pass the answer list and time
                ' limit again, so this array must stay identical to the one in the sub-step 1
                ' branch.
                Dim arg2() = {"28", "14", "35", "63", "56", "42", "49", "21", "7", "70"}
                att_calc_vel(75, arg2)
            End If
        End If

    End Sub
    Private Sub esercizio02()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    scarica_es()
                    Dim testo = "Now try in 70 seconds."
                    p_cons8(testo, 80, 18, 10, 1, True, spieg_cal_vel, 5)
                    ' This drill uses a different order from drill 1. Drill 4 reuses drill 1's
                    ' order, drill 5 reuses this one and drill 6 reuses drill 3's, each with a
                    ' shorter limit.
                    Dim arg() = {"7x8=", "7x4=", "7x5=", "7x1=", "7x3=", "7x6=", "7x2=", "7x10=", "7x7=", "7x9="}
                    p_calc_vel(arg, 110)
                    Dim arg2() = {"56", "28", "35", "7", "21", "42", "14", "70", "49", "63"}
                    ' The limit falls to 70 seconds, matching the "70 seconds" in testo.
                    att_calc_vel(70, arg2)
                End If
            ElseIf sotto_es > 1 Then
                Dim arg2() = {"56", "28", "35", "7", "21", "42", "14", "70", "49", "63"}
                att_calc_vel(70, arg2)
            End If
        End If

    End Sub
    Private Sub esercizio03()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    scarica_es()
                    Dim testo = "Now try in 65 seconds."
                    p_cons8(testo, 80, 18, 10, 1, True, spieg_cal_vel, 5)
                    Dim arg() = {"7x7=", "7x2=", "7x9=", "7x6=", "7x4=", "7x5=", "7x10=", "7x8=", "7x1=", "7x3="}
                    p_calc_vel(arg, 110)
                    Dim arg2() = {"49", "14", "63", "42", "28", "35", "70", "56", "7", "21"}
                    ' The limit here is 65 seconds, five less than drill 2.
                    att_calc_vel(65, arg2)
                End If
            ElseIf sotto_es > 1 Then
                Dim arg2() = {"49", "14", "63", "42", "28", "35", "70", "56", "7", "21"}
                att_calc_vel(65, arg2)
            End If
        End If

    End Sub
    Private Sub esercizio04()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    scarica_es()
                    Dim testo = "Now try in 60 seconds."
                    p_cons8(testo, 80, 18, 10, 1, True, spieg_cal_vel, 5)
                    Dim arg() = {"7x4=", "7x2=", "7x5=", "7x9=", "7x8=", "7x6=", "7x7=", "7x3=", "7x1=", "7x10="}
                    p_calc_vel(arg, 110)
                    Dim arg2() = {"28", "14", "35", "63", "56", "42", "49", "21", "7", "70"}
                    ' Same prompts and answers as drill 1, now with a 60-second limit.
                    att_calc_vel(60, arg2)
                End If
            ElseIf sotto_es > 1 Then
                Dim arg2() = {"28", "14", "35", "63", "56", "42", "49", "21", "7", "70"}
                att_calc_vel(60, arg2)
            End If
        End If

    End Sub
    Private Sub esercizio05()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    scarica_es()
                    Dim testo = "Now try in 55 seconds."
                    p_cons8(testo, 80, 18, 10, 1, True, spieg_cal_vel, 5)
                    Dim arg() = {"7x8=", "7x4=", "7x5=", "7x1=", "7x3=", "7x6=", "7x2=", "7x10=", "7x7=", "7x9="}
                    p_calc_vel(arg, 110)
                    Dim arg2() = {"56", "28", "35", "7", "21", "42", "14", "70", "49", "63"}
                    ' Same order as drill 2, with a 55-second limit.
                    att_calc_vel(55, arg2)
                End If
            ElseIf sotto_es > 1 Then
                Dim arg2() = {"56", "28", "35", "7", "21", "42", "14", "70", "49", "63"}
                att_calc_vel(55, arg2)
            End If
        End If

    End Sub
    Private Sub esercizio06()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    scarica_es()
                    Dim testo = "Now try in 50 seconds."
                    p_cons8(testo, 80, 18, 10, 1, True, spieg_cal_vel, 5)
                    Dim arg() = {"7x7=", "7x2=", "7x9=", "7x6=", "7x4=", "7x5=", "7x10=", "7x8=", "7x1=", "7x3="}
                    p_calc_vel(arg, 110)
                    Dim arg2() = {"49", "14", "63", "42", "28", "35", "70", "56", "7", "21"}
                    ' The final drill uses drill 3's order and the shortest limit, 50 seconds.
                    att_calc_vel(50, arg2)
                End If
            ElseIf sotto_es > 1 Then
                Dim arg2() = {"49", "14", "63", "42", "28", "35", "70", "56", "7", "21"}
                att_calc_vel(50, arg2)
            End If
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
    ''' When MainForm.rit is hidden, only p_schermo runs. When it is visible, n_intervento is reset
    ''' and scarica_tutto runs before ritorno resumes the exercise held in esercx.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()

        End Select
    End Sub

    Public Sub prep_int()
        ' The flags are 1 for exercises 1 to 6 and 0 for 7 to 12. This agrees with ult_eserc being
        ' 6.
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
        ult_eserc = 6
        ' Sequencing restarts at exercise 1, sub-step 1, with numi cleared, before prep_intervento
        ' runs.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' prep_intervento is called last, so it sees all the state set above.
        prep_intervento()
    End Sub

    ''' <summary>
    ''' This is the public entry point to the private ritorno dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()

    End Sub

    Private Sub ritorno()
        ' The counter shows how many exercises remain after the current one. With ult_eserc 6 and
        ' esercx 1 it shows 5, and with esercx 6 it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Only esercx values 1 to 6 call a drill. Values 7 to 12 match a Case with no statements.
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
            Case 8
            Case 9
            Case 10
            Case 11
            Case 12
        End Select
    End Sub

End Module
