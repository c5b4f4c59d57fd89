''' <summary>
''' Runs a two-exercise place-value session in which the pupil splits numbers into the values of
''' their digits, writing each value on a yellow text box. prep_int resets the shared exercise flags
''' and counters before the screen is prepared. inizio either draws the screen or, when MainForm.rit
''' is visible, clears everything and re-enters through ritorno, which picks the exercise routine
''' from esercx. Each exercise builds its controls only on sub-step 1 while the stored phase is
''' "inizio"; later sub-steps only re-register the expected answers.
''' </summary>
Module ExerciseModule6

    ''' <summary>
    ''' Digit values are written as a digit plus a place letter, as in the prefilled example boxes
    ''' "1H", "2T", "5O" for 125.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne


            Case 1
                Select Case sotto_es


                    Case 1
                        ' The value read with True in the twelfth argument is the phase; the
                        ' screen is built only when it equals "inizio".
                        Dim fase As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim fase2 As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If fase = "inizio" Then
                            Dim msg2 As String = "Break down the following numbers by indicating the value of each digit. " &
"Under each digit there is a yellow card where you write the value of that digit; look at the example."
                            Dim msg3 As String = "Press the 'Enter' key to move to the next card. If the wrong key is pressed, an error is recorded."

                            p_cons8(msg2, 100, 16, 12, 5, True, msg3, 1)
                            ' Nine numbers are shown in a 3 by 3 grid with their digits spaced
                            ' apart; the first, "1 2 5", is the worked example.
                            p_l1_11({60}, {150}, {"1 2 5", "3 3 3", "5 4", "4 0 6", "2 3 0", "6 3", "2 4 4", "8 0 0", "6 0"}, calc_posx(30, 210, 3, 3), calc_posy(150, 150, 3, 3), {New Font("arial", 36 * rsh, FontStyle.Bold)}, {1}, {0}, {Color.Black}, {Color.Transparent})
                            ' The loops below use UBound(posx) + 1 as the box count because the
                            ' boxes in t4_t are numbered from 1; it matches the 36 entries of the
                            ' text array.
                            Dim posx As Object = calc_posx(25, 42, 3, 12)
                            p_t4({24}, {43}, {"1H", "2T", "5O", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}, posx, calc_posy(200, 150, 3, 12), {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * rsh, FontStyle.Bold)})
                            For a = 1 To UBound(posx) + 1
                                t4_t(a).autosize = False

                            Next
                            For a = 1 To UBound(posx) + 1
                                t4_t(a).multiline = True
                            Next
                            For a = 1 To UBound(posx) + 1
                                t4_t(a).BringToFront()
                            Next

                            ' Each group of twelve box indices holds three numbers separated by
                            ' two hidden boxes: 1-3 for 125, 4-5 hidden, 6-8 for 333, 9-10 hidden,
                            ' 11-12 for 54. A two-digit number therefore fills only the last two
                            ' boxes of its slot.
                            Dim nascoste As Object = {4, 5, 9, 10, 16, 17, 21, 22, 28, 29, 33, 34}
                            For a = 0 To UBound(nascoste)
                                t4_t(nascoste(a)).Visible = False
                            Next

                            ' Answers pair with box indices by position, so both lists must keep
                            ' 21 entries in the same order; for example, 54 puts "5T" in box 11
                            ' and "4O" in box 12.
                            att_scrivi_tab_t4_3({"3H", "3T", "3O", "5T", "4O", "4H", "0T", "6O", "2H", "3T", "0O",
"6T", "3O", "2H", "4T", "4O", "8H", "0T", "0O", "6T", "0O"}, {6, 7, 8, 11, 12, 13, 14, 15, 18, 19, 20, 23, 24, 25, 26, 27, 30, 31, 32, 35, 36}, True)
                        End If
                    ' Later sub-steps skip building the screen and only re-register answers, so
                    ' this list must stay identical to the one above.
                    Case Is > 1
                        att_scrivi_tab_t4_3({"3H", "3T", "3O", "5T", "4O", "4H", "0T", "6O", "2H", "3T", "0O",
"6T", "3O", "2H", "4T", "4O", "8H", "0T", "0O", "6T", "0O"}, {6, 7, 8, 11, 12, 13, 14, 15, 18, 19, 20, 23, 24, 25, 26, 27, 30, 31, 32, 35, 36}, True)


                End Select


        End Select
    End Sub

    ''' <summary>
    ''' Uses the same layout and box indices as esercizio01, but values are written as plain
    ''' numbers, as in the example 134 becoming "100", "30", "4".
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne


            Case 1
                Select Case sotto_es


                    Case 1
                        Dim fase As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim fase2 As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If fase = "inizio" Then
                            Dim msg2 As String = "Break down the following numbers by indicating the value of each digit. " &
"Under each digit there is a yellow card where you write the value of that digit; look at the example."
                            Dim msg3 As String = "Press the 'Enter' key to move to the next card. If the wrong key is pressed, an error is recorded."

                            p_cons8(msg2, 100, 16, 12, 5, True, msg3, 1)
                            p_l1_11({60}, {150}, {"1 3 4", "2 2 2", "3 6", "2 0 4", "3 5 0", "7 4", "4 5 5", "6 0 0", "5 0"}, calc_posx(30, 210, 3, 3), calc_posy(150, 150, 3, 3), {New Font("arial", 36 * rsh, FontStyle.Bold)}, {1}, {0}, {Color.Black}, {Color.Transparent})
                            Dim posx As Object = calc_posx(25, 42, 3, 12)
                            p_t4({24}, {43}, {"100", "30", "4", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}, posx, calc_posy(200, 150, 3, 12), {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * rsh, FontStyle.Bold)})
                            For a = 1 To UBound(posx) + 1
                                t4_t(a).autosize = False

                            Next
                            For a = 1 To UBound(posx) + 1
                                t4_t(a).multiline = True
                            Next
                            For a = 1 To UBound(posx) + 1
                                t4_t(a).BringToFront()
                            Next

                            Dim nascoste As Object = {4, 5, 9, 10, 16, 17, 21, 22, 28, 29, 33, 34}
                            For a = 0 To UBound(nascoste)
                                t4_t(nascoste(a)).Visible = False
                            Next

                            ' A zero digit still needs its box, so 204 expects "200", "0", "4" in
                            ' boxes 13, 14 and 15.
                            att_scrivi_tab_t4_3({"200", "20", "2", "30", "6", "200", "0", "4", "300", "50",
"0", "70", "4", "400", "50", "5", "600", "0", "0", "50", "0"}, {6, 7, 8, 11, 12, 13, 14, 15, 18, 19, 20, 23, 24, 25, 26, 27, 30, 31, 32, 35, 36}, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t4_3({"200", "20", "2", "30", "6", "200", "0", "4", "300", "50", "0", "70",
        "4", "400", "50", "5", "600", "0", "0", "50", "0"}, {6, 7, 8, 11, 12, 13, 14, 15, 18, 19, 20, 23, 24, 25, 26, 27, 30, 31, 32, 35, 36}, True)


                End Select


        End Select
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
    ''' When MainForm.rit is hidden, only the screen is drawn. Otherwise the step count is cleared
    ''' and the current exercise is rebuilt.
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
    ''' A value of 1 in eserc enables an exercise, so only the first two are active.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 1

        eserc(2) = 1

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
        ' ult_eserc must equal the number of enabled exercises, because ritorno shows ult_eserc
        ' minus esercx as the count of exercises left.
        ult_eserc = 2
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0

        ' The counters are set first because prep_intervento runs after them and may read them.
        ScreenSetup.prep_intervento()


    End Sub
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' On the first exercise this shows 2 - 1 = 1 exercise still to come.
        MainForm.conta_es.text = ult_eserc - esercx
        Select Case esercx


            Case 1
                esercizio01()

            Case 2
                esercizio02()
            Case 3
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
