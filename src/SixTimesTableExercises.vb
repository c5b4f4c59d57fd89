''' <summary>
''' Runs a series of timed six-times-table drills, one routine per exercise number. prep_int flags
''' exercises 1 to 6 in eserc, zeroes 7 to 12, resets the exercise and sub-step counters to 1 and
''' then calls prep_intervento. ritorno shows how many exercises remain in MainForm.conta_es and
''' dispatches on esercx to the matching routine. Each routine, on its first sub-step, sets up ten
''' prompts and starts att_calc_vel with a time limit and the answers. The limit drops by 5 seconds
''' per exercise, from 75 down to 50.
''' </summary>
Module SixTimesTableExercises


    ''' <summary>
    ''' First drill, with a 75 second limit and a shuffled order of factors 1 to 10.
    ''' </summary>
    Private Sub esercizio01()
        ' Values 1 through 6 are accepted here, while the later drills react only to 1.
        Select Case ne
            Case 1, 2, 3, 4, 5, 6
                Select Case sotto_es
                    Case 1
                        ' Setup runs only when memorizza returns "inizio", with True passed solely
                        ' in its twelfth argument. Any other result leaves the first sub-step
                        ' doing nothing.
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            p_cons8("Do the 6 times table (skipped) within 75 seconds (read the explanations on the side).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            ' Prompt order must stay aligned with the answer array passed to
                            ' att_calc_vel, position by position. For example, index 3 holds
                            ' "6x9=" and the answer at index 3 is "54", which is 6 × 9.
                            p_calc_vel({"6x4=", "6x2=", "6x5=", "6x9=", "6x8=", "6x6=", "6x7=", "6x3=", "6x1=", "6x10="}, 110)
                            att_calc_vel(75, {"24", "12", "30", "54", "48", "36", "42", "18", "6", "60"})
                        End If
                    ' Later sub-steps skip the setup and only restart att_calc_vel. Its limit and
                    ' answer array must stay identical to the copy in the setup branch, or the
                    ' prompts already shown would be checked against different answers.
                    Case Is > 1
                        att_calc_vel(75, {"24", "12", "30", "54", "48", "36", "42", "18", "6", "60"})
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Same flow as exercise 1 with a 70 second limit and a different order, which starts 6x8, 6x4.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            p_cons8("Now try it in 70 seconds.", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"6x8=", "6x4=", "6x5=", "6x1=", "6x3=", "6x6=", "6x2=", "6x10=", "6x7=", "6x9="}, 110)
                            att_calc_vel(70, {"48", "24", "30", "6", "18", "36", "12", "60", "42", "54"})
                        End If
                    Case Is > 1
                        att_calc_vel(70, {"48", "24", "30", "6", "18", "36", "12", "60", "42", "54"})
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Same flow with a 65 second limit. Exercise 6 reuses this order.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            p_cons8("Now try in 65 seconds.", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"6x7=", "6x2=", "6x9=", "6x6=", "6x4=", "6x5=", "6x10=", "6x8=", "6x1=", "6x3="}, 110)
                            att_calc_vel(65, {"42", "12", "54", "36", "24", "30", "60", "48", "6", "18"})
                        End If
                    Case Is > 1
                        att_calc_vel(65, {"42", "12", "54", "36", "24", "30", "60", "48", "6", "18"})
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Reuses exercise 1's prompt order and answers, with the limit cut to 60 seconds.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            p_cons8("Now try it in 60 seconds.", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"6x4=", "6x2=", "6x5=", "6x9=", "6x8=", "6x6=", "6x7=", "6x3=", "6x1=", "6x10="}, 110)
                            att_calc_vel(60, {"24", "12", "30", "54", "48", "36", "42", "18", "6", "60"})
                        End If
                    Case Is > 1
                        att_calc_vel(60, {"24", "12", "30", "54", "48", "36", "42", "18", "6", "60"})
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Reuses exercise 2's order, with the limit cut to 55 seconds.
    ''' </summary>
    Private Sub esercizio05()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            p_cons8("Now try in 55 seconds.", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"6x8=", "6x4=", "6x5=", "6x1=", "6x3=", "6x6=", "6x2=", "6x10=", "6x7=", "6x9="}, 110)
                            att_calc_vel(55, {"48", "24", "30", "6", "18", "36", "12", "60", "42", "54"})
                        End If
                    Case Is > 1
                        att_calc_vel(55, {"48", "24", "30", "6", "18", "36", "12", "60", "42", "54"})
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Reuses exercise 3's order with a 50 second limit, the shortest of the series.
    ''' </summary>
    Private Sub esercizio06()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            p_cons8("Now try it in 50 seconds.", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"6x7=", "6x2=", "6x9=", "6x6=", "6x4=", "6x5=", "6x10=", "6x8=", "6x1=", "6x3="}, 110)
                            att_calc_vel(50, {"42", "12", "54", "36", "24", "30", "60", "48", "6", "18"})
                        End If
                    Case Is > 1
                        att_calc_vel(50, {"42", "12", "54", "36", "24", "30", "60", "48", "6", "18"})
                End Select
        End Select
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
    ''' to 0, scarica_tutto runs, and ritorno dispatches again to the current esercx.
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

    ''' <summary>
    ''' Sets up the whole run. Every counter is assigned before prep_intervento is called, since
    ''' that call comes last.
    ''' </summary>
    Public Sub prep_int()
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

        ' ult_eserc matches the highest exercise flagged with 1. On the first exercise, conta_es
        ' therefore shows 6 − 1 = 5.
        ult_eserc = 6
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
        ' The remaining count is ult_eserc minus the current exercise. For example, with esercx =
        ' 4 the display reads 6 − 4 = 2.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Only values 1 to 6 call a drill. Values 7 to 12, or anything outside that range, leave
        ' the screen unchanged.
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
