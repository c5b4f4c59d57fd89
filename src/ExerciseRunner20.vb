''' <summary>
''' Builds and checks four measurement exercises on length units, choosing which one to show from
''' shared state such as esercx, ne and sotto_es. prep_int sets the starting state and marks which
''' exercises are enabled. inizio and ritorno_int lead to ritorno, which updates the
''' remaining-exercise counter and calls the current exercise routine. Each exercise draws its
''' prompt and items only when memorizza returns "inizio". For later sub-steps it reattaches the
''' same answer key to the controls already on screen, without redrawing anything.
''' </summary>
Module ExerciseRunner20
    Private Sub esercizio01()
        ' Only the first level (ne = 1) and its first sub-exercise build anything. When sotto_es
        ' is above 1, only the answer key is reattached.
        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    Select Case memorizza(OK:=True)
                        Case "inizio"
                            scarica_es()
                            Dim s1, s21, si

                            s1 = "Put these units of measurement in order from the smallest to the largest."

                            s21 = spieg_ass_vert_l2_12

                            p_cons8(s1, 90, 18, 10, 1, True, s21, 2)

                            Dim co1, co2, co3
                            ' These three colours tint the seven unit labels one by one through
                            ' the Object array below, while the single Yellow entry goes to the
                            ' numbered column.
                            co1 = Color.Magenta
                            co2 = Color.GreenYellow
                            co3 = Color.Green

                            p_ass_vert_l2_12(10, 120, 50, 200, 35, 300, 60, 20, New String() {"1", "2", "3", "4", "5", "6", "7"}, New String() {"meter", "millimeter", "centimeter", "kilometer", "decimeter", "decameter", "hectometer"}, New Color() {Color.Yellow}, New Object() {co1, co2, co2, co3, co2, co3, co3})

                            ' Each entry is the listed unit's rank from smallest to largest: meter
                            ' is 4th, millimeter 1st, centimeter 2nd, kilometer 7th, decimeter
                            ' 3rd, decameter 5th, hectometer 6th. The same array must be repeated
                            ' in the sotto_es > 1 branch.
                            att_ass_l2(New Integer() {4, 1, 2, 7, 3, 5, 6})

                    End Select
                Case Is > 1
                    ' The key must stay identical to the one set when the screen was built, or
                    ' later sub-steps would grade against a different order.
                    att_ass_l2(New Integer() {4, 1, 2, 7, 3, 5, 6})
            End Select
        End If
    End Sub

    Private Sub esercizio02()
        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    Select Case memorizza(OK:=True)
                        Case "inizio"
                            scarica_es()
                            Dim s1, s21, si

                            s1 = "Put these measurement unit symbols in order from the smallest to the largest."

                            s21 = spieg_ass_vert_l2_12

                            p_cons8(s1, 90, 18, 10, 1, True, s21, 2)

                            Dim co1, co2, co3
                            co1 = Color.Magenta
                            co2 = Color.GreenYellow
                            co3 = Color.Green

                            p_ass_vert_l2_12(10, 120, 50, 100, 35, 200, 60, 20, New String() {"1", "2", "3", "4", "5", "6", "7"}, New String() {"hm", "mm", "dm", "m", "dam", "cm", "km"}, New Color() {Color.Yellow}, New Object() {co3, co2, co2, co1, co3, co2, co3})

                            ' With the symbols listed as hm, mm, dm, m, dam, cm, km, their size
                            ' ranks are 6, 1, 3, 4, 5, 2, 7.
                            att_ass_l2(New Integer() {6, 1, 3, 4, 5, 2, 7})

                    End Select
                Case Is > 1
                    att_ass_l2(New Integer() {6, 1, 3, 4, 5, 2, 7})
            End Select
        End If
    End Sub

    Private Sub esercizio03()
        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    Select Case memorizza(OK:=True)
                        Case "inizio"
                            scarica_es()
                            Dim s1, s21, si

                            s1 = "What is the length of these objects? Match each of them with the most suitable measurement."
                            s21 = spieg_ass_vert_l2_12

                            p_cons8(s1, 90, 18, 10, 1, True, s21, 2)

                            Dim co1, co2, co3
                            co1 = Color.Magenta
                            co2 = Color.GreenYellow
                            co3 = Color.Green

                            p_ass_vert_l2_12(10, 120, 270, 100, 30, 430, 60, 16, New String() {
                                             "long avenue in a city",
                                             "fingernail",
                                             "chalk for blackboard",
                                             "gnat",
                                             "table",
                                             "school classroom",
                                             "sports field"}, New String() {"1 dm", "1 cm", "1 km", "1 dam", "1 mm", "1 m", "1 hm"}, New Color() {Color.Yellow}, New Object() {co2, co2, co3, co3, co2, co1, co3})

                            ' Each entry picks an item from the measurement list for the object in
                            ' the same position. For example, the avenue gets 3 ("1 km"), the
                            ' fingernail 2 ("1 cm") and the gnat 6 ("1 mm").
                            att_ass_l2(New Integer() {3, 2, 1, 6, 4, 5, 7})

                    End Select
                Case Is > 1
                    att_ass_l2(New Integer() {3, 2, 1, 6, 4, 5, 7})
            End Select
        End If
    End Sub

    Private Sub esercizio04()
        If ne = 1 Then
            Select Case sotto_es
                Case 1
                    Select Case memorizza(OK:=True)
                        Case "inizio"
                            Dim s1, s21

                            s1 = "On each of these lines there are 3 length measurements. Indicate for each line the greatest of the 3 measurements."
                            ' An empty explanation string is passed here, unlike the other
                            ' exercises, which pass spieg_ass_vert_l2_12.
                            s21 = ""

                            p_cons8(s1, 110, 18, 10, 7, True, s21, 2)

                            Dim num_q, x_c, y_c

                            ' Single-element arrays for count and x position are passed with
                            ' position lists from calc_posx and calc_posy to lay out 18 items for
                            ' 6 lines of 3.
                            num_q = New Integer() {100}
                            x_c = New Integer() {40}
                            y_c = calc_posx(70, 120, 6, 3)
                            p_c_6(x_c, num_q, y_c, calc_posy(150, 70, 6, 3), 18, New String() {
                                  "9 mm",
                                  "5 mm",
                                  "1 cm",
                                  "8 mm",
                                  "12 mm",
                                  "1 cm",
                                  "2 cm",
                                  "8 mm",
                                  "17 mm",
                                  "7 hm",
                                  "8 hm",
                                  "1 km",
                                  "9 hm",
                                  "12 hm",
                                  "1 km",
                                  "1 km",
                                  "2000 m",
                                  "8000 m"})
                            att_risposte_c(New Integer() {3, 5, 7, 12, 14, 18}, True)

                    End Select

                Case Is > 1
                    att_risposte_c(New Integer() {3, 5, 7, 12, 14, 18}, True)
            End Select
        End If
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


    ''''''''    apertura e chiusura   '''''''
    Public Sub inizio()
        ' If the rit control on MainForm is hidden, the screen is prepared with p_schermo.
        ' Otherwise n_intervento is cleared, everything on screen is removed with scarica_tutto,
        ' and the current exercise is rebuilt.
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
        ' Flags 1 to 4 are set to 1 and 5 to 12 to 0, matching ult_eserc = 4 and the four
        ' exercises that ritorno dispatches.
        eserc(1) = 1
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

        ' All counters must be set before prep_intervento is called, because the exercise routines
        ' read ne, sotto_es and esercx.
        prep_intervento()

    End Sub

    '''''''    apertura    ''''''
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' This shows how many exercises remain after the current one. With ult_eserc = 4 and
        ' esercx = 1, the counter reads 3.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Only values 1 to 4 call an exercise routine.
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
