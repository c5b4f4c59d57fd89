''' <summary>
''' Builds three logic exercises that contrast AND with OR, and provides the entry and dispatch
''' routines that start them. prep_int resets the shared progress globals and calls prep_intervento.
''' inizio either replays the current exercise through ritorno or calls ScreenSetup.p_schermo,
''' depending on whether MainForm.rit is visible. ritorno shows the remaining count and calls the
''' esercizioNN routine selected by esercx. Each exercise reads ne, sotto_es and the result of
''' memorizza, and only on "inizio" lays out its texts, the Yes/No labels and the expected answers.
''' </summary>
Module Exercises2


    ''' <summary>
    ''' Only the path where ne and sotto_es are both 1 and memorizza returns "inizio" builds the
    ''' screen; with sotto_es above 1 it only passes the same answer list again.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The twelfth argument is True and all others are Nothing; any result
                        ' other than "inizio" skips the layout entirely.
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                Dim testo, archi As Object
                                testo = "The two texts written in yellow differ only by one little word; in the first there is an 'and' and in the second an 'or'. Read them carefully, then answer the questions with yes/no."
                                archi = ""
                                p_cons8(testo, 80, 14, 12, 5, True, archi, 2)
                                '¢-----------------------------------------------------------prep_la
                                Dim col_foglio, col_txt
                                Dim col_scrivo, col_coperto, col_text1, col_text2
                                col_text1 = Color.Blue
                                col_text2 = Color.Yellow
                                col_coperto = Color.Black
                                Dim num_r, mat_r, mat_t, mat_c, mat_p
                                Dim mat_nl, mat_f, mat_col_tx, mat_bc
                                Dim posx_txt, posy_txt
                                Dim col_bordo
                                Dim testo1, testo2, testo3, testo4, testo5
                                Dim testo6, testo7, testo8, testo9, testo10

                                ' The leading vbLf puts a line break before each heading, so the
                                ' heading text starts one line down inside its box.
                                testo1 = vbLf & "TEXT No. 1"
                                testo2 = "THE TEACHER SAYS: whoever went to Rome AND to Paris, raise your hand."
                                testo3 = "Luca went to Rome but not to Paris. Should he raise his hand?"
                                testo4 = "Sara went to Paris but not to Rome. Should she raise her hand?"
                                testo5 = "Paolo went to Rome and also to Paris. Should he raise his hand?"
                                testo6 = vbLf & "TEXT No. 2"
                                testo7 = "THE TEACHER SAYS: whoever went to Rome OR to Paris, raise your hand."
                                testo8 = "Luca went to Rome but not to Paris. Should he raise his hand?"
                                testo9 = "Sara went to Paris but not to Rome. Should she raise her hand?"
                                testo10 = "Paolo went to Rome and also to Paris. Should he raise his hand?"

                                ' mat_r holds one value per entry of mat_t: 550 for the two rule
                                ' lines, 450 for the headings and 500 for the questions.
                                num_r = {45}
                                mat_r = {450, 550, 500, 500, 500, 450, 550, 500, 500, 500}
                                ' Order matters: the first five entries are the AND heading, rule
                                ' and three questions, and the last five repeat that pattern for
                                ' OR.
                                mat_t = {testo1, testo2, testo3, testo4, testo5, testo6, testo7, testo8, testo9, testo10}


                                ' Both position lists are requested with 10 and 1, matching the
                                ' ten entries of mat_t in a single column.
                                posx_txt = calc_posx(5, 200, 10, 1)
                                posy_txt = calc_posy(80, 50, 10, 1)


                                Dim mat_font

                                ' The point size is multiplied by rsh, so with rsh = 1.5 the
                                ' 14-point font becomes 21.
                                mat_font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                                Dim mat_col, mat_tratt, num_simboli

                                ' Headings (indexes 0 and 5) get 2 and every other entry gets 1,
                                ' keeping this list parallel to mat_t.
                                mat_col = {2, 1, 1, 1, 1, 2, 1, 1, 1, 1}

                                mat_tratt = {0}

                                ' Yellow falls on the two rule lines (indexes 1 and 6), which the
                                ' instruction calls the texts written in yellow; headings are blue
                                ' and the questions black.
                                mat_bc = {col_text1, col_text2, col_coperto, col_coperto, col_coperto, col_text1, col_text2, col_coperto, col_coperto, col_coperto}

                                Dim mat_col_bordi
                                mat_col_bordi = {Color.Transparent}

                                ' Every list passed here is read by the same index as mat_t, so
                                ' adding or removing a text means changing all ten-entry lists
                                ' together.
                                p_l1_11(num_r, mat_r, mat_t, posx_txt, posy_txt, mat_font, mat_col, mat_tratt,
                                mat_bc, mat_col_bordi)
                                '-------------------------------------------------------------------
                                mat_r = {40}
                                ' The answer labels are laid out by a second call, so num_r and
                                ' mat_r are replaced with single values for the twelve Yes/No
                                ' labels.
                                num_r = {22}
                                ' Called with 6 and 2, giving positions for the twelve labels: one
                                ' Yes/No pair for each of the six questions.
                                posx_txt = calc_posx(100, 40, 6, 2)
                                posy_txt = calc_posy(205, 50, 6, 2)
                                ' Indexes 6 to 11 are the three pairs for text 2, pushed 100 down
                                ' so they sit beside the OR questions rather than the AND ones;
                                ' the loop needs at least twelve entries in posy_txt.
                                For a = 6 To 11
                                    posy_txt(a) = posy_txt(a) + 100
                                Next
                                ' Labels alternate Yes, No, so the pair for question k sits at
                                ' positions 2k−1 and 2k when counted from 1.
                                mat_t = {"Yes", "No", "Yes", "No", "Yes", "No", "Yes", "No", "Yes", "No", "Yes", "No"}
                                num_simboli = 12
                                p_c_6(num_r, mat_r, posx_txt, posy_txt, num_simboli, mat_t)
                                ' Counting the labels from 1, the list picks No, No, Yes for the
                                ' three AND questions and Yes, Yes, Yes for the three OR
                                ' questions, matching the logic of the texts.
                                att_risposte_c({2, 4, 5, 7, 9, 11}, True)
                        End Select
                    Case Is > 1
                        ' Later sub-steps redraw nothing and only hand the same six answers to
                        ' att_risposte_c.
                        att_risposte_c({2, 4, 5, 7, 9, 11}, True)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same layout as esercizio01 with a rule about finishing exercises; only the texts, widths and
    ''' the x start of the answer labels differ.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                Dim testo, archi As Object
                                testo = "The two texts written in yellow differ only by one little word; in the first there is an 'and' and in the second an 'or'. Read them carefully, then answer the questions with yes/no."
                                archi = ""
                                p_cons8(testo, 80, 14, 12, 5, True, archi, 2)
                                '¢-----------------------------------------------------------prep_la
                                Dim col_foglio, col_txt
                                Dim col_scrivo, col_coperto, col_text1, col_text2
                                col_coperto = Color.Black
                                col_text1 = Color.Blue
                                col_text2 = Color.Yellow
                                Dim num_r, mat_r, mat_t, mat_c, mat_p
                                Dim mat_nl, mat_f, mat_col_tx, mat_bc
                                Dim posx_txt, posy_txt
                                Dim col_bordo
                                Dim testo1, testo2, testo3, testo4, testo5
                                Dim testo6, testo7, testo8, testo9, testo10

                                testo1 = vbLf & "TEXT No. 1"
                                testo2 = "THE TEACHER SAYS: whoever has finished both the first AND the second exercise may draw a picture."
                                testo3 = "Luca has finished the first exercise. May he draw a picture?"
                                testo4 = "Sara has finished the second exercise. May she draw a picture?"
                                testo5 = "Paolo has finished the first and also the second exercise. May he draw a picture?"
                                testo6 = vbLf & "TEXT No. 2"
                                testo7 = "THE TEACHER SAYS: whoever has finished the first OR the second exercise may draw a picture."


                                num_r = {45}
                                ' Widths here follow line length: 550 for the longer lines (rules
                                ' and Paolo's question) and 450 for the rest.
                                mat_r = {450, 550, 450, 450, 550, 450, 550, 450, 450, 550}
                                ' The OR questions reuse testo3 to testo5 because the three cases
                                ' are identical under both rules; only the rule line changes.
                                mat_t = {testo1, testo2, testo3, testo4, testo5, testo6, testo7, testo3, testo4, testo5}


                                posx_txt = calc_posx(5, 200, 10, 1)
                                posy_txt = calc_posy(80, 50, 10, 1)


                                Dim mat_font

                                mat_font = {New Font("arial", 14 * rsh, FontStyle.Bold)}
                                Dim mat_col, mat_tratt, num_simboli

                                mat_col = {2, 1, 1, 1, 1, 2, 1, 1, 1, 1}

                                mat_tratt = {0}

                                mat_bc = {col_text1, col_text2, col_coperto, col_coperto, col_coperto, col_text1, col_text2, col_coperto, col_coperto, col_coperto}

                                Dim mat_col_bordi
                                mat_col_bordi = {Color.Transparent}

                                p_l1_11(num_r, mat_r, mat_t, posx_txt, posy_txt, mat_font, mat_col, mat_tratt,
                                mat_bc, mat_col_bordi)
                                '-------------------------------------------------------------------
                                mat_r = {40}
                                num_r = {22}
                                ' The labels start at x 180 instead of 100, leaving more room to
                                ' the left than in esercizio01.
                                posx_txt = calc_posx(180, 40, 6, 2)
                                posy_txt = calc_posy(205, 50, 6, 2)
                                For a = 6 To 11
                                    posy_txt(a) = posy_txt(a) + 100
                                Next
                                mat_t = {"Yes", "No", "Yes", "No", "Yes", "No", "Yes", "No", "Yes", "No", "Yes", "No"}
                                num_simboli = 12
                                p_c_6(num_r, mat_r, posx_txt, posy_txt, num_simboli, mat_t)
                                att_risposte_c({2, 4, 5, 7, 9, 11}, True)
                        End Select
                    Case Is > 1
                        att_risposte_c({2, 4, 5, 7, 9, 11}, True)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same structure with a rule about permission to watch television; the answers are again No,
    ''' No, Yes for AND and Yes, Yes, Yes for OR.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                        Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                Dim testo, archi As Object
                                testo = "The two texts written in yellow differ only by one little word; in the first there is an 'and' and in the second an 'or'. Read them carefully, then answer the questions with yes/no."
                                archi = ""
                                p_cons8(testo, 80, 14, 12, 5, True, archi, 2)
                                '¢-----------------------------------------------------------prep_la
                                Dim col_foglio, col_txt
                                Dim col_scrivo, col_coperto, col_text1, col_text2
                                col_coperto = Color.Black
                                col_text1 = Color.Blue
                                col_text2 = Color.Yellow
                                Dim num_r, mat_r, mat_t, mat_c, mat_p
                                Dim mat_nl, mat_f, mat_col_tx, mat_bc
                                Dim posx_txt, posy_txt
                                Dim col_bordo
                                Dim testo1, testo2, testo3, testo4, testo5
                                Dim testo6, testo7, testo8, testo9, testo10

                                testo1 = vbLf & "TEXT No. 1"
                                testo2 = "Luca’s mother says to her son: to watch television after dinner you must have permission from both me AND your dad."
                                testo3 = "Luca got permission from his mother to watch TV and did not ask his father. Can he watch television?"
                                testo4 = "Luca got permission from his father to watch TV and did not ask his mother. Can he watch television?"
                                testo5 = "Luca got permission from both his mother and his father to watch TV. Can he watch television?"
                                testo6 = vbLf & "TEXT No. 2"
                                testo7 = "Luca’s mother says to her son: to watch television after dinner you must have permission from either me OR your dad."


                                ' Unlike the first two exercises, this one passes a single value
                                ' each for num_r and mat_r instead of one value per text.
                                num_r = {40}
                                mat_r = {550}
                                mat_t = {testo1, testo2, testo3, testo4, testo5, testo6, testo7, testo3, testo4, testo5}


                                posx_txt = calc_posx(5, 200, 10, 1)
                                posy_txt = calc_posy(80, 50, 10, 1)


                                Dim mat_font

                                ' The font drops to 12 before scaling by rsh, since these question
                                ' lines are longer than in the other exercises.
                                mat_font = {New Font("arial", 12 * rsh, FontStyle.Bold)}
                                Dim mat_col, mat_tratt, num_simboli

                                mat_col = {2, 1, 1, 1, 1, 2, 1, 1, 1, 1}

                                mat_tratt = {0}

                                mat_bc = {col_text1, col_text2, col_coperto, col_coperto, col_coperto, col_text1, col_text2, col_coperto, col_coperto, col_coperto}

                                Dim mat_col_bordi
                                mat_col_bordi = {Color.Transparent}

                                p_l1_11(num_r, mat_r, mat_t, posx_txt, posy_txt, mat_font, mat_col, mat_tratt,
                                mat_bc, mat_col_bordi)
                                '-------------------------------------------------------------------
                                mat_r = {40}
                                num_r = {22}
                                ' The labels start at x 400 and y 200, further right and slightly
                                ' higher than in the other two exercises, before the same 100
                                ' shift for text 2.
                                posx_txt = calc_posx(400, 40, 6, 2)
                                posy_txt = calc_posy(200, 50, 6, 2)
                                For a = 6 To 11
                                    posy_txt(a) = posy_txt(a) + 100
                                Next
                                mat_t = {"Yes", "No", "Yes", "No", "Yes", "No", "Yes", "No", "Yes", "No", "Yes", "No"}
                                num_simboli = 12
                                p_c_6(num_r, mat_r, posx_txt, posy_txt, num_simboli, mat_t)
                                att_risposte_c({2, 4, 5, 7, 9, 11}, True)
                        End Select
                    Case Is > 1
                        att_risposte_c({2, 4, 5, 7, 9, 11}, True)
                End Select
        End Select
    End Sub

    Private Sub esercizio10()
    End Sub
    Private Sub esercizio11()
    End Sub
    Private Sub esercizio12()

    End Sub

#Region "Programma principale"
    ''' <summary>
    ''' Entry point that branches on whether MainForm.rit is visible.
    ''' </summary>
    Public Sub inizio()
        If MainForm.rit.Visible = True Then
            ' With rit visible, n_intervento is cleared and scarica_tutto runs before ritorno
            ' rebuilds the exercise chosen by esercx.
            n_intervento = 0
            scarica_tutto()
            ritorno()
        Else
            ' Otherwise control goes to ScreenSetup.p_schermo and no exercise is drawn here.
            ScreenSetup.p_schermo()
        End If

    End Sub
    ''' <summary>
    ''' Resets the shared progress state to the first exercise and then calls prep_intervento; the
    ''' values must be set before that call, which runs last.
    ''' </summary>
    Public Sub prep_int()
        ' Entries 1 to 3 are set to 1 and 4 to 12 to 0, matching the three exercises that have a
        ' layout.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1

        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0


        ' ult_eserc is 3, the number of exercises ritorno can draw, and it feeds the remaining
        ' count shown in conta_es.
        ult_eserc = 3
        ' Starting at esercx 1 with ne, sotto_es and sotto_sotto_es at 1 selects the only branch
        ' in esercizio01 that builds the screen.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Public wrapper so code outside the module can reach the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    ''' <summary>
    ''' Shows how many exercises remain and calls the routine for the current esercx.
    ''' </summary>
    Private Sub ritorno()
        ' The count is ult_eserc minus esercx: with esercx = 1 it shows 2, and on the third
        ' exercise it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Only values 1 to 3 call an exercise; 4 to 12 and any other value draw nothing.
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
            Case 3
                esercizio03()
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

#End Region
End Module
