''' <summary>
''' Drives six exercises on length units (meter, decameter, hectometer and their symbols). Each
''' exercise is built from shared screen helpers, and its expected answers are then handed to one of
''' the att_ routines. prep_int sets the shared counters (eserc, ult_eserc, esercx, ne, sotto_es)
''' and then calls prep_intervento. ritorno later reads esercx to update the remaining-exercises
''' label and dispatch to the matching exercise routine. Inside each routine, ne picks the step and
''' sotto_es the pass: on pass 1 the screen is built only if memorizza(...True) returns "inizio",
''' while later passes only re-register the same answers. inizio either redraws through ritorno when
''' MainForm.rit is visible or calls p_schermo otherwise.
''' </summary>
Module ExerciseFlow4
    ''' <summary>
    ''' esercizio01 handles a single step (ne = 1), matching eserc(1) = 1 in prep_int; any other ne
    ''' value runs nothing here.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1


                Select Case sotto_es


                    ' Pass 1 of this step builds the whole screen; later passes go to Case Is > 1,
                    ' which only repeats the answer registration.
                    Case 1

                        Dim r = memorizza(, , , , , , , , , , , True)
                        ' The screen is built only when memorizza returns "inizio"; any other
                        ' result leaves this pass with no effect.
                        Select Case r
                            Case "inizio"
                                scarica_es()

                                Dim scr1 = "Read the following text and complete the sentences on the cards."


                                Dim s9 = prep_testo.spieg_scrivi_tab_mezzo_t_6
                                p_cons8(scr1, 70, 18, 10, 1, True, s9, 1)

                                p_rtb(120, 560, 0, 80, Color.Yellow, "probl_47", "f.i.n.e.47")

                                ' These three-element arrays run parallel to the three images in
                                ' f, so keep their lengths and order in step with f when adding or
                                ' removing an image.
                                Dim l = {550, 560, 560}

                                Dim x = {200, 100, 130}

                                ' ss and a are declared As Object so they can later be rebound to
                                ' whatever calc_posx and calc_posy return, which need not be an
                                ' Integer array.
                                Dim ss As Object = {1, 1, 1}

                                Dim a As Object = {250, 350, 230}

                                ' New Integer(0) {} gives a one-element array (upper bound 0)
                                ' whose single value is the default 0.
                                Dim fs = New Integer(0) {}

                                Dim fs1 = {PictureBoxSizeMode.StretchImage}

                                Dim f = {mag_imm2.PictureBox77.Image, mag_imm.PictureBox4.Image, mag_imm.PictureBox3.Image}

                                p_im(x, l, ss, a, f, fs1, fs)

                                Dim t = "The fundamental unit of measurement for lengths is the ..."
                                Dim u = "The unit of measurement ten times larger than the meter is the ..."
                                Dim v = "The unit of measurement one hundred times larger than the meter is the ..."
                                ' Rebinding l and x to new one-element arrays does not alter the
                                ' arrays already passed to p_im, since only the variables change.
                                l = {550}
                                x = {30}
                                ' A count of 3 is passed to calc_posx and calc_posy, one position
                                ' for each of the sentences t, u and v.
                                ss = calc_posx(10, 50, 3, 1)
                                a = calc_posy(470, 38, 3, 1)
                                Dim ct = {Color.Yellow}
                                Dim ttt = {t, u, v}
                                p_t_7(x, l, ss, a, ttt, 12, ct)
                                ' ttt is reused: p_t_7 already received the sentences, and now ttt
                                ' holds the expected answers in sentence order, so "meter" goes
                                ' with t, "decameter" with u and "hectometer" with v.
                                ttt = {"meter", "decameter", "hectometer"}


                                ' probl gives the 1-based sentence each answer belongs to, and
                                ' punt gives the text after each blank; probl, punt and spa all
                                ' have the same length as ttt.
                                Dim probl = {1, 2, 3}
                                Dim punt = {".", ".", "."}
                                Dim spa = {2, 2, 2}
                                att_scrivi_tab_mezzo_t_6(ttt, probl, tt, punt, spa, True)
                        End Select

                    ' Later passes skip building the screen and only re-register the answers, so
                    ' these literals must stay identical to those in Case 1 or the two passes
                    ' would expect different answers.
                    Case Is > 1
                        Dim probl1 = {"meter", "decameter", "hectometer"}
                        Dim probl2 = {1, 2, 3}
                        Dim punt2 = {".", ".", "."}
                        Dim spa2 = {2, 2, 2}
                        att_scrivi_tab_mezzo_t_6(probl1, probl2, tt, punt2, spa2, True)
                End Select

        End Select


    End Sub
    Private Sub esercizio02()


        Select Case ne
            Case 1


                Select Case sotto_es


                    Case 1

                        Dim r = memorizza(, , , , , , , , , , , True)
                        Select Case r
                            Case "inizio"
                                Dim scr1 = "Answer the questions by choosing between the two responses placed next to each of them."
                                Dim md As String: md = ""
                                p_cons8(scr1, 80, 18, 10, 1, True, md, 3)
                                ' Four images here, so each of l, x, ss and a has four entries
                                ' aligned with f.
                                Dim l = {550, 150, 560, 560}

                                Dim x = {200, 70, 100, 130}

                                Dim ss As Object = {1, 330, 1, 1}

                                Dim a As Object = {90, 125, 190, 80}

                                Dim fs = New Integer(0) {}

                                Dim fs1 = {PictureBoxSizeMode.StretchImage}

                                Dim f = {mag_imm2.PictureBox77.Image, mag_imm2.PictureBox78.Image, mag_imm.PictureBox4.Image, mag_imm.PictureBox3.Image}

                                p_im(x, l, ss, a, f, fs1, fs)
                                ' BringToFront is the WinForms Control method that raises pt(2) to
                                ' the top of the z-order, so it is drawn above any control
                                ' overlapping it.
                                pt(2).BringToFront()
                                Dim v0 = "To make a decameter, how many meters are needed?"
                                Dim v1 = "To make a hectometer, how many meters are needed?"
                                Dim v2 = "To make a hectometer, how many decameters are needed?"
                                Dim v3 = "Is the house longer or shorter than a decameter?"
                                Dim v4 = "Is the house longer or shorter than a hectometer?"
                                Dim v5 = "Is the writing on the train longer or shorter than a meter?"
                                Dim v6 = "Is the writing on the train longer or shorter than?"
                                x = {39}
                                l = {300}
                                ' ss1 holds the seven questions, and calc_posx and calc_posy get a
                                ' count of 7 to place them.
                                Dim ss1 = {v0, v1, v2, v3, v4, v5, v6}
                                ss = calc_posx(10, 200, 7, 1)
                                a = calc_posy(290, 44, 7, 1)
                                ' The font size is 12 scaled by the shared factor rsh.
                                Dim fs2 = {New Font("arial", 12 * rsh, FontStyle.Bold)}
                                Dim lunr = {1}
                                Dim spaz = {1}
                                Dim col1 = {Color.GreenYellow}
                                Dim col2 = {Color.Transparent}
                                p_l1_11(x, l, ss1, ss, a, fs2, lunr, spaz, col1, col2)

                                l = {116}
                                x = {30}
                                ' The second argument is now 2 and ss1 below holds 14 labels: two
                                ' choices for each of the seven questions, in question order.
                                ss = calc_posx(320, 116, 7, 2)
                                a = calc_posy(295, 44, 7, 2)
                                ss1 = {"10", "100", "10", "100", "10", "100", "shorter", "longer", "shorter", "longer", "shorter", "longer", "shorter", "longer"}
                                p_c_6(x, l, ss, a, 12, ss1)

                                ' Read as 1-based positions in ss1, one choice per pair: 1 is "10"
                                ' (meters in a decameter), 4 is "100" (meters in a hectometer) and
                                ' 5 is "10" (decameters in a hectometer); 8, 9, 12 and 13 pick
                                ' "longer", "shorter", "longer" and "shorter" for the picture
                                ' questions.
                                att_risposte_c({1, 4, 5, 8, 9, 12, 13}, True)


                        End Select

                    Case Is > 1
                        ' This must be the same index list as in Case 1.
                        att_risposte_c({1, 4, 5, 8, 9, 12, 13}, True)

                End Select

        End Select


    End Sub
    Private Sub esercizio03()


        Select Case ne
            Case 1


                Select Case sotto_es


                    Case 1

                        Dim r = memorizza(, , , , , , , , , , , True)
                        Select Case r
                            Case "inizio"
                                GeneralHelpers.scarica_es()
                                Dim scr1 = "To represent the different units of measurement, symbols are used, and they are the ones you see in the right column. Try to identify them and then match each unit of measurement with its corresponding mathematical symbol."

                                Dim s9 = prep_testo.spieg_ass_vert_l2_12
                                p_cons8(scr1, 110, 16, 10, 1, True, s9, 3)


                                Dim x = 10
                                Dim l = 200
                                Dim a = 220
                                Dim p = 100
                                Dim s = 45
                                Dim h = 350
                                Dim w = 70
                                Dim ss = 24
                                ' u lists the unit names from largest to smallest, while d lists
                                ' the symbols in a different order, so the two columns do not line
                                ' up row by row.
                                Dim u = {"hectometer =", "decameter =", "meter =", "decimeter =", "centimeter ="}
                                Dim d = {"dm", "hm", "m", "cm", "dam"}

                                Dim s1 = {Color.Yellow}
                                Dim s2 = {Color.Magenta}

                                p_ass_vert_l2_12(x, l, a, p, s, h, w, ss, u, d, s1, s2)

                                ' Entry k is the 1-based position in u of the name matching d(k):
                                ' "dm" → 4 (decimeter), "hm" → 1, "m" → 3, "cm" → 5, "dam" → 2.
                                ' Reordering u or d means recomputing this list, here and in Case
                                ' Is > 1.
                                att_ass_l2({4, 1, 3, 5, 2})



                        End Select

                    Case Is > 1
                        att_ass_l2({4, 1, 3, 5, 2})

                End Select

        End Select


    End Sub
    Private Sub esercizio04()


        ' Two steps, ne 1 for the equivalences and ne 2 for the reflection question, matching
        ' eserc(4) = 2 in prep_int.
        Select Case ne

            Case 1
                Select Case sotto_es


                    Case 1

                        Dim r = memorizza(, , , , , , , , , , , True)
                        Select Case r
                            Case "inizio"
                                Dim scr1 = "Remembering that one decameter is equal to 10 m, complete the following equivalences. (The first one has already been solved.)"

                                Dim s9 = prep_testo.spieg_scrivi_tab_mezzo_t_6
                                p_cons8(scr1, 110, 18, 10, 1, True, s9, 1)

                                ' There are eight sentences; the first already shows its result,
                                ' so only the other seven need answers.
                                Dim t = "1 dam corresponds to 10 m"
                                Dim v = "3 dam correspond to .. m"
                                Dim w = "8 dam correspond to .. m"
                                Dim x = "10 dam correspond to .. m"
                                Dim y = "11 dam correspond to .. m"
                                Dim z = "12 dam = .. m"
                                Dim u = "17 dam = .. m"
                                Dim o = "25 dam = .. m"

                                Dim l = {350}
                                Dim a = {35}
                                Dim ss = calc_posx(100, 50, 8, 1)
                                Dim q1 = calc_posy(120, 45, 8, 1)
                                Dim r1 = {Color.Yellow}
                                Dim ttt = {t, v, w, x, y, z, u, o}
                                Dim fs = 16
                                p_t_7(a, l, ss, q1, ttt, fs, r1)
                                ' Each expected answer is the decameter count times 10, one per
                                ' unsolved sentence: 3 dam → "30", 8 → "80", and so on up to 25 →
                                ' "250".
                                ttt = {"30", "80", "100", "110", "120", "170", "250"}

                                ' probl 2 to 8 ties the seven answers to sentences 2 through 8,
                                ' skipping the solved first one; punt puts " m" after each blank.
                                Dim probl = {2, 3, 4, 5, 6, 7, 8}
                                Dim punt = {" m", " m", " m", " m", " m", " m", " m", " m"}
                                Dim spa = {2, 2, 2, 2, 2, 2, 2, 2}
                                att_scrivi_tab_mezzo_t_6(ttt, probl, tt, punt, spa, True)
                        End Select

                    Case Is > 1
                        Dim probl = {2, 3, 4, 5, 6, 7, 8}
                        Dim punt = {" m", " m", " m", " m", " m", " m", " m", " m"}
                        Dim spa = {2, 2, 2, 2, 2, 2, 2, 2}
                        ' The same answers are passed inline here and must match those in Case 1.
                        att_scrivi_tab_mezzo_t_6({"30", "80", "100", "110", "120", "170", "250"}, probl, tt, punt, spa, True)
                End Select

            Case 2
                Select Case sotto_es

                    Case 1

                        Dim r = memorizza(, , , , , , , , , , , True)
                        Select Case r
                            Case "inizio"
                                Dim t = "I REFLECT: what operation did I perform to carry out an equivalence between decameters and meters?"
                                Dim md As String: md = ""
                                p_cons8(t, 110, 18, 10, 1, True, md, 3)
                                Dim l = {350}
                                Dim a = {40}
                                Dim ss = calc_posx(100, 116, 2, 1)
                                Dim q1 = calc_posy(500, 40, 2, 1)
                                ' Two choices are shown; att_risposte_c({1}) marks the first,
                                ' multiplying by 10, since 1 dam = 10 m.
                                Dim ttt = {"I always multiplied by 10.", "I always multiplied by 100."}
                                Dim fs = 12
                                p_c_6(a, l, ss, q1, fs, ttt)

                                att_risposte_c({1}, True)

                        End Select

                    Case Is > 1
                        att_risposte_c({1}, True)
                End Select

        End Select

    End Sub
    Private Sub esercizio05()


        Select Case ne

            Case 1
                Select Case sotto_es


                    Case 1

                        Dim r = memorizza(, , , , , , , , , , , True)
                        Select Case r
                            Case "inizio"
                                Dim scr1 = "Remembering that one hectometer is equal to 100 m, complete the following equivalences. (The first one is already solved.)"

                                Dim s9 = prep_testo.spieg_scrivi_tab_mezzo_t_6
                                p_cons8(scr1, 110, 18, 10, 1, True, s9, 1)

                                ' Same layout as esercizio04, but the answers are the hectometer
                                ' count times 100: 2 hm → "200" up to 8 hm → "800".
                                Dim t = "1 hm corresponds to 100 m"
                                Dim v = "2 hm correspond to .. m"
                                Dim w = "3 hm correspond to .. m"
                                Dim x = "4 hm correspond to .. m"
                                Dim y = "5 hm correspond to .. m"
                                Dim z = "6 hm = .. m"
                                Dim u = "7 hm = .. m"
                                Dim o = "8 hm = .. m"

                                Dim l = {350}
                                Dim a = {35}
                                Dim ss = calc_posx(100, 50, 8, 1)
                                Dim q1 = calc_posy(120, 45, 8, 1)
                                Dim r1 = {Color.Yellow}
                                Dim ttt = {t, v, w, x, y, z, u, o}
                                Dim fs = 16
                                p_t_7(a, l, ss, q1, ttt, fs, r1)
                                ttt = {"200", "300", "400", "500", "600", "700", "800"}

                                Dim probl = {2, 3, 4, 5, 6, 7, 8}
                                Dim punt = {" m", " m", " m", " m", " m", " m", " m", " m"}
                                Dim spa = {2, 2, 2, 2, 2, 2, 2, 2}
                                att_scrivi_tab_mezzo_t_6(ttt, probl, tt, punt, spa, True)
                        End Select

                    Case Is > 1
                        Dim probl = {2, 3, 4, 5, 6, 7, 8}
                        Dim punt = {" m", " m", " m", " m", " m", " m", " m", " m"}
                        Dim spa = {2, 2, 2, 2, 2, 2, 2, 2}
                        ' These answers must match the list used on pass 1.
                        att_scrivi_tab_mezzo_t_6({"200", "300", "400", "500", "600", "700", "800"}, probl, tt, punt, spa, True)
                End Select

            Case 2
                Select Case sotto_es

                    Case 1

                        Dim r = memorizza(, , , , , , , , , , , True)
                        Select Case r
                            Case "inizio"
                                Dim t = "I REFLECT: what operation did I perform to carry out an equivalence between hectometers and meters?"
                                Dim md As String: md = ""
                                p_cons8(t, 110, 18, 10, 1, True, md, 3)
                                Dim l = {350}
                                Dim a = {40}
                                Dim ss = calc_posx(100, 116, 2, 1)
                                Dim q1 = calc_posy(500, 40, 2, 1)
                                Dim ttt = {"I always multiplied by 10.", "I always multiplied by 100."}
                                Dim fs = 12
                                p_c_6(a, l, ss, q1, fs, ttt)

                                ' {2} marks "multiplied by 100" as the expected choice, since 1 hm
                                ' = 100 m.
                                att_risposte_c({2}, True)

                        End Select

                    Case Is > 1
                        att_risposte_c({2}, True)
                End Select

        End Select

    End Sub
    Private Sub esercizio06()


        Select Case ne

            Case 1
                Select Case sotto_es


                    Case 1

                        Dim r = memorizza(, , , , , , , , , , , True)
                        Select Case r
                            Case "inizio"
                                Dim scr1 = "Remembering that 1 hm is equal to 10 dam, complete the following equivalences. (The first one is already solved.)"

                                Dim s9 = prep_testo.spieg_scrivi_tab_mezzo_t_6
                                p_cons8(scr1, 110, 18, 10, 1, True, s9, 1)

                                Dim t = "1 hm corresponds to 10 dam"
                                Dim v = "3 hm correspond to .. dam"
                                Dim w = "8 hm correspond to .. dam"
                                Dim y = "11 hm correspond to .. dam"
                                Dim z = "27 hm correspond to .. dam"
                                Dim u = "36 hm = .. dam"
                                Dim o = "40 hm = .. dam"
                                Dim p = "65 hm = .. dam"

                                Dim l = {350}
                                Dim a = {35}
                                Dim ss = calc_posx(100, 50, 8, 1)
                                Dim q1 = calc_posy(120, 45, 8, 1)
                                Dim r1 = {Color.Yellow}
                                ' The sentence variables are listed as t, v, w, y, z, u, o, p, and
                                ' the answers below follow this display order.
                                Dim ttt = {t, v, w, y, z, u, o, p}
                                Dim fs = 16
                                p_t_7(a, l, ss, q1, ttt, fs, r1)
                                ' Each answer is the hectometer count times 10, because 1 hm = 10
                                ' dam: 27 hm → "270", 65 hm → "650".
                                ttt = {"30", "80", "110", "270", "360", "400", "650"}

                                Dim probl = {2, 3, 4, 5, 6, 7, 8}
                                Dim punt = {" dam", " dam", " dam", " dam", " dam", " dam", " dam", " dam"}
                                Dim spa = {2, 2, 2, 2, 2, 2, 2, 2}
                                att_scrivi_tab_mezzo_t_6(ttt, probl, tt, punt, spa, True)
                        End Select

                    Case Is > 1
                        Dim probl = {2, 3, 4, 5, 6, 7, 8}
                        Dim punt = {" dam", " dam", " dam", " dam", " dam", " dam", " dam", " dam"}
                        Dim spa = {2, 2, 2, 2, 2, 2, 2, 2}
                        att_scrivi_tab_mezzo_t_6({"30", "80", "110", "270", "360", "400", "650"}, probl, tt, punt, spa, True)
                End Select

            Case 2
                Select Case sotto_es

                    Case 1

                        Dim r = memorizza(, , , , , , , , , , , True)
                        Select Case r
                            Case "inizio"
                                Dim t = "I REFLECT: what operation did I perform to carry out an equivalence between hectometers and decameters?"
                                Dim md As String: md = ""
                                p_cons8(t, 110, 18, 10, 1, True, md, 3)
                                Dim l = {350}
                                Dim a = {40}
                                Dim ss = calc_posx(100, 116, 2, 1)
                                Dim q1 = calc_posy(500, 40, 2, 1)
                                Dim ttt = {"I always multiplied by 10.", "I always multiplied by 100."}
                                Dim fs = 12
                                p_c_6(a, l, ss, q1, fs, ttt)

                                ' {1}, multiplying by 10, is the expected choice for hectometers
                                ' to decameters.
                                att_risposte_c({1}, True)

                        End Select

                    Case Is > 1
                        att_risposte_c({1}, True)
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
    Public Sub inizio()
        ' When MainForm.rit is visible, n_intervento is reset and scarica_tutto runs before
        ' ritorno redraws the current exercise; otherwise only p_schermo is called.
        Select Case MainForm.rit.Visible
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
            Case Else
                p_schermo()
        End Select
    End Sub
    Public Sub prep_int()

        ' eserc(k) matches the number of ne steps exercise k's routine handles: 1 for exercises 1
        ' to 3, 2 for 4 to 6, and 0 for 7 to 12, whose routines have empty bodies.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1

        eserc(4) = 2
        eserc(5) = 2
        eserc(6) = 2

        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' ult_eserc is the last exercise with content; ritorno subtracts esercx from it to get the
        ' remaining count.
        ult_eserc = 6

        ' Starting at exercise 1, step 1, pass 1 makes the first ritorno show esercizio01 with a
        ' counter of 5.
        esercx = 1

        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0

        ' All of this state is set before prep_intervento is called.
        prep_intervento()


    End Sub

    ''' <summary>
    ''' This is the public entry point to the private ritorno for callers outside the module.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Remaining exercises = ult_eserc - esercx, so with esercx = 4 the label shows 2; the
        ' Integer result is converted implicitly to the label text.
        MainForm.conta_es.text = ult_eserc - esercx 'calcolo  es restanti
        ' Only values 1 to 6 run an exercise; 7 to 11 return at once, and 12 or any other value
        ' falls through, so nothing is built for them.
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
        End Select
    End Sub
End Module
