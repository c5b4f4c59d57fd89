''' <summary>
''' Runs a short sequence of timed drills on the 8 and 9 times tables. prep_int sets the shared
''' counters (eserc, ult_eserc, esercx, ne, sotto_es) and then calls prep_intervento. ritorno routes
''' to the exercise routine picked by esercx, and inizio either calls p_schermo or reruns that same
''' routine. Inside each drill, ne picks the prompt and time limit, while sotto_es decides whether
''' the screen is set up or only the timed answer check is armed again.
''' </summary>
Module ExerciseRunner14


    Private Sub esercizio01()

        ' Only levels 1 to 3 are handled here; any other ne value leaves this routine doing
        ' nothing.
        Select Case ne

            Case 1, 2, 3

                Select Case sotto_es

                    Case 1
                        ' The screen is set up only when memorizza returns "inizio"; any other
                        ' result skips setup for this sub-step.
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                scarica_es()

                                Dim chiede_tempo As Object = Nothing

                                ' Each level gets its own prompt; the tighter time limits come
                                ' from the Choose calls below, not from these strings.
                                If ne = 1 Then
                                    chiede_tempo = "Do the 8 times table within 50 seconds (read the explanations beside it)."
                                End If
                                If ne = 2 Then
                                    chiede_tempo = "Now try in 40 seconds."
                                End If
                                If ne = 3 Then
                                    chiede_tempo = "Now in 30 seconds."
                                End If
                                ' The prompt is passed to p_cons8 together with spieg_cal_vel, the
                                ' explanation text that the prompt tells the user to read.
                                p_cons8(chiede_tempo, 80, 18, 10, 1, True, spieg_cal_vel, 5)

                                ' The ten questions line up by position with the answer array
                                ' below, so "8x3=" pairs with "24".
                                p_calc_vel(New String() {"8x1=", "8x2=", "8x3=", "8x4=", "8x5=", "8x6=", "8x7=", "8x8=", "8x9=", "8x10="}, 110)
                                ' Choose turns the level into seconds, for example ne = 2 gives
                                ' 40; the Case 1, 2, 3 guard keeps ne inside Choose's range.
                                att_calc_vel(Choose(ne, 50, 40, 30), New String() {"8", "16", "24", "32", "40", "48", "56", "64", "72", "80"})

                        End Select

                    Case Is > 1
                        ' Later sub-steps only re-arm the timed check, with the same limit and
                        ' answers, and do not reload the screen.
                        att_calc_vel(Choose(ne, 50, 40, 30), New String() {"8", "16", "24", "32", "40", "48", "56", "64", "72", "80"})

                End Select

        End Select

    End Sub


    Private Sub esercizio02()

        Select Case ne

            Case 1, 2, 3

                Select Case sotto_es

                    Case 1
                        ' Same flow as esercizio01, with the 9 times table.
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                scarica_es()

                                Dim chiede_tempo As Object = Nothing

                                If ne = 1 Then
                                    chiede_tempo = "Do the 9 times table within 50 seconds (read the explanations beside it)."
                                End If
                                If ne = 2 Then
                                    chiede_tempo = "Now try in 40 seconds."
                                End If
                                If ne = 3 Then
                                    chiede_tempo = "Now in 30 seconds."
                                End If
                                p_cons8(chiede_tempo, 80, 18, 10, 1, True, spieg_cal_vel, 5)

                                p_calc_vel(New String() {"9x1=", "9x2=", "9x3=", "9x4=", "9x5=", "9x6=", "9x7=", "9x8=", "9x9=", "9x10="}, 110)
                                att_calc_vel(Choose(ne, 50, 40, 30), New String() {"9", "18", "27", "36", "45", "54", "63", "72", "81", "90"})

                        End Select


                    Case Is > 1
                        ' The answers here must stay in the same order as the array used at setup.
                        att_calc_vel(Choose(ne, 50, 40, 30), New String() {"9", "18", "27", "36", "45", "54", "63", "72", "81", "90"})

                End Select

        End Select

    End Sub

    Private Sub esercizio03()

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
    Public Sub inizio()

        ' The visibility of MainForm.rit decides whether to call p_schermo or to rerun the current
        ' exercise.
        Select Case MainForm.rit.Visible

            Case False
                p_schermo()

            Case True
                ' n_intervento is reset to 0 before scarica_tutto and the rerun.
                variabili_public.n_intervento = 0
                scarica_tutto()
                ritorno()

        End Select


    End Sub


    Public Sub prep_int()

        ' Exercises 1 and 2 get the value 3 and the others 0, which matches ult_eserc = 2 and the
        ' three levels handled by ne.
        eserc(1) = 3
        eserc(2) = 3
        eserc(3) = 0
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ult_eserc = 2

        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0

        ' prep_intervento is called only after every counter has been set.
        prep_intervento()

    End Sub

    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()

        ' Shows how many exercises are left after this one: esercx = 1 shows 1, and esercx = 2
        ' shows 0.
        MainForm.conta_es.text = ult_eserc - esercx

        ' An esercx outside 1 to 12 matches no case, so nothing runs.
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
                esercizio08()
            Case 9
                esercizio09()
            Case 10
                esercizio10()
            Case 11
                esercizio11()
            Case 12
                esercizio12()

        End Select

    End Sub

End Module
