''' <summary>
''' Drives a set of subtraction exercises. prep_int resets the shared counters, inizio and
''' ritorno_int lead to ritorno, and ritorno dispatches on esercx to one of the esercizioNN
''' routines. Each routine branches on the shared ne (part) and sotto_es (step) values. On step 1 it
''' calls memorizza twice and, only when the first call returns "inizio", sets up the instruction,
''' the items and the answer checking; on later steps it only registers the expected answers again.
''' Exercises 1 to 4 have content, while ritorno returns for 5 to 12 without calling anything, and
''' each answer list holds 1-based positions into the item array beside it, so the two must change
''' together.
''' </summary>
Module ExerciseModule8
    ''' <summary>
    ''' Has two parts chosen by ne: part 1 asks for the written results of twelve subtractions, and
    ''' part 2 asks which of five statements about subtraction are true. It is the only routine with
    ''' a Case 2 for ne, which matches eserc(1) being 2 in prep_int.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The two memorizza calls differ only in which optional argument gets
                        ' True, the twelfth or the fourteenth; only ok1 is tested, so the whole
                        ' setup below runs just when it equals "inizio".
                        Dim ok1 As Object = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        Dim ok2 As Object = GeneralHelpers.memorizza(, , , , , , , , , , , , , True)
                        If ok1 = "inizio" Then
                            'frase --------------------------------------------------------------------------------------------------
                            Dim lab As Object = "Perform the following subtractions, putting an 'n' when the operation cannot be carried out."
                            'tabella ----------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
                            Dim tab As Object = prep_testo.spieg_scrivi_tab_t_3
                            ' Here the table from spieg_scrivi_tab_t_3 goes in the slot where the
                            ' other routines pass an empty lab1.
                            prep_cons.p_cons8(lab, 110, 18, 12, 5, True, tab, 2)
                            'tavole calcolo verticale -----------------------------------------------------------------------------------------------------------------------------------------------------------------------------------

                            '12 oper
                            Dim tw As Object = {130}
                            Dim tb As Object = {30}
                            ' The same counts, 4 and 3, go to both position helpers, and t below
                            ' has 12 items, which is 4 times 3.
                            Dim xx As Object = GeneralHelpers.calc_posx(60, 150, 4, 3)
                            Dim yy As Object = GeneralHelpers.calc_posy(120, 35, 4, 3)
                            ' The third item already carries its answer as "7-8=n", which is why
                            ' position 3 is missing from the answer mapping below.
                            Dim t As Object = {"5-3=", "7-6=", "7-8=n", "6-6=", "7-0=", "0-0=", "12-13=", "0-2=", "30-30=", "15-0=", "7-12=", "5-5="}
                            Dim c As Object = {Color.Yellow}
                            prep_tx.p_t_7(tb, tw, xx, yy, t, 18, c)

                            'tabella per nascondere le risposte ------------------------------------------------------------------------------------------------------------------------------------------------------------
                            Dim at As Object = {"2", "1", "0", "7", "0", "n", "n", "0", "15", "n", "0"}
                            Dim n As Object = {1, 2, 4, 5, 6, 7, 8, 9, 10, 11, 12}
                            attiva_scrivi.att_scrivi_tab_t_3(at, n, tt, True)
                        End If
                    ' On later steps nothing is rebuilt; the same at and n pair is registered
                    ' again, so it must stay identical to the one in the step 1 branch.
                    Case Is > 1
                        Dim n As Object = {1, 2, 4, 5, 6, 7, 8, 9, 10, 11, 12}
                        Dim at As Object = {"2", "1", "0", "7", "0", "n", "n", "0", "15", "n", "0"}
                        attiva_scrivi.att_scrivi_tab_t_3(at, n, tt, True)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim ok1 As Object = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        Dim ok2 As Object = GeneralHelpers.memorizza(, , , , , , , , , , , , , True)
                        If ok1 = "inizio" Then
                            'frase --------------------------------------------------------------------------------------------------
                            Dim lab As Object = "Click on the statements that are true."
                            Dim lab1 As Object = ""
                            prep_cons.p_cons8(lab, 110, 18, 12, 5, True, lab1, 2)
                            'tabella per le risposte ----------------------------------------------------------------------------------------------------------
                            Dim yy As Object = {500}
                            Dim xx As Object = {50}
                            ' The counts 5 and 1 match the five statements in t.
                            Dim x As Object = GeneralHelpers.calc_posx(25, 180, 5, 1)
                            Dim y As Object = GeneralHelpers.calc_posy(300, 50, 5, 1)
                            Dim t As Object = {"Subtraction can always be performed.", "The first number can be greater than the second.",
                               "When you subtract zero, the result is equal to the first number.",
                               "When the first number is equal to the second, the result is zero.",
                               "The second number can be larger than the first."}
                            Dim s As Object = 12
                            prep_cb.p_c_6(xx, yy, x, y, s, t)
                            ' Statements 2, 3 and 4 (1-based) are the ones marked correct.
                            ' Statements 1 and 5 are left out, which agrees with part 1, where a
                            ' larger second number gets the answer "n".
                            att_risposte_c({2, 3, 4}, False)
                        End If
                    Case Is > 1
                        ' Must repeat the answer list from step 1 unchanged.
                        att_risposte_c({2, 3, 4}, False)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Shows the same twelve subtractions used by esercizio03 and esercizio04, with the same
    ''' layout, and marks as correct those whose first number is not smaller than the second.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim ok1 As Object = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        Dim ok2 As Object = GeneralHelpers.memorizza(, , , , , , , , , , , , , True)
                        If ok1 = "inizio" Then
                            'frase --------------------------------------------------------------------------------------------------
                            Dim lab As Object = "Click on the subtractions that can be solved."
                            Dim lab1 As Object = ""
                            prep_cons.p_cons8(lab, 110, 18, 12, 5, True, lab1, 2)

                            'tabella per le risposte ----------------------------------------------------------------------------------------------------------
                            Dim c As Object = {New Font("courier new", 18 * rsh, FontStyle.Bold)}
                            Dim yy As Object = {130}
                            Dim xx As Object = {50}
                            Dim x As Object = GeneralHelpers.calc_posx(25, 180, 4, 3)
                            Dim y As Object = GeneralHelpers.calc_posy(120, 100, 4, 3)
                            Dim t As Object = {"124-200=", "140-130=", "0-0=", "25-25=", "7-0=", "34-35=", "100-200=", "0-2=", "40-40=", "17-0=", "17-22=", "45-45="}
                            Dim s As Object = {Color.DarkGray}
                            prep_cb.p_c(xx, yy, t, x, y, s, c)

                            ' Positions 2, 3, 4, 5, 9, 10 and 12 are the items whose first number
                            ' is at least the second, such as 140-130 at 2 and 17-0 at 10. Items
                            ' like 124-200 at 1 and 34-35 at 6 are left out.
                            Dim n As Object = {2, 3, 4, 5, 9, 10, 12}
                            att_risposte_c(n, False)
                        End If
                    Case Is > 1
                        ' Must match the step 1 list, since only the answers are set up again
                        ' here.
                        Dim n As Object = {2, 3, 4, 5, 9, 10, 12}
                        att_risposte_c(n, False)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same items and layout as esercizio02; only the instruction and the set of correct positions
    ''' differ.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim ok1 As Object = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        Dim ok2 As Object = GeneralHelpers.memorizza(, , , , , , , , , , , , , True)
                        If ok1 = "inizio" Then
                            'frase --------------------------------------------------------------------------------------------------
                            Dim lab As Object = "Click on the subtractions that have a result equal to zero."
                            Dim lab1 As Object = ""
                            prep_cons.p_cons8(lab, 110, 18, 12, 5, True, lab1, 2)

                            'tabella per le risposte ----------------------------------------------------------------------------------------------------------
                            Dim c As Object = {New Font("courier new", 18 * rsh, FontStyle.Bold)}
                            Dim yy As Object = {130}
                            Dim xx As Object = {50}
                            Dim x As Object = GeneralHelpers.calc_posx(25, 180, 4, 3)
                            Dim y As Object = GeneralHelpers.calc_posy(120, 100, 4, 3)
                            Dim t As Object = {"124-200=", "140-130=", "0-0=", "25-25=", "7-0=", "34-35=", "100-200=", "0-2=", "40-40=", "17-0=", "17-22=", "45-45="}
                            Dim s As Object = {Color.DarkGray}
                            prep_cb.p_c(xx, yy, t, x, y, s, c)

                            ' 0-0, 25-25, 40-40 and 45-45 sit at positions 3, 4, 9 and 12.
                            Dim n As Object = {3, 4, 9, 12}
                            att_risposte_c(n, False)
                        End If
                    Case Is > 1
                        ' Repeats the step 1 answers for later steps; both lists must agree.
                        Dim n As Object = {3, 4, 9, 12}
                        att_risposte_c(n, False)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same items and layout as esercizio02; the correct items are those whose result equals the
    ''' first number.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim ok1 As Object = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        Dim ok2 As Object = GeneralHelpers.memorizza(, , , , , , , , , , , , , True)
                        If ok1 = "inizio" Then
                            'frase --------------------------------------------------------------------------------------------------
                            Dim lab As Object = "Click on the subtractions that have a result equal to the first number."
                            Dim lab1 As Object = ""
                            prep_cons.p_cons8(lab, 110, 18, 12, 5, True, lab1, 2)

                            'tabella per le risposte ----------------------------------------------------------------------------------------------------------
                            Dim c As Object = {New Font("courier new", 18 * rsh, FontStyle.Bold)}
                            Dim yy As Object = {130}
                            Dim xx As Object = {50}
                            Dim x As Object = GeneralHelpers.calc_posx(25, 180, 4, 3)
                            Dim y As Object = GeneralHelpers.calc_posy(120, 100, 4, 3)
                            Dim t As Object = {"124-200=", "140-130=", "0-0=", "25-25=", "7-0=", "34-35=", "100-200=", "0-2=", "40-40=", "17-0=", "17-22=", "45-45="}
                            Dim s As Object = {Color.DarkGray}
                            prep_cb.p_c(xx, yy, t, x, y, s, c)

                            ' Position 3, 0-0, counts along with 7-0 at 5 and 17-0 at 10, because
                            ' its result, 0, also equals its first number.
                            Dim n As Object = {3, 5, 10}
                            att_risposte_c(n, False)
                        End If
                    Case Is > 1
                        Dim n As Object = {3, 5, 10}
                        att_risposte_c(n, False)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercises 5 to 12 have no body; prep_int sets their eserc entries to 0, and ritorno returns
    ''' for them without calling these routines.
    ''' </summary>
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
    ''' Chooses by the visibility of MainForm.rit. When it is hidden, only ScreenSetup.p_schermo
    ''' runs. When it is visible, n_intervento is cleared, scarica_tutto runs and ritorno redraws
    ''' the current exercise. row is True, so Case row is the visible branch.
    ''' </summary>
    Public Sub inizio()
        Dim row As Boolean = True
        Select Case MainForm.rit.Visible
            Case False
                ScreenSetup.p_schermo()
            Case row
                n_intervento = 0
                GeneralHelpers.scarica_tutto()
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' eserc holds one count per exercise: 2 for exercise 1, which has two parts, 1 for exercises 2
    ''' to 4, and 0 for the empty 5 to 12. ult_eserc is the last exercise with content, and the
    ''' position values restart at their first exercise, part and step before
    ''' ScreenSetup.prep_intervento runs.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 2
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ult_eserc = 4
        esercx = 1

        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ScreenSetup.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point that only forwards to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: with ult_eserc 4 and esercx 1 it
        ' shows 3, and at esercx 4 it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' esercx picks the routine; a value outside 1 to 12 matches no case, so nothing is shown.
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
                Return
            Case 6
                Return
            Case 7
                Return
            Case 8
                Return
            Case 9
                Return
            Case 10
                Return
            Case 11
                Return
            Case 12
                Return
        End Select
    End Sub
End Module
