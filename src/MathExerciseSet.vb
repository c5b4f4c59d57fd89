''' <summary>
''' Exercise set for this unit. ritorno picks the exercise from esercx, and each esercizioNN then
''' branches on ne, the part, and on sotto_es. When sotto_es is 1 the screen is built; when it is
''' greater than 1 the input is armed again on the screen that already exists.
''' </summary>
Module MathExerciseSet
    ''' <summary>
    ''' Flowers diagram. In part 1 the pupil drags pictures into the circle, and in part 2 writes
    ''' the same number on the empty card. Either way the answer is 12 − 7 = 5.
    ''' </summary>
    Private Sub esercizio01()
        ' The outer Select picks the part from ne and the inner one picks the step from sotto_es.
        ' A ne other than 1 or 2 matches no case, so the call returns without drawing anything or
        ' arming any input.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        'ENUNCIATO RIPETIBILE
                        Dim n1 = memorizza(, , , , , , , , , , , True)
                        ' The two memorizza calls differ only in which optional argument gets
                        ' True: the twelfth in the first call and the fourteenth in the second.
                        ' Only n1 is tested below.
                        Dim n2 = memorizza(, , , , , , , , , , , , , True)
                        ' Set-up runs only when memorizza returns "inizio". Otherwise nothing is
                        ' redrawn.
                        If n1 = "inizio" Then
                            ' scarica_es runs before anything is drawn. Part 2 and the re-arm
                            ' branches never reach it, so they work on the screen that is already
                            ' there.
                            scarica_es()
                            ' n3 and n4 are declared without a type, so they are Object. That is
                            ' what lets n4 hold the explanation text first and arrays of numbers
                            ' later.
                            Dim n3, n4
                            n3 = "Complete the diagram by placing in the red circle the correct number of yellow flowers and press 'Enter'."
                            n4 = spieg_spost_im_ins1_ok2
                            ' p_cons8 gets the prompt in n3 and the explanation in n4. n4 is only
                            ' overwritten after this call has returned, so the reuse below does
                            ' not touch what was passed.
                            p_cons8(n3, 80, 12, 12, 9, True, n4, 3)
                            Dim n5, n6, n7, n8, n9
                            ' This is the first p_im2 call. Each of n4, n5, n8 and n9 holds one
                            ' entry.
                            n4 = {10}
                            n5 = {430}
                            n8 = {1.35}
                            n9 = {90}
                            ' n10(0) declares a one-element Integer array with upper bound 0. It
                            ' is passed as the last p_im2 argument.
                            Dim n10(0) As Integer
                            p_im2(n4, n5, n9, n8, n10)
                            pt(1).backcolor = Color.Transparent
                            p_elliss(278, 110, 227, 245, Color.Red, 4)
                            lin_t(1).backcolor = Color.Transparent
                            ' A new one-element array replaces n10 before each p_im2 call, so no
                            ' call is handed the same array object as an earlier one.
                            n10 = New Integer(0) {}
                            ' n4 and n5 hold seven paired entries, the same count as the "7"
                            ' written on card 1 below. n8 and n9 hold a single entry that all
                            ' seven share.
                            n4 = {66, 123, 183, 46, 93, 153, 213}
                            n5 = {247, 247, 247, 287, 287, 287, 287}
                            n8 = {0.8}
                            n9 = {164}
                            p_im2(n4, n5, n9, n8, n10)
                            n10 = New Integer(0) {}
                            ' calc_posx and calc_posy get the same last two arguments, 1 and 8.
                            ' Eight is also the number of entries in n14 below.
                            n4 = calc_posx(10, 70, 1, 8)
                            n5 = calc_posy(530, 65, 1, 8)
                            n8 = {0.9}
                            n9 = {165}
                            p_im2(n4, n5, n9, n8, n10)
                            Dim n11, n12, n13
                            ' The font size is 16 scaled by rsh. This one-entry font list and the
                            ' one-entry colour list serve all three cards of this p_t4 call.
                            n8 = {New Font("arial", 16 * rsh, FontStyle.Bold)}
                            n9 = {Color.Black}
                            n12 = {68}
                            n11 = {35}
                            n4 = {25, 238, 454}
                            n5 = calc_posy(383, 49, 1, 3)
                            n13 = {Color.Yellow}
                            ' The empty third card becomes card 3. Part 2 makes it typeable
                            ' through n42 = {3}.
                            n6 = {"7", "12", ""}
                            ' p_t4 takes the colour list before the font list, here n9 then n8.
                            ' esercizio04 to 07 keep this positional order even though their n8
                            ' and n9 hold the opposite things.
                            p_t4(n11, n12, n6, n4, n5, n13, n9, n8)
                            ' Cards are numbered from 1, so these loops cover exactly the three
                            ' cards p_t4 has just created.
                            For a = 1 To UBound(n4) + 1
                                t4_t(a).autosize = False
                            Next
                            For a = 1 To UBound(n4) + 1
                                t4_t(a).multiline = True
                            Next
                            For a = 1 To UBound(n4) + 1
                                t4_t(a).BringToFront()
                            Next
                            Dim n14, n15
                            ' This 5 is the number the circle must end up holding: 12 − 7 = 5 from
                            ' the two filled cards.
                            n9 = 5
                            ' n14 names the pictures offered for moving. 9 to 16 follow the 1 + 7
                            ' = 8 entries given to the first two p_im2 calls and match the eight
                            ' entries of the third call. If the earlier counts change, these
                            ' numbers no longer line up.
                            n14 = {9, 10, 11, 12, 13, 14, 15, 16}
                            ' n9 now holds the plain number 5 instead of the colour array it held
                            ' above; the Object declaration allows the switch. Eight pictures are
                            ' offered for a target of five, so the pupil has to stop at the right
                            ' count.
                            att_spost_im_ins1_ok2(n14, n9, 1, True)
                        End If
                    ' Same activation as at the end of set-up, without rebuilding the screen. The
                    ' arguments must stay identical to those in Case 1.
                    Case Is > 1
                        ' n14 and n9 are new locals here, because the Case 1 variables are out of
                        ' scope in this branch.
                        Dim n14
                        Dim n9 = 5
                        n14 = {9, 10, 11, 12, 13, 14, 15, 16}
                        att_spost_im_ins1_ok2(n14, n9, 1, True)
                End Select
            ' Part 2 draws no cards, only a prompt. Its answer is entered on card 3, which was
            ' created in part 1.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim n1 = memorizza(, , , , , , , , , , , True)
                        Dim n2 = memorizza(, , , , , , , , , , , , , True)
                        ' No scarica_es here, so the part-1 diagram and its cards stay on screen
                        ' and card 3 is reused.
                        If n1 = "inizio" Then
                            Dim n17 = "Complete the yellow card where you see the cursor."
                            Dim n18 = ""
                            p_cons8(n17, 80, 12, 12, 9, True, n18, 3)
                            Dim n42, n43
                            ' n42 and n43 pair by index: card 3 expects "5". A further card needs
                            ' a new entry at the same index in both lists.
                            n42 = {3}
                            ' Must equal the count dragged in part 1.
                            n43 = {"5"}
                            ' Answers come first and card numbers second. Every
                            ' att_scrivi_tab_t4_3 call in this module keeps that order.
                            att_scrivi_tab_t4_3(n43, n42, True)
                        End If
                    ' The same two lists as in Case 1 are rebuilt here as new locals.
                    Case Is > 1
                        Dim n42, n43
                        n42 = {3}
                        n43 = {"5"}
                        att_scrivi_tab_t4_3(n43, n42, True)
                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Red balls diagram. The answer is 9 − 3 = 6, both for the dragged count and for card 3 in
    ''' part 2.
    ''' </summary>
    Private Sub esercizio02()
        ' The structure is the same as esercizio01. Only the prompt, the picture numbers, the
        ' positions and the numbers 3, 9 and 6 differ.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        'ENUNCIATO RIPETIBILE
                        Dim n1 = memorizza(, , , , , , , , , , , True)
                        Dim n2 = memorizza(, , , , , , , , , , , , , True)
                        If n1 = "inizio" Then
                            scarica_es()
                            Dim n3, n4
                            n3 = "Complete the diagram by placing in the red circle the correct number of red balls."
                            n4 = spieg_spost_im_ins1_ok2
                            p_cons8(n3, 80, 12, 12, 9, True, n4, 3)
                            Dim n5, n6, n7, n8, n9
                            n4 = {10}
                            n5 = {430}
                            n8 = {1.35}
                            n9 = {90}
                            Dim n10(0) As Integer
                            p_im2(n4, n5, n9, n8, n10)
                            pt(1).backcolor = Color.Transparent
                            p_elliss(278, 110, 227, 245, Color.Red, 4)
                            lin_t(1).backcolor = Color.Transparent
                            n10 = New Integer(0) {}
                            ' There are three paired entries, matching the "3" on card 1. The
                            ' middle one sits at 200 while the outer two sit at 250.
                            n4 = {60, 120, 180}
                            n5 = {250, 200, 250}
                            n8 = {1.3}
                            n9 = {28}
                            p_im2(n4, n5, n9, n8, n10)
                            n10 = New Integer(0) {}
                            n4 = calc_posx(10, 70, 1, 8)
                            n5 = calc_posy(530, 65, 1, 8)
                            n8 = {1.3}
                            n9 = {27}
                            p_im2(n4, n5, n9, n8, n10)
                            Dim n11, n12, n13
                            n8 = {New Font("arial", 16 * rsh, FontStyle.Bold)}
                            n9 = {Color.Black}
                            n12 = {68}
                            n11 = {35}
                            n4 = {25, 238, 454}
                            n5 = calc_posy(383, 49, 1, 3)
                            n13 = {Color.Yellow}
                            ' Card 1 shows 3 and card 2 shows 9. Card 3 stays empty until part 2.
                            n6 = {"3", "9", ""}
                            p_t4(n11, n12, n6, n4, n5, n13, n9, n8)
                            For a = 1 To UBound(n4) + 1
                                t4_t(a).autosize = False
                            Next
                            For a = 1 To UBound(n4) + 1
                                t4_t(a).multiline = True
                            Next
                            For a = 1 To UBound(n4) + 1
                                t4_t(a).BringToFront()
                            Next
                            Dim n14, n15
                            ' 9 − 3 = 6, matching "6" in part 2.
                            n9 = 6
                            ' Pictures 5 to 12 follow the 1 + 3 = 4 entries of the first two p_im2
                            ' calls. This is the same rule as esercizio01, where 1 + 7 led to 9 to
                            ' 16.
                            n14 = {5, 6, 7, 8, 9, 10, 11, 12}
                            att_spost_im_ins1_ok2(n14, n9, 1, True)
                        End If
                    Case Is > 1
                        Dim n14
                        ' Must stay 6, like the target in Case 1.
                        Dim n9 = 6
                        n14 = {5, 6, 7, 8, 9, 10, 11, 12}
                        att_spost_im_ins1_ok2(n14, n9, 1, True)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim n1 = memorizza(, , , , , , , , , , , True)
                        Dim n2 = memorizza(, , , , , , , , , , , , , True)
                        If n1 = "inizio" Then
                            Dim n17 = "Complete the yellow card where you see the cursor."
                            Dim n18 = ""
                            p_cons8(n17, 80, 12, 12, 9, True, n18, 3)
                            Dim n42, n43
                            n42 = {3}
                            ' Must equal the count dragged in part 1.
                            n43 = {"6"}
                            att_scrivi_tab_t4_3(n43, n42, True)
                        End If
                    Case Is > 1
                        Dim n42, n43
                        n42 = {3}
                        n43 = {"6"}
                        att_scrivi_tab_t4_3(n43, n42, True)
                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Apples diagram. The answer is 12 − 4 = 8, both for the dragged count and for card 3 in part
    ''' 2.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        'ENUNCIATO RIPETIBILE
                        Dim n1 = memorizza(, , , , , , , , , , , True)
                        Dim n2 = memorizza(, , , , , , , , , , , , , True)
                        If n1 = "inizio" Then
                            scarica_es()
                            Dim n3, n4
                            n3 = "Complete the diagram by placing in the red circle the correct number of apples."
                            n4 = spieg_spost_im_ins1_ok2
                            p_cons8(n3, 80, 12, 12, 9, True, n4, 3)
                            Dim n5, n6, n7, n8, n9
                            n4 = {10}
                            n5 = {430}
                            n8 = {1.35}
                            n9 = {90}
                            Dim n10(0) As Integer
                            p_im2(n4, n5, n9, n8, n10)
                            pt(1).backcolor = Color.Transparent
                            p_elliss(278, 110, 227, 245, Color.Red, 4)
                            lin_t(1).backcolor = Color.Transparent
                            n10 = New Integer(0) {}
                            ' There are four entries sharing the single x value 65 with four
                            ' different y values, matching the "4" on card 1.
                            n4 = {65, 65, 65, 65}
                            n5 = {180, 220, 260, 310}
                            n8 = {0.4}
                            n9 = {116}
                            p_im2(n4, n5, n9, n8, n10)
                            n10 = New Integer(0) {}
                            n4 = calc_posx(10, 70, 1, 8)
                            n5 = calc_posy(530, 65, 1, 8)
                            n8 = {0.3}
                            n9 = {115}
                            p_im2(n4, n5, n9, n8, n10)
                            Dim n11, n12, n13
                            n8 = {New Font("arial", 16 * rsh, FontStyle.Bold)}
                            n9 = {Color.Black}
                            n12 = {68}
                            n11 = {35}
                            n4 = {25, 238, 454}
                            n5 = calc_posy(383, 49, 1, 3)
                            n13 = {Color.Yellow}
                            ' Card 1 shows 4 and card 2 shows 12, so the pupil works out 12 − 4 =
                            ' 8.
                            n6 = {"4", "12", ""}
                            p_t4(n11, n12, n6, n4, n5, n13, n9, n8)
                            For a = 1 To UBound(n4) + 1
                                t4_t(a).autosize = False
                            Next
                            For a = 1 To UBound(n4) + 1
                                t4_t(a).multiline = True
                            Next
                            For a = 1 To UBound(n4) + 1
                                t4_t(a).BringToFront()
                            Next
                            Dim n14, n15
                            ' 12 − 4 = 8, matching "8" in part 2.
                            n9 = 8
                            ' Pictures 6 to 13 follow the 1 + 4 = 5 earlier entries. Here the
                            ' eight pictures offered equal the target of 8, unlike esercizio01 and
                            ' 02, where more are offered than needed.
                            n14 = {6, 7, 8, 9, 10, 11, 12, 13}
                            att_spost_im_ins1_ok2(n14, n9, 1, True)
                        End If
                    Case Is > 1
                        Dim n14
                        ' Must equal the 8 in Case 1 and the "8" in part 2.
                        Dim n9 = 8
                        n14 = {6, 7, 8, 9, 10, 11, 12, 13}
                        att_spost_im_ins1_ok2(n14, n9, 1, True)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim n1 = memorizza(, , , , , , , , , , , True)
                        Dim n2 = memorizza(, , , , , , , , , , , , , True)
                        If n1 = "inizio" Then
                            Dim n17 = "Complete the yellow card where you see the cursor."
                            Dim n18 = ""
                            p_cons8(n17, 80, 12, 12, 9, True, n18, 3)
                            Dim n42, n43
                            n42 = {3}
                            ' Must equal the count dragged in part 1.
                            n43 = {"8"}
                            att_scrivi_tab_t4_3(n43, n42, True)
                        End If
                    Case Is > 1
                        Dim n42, n43
                        n42 = {3}
                        n43 = {"8"}
                        att_scrivi_tab_t4_3(n43, n42, True)
                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Six diagrams with three cards each, 18 cards in all. The pupil fills the six empty yellow
    ''' cards.
    ''' </summary>
    Private Sub esercizio04()
        ' There is only one part: prep_int sets eserc(4) to 1, so no Case 2 exists here.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim n1 = memorizza(, , , , , , , , , , , True)
                        Dim n2 = memorizza(, , , , , , , , , , , , , True)
                        ' Unlike esercizio01 to 03, this set-up does not call scarica_es before
                        ' drawing.
                        If n1 = "inizio" Then
                            Dim n3, n4
                            n3 = "In these sets the elements are not drawn, but there is a card indicating their number. Find out which number is missing and write it on the empty card."
                            n4 = spieg_scrivi
                            p_cons8(n3, 90, 14, 12, 6, True, n4, 3)
                            Dim n5, n6, n7, n8, n9
                            ' Both calc calls get 3 and 2 as their last arguments; 3 × 2 gives
                            ' six, the count of diagrams.
                            n4 = calc_posx(10, 260, 3, 2)
                            n5 = calc_posy(250, 170, 3, 2)
                            n8 = {0.55}
                            n9 = {134}
                            Dim n10(0) As Integer
                            p_im2(n4, n5, n9, n8, n10)
                            pt(1).backcolor = Color.Transparent
                            Dim n18, n23, n26, n31
                            Dim n11, n12, n13, n14, n15, n17
                            ' n14 and n15 hold single colours, not arrays. n17 below builds the
                            ' per-card colour list from them.
                            n14 = Color.LightCyan
                            'GIALLI = CASELLE CON RISULTATO UGUALE
                            n15 = Color.Yellow
                            ' Here n9 holds the font and n8 the colour, the reverse of
                            ' esercizio01. The p_t4 call keeps the colour-then-font order by
                            ' passing n8 before n9.
                            n9 = {New Font("arial", 10 * rsh, FontStyle.Bold)}
                            n8 = {Color.Black}
                            n12 = {38}
                            n11 = {22}
                            ' n4, n17 and n6 all hold 18 entries. Entry k of each describes card k
                            ' + 1, so all three lists must be edited together.
                            n4 = {17, 112, 217, 278, 373, 478,
                                  17, 112, 217, 278, 373, 478,
                                  17, 112, 217, 278, 373, 478}
                            n5 = calc_posy(235, 170, 3, 6)
                            ' Yellow marks cards 3, 6, 9, 10, 13 and 16, the blank ones. Every
                            ' other card is light cyan.
                            n17 = {n14, n14, n15, n14, n14, n15,
                                   n14, n14, n15, n15, n14, n14,
                                   n15, n14, n14, n15, n14, n14}
                            ' The empty entries fall on cards 3, 6, 9, 10, 13 and 16. These are
                            ' the cards coloured n15 above and listed in n31 below.
                            n6 = {"2", "10", "",
                                  "3", "12", "",
                                  "4", "15", "",
                                  "", "20", "5",
                                  "",
                            "30",
                            "2",
                            "", "90", "10"}
                            ' p_t4 gets the per-card list n17 here, while esercizio01 passes a
                            ' one-entry colour list.
                            p_t4(n11, n12, n6, n4, n5, n17, n8, n9)
                            ' UBound(n4) + 1 is 18 here, so the loops cover every card.
                            For a = 1 To UBound(n4) + 1
                                t4_t(a).autosize = False
                            Next
                            For a = 1 To UBound(n4) + 1
                                t4_t(a).multiline = True
                            Next
                            For a = 1 To UBound(n4) + 1
                                t4_t(a).BringToFront()
                            Next
                            ' Answers are given in n31 order. Card 3 = 10 − 2 = 8, and card 10 =
                            ' 20 − 5 = 15.
                            n31 = {3, 6, 9, 10, 13, 16}
                            ' Each answer is the middle card minus the other filled card: card 13
                            ' = 30 − 2 = 28 and card 16 = 90 − 10 = 80.
                            n6 = {"8", "9", "11", "15", "28", "80"}
                            att_scrivi_tab_t4_3(n6, n31, True)
                        End If
                    Case Is > 1
                        ' Must match the lists in Case 1.
                        Dim n31 = {3, 6, 9, 10, 13, 16}
                        Dim n6 = {"8", "9", "11", "15", "28", "80"}
                        att_scrivi_tab_t4_3(n6, n31, True)
                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Same six diagrams as esercizio04 with different numbers. Each yellow card now also has a
    ''' green card for the operation.
    ''' </summary>
    Private Sub esercizio05()
        ' Like esercizio04, this has a single part (eserc(5) = 1) and no scarica_es call.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim n1 = memorizza(, , , , , , , , , , , True)
                        Dim n2 = memorizza(, , , , , , , , , , , , , True)
                        If n1 = "inizio" Then
                            Dim n18 = "For each of these diagrams, write in the green card the operation needed to find the missing number, and then put the result in the yellow card."
                            Dim n23 = "Every typing error is recorded. Press 'Enter' after completing each card."
                            ' The second text is a plain sentence held in n23 rather than one of
                            ' the spieg_ values, and the last argument is 1 instead of 3.
                            p_cons8(n18, 90, 12, 12, 6, True, n23, 1)
                            Dim n4, n5, n6, n7, n8, n9
                            ' These are the same grid arguments that esercizio04 uses for its six
                            ' diagrams.
                            n4 = calc_posx(10, 260, 3, 2)
                            n5 = calc_posy(250, 170, 3, 2)
                            n8 = {0.55}
                            n9 = {134}
                            Dim n10(0) As Integer
                            p_im2(n4, n5, n9, n8, n10)
                            pt(1).backcolor = Color.Transparent
                            Dim n26, n31
                            Dim n11, n12, n13, n14, n15, n17
                            n14 = Color.LightCyan
                            'GIALLI = CASELLE CON RISULTATO UGUALE
                            n15 = Color.Yellow
                            n9 = {New Font("arial", 10 * rsh, FontStyle.Bold)}
                            n8 = {Color.Black}
                            n12 = {38}
                            n11 = {22}
                            n4 = {17, 112, 217, 278, 373, 478,
                            17, 112, 217, 278, 373, 478,
                            17, 112, 217, 278, 373, 478}
                            n5 = calc_posy(235, 170, 3, 6)
                            n17 = {n14, n14, n15, n14, n14, n15,
                                   n14, n14, n15, n15, n14, n14,
                                   n15, n14, n14, n15, n14, n14}
                            ' Same 18-card layout. Empty entries again fall on cards 3, 6, 9, 10,
                            ' 13 and 16.
                            n6 = {"2", "8", "",
                            "3",
                            "10",
                            "",
                            "10",
                            "50",
                            "",
                            "",
                            "20",
                            "1",
                            "",
                            "30",
                            "3",
                            "",
                            "80",
                            "20"}
                            ' The triples give the answers. For the last-card blanks: 8 − 2 = 6,
                            ' 10 − 3 = 7 and 50 − 10 = 40. For the first-card blanks: 20 − 1 = 19,
                            ' 30 − 3 = 27 and 80 − 20 = 60.
                            p_t4(n11, n12, n6, n4, n5, n17, n8, n9)
                            For a = 1 To UBound(n4) + 1
                                t4_t(a).autosize = False
                            Next
                            For a = 1 To UBound(n4) + 1
                                t4_t(a).multiline = True
                            Next
                            For a = 1 To UBound(n4) + 1
                                t4_t(a).BringToFront()
                            Next
                            ' This second p_t4 call builds the green cards. The font and colour
                            ' lists are rebuilt with the same values; n12 changes from 38 to 90
                            ' while n11 stays 22.
                            n9 = {New Font("arial", 10 * rsh, FontStyle.Bold)}
                            n8 = {Color.Black}
                            n12 = {90}
                            n11 = {22}
                            ' These calls take the same 3 and 2 as the diagrams, but start at 95
                            ' and 150, giving one green card per diagram.
                            n4 = calc_posx(95, 250, 3, 2)
                            n5 = calc_posy(150, 170, 3, 2)
                            ' This is a one-entry colour list, unlike the per-card n17 used for
                            ' the first 18 cards.
                            n17 = {Color.GreenYellow}
                            ' These six green cards become cards 19 to 24 because the 18 cards
                            ' above already exist. Card 19 starts with "8-" as a shown example.
                            n6 = {"8-", "",
                            "",
                            "",
                            "",
                            ""}
                            ' n6 has six entries, so this call adds six cards after the 18 already
                            ' made.
                            p_t4(n11, n12, n6, n4, n5, n17, n8, n9)
                            ' The fixed range 19 To 24 holds only while exactly 18 cards are
                            ' created before these six.
                            For a = 19 To 24
                                t4_t(a).autosize = False
                            Next
                            For a = 19 To 24
                                t4_t(a).multiline = True
                            Next
                            For a = 19 To 24
                                t4_t(a).BringToFront()
                            Next
                            ' Indices come in pairs, a green card then its yellow card: 19 with 3,
                            ' 20 with 6, and so on. n6 follows the same order. For card 19, "2=6"
                            ' completes the shown "8-" into 8-2=6.
                            n31 = {19, 3, 20, 6, 21, 9, 22, 10, 23, 13, 24, 16}
                            ' Card 22 must read "20-1=19" and its paired yellow card 10 must read
                            ' "19". Only card 19's answer leaves out the operands, because "8-" is
                            ' already shown on it.
                            n6 = {"2=6", "6", "10-3=7", "7", "50-10=40", "40", "20-1=19", "19", "30-3=27", "27", "80-20=60", "60"}
                            att_scrivi_tab_t4_3(n6, n31, True)
                        End If
                    Case Is > 1
                        ' Must match the lists in Case 1.
                        Dim n31 = {19, 3, 20, 6, 21, 9, 22, 10, 23, 13, 24, 16}
                        Dim n6 = {"2=6", "6", "10-3=7", "7", "50-10=40", "40", "20-1=19", "19", "30-3=27", "27", "80-20=60", "60"}
                        att_scrivi_tab_t4_3(n6, n31, True)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Column subtraction on a grid for 38 − 12 = 26. Part 2 then asks for 26 on card 3.
    ''' </summary>
    Private Sub esercizio06()
        ' Part 1 works the subtraction on a grid. Part 2 then asks for the same result on card 3,
        ' as in esercizio01.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        'ENUNCIATO RIPETIBILE
                        Dim n1 = memorizza(, , , , , , , , , , , True)
                        Dim n2 = memorizza(, , , , , , , , , , , , , True)
                        If n1 = "inizio" Then
                            scarica_es()
                            Dim n3, n4
                            n3 = "Observe the diagram, then perform on the grid the operation needed to find the number that goes in the empty card (read the explanations beside it)."
                            n4 = spieg_operaz
                            p_cons8(n3, 80, 12, 12, 1, True, n4, 1)
                            Dim n5, n6, n7, n8, n9
                            n4 = {10}
                            n5 = {400}
                            n8 = {1.15}
                            n9 = {134}
                            Dim n10(0) As Integer
                            p_im2(n4, n5, n9, n8, n10)
                            pt(1).backcolor = Color.Transparent
                            Dim n18, n23, n26, n31
                            Dim n11, n12, n13
                            n9 = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            n8 = {Color.Black}
                            n12 = {68}
                            n11 = {35}
                            n4 = {30, 230, 450}
                            n5 = calc_posy(370, 49, 1, 3)
                            n13 = {Color.Yellow}
                            ' Card 2 holds the total 38 and card 1 the known part 12, so card 3
                            ' takes 38 − 12 = 26.
                            n6 = {"12", "38", ""}
                            p_t4(n11, n12, n6, n4, n5, n13, n8, n9)
                            For a = 1 To UBound(n4) + 1
                                t4_t(a).autosize = False
                            Next
                            For a = 1 To UBound(n4) + 1
                                t4_t(a).multiline = True
                            Next
                            For a = 1 To UBound(n4) + 1
                                t4_t(a).BringToFront()
                            Next
                            Dim n24, n25
                            ' Six empty grid cells, at positions 2 to 4 on rows 2 and 3.
                            n6 = {"", "", "", "", "", ""}
                            ' n23 gives each cell's position within its row and n24 gives the row,
                            ' paired by index. The first cell is position 2 of row 2, and the
                            ' fourth cell is position 2 of row 3.
                            n23 = {2, 3, 4, 2, 3, 4}
                            'n24'CHIAVE PER ORDINE CASELLE = RIGHE
                            n24 = {2, 2, 2, 3, 3, 3}
                            ' n25, n26 and n31 are one-entry lists. They go to p_operaz together
                            ' with n37 = 18 and n36 = 0.
                            n25 = {2}
                            n26 = {4}
                            n31 = {3}
                            Dim n36, n37, n38, n39
                            n36 = 0
                            n37 = 18
                            n38 = 5
                            n39 = 6
                            ' p_operaz receives n38 = 5 and n39 = 6. att_operaz_2 below is passed
                            ' the same n38, n39 and n36, so changing one call means checking the
                            ' other.
                            p_operaz(400, 400, 30, 30, n38, n39, n6, n23, n24, n25, n26, n31, n37, n36)
                            n5 = "Write the result"
                            ' The first six entries fill the grid cells built above, in the same
                            ' order. The last two are the result on row 4: the 6 of 26 at position
                            ' 3 comes before the 2 at position 2.
                            n6 = {"3", "8", "-", "1", "2", "=", "6", "2"}
                            ' Row 2 reads 3, 8, "-" and row 3 reads 1, 2, "=". Position 2 holds
                            ' tens and position 3 holds units, so 8 − 2 = 6 goes in position 3 and
                            ' 3 − 1 = 2 goes in position 2.
                            n23 = {2, 3, 4, 2, 3, 4, 3, 2}
                            n24 = {2, 2, 2, 3, 3, 3, 4, 4}
                            Dim n28, n29, n20
                            ' n28 and n29 are one-entry lists paired by index: the 6 goes with the
                            ' text "Write the result".
                            n28 = {6}
                            n29 = {n5}
                            ' n20 gets a new one-element Integer array, the same shape as n10
                            ' above.
                            n20 = New Integer(0) {}
                            attiva.att_operaz_2(n6, n23, n24, n28, n29, n20, n38, n39, n36)
                        End If
                    Case Is > 1
                        ' The lists are rebuilt as new locals. Cells, rows and answers must match
                        ' those in Case 1 entry for entry.
                        Dim n5
                        n5 = "Write the result"
                        Dim n6 = {"3", "8", "-", "1", "2", "=", "6", "2"}
                        Dim n23 = {2, 3, 4, 2, 3, 4, 3, 2}
                        'n24'CHIAVE PER ORDINE CASELLE = RIGHE
                        Dim n24 = {2, 2, 2, 3, 3, 3, 4, 4}
                        Dim n28 = {6}
                        Dim n29 = {n5}
                        Dim n20(0) As Integer
                        Dim n30, n31, n32
                        attiva.att_operaz_2(n6, n23, n24, n28, n29, n20, n30, n31, n32)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim n1 = memorizza(, , , , , , , , , , , True)
                        Dim n2 = memorizza(, , , , , , , , , , , , , True)
                        If n1 = "inizio" Then
                            Dim n17 = "Complete the yellow card where you see the cursor."
                            Dim n18 = ""
                            p_cons8(n17, 80, 12, 12, 1, True, n18, 3)
                            Dim n42, n43
                            n42 = {3}
                            ' Must equal the grid result, 38 − 12 = 26.
                            n43 = {"26"}
                            att_scrivi_tab_t4_3(n43, n42, True)
                        End If
                    Case Is > 1
                        Dim n42, n43
                        n42 = {3}
                        n43 = {"26"}
                        att_scrivi_tab_t4_3(n43, n42, True)
                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Column subtraction on a grid for 86 − 24 = 62. Part 2 then asks for 62 on card 3.
    ''' </summary>
    Private Sub esercizio07()
        ' The steps are the same as esercizio06, applied to 86 − 24.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        'ENUNCIATO RIPETIBILE
                        Dim n1 = memorizza(, , , , , , , , , , , True)
                        Dim n2 = memorizza(, , , , , , , , , , , , , True)
                        If n1 = "inizio" Then
                            scarica_es()
                            Dim n3, n4
                            n3 = "Observe the diagram, then perform on the grid the operation needed to find the number that goes in the empty card (read the explanations beside it)."
                            n4 = spieg_operaz
                            p_cons8(n3, 80, 12, 12, 1, True, n4, 1)
                            Dim n5, n6, n7, n8, n9
                            n4 = {10}
                            n5 = {400}
                            n8 = {1.15}
                            n9 = {134}
                            Dim n10(0) As Integer
                            p_im2(n4, n5, n9, n8, n10)
                            pt(1).backcolor = Color.Transparent
                            Dim n18, n23, n26, n31
                            Dim n11, n12, n13
                            n9 = {New Font("arial", 18 * rsh, FontStyle.Bold)}
                            n8 = {Color.Black}
                            n12 = {68}
                            n11 = {35}
                            n4 = {30, 230, 450}
                            n5 = calc_posy(370, 49, 1, 3)
                            n13 = {Color.Yellow}
                            ' Card 2 holds the total 86 and card 1 the known part 24, so card 3
                            ' takes 86 − 24 = 62.
                            n6 = {"24", "86", ""}
                            p_t4(n11, n12, n6, n4, n5, n13, n8, n9)
                            For a = 1 To UBound(n4) + 1
                                t4_t(a).autosize = False
                            Next
                            For a = 1 To UBound(n4) + 1
                                t4_t(a).multiline = True
                            Next
                            For a = 1 To UBound(n4) + 1
                                t4_t(a).BringToFront()
                            Next
                            Dim n24, n25
                            n6 = {"", "", "", "", "", ""}
                            n23 = {2, 3, 4, 2, 3, 4}
                            'n24'CHIAVE PER ORDINE CASELLE = RIGHE
                            n24 = {2, 2, 2, 3, 3, 3}
                            n25 = {2}
                            n26 = {4}
                            n31 = {3}
                            Dim n36, n37, n38, n39
                            n36 = 0
                            n37 = 18
                            n38 = 5
                            ' n39 is 5 here, where esercizio06 passes 6. The other p_operaz
                            ' arguments are the same.
                            n39 = 5
                            p_operaz(400, 400, 30, 30, n38, n39, n6, n23, n24, n25, n26, n31, n37, n36)
                            n5 = "Write the result"
                            ' Same shape as esercizio06. The result 62 is expected as "2" at
                            ' position 3, then "6" at position 2.
                            n6 = {"8", "6", "-", "2", "4", "=", "2", "6"}
                            ' Units 6 − 4 = 2 go in position 3, and tens 8 − 2 = 6 go in position
                            ' 2.
                            n23 = {2, 3, 4, 2, 3, 4, 3, 2}
                            n24 = {2, 2, 2, 3, 3, 3, 4, 4}
                            Dim n28, n29, n20
                            n28 = {6}
                            n29 = {n5}
                            n20 = New Integer(0) {}
                            attiva.att_operaz_2(n6, n23, n24, n28, n29, n20, n38, n39, n36)
                        End If
                    Case Is > 1
                        Dim n5
                        n5 = "Write the result"
                        ' Must match the Case 1 lists entry for entry.
                        Dim n6 = {"8", "6", "-", "2", "4", "=", "2", "6"}
                        Dim n23 = {2, 3, 4, 2, 3, 4, 3, 2}
                        'n24'CHIAVE PER ORDINE CASELLE = RIGHE
                        Dim n24 = {2, 2, 2, 3, 3, 3, 4, 4}
                        Dim n28 = {6}
                        Dim n29 = {n5}
                        Dim n20(0) As Integer
                        Dim n30, n31, n32
                        attiva.att_operaz_2(n6, n23, n24, n28, n29, n20, n30, n31, n32)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim n1 = memorizza(, , , , , , , , , , , True)
                        Dim n2 = memorizza(, , , , , , , , , , , , , True)
                        If n1 = "inizio" Then
                            Dim n17 = "Complete the yellow card where you see the cursor."
                            Dim n18 = ""
                            p_cons8(n17, 80, 12, 12, 1, True, n18, 3)
                            Dim n42, n43
                            n42 = {3}
                            ' Must equal the grid result, 86 − 24 = 62.
                            n43 = {"62"}
                            att_scrivi_tab_t4_3(n43, n42, True)
                        End If
                    Case Is > 1
                        Dim n42, n43
                        n42 = {3}
                        n43 = {"62"}
                        att_scrivi_tab_t4_3(n43, n42, True)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Empty, matching eserc(8) to eserc(12) = 0 in prep_int.
    ''' </summary>
    Private Sub esercizio08()
    End Sub
    ''' <summary>
    ''' This sub has no body, like esercizio08. ritorno still calls it when esercx is 9.
    ''' </summary>
    Private Sub esercizio09()
    End Sub
    Private Sub esercizio10()
    End Sub
    Private Sub esercizio11()
    End Sub
    Private Sub esercizio12()
    End Sub
    ''' <summary>
    ''' Builds the screen when rit is hidden. When rit is visible it clears n_intervento, unloads
    ''' everything and redraws the current exercise from the current esercx, ne and sotto_es.
    ''' </summary>
    Public Sub inizio()
        ' MainForm.rit.Visible chooses between a first build of the screen and a redraw of the
        ' current exercise.
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
            Case True
                ' n_intervento is zeroed before scarica_tutto and ritorno run.
                n_intervento = 0
                scarica_tutto()
                ' ritorno reads esercx, ne and sotto_es as they stand, so the redraw repeats the
                ' current step rather than starting over.
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' Resets the unit to the first part of the first exercise, then hands over to prep_intervento.
    ''' </summary>
    Public Sub prep_int()
        ' eserc(k) equals the number of ne parts handled in esercizioNN: 2 for 01–03, 06 and 07, 1
        ' for 04 and 05, 0 for 08–12. Adding or removing a part means changing both places.
        eserc(1) = 2
        eserc(2) = 2
        eserc(3) = 2
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 2
        eserc(7) = 2
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' Must be the highest exercise with content. esercizio08 to esercizio12 are empty.
        ult_eserc = 7 'ULTIMO ESERCIZIO
        ' esercx, ne and sotto_es are what ritorno and each esercizioNN branch on. Setting all
        ' three to 1 puts the next dispatch at the set-up of part 1 of esercizio01.
        esercx = 1
        ne = 1
        sotto_es = 1
        ' sotto_sotto_es and numi are not read anywhere in this module.
        sotto_sotto_es = 1
        numi = 0
        ' prep_intervento runs only after every value above has been assigned.
        prep_intervento()
    End Sub
    ''' <summary>
    ''' This public entry gives code outside the module a way to reach the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Counts the exercises after the current one. With esercx = 1 this shows 7 − 1 = 6, and on
        ' the last exercise it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1–12 matches no case, and nothing is shown.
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
                esercizio07()
            ' Cases 8 to 12 call empty subs, so nothing is drawn. conta_es has already been set,
            ' though: esercx = 8 would show 7 − 8 = −1.
            Case 8
                esercizio08()
            Case 9
                esercizio09()
            Case 10
                esercizio10()
            Case 11
                esercizio11()
            Case 12
                esercizio12()
        End Select
    End Sub
End Module
