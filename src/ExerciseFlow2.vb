''' <summary>
''' Runs two arithmetic word problems, one addition and one subtraction, as a sequence of step
''' screens. prep_int resets the exercise table, counters and step indices, then calls
''' ScreenSetup.prep_intervento. ritorno_int re-enters through ritorno, which updates the
''' remaining-exercise counter and dispatches on esercx to the routine for the current exercise.
''' Each routine branches on ne (steps 1 to 5) and sotto_es. On sub-step 1 it calls memorizza and
''' builds the screen and starts a wait only when that returns "inizio". On later sub-steps it only
''' re-issues the same wait call. In this module, esercx, ne and sotto_es are read and only reset in
''' prep_int.
''' </summary>
Module ExerciseFlow2

    ''' <summary>
    ''' Addition problem 24 + 12 = 36, in five steps: the presentation, typing the operation, the
    ''' column calculation, typing the answer sentence, and a closing message.
    ''' </summary>
    Private Sub esercizio01()
        If ne = 1 Then
            If sotto_es = 1 Then
                ' The only argument passed to memorizza is True in the twelfth position. The setup
                ' runs only when the result is "inizio", so any other result leaves the screen
                ' untouched and starts no wait.
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                    p_cons8("Solve this problem in one step. Click 'Continue' to begin.", 80, 18, 12, 2, True, "", 3)
                    p_rtb(100, 560, 0, 80, Color.Yellow, "probl_01", "f.i.n.e.4")
                    p_im2({40}, {370}, {101}, {0.85}, {0})
                    p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                    p_t_7({32}, {558}, {1}, {560}, {"There are .. candies in the jar in total."}, 18, {Color.Yellow})
                    p_t2_7({100}, {20}, {1, 1}, {430, 540}, {Color.LightCyan}, {"Operation", "Response"}, 10)

                    att_niente()
                End If
            ElseIf sotto_es > 1 Then
                ' Later sub-steps repeat the wait without redrawing, so the controls built on
                ' sub-step 1 must still exist.
                att_niente()
            End If
        ElseIf ne = 2 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    p_cons1("Write the unsuccessful operation in the white card and then press 'Enter'.")
                    ' The accepted spellings cover both addend orders, each with and without a
                    ' trailing "=", because addition is commutative.
                    att_scrivi_etich_mult_t2_2({"24+12", "24+12=", "12+24", "12+24="}, 1)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_2({"24+12", "24+12=", "12+24", "12+24="}, 1)
            End If

        ElseIf ne = 3 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    p_cons3("Perform the operation on the square (read the explanations on the side).", spieg_operaz, 1)
                    ' The digit and sign arrays pair index by index with the column and row
                    ' arrays. "24" sits on row 2 in columns 2 and 3 with "+" in column 4, and "12"
                    ' sits on row 3 with "=" in column 4.
                    p_operaz(300, 400, 30, 30, 5, 5, {"2", "4", "+", "1", "2", "="}, {2, 3, 4, 2, 3, 4}, {2, 2, 2, 3, 3, 3}, {2}, {4}, {3}, 18, 1)
                    ' The expected digits are listed in entry order, units first: 4+2 = 6 at
                    ' column 3, row 4, then 2+1 = 3 at column 2, row 4, so the row reads 36. These
                    ' positions must match the layout on the line above, and the sub-step call
                    ' below repeats them exactly.
                    att_operaz({"6", "3"}, {3, 2}, {4, 4}, {0}, New Object() {"Write the result"}, {0}, 5, 5, 1)
                End If
            ElseIf sotto_es > 1 Then
                att_operaz({"6", "3"}, {3, 2}, {4, 4}, {0}, New Object() {"Write the result"}, {0}, 5, 5, 1)
            End If
        ElseIf ne = 4 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    ' The column-calculation controls are hidden before the answer step, and the
                    ' operation card is then filled with the complete equation instead.
                    For a = 1 To 30
                        op_t(a).visible = False
                    Next
                    For a = 1 To 10
                        lin_t(a).visible = False
                    Next
                    MainForm.curs.Visible = False
                    t2_t(1).Text = "24 + 12 = 36"
                    p_cons3("Complete the card with your answer.", "Complete your answer by typing the appropriate characters. Any typos are logged. Finally, press 'Enter'.", 1)
                    ' The expected answer "36" and the fixed sentence tail must agree with the
                    ' step-3 result and with the template line drawn in step 1.
                    att_scrivi_etich_mezzo_t("36", tt(1), " candies in the jar in total.", 2, False)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mezzo_t("36", tt(1), " candies in the jar in total.", 2, False)
            End If

        ElseIf ne = 5 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                    p_cons1("The problem is over, you can proceed.")

                    att_niente()

                End If
            ElseIf sotto_es > 1 Then

                att_niente()

            End If
        End If
    End Sub
    Private Sub esercizio02()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then


                    ' Subtraction problem 25 - 12 = 13, with the same five-step structure and
                    ' screen layout as the addition problem.
                    p_cons8("Solve this problem in one step. Click 'Continue' to begin.", 80, 18, 12, 2, True, "", 3)
                    p_rtb(80, 560, 0, 80, Color.Yellow, "probl_02", "f.i.n.e.5")
                    p_im2({40}, {370}, {102}, {0.85}, {0})
                    p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
                    p_t_7({32}, {558}, {1}, {560}, {" Matteo has .. candies left."}, 18, {Color.Yellow})
                    p_t2_7({100}, {20}, {1, 1}, {430, 540}, {Color.LightCyan}, {"Operation", "Response"}, 10)

                    att_niente()
                End If
            ElseIf sotto_es > 1 Then
                att_niente()
            End If
        ElseIf ne = 2 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    p_cons1("Write the unsuccessful operation in the white card and then press 'Enter'.")
                    ' Only one operand order is accepted here, because subtraction is not
                    ' commutative.
                    att_scrivi_etich_mult_t2_2({"25-12", "25-12="}, 1)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mult_t2_2({"25-12", "25-12="}, 1)
            End If

        ElseIf ne = 3 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    p_cons3("Perform the operation on the square (read the explanations on the side).", spieg_operaz, 1)
                    p_operaz(300, 400, 30, 30, 5, 5, {"2", "5", "-", "1", "2", "="}, {2, 3, 4, 2, 3, 4}, {2, 2, 2, 3, 3, 3}, {2}, {4}, {3}, 18, 1)
                    ' Units come first: 5-2 = 3 at column 3, then tens: 2-1 = 1 at column 2, which
                    ' gives 13. No borrow is involved, so two digits suffice.
                    att_operaz({"3", "1"}, {3, 2}, {4, 4}, {0}, New Object() {"Write the result"}, {0}, 5, 5, 1)
                End If
            ElseIf sotto_es > 1 Then
                att_operaz({"3", "1"}, {3, 2}, {4, 4}, {0}, New Object() {"Write the result"}, {0}, 5, 5, 1)
            End If
        ElseIf ne = 4 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    For a = 1 To 30
                        op_t(a).visible = False
                    Next
                    For a = 1 To 10
                        lin_t(a).visible = False
                    Next
                    MainForm.curs.Visible = False
                    t2_t(1).Text = "25 - 12 = 13"
                    p_cons3("Complete the card with your answer.", "Complete your answer by typing the appropriate characters. Any typos are logged. Finally, press 'Enter'.", 1)
                    ' The expected answer "13" must match the result row of step 3 and the
                    ' sentence template from step 1.
                    att_scrivi_etich_mezzo_t("13", tt(1), " candies left.", 2, False)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_mezzo_t("13", tt(1), " candies left.", 2, False)
            End If

        ElseIf ne = 5 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                    p_cons1("The problem is over, you can proceed.")

                    att_niente()

                End If
            ElseIf sotto_es > 1 Then

                att_niente()

            End If
        End If
    End Sub

    Public Sub prep_int()
        ' Each of the two exercises gets 5, which matches the five ne branches in its routine.
        ' Slots 3 to 12 are zeroed, matching the cases that ritorno skips.
        eserc(1) = 5
        eserc(2) = 5

        eserc(3) = (0)
        eserc(4) = (0)
        eserc(5) = (0)
        eserc(6) = (0)
        eserc(7) = (0)
        eserc(8) = (0)
        eserc(9) = (0)
        eserc(10) = (0)
        eserc(11) = (0)
        eserc(12) = (0)
        ' The last exercise index. ritorno subtracts esercx from it to show how many exercises
        ' remain.
        ult_eserc = 2


        esercx = 1 'inizializz.

        ' Starting every step index at 1 makes the first ritorno call enter the sub-step 1 setup
        ' branch of step 1.
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1

        numi = 0




        ' Called only after all of the state above has been reset.
        ScreenSetup.prep_intervento()
    End Sub
    Public Sub ritorno_int()

        ritorno()
    End Sub
    Private Sub ritorno()

        ' Shows how many exercises remain after the current one: esercx 1 gives 1, esercx 2 gives
        ' 0. The Integer result reaches Text through implicit conversion.
        MainForm.conta_es.text = ult_eserc - esercx

        ' Only 1 and 2 have routines. Values 3 to 12 return at once, and Case Else does nothing,
        ' so any other esercx leaves the screen as it was. The counter is already updated by then,
        ' so esercx 3 shows -1.
        Select Case esercx
            Case Is = 1
                esercizio01()
            Case Is = 2
                esercizio02()
            Case Is = 3
                Exit Sub
            Case Is = 4
                Exit Sub
            Case Is = 5
                Exit Sub
            Case Is = 6
                Exit Sub
            Case Is = 7
                Exit Sub
            Case Is = 8
                Exit Sub
            Case Is = 9
                Exit Sub
            Case Is = 10
                Exit Sub
            Case Is = 11
                Exit Sub
            Case Is = 12
                Exit Sub
            Case Else

        End Select
    End Sub
End Module
