''' <summary>
''' Builds and checks a set of four comparison exercises on length, capacity and weight. Each item
''' is a page of instructions, pictures and answer controls, followed by a call that arms the answer
''' check. prep_int seeds the shared counters (eserc, ult_eserc, esercx, ne, sotto_es) and hands
''' over to prep_intervento. ritorno picks the esercizio routine from esercx, and each routine
''' branches on ne for the item and on sotto_es for the step within it. A page is drawn only on step
''' 1, when memorizza returns "inizio"; later steps only repeat the checking call, so they rely on
''' the page already being on screen.
''' </summary>
Module ExerciseRunner4
    Private Sub esercizio01()
        ' This exercise has a single item, so any ne other than 1 does nothing here; the count of
        ' ne cases matches eserc(1) in prep_int.
        Select Case ne
            Case 1
                ' Step 1 sets up the item and any later step (Case Is > 1) only re-arms the same
                ' check; a step of zero or less matches no case and does nothing.
                Select Case sotto_es
                    Case 1

                        ' The two memorizza calls differ only in which optional argument is True,
                        ' the twelfth or the fourteenth; only a1 decides whether the page is
                        ' drawn.
                        Dim a1 = memorizza(, , , , , , , , , , , True)
                        Dim a2 = memorizza(, , , , , , , , , , , , , True)
                        If a1 = "inizio" Then
                            p_cons8("Arrange these pencils in order of size from longest to shortest, in the appropriate gray spaces next to the numbers.", 95, 18, 12, 9, True, spieg_ass_im, 3)
                            ' Pictures 106, 103, 107, 105 and 104 are placed against the slot
                            ' labels "1" to "5", with a single yellow colour entry; the answer key
                            ' on the next line pairs with this picture order.
                            p_ass_vert_im_11(10, 170, 35, 230, 40, 300, 70, 0.8, 18, {"1", "2", "3", "4", "5"}, {106, 103, 107, 105, 104}, {Color.Yellow})
                            ' The same key is repeated in the Case Is > 1 branch, so a retry is
                            ' checked against the same order; any change to the order must be made
                            ' in both places.
                            att_ass_im({4, 1, 5, 3, 2}, True)
                        End If
                    Case Is > 1
                        att_ass_im({4, 1, 5, 3, 2}, True)
                End Select
        End Select
    End Sub

    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Item 1 of this exercise draws the whole page: the picture row and all
                        ' five sentences. Items 2 to 5 draw nothing and check the remaining
                        ' sentences on that same page.
                        Dim a1 = memorizza(, , , , , , , , , , , True)
                        Dim a2 = memorizza(, , , , , , , , , , , , , True)
                        If a1 = "inizio" Then
                            Dim c, c1 As String
                            c = "Complete the sentences on the cards by inserting the words 'short' or 'long'"
                            c1 = "Complete your answer by typing the appropriate characters. Any typos are recorded. Finally, press 'Enter' and then the 'Continue' button."
                            p_cons8(c, 95, 18, 12, 9, True, c1)
                            Dim im(0) As Integer, posx, posy, colr
                            ' Positions here come from calc_posx and calc_posy applied to base
                            ' values, while later exercises pass literal coordinates straight to
                            ' p_im2.
                            posx = calc_posx(110, 70)
                            posy = calc_posy(140, 30)
                            colr = {1}
                            p_im2(posx, posy, New Integer() {103, 104, 105, 106, 107}, colr, im)

                            Dim txt(), col, fnt, len, lef, tp, dim1
                            dim1 = 18
                            ' The five sentences line up with ne 1 to 5 below. Each item passes
                            ' tt(n), the tail of sentence n and the expected word: long, short,
                            ' long, long, short.
                            txt = {"the green pencil is more ....... than the red one.", "the red pencil is more ....... than the green one.", "the red pencil is more ....... than the blue one.", "the blue pencil is more ....... than the orange one.", "the blue pencil is more ....... than the red one."}
                            col = {Color.Black}
                            ' The font size is 18 multiplied by rsh, so the text scales with rsh;
                            ' col, fnt and tp each hold one entry while txt holds five.
                            fnt = {New Font("Arial", dim1 * rsh, FontStyle.Bold)}
                            len = {550}
                            lef = {35}
                            posx = calc_posx(1, 68)
                            posy = calc_posy(300, 50)
                            tp = {Color.Yellow}
                            p_t(lef, len, txt, posx, posy, tp, col, fnt)

                            ' The tail " than the red one." repeats the end of sentence 1 exactly;
                            ' if either is edited, the tail passed for each item must still match
                            ' its sentence in txt.
                            att_scrivi_etich_mezzo_t("long", tt(1), " than the red one.", 7)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("long", tt(1), " than the red one.", 7)
                End Select
            ' Items 2 to 5 make no scarica_es call, so the page drawn by item 1 stays in place
            ' while each sentence is checked in turn.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim a1 = memorizza(, , , , , , , , , , , True)
                        Dim a2 = memorizza(, , , , , , , , , , , , , True)
                        If a1 = "inizio" Then
                            att_scrivi_etich_mezzo_t("short", tt(2), " than the green one.", 7)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("short", tt(2), " than the green one.", 7)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Dim a1 = memorizza(, , , , , , , , , , , True)
                        Dim a2 = memorizza(, , , , , , , , , , , , , True)
                        If a1 = "inizio" Then
                            att_scrivi_etich_mezzo_t("long", tt(3), " than the blue one.", 7)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("long", tt(3), " than the blue one.", 7)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Dim a1 = memorizza(, , , , , , , , , , , True)
                        Dim a2 = memorizza(, , , , , , , , , , , , , True)
                        If a1 = "inizio" Then
                            att_scrivi_etich_mezzo_t("long", tt(4), " than the orange one.", 7)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("long", tt(4), " than the orange one.", 7)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        Dim a1 = memorizza(, , , , , , , , , , , True)
                        Dim a2 = memorizza(, , , , , , , , , , , , , True)
                        If a1 = "inizio" Then
                            att_scrivi_etich_mezzo_t("short", tt(5), " than the red one.", 7)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("short", tt(5), " than the red one.", 7)
                End Select
        End Select
    End Sub

    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim a1 = memorizza(, , , , , , , , , , , True)
                        Dim a2 = memorizza(, , , , , , , , , , , , , True)


                        If a1 = "inizio" Then
                            Dim c1, c2, c3, c4, c5
                            c1 = "Luca and Fabio want to know which of their two bottles can hold more water."
                            c2 = "Luca fills 10 glasses with the contents of his bottle, and Fabio fills 14."
                            c3 = "Read the statements written in the buttons at the bottom and indicate the correct one."
                            ' vbCr puts the question c3 on a line of its own below the story text.
                            c5 = c1 & c2 & vbCr & c3
                            c4 = ""
                            p_cons8(c5, 120, 12, 12, 5, True, c4)
                            Dim im(0) As Integer
                            ' A single picture, 108, is placed at x 10 and y 400 with scale 0.85;
                            ' im is sized for one entry.
                            p_im2({10}, {400}, {108}, {0.85}, im)
                            Dim txt()
                            txt = {
                            "Fabio's bottle filled 14 glasses and Luca's only 10, so Fabio's holds more water.",
                            "It's impossible to know exactly which bottle holds more water because they didn't use glasses of the same size."}


                            p_risposta_c_6(5, 430, 550, 70, 12, txt)
                            ' Keys count from 1 in txt order, as esercizio04 shows by keying 5
                            ' among five statements; here 2 selects the statement about glasses of
                            ' different size.
                            att_risp.att_risposta_c(2, False)

                        End If
                    Case Is > 1
                        att_risp.att_risposta_c(2, False)

                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim a1 = memorizza(, , , , , , , , , , , True)
                        Dim a2 = memorizza(, , , , , , , , , , , , , True)
                        If a1 = "inizio" Then
                            ' From the second item onward, exercises 3 and 4 call scarica_es
                            ' before anything new is drawn; item 1 of an exercise does not call
                            ' it.
                            scarica_es()
                            Dim c1, c2, c4, c5
                            c1 = "Now Fabio and Luca measured the contents of their bottles (the capacity) using glasses of the same size."
                            c2 = "Which of the two bottles has the greater capacity?"
                            c5 = c1 & vbCr & c2
                            c4 = ""
                            p_cons8(c5, 80, 12, 12, 5, True, c4)

                            Dim im(0) As Integer
                            p_im2({10}, {400}, {109}, {0.85}, im)


                            Dim txt()
                            txt = {"Luca's.", "Fabio's."}
                            p_risposta_c_6(5, 430, 550, 70, 12, txt)
                            ' Key 1 selects "Luca's.", the first entry in txt.
                            att_risp.att_risposta_c(1, False)

                        End If
                    Case Is > 1
                        att_risp.att_risposta_c(1, False)
                End Select


        End Select
    End Sub


    Private Sub esercizio04()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim a1 = memorizza(, , , , , , , , , , , True)
                        Dim a2 = memorizza(, , , , , , , , , , , , , True)
                        If a1 = "inizio" Then

                            Dim c1, c2
                            c1 = "Observe carefully which side these scales tip and indicate which statements are true."
                            c2 = ""
                            p_cons8(c1, 80, 12, 12, 5, True, c2)
                            Dim im(0) As Integer


                            ' The two scale pictures, 110 and 111, sit side by side at x 10 and x
                            ' 280 on the same y of 300; one 0.85 scale entry serves both.
                            p_im2({10, 280}, {300, 300}, {110, 111}, {0.85}, im)

                            Dim txt()
                            txt = {"The apple weighs more than the book.", "The book weighs more than the apple.", "The book weighs more than the banana.", "The apple weighs more than the banana.", "The banana weighs less than the book and less than the apple."}
                            p_risposta_c_6(5, 330, 550, 40, 12, txt)

                            ' Four of the five statements (2 to 5) are keyed true, which is why
                            ' the multiple-answer checker is used; only statement 1 is false.
                            att_risp.att_risposte_c({2, 3, 4, 5}, False)  'prob multipla
                        End If
                    Case Is > 1
                        att_risp.att_risposte_c({2, 3, 4, 5}, False)  'prob multipla
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        Dim a1 = memorizza(, , , , , , , , , , , True)
                        Dim a2 = memorizza(, , , , , , , , , , , , , True)
                        If a1 = "inizio" Then
                            scarica_es()
                            Dim c1, c2, c4, c5
                            c1 = "Look at these two scales: to balance the weight of the book you need 5 iron cylinders while to balance the package you need 3."
                            c2 = "Answer: does the book or the package weigh more?"
                            c5 = c1 & vbCr & c2
                            c4 = ""
                            p_cons8(c5, 100, 12, 12, 5, True, c4)

                            Dim im(0) As Integer
                            p_im2({10, 280}, {300, 300}, {112, 113}, {0.85}, im)


                            Dim txt()
                            txt = {"The book.", "The package."}
                            p_risposta_c_6(200, 330, 200, 40, 12, txt)
                            ' The single key {1}, "The book.", goes through the multiple-answer
                            ' checker as a one-element array.
                            att_risp.att_risposte_c({1}, False)  'prob multipla
                        End If
                    Case Is > 1
                        att_risp.att_risposte_c({1}, False)  'prob multipla
                End Select


            Case 3
                Select Case sotto_es
                    Case 1
                        Dim a1 = memorizza(, , , , , , , , , , , True)
                        Dim a2 = memorizza(, , , , , , , , , , , , , True)
                        If a1 = "inizio" Then
                            scarica_es()
                            Dim c1
                            c1 = "Arrange these objects in order of weight from heaviest to lightest, in the appropriate gray spaces next to the numbers."
                            p_cons8(c1, 70, 12, 12, 8, True, spieg_ass_im, 3)
                            ' Pictures 117, 114, 116, 115 and 118 are shown at scale 0.45 against
                            ' the labels "1" to "5", and the key {4, 1, 3, 2, 5} pairs with this
                            ' order.
                            p_ass_vert_im_11(100, 75, 50, 230, 99, 300, 100, 0.45, 60, {"1", "2", "3", "4", "5"}, {117, 114, 116, 115, 118}, {Color.Yellow})
                            att_ass_im({4, 1, 3, 2, 5}, True)
                        End If
                    Case Is > 1
                        att_ass_im({4, 1, 3, 2, 5}, True)
                End Select


        End Select
    End Sub


    Sub inizio()
        ' Visible is a Boolean, so exactly one of the two branches runs.
        If MainForm.rit.Visible = False Then
            p_schermo()
        ElseIf MainForm.rit.Visible = True Then
            ' n_intervento is reset and scarica_tutto runs before ritorno, so the exercise held in
            ' esercx restarts with whatever ne and sotto_es currently hold.
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub


    Sub prep_int()
        '------------nuovi valori-------------

        'qui la chiave delle risposte corrette (al max 10 risposte)
        eserc(1) = 1
        ' Together with eserc(1) = 1 above, entries 1 to 4 hold 1, 5, 2 and 3, which is the number
        ' of ne cases in esercizio01 to esercizio04; entries 5 to 9 stay 0 because no further
        ' exercise routine is dispatched.
        eserc(2) = 5
        eserc(3) = 2
        eserc(4) = 3
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0   'questa non è una chiave di risposta ma indica la sottosessione
        eserc(11) = 0
        eserc(12) = 0   'num. validi

        'numero di esercizi totali
        ult_eserc = 4   'qui inserire il numero massimo di esercizi totali (tutti i sottoesercizi vengono automaticamente conteggiati)


        ' esercx, ne and sotto_es set where the run starts; with 1, 1 and 1 it opens at
        ' esercizio01, item 1, step 1, the only step that draws a page.
        esercx = 1  'qui inserire il numero di esercizio che si chiede parta
        ne = 1      'qui inserire il numero di esercizio che si chiede parta
        sotto_es = 1    'qui inserire il numero di sotto_es che si chiede parta
        sotto_sotto_es = 1  'qui inserire il numero di sotto_sotto che si chiede parta

        ' Only the upper end is guarded: a start above 4 wraps to 1, while 0 or less passes
        ' through, and ritorno then matches no case.
        If esercx > ult_eserc Then esercx = 1
        'num interventi

        numi = 0    'indica il numero progressivo dell'intervento
        '-------------------------------------------------------
        prep_intervento()

    End Sub
    ''' <summary>
    ''' Public entry point to the Private ritorno.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: with ult_eserc at 4, esercx 1
        ' shows 3 and esercx 4 shows 0.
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
            ' Slots 5 to 12 return at once; raising ult_eserc above 4 without adding a routine
            ' here would land on one of these empty cases.
            Case 5
                Exit Sub
            Case 6
                Exit Sub
            Case 7
                Exit Sub
            Case 8
                Exit Sub
            Case 9
                Exit Sub
            Case 10
                Exit Sub
            Case 11
                Exit Sub
            Case 12
                Exit Sub


        End Select
    End Sub

End Module
