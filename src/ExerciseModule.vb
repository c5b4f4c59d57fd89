''' <summary>
''' Builds four number-sequence exercises (add 1, subtract 1, add 10, subtract 10), each drawn as a
''' 5×5 grid of cells the pupil completes. prep_int resets the shared exercise flags and counters
''' and hands off to ScreenSetup. After that, inizio and ritorno_int route through ritorno, which
''' reads esercx to pick one exerciseNN routine. Each routine branches on the shared ne and sotto_es
''' values. On the first pass it draws the grid with p_t and then registers the expected answers
''' with att_scrivi_tab_t_3. On later passes it only re-registers those answers.
''' </summary>
Module ExerciseModule

    ''' <summary>
    ''' Add-1 exercise. Only ne = 1 has a branch, so any other ne value does nothing here.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The first memorizza call, with its twelfth argument set, returns the
                        ' state string. The grid is drawn and the instruction shown only when that
                        ' string is "inizio"; any other value leaves the screen as it is.
                        Dim stato = memorizza(, , , , , , , , , , , True, , , , , , , )
                        memorizza(, , , , , , , , , , , , , True, , , , , )
                        Select Case stato
                            Case "inizio"
                                ' The fifth argument of p_cons8 is the exercise number (1 here,
                                ' and 2, 3 and 4 in the routines below). The other arguments are
                                ' the same in all four routines.
                                p_cons8("Complete the rows by always adding 1 to the starting numbers as you can see in the example already worked out in the first row.", 90, 16, 12, 1, True, spieg_scrivi, 1)
                                Dim c, dim_c, t_t, px, py, sfondo, fonte
                                Dim tc = {Color.Black}
                                ' The font, text colour, cell size and cell number are one-element
                                ' arrays, while the positions, backgrounds and texts have 25
                                ' entries. p_t therefore receives one shared style for every cell
                                ' alongside per-cell layout.
                                fonte = {New Font("Arial", 24 * rsh, FontStyle.Bold)}
                                dim_c = {95}
                                c = {40}
                                ' Both calls use a count pair of 5, 5, which lays out 25 cells in
                                ' five rows of five, starting from offsets 10 and 110 with step
                                ' 105.
                                px = calc_posx(10, 105, 5, 5)
                                py = calc_posy(110, 105, 5, 5)
                                ' Every fifth colour, from the first one, is LightBlue. That marks
                                ' the starting number at the head of each row, and the four cells
                                ' after it are yellow.
                                sfondo = {Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow}
                                ' The first row is the finished example 9, 10, 11, 12, 13. The
                                ' other rows hold only a starting number (25, 38, 98, 199), and
                                ' their four blank cells are what the pupil writes in.
                                t_t = {"9", "10", "11", "12", "13", "25", "", "", "", "", "38", "", "", "", "", "98", "", "", "", "", "199", "", "", "", ""}
                                p_t(c, dim_c, t_t, px, py, sfondo, tc, fonte)
                                ' dc_tx lists the blank cells as one-based positions in the
                                ' 25-cell grid, skipping 1–6, 11, 16 and 21. t_tx holds the
                                ' expected text for each position in the same order. For example,
                                ' row two starts at cell 6 with 25, so cells 7–10 expect 26, 27,
                                ' 28 and 29.
                                Dim dc_tx = {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, t_tx = {"26", "27", "28", "29", "39", "40", "41", "42", "99", "100", "101", "102", "200", "201", "202", "203"}
                                att_scrivi_tab_t_3(t_tx, dc_tx, tt, True)
                        End Select
                    ' When sotto_es is above 1, nothing is redrawn. The same answer cells and
                    ' values are registered again, but against MainForm.t instead of tt.
                    Case Is > 1
                        Dim dc_tx = {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, t_tx = {"26", "27", "28", "29", "39", "40", "41", "42", "99", "100", "101", "102", "200", "201", "202", "203"}
                        att_scrivi_tab_t_3(t_tx, dc_tx, MainForm.t, True)
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Subtract-1 exercise. Its structure is identical to esercizio01; only the instruction, the
    ''' starting numbers and the answers differ.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato = memorizza(, , , , , , , , , , , True, , , , , , , )
                        memorizza(, , , , , , , , , , , , , True, , , , , )
                        Select Case stato
                            Case "inizio"
                                p_cons8("Complete the rows by always subtracting 1 from the starting numbers as you can see in the example already worked out in the first row.", 90, 16, 12, 2, True, spieg_scrivi, 1)
                                Dim c, dim_c, t_t, px, py, sfondo, fonte
                                Dim tc = {Color.Black}
                                fonte = {New Font("Arial", 24 * rsh, FontStyle.Bold)}
                                dim_c = {95}
                                c = {40}
                                px = calc_posx(10, 105, 5, 5)
                                py = calc_posy(110, 105, 5, 5)
                                sfondo = {Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow}
                                ' Each row counts down by one. The example row runs 23 to 19, and
                                ' a start of 203 expects 202, 201, 200 and 199.
                                t_t = {"23", "22", "21", "20", "19", "203", "", "", "", "", "101", "", "", "", "", "82", "", "", "", "", "103", "", "", "", ""}
                                p_t(c, dim_c, t_t, px, py, sfondo, tc, fonte)
                                Dim dc_tx = {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, t_tx = {"202", "201", "200", "199", "100", "99", "98", "97", "81", "80", "79", "78", "102", "101", "100", "99"}
                                att_scrivi_tab_t_3(t_tx, dc_tx, tt, True)
                        End Select
                    Case Is > 1
                        Dim dc_tx = {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, t_tx = {"202", "201", "200", "199", "100", "99", "98", "97", "81", "80", "79", "78", "102", "101", "100", "99"}
                        att_scrivi_tab_t_3(t_tx, dc_tx, MainForm.t, True)
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Add-10 exercise, with the same structure as esercizio01.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato = memorizza(, , , , , , , , , , , True, , , , , , , )
                        memorizza(, , , , , , , , , , , , , True, , , , , )
                        Select Case stato
                            Case "inizio"
                                p_cons8("Complete the rows by always adding 10 to the starting numbers as you can see in the example already worked out in the first row.", 90, 16, 12, 3, True, spieg_scrivi, 1)
                                Dim c, dim_c, t_t, px, py, sfondo, fonte
                                Dim tc = {Color.Black}
                                fonte = {New Font("Arial", 24 * rsh, FontStyle.Bold)}
                                dim_c = {95}
                                c = {40}
                                px = calc_posx(10, 105, 5, 5)
                                py = calc_posy(110, 105, 5, 5)
                                sfondo = {Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow}
                                ' A start of 88 expects 98, 108, 118 and 128, so the answers cross
                                ' into three digits.
                                t_t = {"40", "50", "60", "70", "80", "30", "", "", "", "", "90", "", "", "", "", "88", "", "", "", "", "880", "", "", "", ""}
                                p_t(c, dim_c, t_t, px, py, sfondo, tc, fonte)
                                Dim dc_tx = {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, t_tx = {"40", "50", "60", "70", "100", "110", "120", "130", "98", "108", "118", "128", "890", "900", "910", "920"}
                                att_scrivi_tab_t_3(t_tx, dc_tx, tt, True)
                        End Select
                    Case Is > 1
                        Dim dc_tx = {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, t_tx = {"40", "50", "60", "70", "100", "110", "120", "130", "98", "108", "118", "128", "890", "900", "910", "920"}
                        att_scrivi_tab_t_3(t_tx, dc_tx, MainForm.t, True)
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Subtract-10 exercise, with the same structure as esercizio01.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato = memorizza(, , , , , , , , , , , True, , , , , , , )
                        memorizza(, , , , , , , , , , , , , True, , , , , )
                        Select Case stato
                            Case "inizio"
                                p_cons8("Complete the rows by always subtracting 10 from the starting numbers as you can see in the example already worked out in the first row.", 90, 16, 12, 4, True, spieg_scrivi, 1)
                                Dim c, dim_c, t_t, px, py, sfondo, fonte
                                Dim tc = {Color.Black}
                                fonte = {New Font("Arial", 24 * rsh, FontStyle.Bold)}
                                dim_c = {95}
                                c = {40}
                                px = calc_posx(10, 105, 5, 5)
                                py = calc_posy(110, 105, 5, 5)
                                sfondo = {Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.LightBlue, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow}
                                t_t = {"60", "50", "40", "30", "20", "80", "", "", "", "", "130", "", "", "", "", "628", "", "", "", "", "920", "", "", "", ""}
                                p_t(c, dim_c, t_t, px, py, sfondo, tc, fonte)
                                ' For the row starting at 628, cells 17–20 expect 618, 608, 598
                                ' and 588, crossing the hundreds boundary.
                                Dim dc_tx = {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, t_tx = {"70", "60", "50", "40", "120", "110", "100", "90", "618", "608", "598", "588", "910", "900", "890", "880"}
                                att_scrivi_tab_t_3(t_tx, dc_tx, tt, True)
                        End Select
                    Case Is > 1
                        Dim dc_tx = {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, t_tx = {"70", "60", "50", "40", "120", "110", "100", "90", "618", "608", "598", "588", "910", "900", "890", "880"}
                        att_scrivi_tab_t_3(t_tx, dc_tx, MainForm.t, True)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Chooses between first-time screen setup and resuming exercises. When the rit control is
    ''' visible, it clears n_intervento and calls scarica_tutto before ritorno, so the current
    ''' exercise is rebuilt from its shared state.
    ''' </summary>
    Public Sub inizio()

        Select Case MainForm.rit.Visible
            Case False
                ScreenSetup.p_schermo()
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select

    End Sub
    ''' <summary>
    ''' Must run before any exercise is shown, because ritorno and the exerciseNN routines rely on
    ''' the values set here.
    ''' </summary>
    Public Sub prep_int()
        ' Slots 1–4 are set to 1 and slots 5–12 to 0, which matches the four exercises that
        ' ritorno can dispatch to.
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
        ' ult_eserc is the last exercise number. ritorno shows ult_eserc minus esercx, so it
        ' relies on this value being 4.
        ult_eserc = 4
        ' Starting at esercx = 1, ne = 1 and sotto_es = 1 makes ritorno enter esercizio01's
        ' drawing branch on the first call.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ScreenSetup.prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry point that lets code outside this module reach the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()

        ritorno()

    End Sub

    Private Sub ritorno()

        ' The counter shows ult_eserc minus esercx. For example, with ult_eserc 4 and esercx 1 it
        ' shows 3, and with esercx 4 it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
            Case 3
                esercizio03()
            Case 4
                esercizio04()
            ' Cases 5–12 have empty bodies, so an esercx in that range only updates the counter.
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
