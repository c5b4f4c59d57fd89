''' <summary>
''' Runs a short series of number-row drills: counting on and back by 1, 10 and 100. prep_int resets
''' the shared progress fields to the first of six drills and hands over to prep_intervento. inizio
''' and ritorno_int lead into ritorno, which shows how many drills are left and then calls the drill
''' routine chosen by esercx. Each drill, on its first sub-step, lays out a five-by-five grid with
''' one filled example row and four rows of blanks, then registers the sixteen expected answers; on
''' later sub-steps it only registers those answers again. The module has no state of its own, so
''' esercx, ult_eserc, ne and sotto_es must be set, as prep_int does, before ritorno runs.
''' </summary>
Module ExerciseScreen2
    ''' <summary>
    ''' Chooses between resuming and redrawing. When the rit control on MainForm is visible,
    ''' n_intervento is zeroed and scarica_tutto runs before ritorno re-enters the current drill.
    ''' Otherwise ScreenSetup.p_schermo takes over and no drill routine is called from here.
    ''' </summary>
    Sub inizio()
        If MainForm.rit.Visible = True Then
            ' The reset comes first, so both scarica_tutto and the drill dispatch run with
            ' n_intervento at 0.
            n_intervento = 0
            scarica_tutto()
            ritorno()
        Else
            ScreenSetup.p_schermo()
        End If
    End Sub
    ''' <summary>
    ''' Puts the shared progress fields into a fresh-start state before calling prep_intervento, so
    ''' prep_intervento always sees drill 1, sub-step 1 and numi at 0.
    ''' </summary>
    Sub prep_int()
        ' Slots 1 to 6 of eserc are set to 1 and slots 7 to 12 to 0, which matches the six drill
        ' routines that have bodies.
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
        ' ult_eserc is the number of the last drill. With esercx starting at 1, ritorno shows 6 -
        ' 1 = 5 drills still to come.
        ult_eserc = 6
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry into ritorno for callers outside this module, because ritorno itself is
    ''' Private.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub

    ''' <summary>
    ''' The counter is ult_eserc - esercx, so with ult_eserc = 6 it reads 5 on drill 1 and 0 on
    ''' drill 6. The number is assigned to a Text property and relies on implicit conversion to a
    ''' string.
    ''' </summary>
    Private Sub ritorno()
        MainForm.conta_es.text = ult_eserc - esercx
        ' Values 1 to 6 reach a drill routine. Values 7 to 12 match a case that runs nothing, and
        ' any other value passes through the Select with no effect.
        Select Case esercx
            Case 1
                Call esercizio01()
            Case 2
                Call esercizio02()
            Case 3
                Call esercizio03()
            Case 4
                Call esercizio04()
            Case 5
                Call esercizio05()
            Case 6
                Call esercizio06()
            Case 7
            Case 8
            Case 9
            Case 10
            Case 11
            Case 12
        End Select
    End Sub
    ''' <summary>
    ''' Counting on by 1. When ne is 1, sub-step 1 draws the grid and registers the answers against
    ''' tt, and any later sub-step only registers the same answers against MainForm.t. For any other
    ''' ne, or for sotto_es below 1, nothing happens.
    ''' </summary>
    Private Sub esercizio01()
        If ne = 1 Then
            If sotto_es = 1 Then
                ' Each lookup passes a single True flag, in argument position 12 and 14
                ' respectively. Only the result held in mem1 decides whether the drill gets drawn.
                Dim mem1 As Object = memorizza(,,,,,,,,,,, True,,,,,,,)
                Dim mem2 As Object = memorizza(,,,,,,,,,,,,, True,,,,,)
                ' The grid is built only when the first lookup yields "inizio". For any other
                ' value, sub-step 1 draws and registers nothing.
                If mem1 = "inizio" Then
                    Call p_cons8("Complete the rows by adding 1 to each starting number, as shown in the example already completed in the first row.", 90, 18, 12, 1, True, spieg_scrivi, 1)
                    ' The 25 strings are read row by row as five rows of five cells, placed by
                    ' calc_posx and calc_posy with the same 5, 5 shape. The first row is the
                    ' complete example, 19 to 23. Each later row holds only its starting number in
                    ' column 1, in light blue, followed by four empty yellow cells. The font size
                    ' is 24 scaled by rsh.
                    Call p_t({40}, {95}, {"19", "20", "21", "22", "23",
                            "199", "", "", "", "",
                            "997", "", "", "", "",
                            "5998", "", "", "", "",
                            "99", "", "", "", ""}, calc_posx(10, 105, 5, 5), calc_posy(110, 105, 5, 5),
                            {Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow},
                            {Color.Black}, {New Font("Arial", 24 * rsh, FontStyle.Bold)})
                    ' Answers are listed row by row and paired in order with the cell numbers in
                    ' the second array. Those numbers count the 25 cells from 1 and skip cells 1
                    ' to 6, 11, 16 and 21, which are the example row and the starting numbers. For
                    ' example, row 2 starts at 199 in cell 6, so cells 7 to 10 expect 200, 201,
                    ' 202 and 203.
                    Call att_scrivi_tab_t_3({"200", "201", "202", "203",
                                    "998", "999", "1000", "1001",
                                    "5999", "6000", "6001", "6002",
                                    "100", "101", "102", "103"},
                                {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, tt, True)
                End If
            ElseIf sotto_es > 1 Then
                ' On later sub-steps the grid is not redrawn. The same sixteen answers are
                ' registered again, this time against MainForm.t instead of tt, so the two lists
                ' must be edited together.
                Call att_scrivi_tab_t_3({"200", "201", "202", "203",
                                    "998", "999", "1000", "1001",
                                    "5999", "6000", "6001", "6002",
                                    "100", "101", "102", "103"},
                                {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, MainForm.t, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Counting back by 1, built the same way as esercizio01. Each starting number is the last
    ''' answer of the matching esercizio01 row, so 203 steps down to 199.
    ''' </summary>
    Private Sub esercizio02()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim mem1 As Object = memorizza(,,,,,,,,,,, True,,,,,,,)
                Dim mem2 As Object = memorizza(,,,,,,,,,,,,, True,,,,,)
                If mem1 = "inizio" Then
                    Call p_cons8("Complete the rows by subtracting 1 from each starting number, as shown in the example already completed in the first row.", 90, 18, 12, 2, True, spieg_scrivi, 1)
                    Call p_t({40}, {95}, {"23", "22", "21", "20", "19",
                            "203", "", "", "", "",
                            "1001", "", "", "", "",
                            "6002", "", "", "", "",
                            "103", "", "", "", ""}, calc_posx(10, 105, 5, 5), calc_posy(110, 105, 5, 5),
                            {Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow},
                            {Color.Black}, {New Font("Arial", 24 * rsh, FontStyle.Bold)})
                    ' Each row steps down by 1 from its start. For example, 1001 in cell 11 gives
                    ' 1000, 999, 998 and 997 in cells 12 to 15.
                    Call att_scrivi_tab_t_3({"202", "201", "200", "199",
                                    "1000", "999", "998", "997",
                                     "6001", "6000", "5999", "5998",
                                    "102", "101", "100", "99"},
                         {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, tt, True)

                End If
            ElseIf sotto_es > 1 Then
                ' Must stay identical to the answer list above; only the target differs.
                Call att_scrivi_tab_t_3({"202", "201", "200", "199",
                                   "1000", "999", "998", "997",
                                    "6001", "6000", "5999", "5998",
                                   "102", "101", "100", "99"},
                        {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, MainForm.t, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Counting on by 10 with the same grid layout. The example row runs 80, 90, 100, 110, 120.
    ''' </summary>
    Private Sub esercizio03()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim mem1 As Object = memorizza(,,,,,,,,,,, True,,,,,,,)
                Dim mem2 As Object = memorizza(,,,,,,,,,,,,, True,,,,,)
                If mem1 = "inizio" Then
                    Call p_cons8("Complete the rows by adding 10 to each starting number, as shown in the example already completed in the first row.", 90, 18, 12, 3, True, spieg_scrivi, 1)
                    Call p_t({40}, {95}, {"80", "90", "100", "110", "120",
                            "770", "", "", "", "",
                            "990", "", "", "", "",
                            "5988", "", "", "", "",
                            "880", "", "", "", ""}, calc_posx(10, 105, 5, 5), calc_posy(110, 105, 5, 5),
                            {Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow},
                            {Color.Black}, {New Font("Arial", 24 * rsh, FontStyle.Bold)})
                    ' Row 4 starts at 5988, so cells 17 to 20 expect 5998, 6008, 6018 and 6028,
                    ' crossing into the next thousand at 6008.
                    Call att_scrivi_tab_t_3({"780", "790", "800", "810",
                                    "1000", "1010", "1020", "1030",
                                          "5998", "6008", "6018", "6028",
                                    "890", "900", "910", "920"},
                            {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, tt, True)
                End If
            ElseIf sotto_es > 1 Then
                Call att_scrivi_tab_t_3({"780", "790", "800", "810",
                                    "1000", "1010", "1020", "1030",
                                          "5998", "6008", "6018", "6028",
                                    "890", "900", "910", "920"},
         {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, MainForm.t, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Counting back by 10. Each row starts from the last answer of the matching esercizio03 row,
    ''' so the blanks repeat esercizio03's values in reverse.
    ''' </summary>
    Private Sub esercizio04()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim mem1 As Object = memorizza(,,,,,,,,,,, True,,,,,,,)
                Dim mem2 As Object = memorizza(,,,,,,,,,,,,, True,,,,,)
                If mem1 = "inizio" Then
                    Call p_cons8("Complete the rows by subtracting 10 from each starting number, as shown in the example already completed in the first row.", 90, 18, 12, 4, True, spieg_scrivi, 1)
                    Call p_t({40}, {95}, {"120", "110", "100", "90", "80",
                            "810", "", "", "", "",
                            "1030", "", "", "", "",
                            "6028", "", "", "", "",
                            "920", "", "", "", ""}, calc_posx(10, 105, 5, 5), calc_posy(110, 105, 5, 5),
                            {Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow},
                            {Color.Black}, {New Font("Arial", 24 * rsh, FontStyle.Bold)})
                    ' Row 3 starts at 1030 in cell 11, so cells 12 to 15 expect 1020, 1010, 1000
                    ' and 990, dropping below a thousand in the last cell.
                    Call att_scrivi_tab_t_3({"800", "790", "780", "770",
                                    "1020", "1010", "1000", "990",
                                    "6018", "6008", "5998", "5988",
                                    "910", "900", "890", "880"},
         {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, tt, True)
                End If
            ElseIf sotto_es > 1 Then
                Call att_scrivi_tab_t_3({"800", "790", "780", "770",
                                    "1020", "1010", "1000", "990",
                                    "6018", "6008", "5998", "5988",
                                    "910", "900", "890", "880"},
         {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, MainForm.t, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Counting on by 100 with the same layout. The example row runs 280, 380, 480, 580, 680.
    ''' </summary>
    Private Sub esercizio05()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim mem1 As Object = memorizza(,,,,,,,,,,, True,,,,,,,)
                Dim mem2 As Object = memorizza(,,,,,,,,,,,,, True,,,,,)
                If mem1 = "inizio" Then
                    Call p_cons8("Complete the rows by adding 100 to each starting number, as shown in the example already completed in the first row.", 90, 18, 12, 4, True, spieg_scrivi, 1)
                    Call p_t({40}, {95}, {"280", "380", "480", "580", "680",
                            "770", "", "", "", "",
                            "4290", "", "", "", "",
                            "5800", "", "", "", "",
                            "880", "", "", "", ""}, calc_posx(10, 105, 5, 5), calc_posy(110, 105, 5, 5),
                            {Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow},
                            {Color.Black}, {New Font("Arial", 24 * rsh, FontStyle.Bold)})
                    ' Row 2 starts at 770, so cells 7 to 10 expect 870, 970, 1070 and 1170.
                    Call att_scrivi_tab_t_3({"870", "970", "1070", "1170",
                                    "4390", "4490", "4590", "4690",
                                          "5900", "6000", "6100", "6200",
                                    "980", "1080", "1180", "1280"},
         {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, tt, True)
                End If
            ElseIf sotto_es > 1 Then
                Call att_scrivi_tab_t_3({"870", "970", "1070", "1170",
                                    "4390", "4490", "4590", "4690",
                                          "5900", "6000", "6100", "6200",
                                    "980", "1080", "1180", "1280"},
         {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, MainForm.t, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Counting back by 100. Each starting number is the last answer of the matching esercizio05
    ''' row, so 1170 steps down to 770.
    ''' </summary>
    Private Sub esercizio06()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim mem1 As Object = memorizza(,,,,,,,,,,, True,,,,,,,)
                Dim mem2 As Object = memorizza(,,,,,,,,,,,,, True,,,,,)
                If mem1 = "inizio" Then
                    Call p_cons8("Complete the rows by subtracting 100 from each starting number, as shown in the example already completed in the first row.", 90, 18, 12, 4, True, spieg_scrivi, 1)
                    Call p_t({40}, {95}, {"680", "580", "480", "380", "280",
                            "1170", "", "", "", "",
                            "4690", "", "", "", "",
                            "6200", "", "", "", "",
                            "1280", "", "", "", ""}, calc_posx(10, 105, 5, 5), calc_posy(110, 105, 5, 5),
                            {Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow},
                            {Color.Black}, {New Font("Arial", 24 * rsh, FontStyle.Bold)})
                    ' Row 5 starts at 1280 in cell 21, so cells 22 to 25 expect 1180, 1080, 980
                    ' and 880.
                    Call att_scrivi_tab_t_3({"1070", "970", "870", "770",
                                    "4590", "4490", "4390", "4290",
                                          "6100", "6000", "5900", "5800",
                                    "1180", "1080", "980", "880"},
         {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, tt, True)
                End If
            ElseIf sotto_es > 1 Then
                ' Kept in step with the sub-step 1 answer list; only MainForm.t differs.
                Call att_scrivi_tab_t_3({"1070", "970", "870", "770",
                                    "4590", "4490", "4390", "4290",
                                          "6100", "6000", "5900", "5800",
                                    "1180", "1080", "980", "880"},
         {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, MainForm.t, True)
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
End Module
