''' <summary>
''' Runs a series of length-unit exercises on metres, decimetres and centimetres, with one Private
''' Sub per exercise and ritorno choosing which one to call from esercx. prep_int sets the shared
''' counters (eserc, ult_eserc, esercx, ne, sotto_es) and then calls prep_intervento. inizio either
''' calls p_schermo or, when MainForm.rit is visible, resets and goes back through ritorno. Inside
''' each exercise, ne picks the step and sotto_es splits the first pass from later passes. The first
''' pass builds the screen only when memorizza returns "inizio"; later passes repeat only the final
''' att_ call. The exercises share module-level tt controls and value arrays whose order must match
''' the question strings they are built with.
''' </summary>
Module ExerciseRunner9

#Region "intervallo"

#Region "6 - Unit of measurement of length"

    Private Sub esercizio01()

        'DESCRIZIONE esercizio
        If ne = 1 Then

            'istruzioni
            If sotto_es = 1 Then

                ' The first memorizza call passes True as its twelfth argument and keeps the
                ' result; the second passes True as its fourteenth argument and discards it. Both
                ' calls run on every first pass, but the screen is built only when the kept result
                ' equals "inizio". Because stato_mem is an Object, that test is a late-bound
                ' comparison with the string.
                Dim stato_mem As Object = memorizza(, , , , , , , , , , , True)
                memorizza(, , , , , , , , , , , , , True)
                If stato_mem = "inizio" Then

                    Dim testo As Object = "To represent the various units of measurement, symbols are used, which are those you see in the right column. Try to identify them and then associate each unit of measurement with the corresponding mathematical symbol."
                    Dim sct As Object = prep_testo.spieg_ass_vert_l2_12

                    p_cons8(testo, 100, 16, 12, 9, True, sct, 3)
                    ' The left column is given the unit names and the right column the symbols in
                    ' a different order, so the matching is not one-to-one by position.
                    p_ass_vert_l2_12(50, 230, 220, 90, 40, 330, 120, 24, {"meter =", "decimeter =", "centimeter ="}, {"dm", "cm", "m"}, {Color.Yellow}, {Color.Magenta})

                    ' The list lines up with the right column: dm goes to 2 ("decimeter ="), cm to
                    ' 3 ("centimeter =") and m to 1 ("meter ="). Reordering either label array
                    ' means rewriting this list.
                    att_ass_l2({2, 3, 1})

                End If

            ElseIf sotto_es > 1 Then

                ' Later sub-steps repeat only this call, so the list must stay identical to the
                ' one in the set-up block.
                att_ass_l2({2, 3, 1})

            End If

        End If

    End Sub


    Private Sub esercizio02()

        'DESCRIZIONE esercizio
        If ne = 1 Then

            'istruzioni
            If sotto_es = 1 Then

                Dim stato_mem As Object = memorizza(, , , , , , , , , , , True)
                memorizza(, , , , , , , , , , , , , True)
                If stato_mem = "inizio" Then

                    p_cons8("Measure the height of these trees using the meter. Remember that one meter is equal to 10 dm, then answer the questions on the cards.", 60, 12, 12, 9, True, "After completing a timecard, press 'Enter' to see if the information you entered is correct, and then press 'Enter' again or the 'Continue' button to move on to the next timecard.", 3)
                    p_im2(New Integer() {10, 30, 10}, New Integer() {320, 320, 350}, New Integer() {158, 158, 157}, New Double() {0.6, 0.6, 0.7}, New Integer() {0})
                    ' After p_im2 runs, pt(1) and pt(2) are moved to the top of the WinForms
                    ' z-order.
                    pt(1).BringToFront() : pt(2).BringToFront()
                    ' The eight cards alternate metres and decimetres for four trees. calc_posx
                    ' and calc_posy each receive a count of 8, which matches the eight strings.
                    p_t(
                            {30}, {550},
                            New Object() {"How many m tall is the first tree?      ..",
                             "How many dm tall is the first tree?     ..",
                             "How many m tall is the second tree?    ..",
                             "How many dm tall is the second tree?   ..",
                             "How many m tall is the third tree?      ..",
                             "How many dm tall is the third tree?     ..",
                             "How many m tall is the fourth tree?     ..",
                             "How many dm tall is the fourth tree?    .."},
                            calc_posx(1, 68, 8, 1), calc_posy(350, 28, 8, 1),
                            {Color.Yellow}, {Color.Black}, {New Font("Arial", 12 * rsh, FontStyle.Bold)}
                        )

                    ' Cards 2 to 8 start disabled, so on this first step only tt(1) can take
                    ' input.
                    For a = 2 To 8 : tt(a).enabled = False : Next a

                    ' The "1" passed here is the same value that the Choose list below gives for
                    ' position 1, the metre card of the first tree.
                    att_scrivi_etich_mezzo_t_att_sposta_im("1", tt(1), "", 2, {1, 2}, True)

                End If

            ElseIf sotto_es > 1 Then

                att_scrivi_etich_mezzo_t_att_sposta_im("1", tt(1), "", 2, {1, 2}, True)

            End If

        ElseIf ne = 2 OrElse ne = 3 OrElse ne = 4 OrElse ne = 5 OrElse ne = 6 OrElse ne = 7 OrElse ne = 8 Then

            If sotto_es = 1 Then

                Dim stato_mem As Object = memorizza(, , , , , , , , , , , True)
                memorizza(, , , , , , , , , , , , , True)
                If stato_mem = "inizio" Then

                    p_cons3_2("Complete the next card.", 50, 18)
                    ' Choose is 1-based, and this branch runs only for ne from 2 to 8, so the
                    ' first entry of each list is never picked here. For example, ne = 4 gives
                    ' tt(4) and "20", the decimetre partner of "2" for the second tree.
                    Dim ex As Object = Choose(ne, tt(1), tt(2), tt(3), tt(4), tt(5), tt(6), tt(7), tt(8))
                    Dim ncas As Object = Choose(ne, "1", "10", "2", "20", "3", "30", "4", "40")
                    att_scrivi_etich_mezzo_t_att_sposta_im(ncas, ex, "", 2, {1}, True)

                End If

            ElseIf sotto_es > 1 Then

                ' This repeats the selection made in the set-up block, so the two pairs of Choose
                ' lists must be kept identical.
                Dim ex As Object = Choose(ne, tt(1), tt(2), tt(3), tt(4), tt(5), tt(6), tt(7), tt(8))
                Dim ncas As Object = Choose(ne, "1", "10", "2", "20", "3", "30", "4", "40")
                att_scrivi_etich_mezzo_t_att_sposta_im(ncas, ex, "", 2, {1}, True)

            End If

        End If
    End Sub

    Private Sub esercizio03()

        'DESCRIZIONE esercizio
        If ne = 1 Then

            'istruzioni
            If sotto_es = 1 Then

                Dim stato_mem As Object = memorizza(, , , , , , , , , , , True)
                memorizza(, , , , , , , , , , , , , True)
                If stato_mem = "inizio" Then

                    p_cons8("Remembering that one meter is equal to 10 dm, complete the following equivalences. (The first one has already been solved.)", 110, 16, 12, 9, True, "Every time a wrong key is pressed, an error is recorded.", 1)
                    ' Row 1 already shows its result, so only rows 2 to 8 are passed to
                    ' att_scrivi_tab_mezzo_t_6 below.
                    p_t_7({40}, {350}, calc_posx(100, 68, 8, 1), calc_posy(120, 45, 8, 1), New Object() {"1  m   equals  10 dm", "3  m   equal    .. dm", "8  m   equal    .. dm", "10 m   equal    .. dm", "11 m   equal    .. dm", "12 m      =        .. dm", "17 m      =        .. dm", "25 m      =        .. dm"}, 18, {Color.Yellow})

                    ' The value, row, suffix and 2 arrays are read position by position, and each
                    ' must have seven entries. For example, position 3 pairs "100" with row 4, the
                    ' 10 m line, since 10 × 10 = 100.
                    att_scrivi_tab_mezzo_t_6({"30", "80", "100", "110", "120", "170", "250"}, {2, 3, 4, 5, 6, 7, 8}, tt, {" dm", " dm", " dm", " dm", " dm", " dm", " dm"}, {2, 2, 2, 2, 2, 2, 2}, True)

                End If

            ElseIf sotto_es > 1 Then

                ' The arguments must match the set-up call exactly, or later sub-steps would use
                ' different values from the first one.
                att_scrivi_tab_mezzo_t_6({"30", "80", "100", "110", "120", "170", "250"}, {2, 3, 4, 5, 6, 7, 8}, tt, {" dm", " dm", " dm", " dm", " dm", " dm", " dm"}, {2, 2, 2, 2, 2, 2, 2}, True)

            End If

        ElseIf ne = 2 Then

            If sotto_es = 1 Then

                Dim stato_mem As Object = memorizza(, , , , , , , , , , , True)
                memorizza(, , , , , , , , , , , , , True)
                If stato_mem = "inizio" Then

                    p_cons8("THINK: which operation did I use to convert between meters and decimeters? Choose the correct answer.", 90, 16, 12, 9, True, "", 3)
                    ' The multiply-by-10 option is listed first and att_risposta_c receives 1.
                    ' Swapping the two strings would also require changing that index.
                    p_c({30}, {350}, {"I always multiplied by 10.", "I always multiplied by 2."}, calc_posx(100, 200, 2, 1), calc_posy(500, 30, 2, 1), {Color.DarkGray}, New Font() {New Font("arial", 12 * rsh, FontStyle.Bold)})
                    att_risposta_c(1, False)

                End If

            ElseIf sotto_es > 1 Then : att_risposta_c(1, False)

            End If

        End If

    End Sub

    Private Sub esercizio04()

        'DESCRIZIONE esercizio
        If ne = 1 Then

            'istruzioni
            If sotto_es = 1 Then

                Dim stato_mem As Object = memorizza(, , , , , , , , , , , True)
                memorizza(, , , , , , , , , , , , , True)
                If stato_mem = "inizio" Then

                    p_cons8("Measure the height of these trees using the meter. Remember that one meter is equal to 10 dm, then answer the questions on the cards.", 60, 12, 12, 9, True, "After completing a card, press 'Enter' to check whether the entered value is correct, and then press 'Enter' again or the 'Continue' button to move on to the next card.", 3)
                    p_im2(New Integer() {10, 30, 10}, New Integer() {320, 320, 350}, New Integer() {158, 158, 157}, New Double() {0.6, 0.6, 0.7}, New Integer() {0})
                    pt(1).BringToFront() : pt(2).BringToFront()
                    ' This uses the same layout and image positions as esercizio02, but every
                    ' second card asks for centimetres instead of decimetres.
                    p_t(
                            {30}, {550},
                            New Object() {"How many m tall is the first tree?      ..",
                             "How many cm tall is the first tree?     ..",
                             "How many m tall is the second tree?    ..",
                             "How many cm tall is the second tree?   ..",
                             "How many m tall is the third tree?      ..",
                             "How many cm tall is the third tree?     ..",
                             "How many m tall is the fourth tree?     ..",
                             "How many cm tall is the fourth tree?    .."},
                            calc_posx(1, 68, 8, 1), calc_posy(350, 28, 8, 1),
                            {Color.Yellow}, {Color.Black}, {New Font("Arial", 12 * rsh, FontStyle.Bold)}
                        )

                    ' As before, only tt(1) is enabled on this first step.
                    For a = 2 To 8 : tt(a).enabled = False : Next a

                    att_scrivi_etich_mezzo_t_att_sposta_im("1", tt(1), "", 2, {1, 2}, True)

                End If

            ElseIf sotto_es > 1 Then

                att_scrivi_etich_mezzo_t_att_sposta_im("1", tt(1), "", 2, {1, 2}, True)

            End If

        ElseIf ne = 2 OrElse ne = 3 OrElse ne = 4 OrElse ne = 5 OrElse ne = 6 OrElse ne = 7 OrElse ne = 8 Then

            If sotto_es = 1 Then

                Dim stato_mem As Object = memorizza(, , , , , , , , , , , True)
                memorizza(, , , , , , , , , , , , , True)
                If stato_mem = "inizio" Then

                    p_cons3_2("Complete the next card.", 50, 18)
                    Dim ex As Object = Choose(ne, tt(1), tt(2), tt(3), tt(4), tt(5), tt(6), tt(7), tt(8))
                    ' The values follow the card order again, now with centimetre partners. For
                    ' example, ne = 6 gives "300", the third tree's 3 m × 100.
                    Dim ncas As Object = Choose(ne, "1", "100", "2", "200", "3", "300", "4", "400")
                    att_scrivi_etich_mezzo_t_att_sposta_im(ncas, ex, "", 2, {1}, True)

                End If

            ElseIf sotto_es > 1 Then

                Dim ex As Object = Choose(ne, tt(1), tt(2), tt(3), tt(4), tt(5), tt(6), tt(7), tt(8))
                Dim ncas As Object = Choose(ne, "1", "100", "2", "200", "3", "300", "4", "400")
                ' Must mirror the Choose lists in the set-up block above.
                att_scrivi_etich_mezzo_t_att_sposta_im(ncas, ex, "", 2, {1}, True)

            End If

        End If

    End Sub

    Private Sub esercizio05()

        'DESCRIZIONE esercizio
        If ne = 1 Then

            'istruzioni
            If sotto_es = 1 Then

                Dim stato_mem As Object = memorizza(, , , , , , , , , , , True)
                memorizza(, , , , , , , , , , , , , True)
                If stato_mem = "inizio" Then

                    p_cons8("Remembering that one meter is equal to 100 cm, complete the following equivalences. (The first one has already been solved.)", 110, 16, 12, 9, True, "Every time a wrong key is pressed, an error is recorded.", 1)
                    p_t_7({40}, {350}, calc_posx(100, 68, 8, 1), calc_posy(120, 45, 8, 1), New Object() {"1  m   equals  100 cm", "2  m   equal    .. cm", "3  m   equal    .. cm", "4 m    equal    .. cm", "5 m    equal    .. cm", "6 m      =        .. cm", "7 m      =        .. cm", "8 m      =        .. cm"}, 18, {Color.Yellow})
                    ' The expected strings are 2 to 8 metres times 100. For example, row 5 ("5 m")
                    ' pairs with "500" at position 4.
                    att_scrivi_tab_mezzo_t_6({"200", "300", "400", "500", "600", "700", "800"}, {2, 3, 4, 5, 6, 7, 8}, tt, {" cm", " cm", " cm", " cm", " cm", " cm", " cm"}, {2, 2, 2, 2, 2, 2, 2}, True)

                End If

            ElseIf sotto_es > 1 Then

                ' This repeats the set-up call unchanged for later sub-steps.
                att_scrivi_tab_mezzo_t_6({"200", "300", "400", "500", "600", "700", "800"}, {2, 3, 4, 5, 6, 7, 8}, tt, {" cm", " cm", " cm", " cm", " cm", " cm", " cm"}, {2, 2, 2, 2, 2, 2, 2}, True)

            End If

        ElseIf ne = 2 Then

            If sotto_es = 1 Then

                Dim stato_mem As Object = memorizza(, , , , , , , , , , , True)
                memorizza(, , , , , , , , , , , , , True)
                If stato_mem = "inizio" Then

                    p_cons8("THINK: which operation did I use to convert between meters and centimeters? Choose the correct answer.", 90, 16, 12, 9, True, "", 3)
                    ' The multiply-by-100 option is listed first, which matches the 1 passed to
                    ' att_risposta_c.
                    p_c({30}, {350}, {"I always multiplied by 100.", "I always multiplied by 2."}, calc_posx(100, 200, 2, 1), calc_posy(500, 30, 2, 1), {Color.DarkGray}, New Font() {New Font("arial", 12 * rsh, FontStyle.Bold)})
                    att_risposta_c(1, False)

                End If

            ElseIf sotto_es > 1 Then : att_risposta_c(1, False)

            End If

        End If

    End Sub

    Private Sub esercizio06()

        'DESCRIZIONE esercizio
        If ne = 1 Then

            'istruzioni
            If sotto_es = 1 Then

                Dim stato_mem As Object = memorizza(, , , , , , , , , , , True)
                memorizza(, , , , , , , , , , , , , True)
                If stato_mem = "inizio" Then

                    p_cons8("Measure the height of these objects using the decimeter. Remember that one dm is equal to 10 cm, then answer the questions on the cards.", 60, 12, 12, 9, True, "After completing a card, press 'Enter' to check whether the entered value is correct, and then press 'Enter' again or the 'Continue' button to move on to the next card.", 3)
                    ' The positions are the same as in the tree exercises, while the first two
                    ' scale factors drop from 0.6 to 0.45 and the third size value is 159.
                    p_im2(New Integer() {10, 30, 10}, New Integer() {320, 320, 350}, New Integer() {158, 158, 159}, New Double() {0.45, 0.45, 0.7}, New Integer() {0})
                    pt(1).BringToFront() : pt(2).BringToFront()
                    ' Size 24 is passed instead of 30. The cards name a glass, pencil, books and
                    ' cup, still asking for dm first and then cm for each object.
                    p_t(
                            {24}, {550},
                            New Object() {"How many dm tall is the glass?      ..",
                             "How many cm tall is the glass?      ..",
                             "How many dm long is the pencil?        ..",
                             "How many cm long is the pencil?        ..",
                             "How many dm tall are the books?        ..",
                             "How many cm tall are the books?        ..",
                             "How many dm tall is the cup?          ..",
                             "How many cm tall is the cup?          .."},
                            calc_posx(1, 68, 8, 1), calc_posy(350, 28, 8, 1),
                            {Color.Yellow}, {Color.Black}, {New Font("Arial", 12 * rsh, FontStyle.Bold)}
                        )

                    ' Cards 2 to 8 wait disabled while tt(1) is checked first.
                    For a = 2 To 8 : tt(a).enabled = False : Next a

                    att_scrivi_etich_mezzo_t_att_sposta_im("1", tt(1), "", 2, {1, 2}, True)

                End If

            ElseIf sotto_es > 1 Then

                att_scrivi_etich_mezzo_t_att_sposta_im("1", tt(1), "", 2, {1, 2}, True)

            End If

        ElseIf ne = 2 OrElse ne = 3 OrElse ne = 4 OrElse ne = 5 OrElse ne = 6 OrElse ne = 7 OrElse ne = 8 Then

            If sotto_es = 1 Then

                Dim stato_mem As Object = memorizza(, , , , , , , , , , , True)
                memorizza(, , , , , , , , , , , , , True)
                If stato_mem = "inizio" Then

                    p_cons3_2("Complete the next card.", 60, 18)
                    Dim ex As Object = Choose(ne, tt(1), tt(2), tt(3), tt(4), tt(5), tt(6), tt(7), tt(8))
                    ' This is the same value list as esercizio02, because dm to cm also multiplies
                    ' by 10. For example, ne = 8 gives "40" for the cup in cm.
                    Dim ncas As Object = Choose(ne, "1", "10", "2", "20", "3", "30", "4", "40")
                    att_scrivi_etich_mezzo_t_att_sposta_im(ncas, ex, "", 2, {1}, True)

                End If

            ElseIf sotto_es > 1 Then

                Dim ex As Object = Choose(ne, tt(1), tt(2), tt(3), tt(4), tt(5), tt(6), tt(7), tt(8))
                Dim ncas As Object = Choose(ne, "1", "10", "2", "20", "3", "30", "4", "40")
                att_scrivi_etich_mezzo_t_att_sposta_im(ncas, ex, "", 2, {1}, True)

            End If

        End If

    End Sub

    Private Sub esercizio07()

        'DESCRIZIONE esercizio
        If ne = 1 Then

            'istruzioni
            If sotto_es = 1 Then

                Dim stato_mem As Object = memorizza(, , , , , , , , , , , True)
                memorizza(, , , , , , , , , , , , , True)
                If stato_mem = "inizio" Then

                    p_cons8("Remembering that one decimeter is equal to 10 cm, complete the following equivalences. (The first one has already been solved.)", 110, 16, 12, 9, True, "Every time a wrong key is pressed, an error is recorded.", 1)
                    ' The first row is written as already solved; rows 2 to 8 contain the ..
                    ' placeholders.
                    p_t_7({40}, {350}, calc_posx(100, 68, 8, 1), calc_posy(120, 45, 8, 1), New Object() {"1  dm  equals   10  cm", "3  dm equal to .. cm", "8  dm equal to .. cm", "11 dm equal to .. cm", "27 dm equal to .. cm", "36 dm      =        .. cm", "40 dm      =        .. cm", "65 dm      =        .. cm"}, 18, {Color.Yellow})

                    ' Rows 2 to 8 hold 3, 8, 11, 27, 36, 40 and 65 dm, each multiplied by 10. For
                    ' example, 27 dm becomes "270" at position 4.
                    att_scrivi_tab_mezzo_t_6({"30", "80", "110", "270", "360", "400", "650"}, {2, 3, 4, 5, 6, 7, 8}, tt, {" cm", " cm", " cm", " cm", " cm", " cm", " cm"}, {2, 2, 2, 2, 2, 2, 2}, True)

                End If

            ElseIf sotto_es > 1 Then

                att_scrivi_tab_mezzo_t_6({"30", "80", "110", "270", "360", "400", "650"}, {2, 3, 4, 5, 6, 7, 8}, tt, {" cm", " cm", " cm", " cm", " cm", " cm", " cm"}, {2, 2, 2, 2, 2, 2, 2}, True)

            End If

        ElseIf ne = 2 Then

            If sotto_es = 1 Then

                Dim stato_mem As Object = memorizza(, , , , , , , , , , , True)
                memorizza(, , , , , , , , , , , , , True)
                If stato_mem = "inizio" Then

                    p_cons8("THINK: which operation did I use to convert between decimeters and centimeters? Choose the correct answer.", 90, 16, 12, 9, True, "", 3)
                    ' Both options here are real conversion factors. Index 1 points at the
                    ' multiply-by-10 string, which is the one that fits dm to cm.
                    p_c({30}, {350}, {"I always multiplied by 10.", "I always multiplied by 100."}, calc_posx(100, 200, 2, 1), calc_posy(500, 30, 2, 1), {Color.DarkGray}, New Font() {New Font("arial", 12 * rsh, FontStyle.Bold)})
                    att_risposta_c(1, False)

                End If

            ElseIf sotto_es > 1 Then : att_risposta_c(1, False)

            End If

        End If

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

#End Region

#End Region

    ''' <summary>
    ''' When MainForm.rit is hidden, only p_schermo runs. When it is visible, n_intervento is reset
    ''' to 0 and scarica_tutto is called before ritorno enters the current exercise again.
    ''' </summary>
    Sub inizio()

        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select

    End Sub 'inizio

    ''' <summary>
    ''' eserc(k) matches how many ne values exercise k handles. For example, esercizio02 has
    ''' branches for ne 1 to 8, giving 8, and esercizio03 for ne 1 and 2, giving 2. Entries 8 to 12
    ''' are 0, and ult_eserc is 7, the last exercise with a non-zero count.
    ''' </summary>
    Sub prep_int()

        'esercizi
        eserc(1) = 1 : eserc(2) = 8 : eserc(3) = 2 : eserc(4) = 8 : eserc(5) = 2
        eserc(6) = 8 : eserc(7) = 2 : eserc(8) = 0 : eserc(9) = 0 : eserc(10) = 0
        eserc(11) = 0 : eserc(12) = 0 : ult_eserc = 7

        ' All position counters restart at 1, so ritorno begins with esercizio01 at its first step
        ' and first sub-step.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1

        ' numi is cleared before prep_intervento runs.
        numi = 0 'verifica n interventi
        prep_intervento()

    End Sub 'prep_int

    ''' <summary>
    ''' This gives callers outside the module access to the private ritorno.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()

        ' Shows how many exercises remain after the current one. With ult_eserc = 7, esercx = 1
        ' displays 6 and esercx = 7 displays 0. The Integer result is assigned to text through
        ' implicit conversion.
        MainForm.conta_es.text = ult_eserc - esercx 'conta esercizio

        ' Each value from 1 to 7 calls the matching exercise, and 8 to 12 do nothing. Any value
        ' outside 1 to 12 matches no case and the Sub simply ends.
        Select Case esercx 'svolgimento esercizio
            Case Is = 1
                esercizio01()
            Case Is = 2
                esercizio02()
            Case Is = 3
                esercizio03()
            Case Is = 4
                esercizio04()
            Case Is = 5
                esercizio05()
            Case Is = 6
                esercizio06()
            Case Is = 7
                esercizio07()
            Case Is = 8
                Exit Sub
            Case Is = 9
                Exit Sub
            Case Is = 10
                Exit Sub
            Case Is = 11
                Exit Sub
            Case Is = 12
        End Select

    End Sub 'ritorno

End Module
