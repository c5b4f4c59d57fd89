' Runs six timed drills on the 9 times table, each showing ten products in shuffled order with a
' time limit that drops from 75 to 50 seconds in steps of five. prep_int sets the shared counters
' and flags and then calls prep_intervento. ritorno refreshes the remaining-count display and,
' based on esercx, calls the matching exercise routine. inizio either draws the screen through
' p_schermo or, when MainForm.rit is visible, clears everything and goes to ritorno. Each exercise
' pairs a prompt array with an answer array by position, so both must keep the same order.
Imports MathExercises.GeneralHelpers
Imports MathExercises.attiva
Imports MathExercises.prep_cons
Imports MathExercises.prep_testo
Imports MathExercises.ScreenSetup
Imports MathExercises.variabili_public


Module ExerciseRunner19

    Private Sub esercizio01()

        ' The body does anything only while ne is 1, the value prep_int assigns.
        If ne = 1 Then
            If sotto_es = 1 Then
                ' Only the twelfth argument is True. Setup runs only when the returned string
                ' equals "inizio", so any other result leaves the display untouched.
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    scarica_es()

                    ' The seconds quoted in this message must match the limit passed to
                    ' att_calc_vel below, which is 75 here.
                    p_cons8("Complete the skipped 9 times table within 75 seconds (read the explanations beside it).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                    ' The prompts are deliberately out of order. Index i of the answer array must
                    ' hold the product for index i here, so "9x4=" at index 0 pairs with "36".
                    Dim domande() = New String() {"9x4=", "9x2=", "9x5=", "9x9=", "9x8=", "9x6=", "9x7=", "9x3=", "9x1=", "9x10="}
                    p_calc_vel(domande, 110)
                    Dim risposte() = New String() {"36", "18", "45", "81", "72", "54", "63", "27", "9", "90"}
                    ' Answer checking starts with a 75-second limit, using the answers aligned
                    ' with the prompts just shown.
                    att_calc_vel(75, risposte)
                End If

            ElseIf sotto_es > 1 Then

                ' When sotto_es is above 1, nothing is redrawn and only the checking is started
                ' again. This list must stay identical to the one above, or the checks would
                ' disagree with the prompts already on screen.
                Dim risposte() = New String() {"36", "18", "45", "81", "72", "54", "63", "27", "9", "90"}
                att_calc_vel(75, risposte)

            End If

        End If
    End Sub

    ''' <summary>
    ''' Has the same flow as esercizio01, with a new prompt order and a 70-second limit.
    ''' </summary>
    Private Sub esercizio02()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    scarica_es()
                    p_cons8("Now try in 70 seconds.", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                    Dim domande() = New String() {"9x8=", "9x4=", "9x5=", "9x1=", "9x3=", "9x6=", "9x2=", "9x10=", "9x7=", "9x9="}
                    p_calc_vel(domande, 110)
                    Dim risposte() = New String() {"72", "36", "45", "9", "27", "54", "18", "90", "63", "81"}
                    att_calc_vel(70, risposte)
                End If

            ElseIf sotto_es > 1 Then

                Dim risposte() = New String() {"72", "36", "45", "9", "27", "54", "18", "90", "63", "81"}
                att_calc_vel(70, risposte)

            End If

        End If
    End Sub

    ''' <summary>
    ''' Has the same flow again, with a third prompt order and a 65-second limit.
    ''' </summary>
    Private Sub esercizio03()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    scarica_es()
                    p_cons8("Now try in 65 seconds.", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                    Dim domande() = New String() {"9x7=", "9x2=", "9x9=", "9x6=", "9x4=", "9x5=", "9x10=", "9x8=", "9x1=", "9x3="}
                    p_calc_vel(domande, 110)
                    Dim risposte() = New String() {"63", "18", "81", "54", "36", "45", "90", "72", "9", "27"}
                    att_calc_vel(65, risposte)
                End If

            ElseIf sotto_es > 1 Then

                Dim risposte() = New String() {"63", "18", "81", "54", "36", "45", "90", "72", "9", "27"}
                att_calc_vel(65, risposte)

            End If

        End If
    End Sub

    ''' <summary>
    ''' Reuses the prompt and answer order of esercizio01, now with 60 seconds.
    ''' </summary>
    Private Sub esercizio04()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    scarica_es()
                    p_cons8("Now try in 60 seconds.", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                    Dim domande() = New String() {"9x4=", "9x2=", "9x5=", "9x9=", "9x8=", "9x6=", "9x7=", "9x3=", "9x1=", "9x10="}
                    p_calc_vel(domande, 110)
                    Dim risposte() = New String() {"36", "18", "45", "81", "72", "54", "63", "27", "9", "90"}
                    att_calc_vel(60, risposte)
                End If

            ElseIf sotto_es > 1 Then

                Dim risposte() = New String() {"36", "18", "45", "81", "72", "54", "63", "27", "9", "90"}
                att_calc_vel(60, risposte)

            End If

        End If
    End Sub

    ''' <summary>
    ''' Reuses the order of esercizio02, now with 55 seconds.
    ''' </summary>
    Private Sub esercizio05()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    scarica_es()
                    p_cons8("Now try in 55 seconds.", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                    Dim domande() = New String() {"9x8=", "9x4=", "9x5=", "9x1=", "9x3=", "9x6=", "9x2=", "9x10=", "9x7=", "9x9="}
                    p_calc_vel(domande, 110)
                    Dim risposte() = New String() {"72", "36", "45", "9", "27", "54", "18", "90", "63", "81"}
                    att_calc_vel(55, risposte)
                End If

            ElseIf sotto_es > 1 Then

                Dim risposte() = New String() {"72", "36", "45", "9", "27", "54", "18", "90", "63", "81"}
                att_calc_vel(55, risposte)

            End If

        End If
    End Sub

    ''' <summary>
    ''' Reuses the order of esercizio03 with the shortest limit, 50 seconds.
    ''' </summary>
    Private Sub esercizio06()
        If ne = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    scarica_es()
                    p_cons8("Now try in 50 seconds.", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                    Dim domande() = New String() {"9x7=", "9x2=", "9x9=", "9x6=", "9x4=", "9x5=", "9x10=", "9x8=", "9x1=", "9x3="}
                    p_calc_vel(domande, 110)
                    Dim risposte() = New String() {"63", "18", "81", "54", "36", "45", "90", "72", "9", "27"}
                    att_calc_vel(50, risposte)
                End If

            ElseIf sotto_es > 1 Then

                Dim risposte() = New String() {"63", "18", "81", "54", "36", "45", "90", "72", "9", "27"}
                att_calc_vel(50, risposte)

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
    ''' MainForm.rit's visibility picks the branch. When it is hidden, only the screen is prepared;
    ''' when it is visible, the run resumes at the current exercise.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()

            Case True
                ' n_intervento is zeroed before scarica_tutto clears the form, and ritorno then
                ' redraws the exercise selected by esercx.
                n_intervento = 0
                scarica_tutto()
                ritorno()

        End Select
    End Sub

    ''' <summary>
    ''' Sets the state every exercise reads: the flags in eserc, the count in ult_eserc, the
    ''' position in esercx, and the ne and sotto_es values that the esercizio routines test.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        ' Flags 7 to 12 are zero and ult_eserc is 6, so only the first six exercises are counted.
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 6
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' prep_intervento is called only after all shared values are set, so it sees esercx at 1
        ' and the counters in their starting state.
        prep_intervento()
    End Sub

    Public Sub ritorno_int()
        ritorno()
    End Sub

    ''' <summary>
    ''' ritorno is reached both from inizio and from ritorno_int. It recomputes the counter on every
    ''' call, so the display follows whatever esercx holds at that moment.
    ''' </summary>
    Private Sub ritorno()
        ' The display shows how many exercises follow the current one. With ult_eserc at 6, esercx
        ' 1 shows 5 and esercx 6 shows 0.
        MainForm.conta_es.text = (ult_eserc - esercx)

        ' Values 1 to 6 each call the esercizio routine with the same number.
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
