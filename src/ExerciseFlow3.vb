''' <summary>
''' Runs seven arithmetic exercises about the difference between two quantities: brick towers, rows
''' of balls, and a multiple-choice page of subtraction operations. prep_int fills the per-exercise
''' variant limits in eserc and resets the shared state esercx, ne and sotto_es. inizio and
''' ritorno_int both lead to ritorno, which picks the esercizioNN routine from esercx. Each routine
''' chooses its layout and expected answers from ne. When sotto_es is 1 and memorizza returns
''' "inizio", it draws the whole screen and registers the answers. On later sub-steps it only
''' registers the same answers again, so the answer values appear twice in each routine and must be
''' kept equal.
''' </summary>
Module ExerciseFlow3
    ''' <summary>
    ''' Tower exercise where the learner changes the right tower until the difference named in the
    ''' instruction text is reached. The left tower is drawn with p_im2_6_bis and the right one with
    ''' p_im2_6.
    ''' </summary>
    Private Sub esercizio01()
        ' The accepted ne values match eserc(1) = 4 set in prep_int. Any other value skips the
        ' whole routine, which also keeps the Choose calls below inside their four choices.
        If ne = 1 OrElse ne = 2 OrElse ne = 3 OrElse ne = 4 Then
            Select Case sotto_es
                Case 1
                    Dim oini = memorizza(, , , , , , , , , , , True)
                    Dim omem = memorizza(, , , , , , , , , , , , , True)
                    ' The screen is built only when the first memorizza call, with its twelfth
                    ' argument set, returns "inizio". Any other result leaves this sub-step
                    ' without drawing.
                    If oini = "inizio" Then
                        scarica_es()

                        Dim oTESTO
                        ' A single If per variant picks the instruction. The guard above ensures
                        ' that exactly one of them matches.
                        If ne = 1 Then
                            oTESTO = "The two towers you see are not the same height, but there is a difference of 2 bricks. Add bricks to the right tower so that the two towers have the same height and then press 'Enter'."
                        End If
                        If ne = 2 Then
                            oTESTO = "Lower the right tower so that there is a difference of 3 bricks between the two towers."
                        End If
                        If ne = 3 Then
                            oTESTO = "Make sure that there is a difference of 4 bricks between the two towers."
                        End If
                        If ne = 4 Then
                            oTESTO = "Make sure that there is a difference of 3 bricks between the two towers (attention: it can be 3 bricks more or also 3 bricks less)."
                        End If
                        ' Unlike the later exercises, the seventh argument here is
                        ' spieg_rendi_vis_im_timer_ok rather than a local string.
                        p_cons8(oTESTO, 100, 16, 12, 1, True, spieg_rendi_vis_im_timer_ok, 3)

                        Dim opar
                        ' One flag per brick slot of the left tower, ten slots to match the count
                        ' of 10 given to calc2_posx and calc2_posy below. The number of True flags
                        ' is the tower's height; for ne = 1 that is 8.
                        If ne = 1 Then opar = {True, True, True, True, True, True, True, True, False, False}
                        If ne = 2 Then opar = {True, True, True, True, True, True, True, True, True, True}
                        If ne = 3 Then opar = {True, True, True, True, True, True, True, True, True, False}
                        If ne = 4 Then opar = {True, True, True, True, True, True, True, True, True, False}
                        Dim ii(0) As Integer
                        ' The counts passed here (10, 1) must stay in step with the length of
                        ' opar. Otherwise flags and positions no longer pair up.
                        Dim oPOSX = calc2_posx(100, 70, 10, 1)
                        Dim oPOSY = calc2_posy(480, 28, 10, 1)
                        Dim oFatt() = {0.4}
                        Dim oHH() = {93}
                        p_im2_6_bis(oPOSX, oPOSY, oHH, oFatt, ii, opar)

                        ' The loop starts at index 1 and runs UBound + 1 times, so with ten
                        ' positions it tags pt(1) to pt(10). It runs after the left tower and
                        ' before the right tower, so it covers only the entries counted from the
                        ' left tower's positions.
                        For a = 1 To UBound(oPOSX) + 1
                            pt(a).tag = "attiva"
                        Next

                        ' Right tower flags, twelve to match the count of 12 below. For ne = 1
                        ' there are 6 True flags against the left tower's 8, which gives the
                        ' difference of 2 named in the text. For ne = 2 both towers have 10.
                        If ne = 1 Then opar = {True, True, True, True, True, True, False, False, False, False, False, False}
                        If ne = 2 Then opar = {True, True, True, True, True, True, True, True, True, True, False, False}
                        If ne = 3 Then opar = {True, True, False, False, False, False, False, False, False, False, False, False}
                        If ne = 4 Then opar = {True, True, True, True, True, True, True, True, False, False, False, False}
                        ' Resets ii to a single element before it is reused for the second tower.
                        ReDim ii(0)
                        oPOSX = calc2_posx(200, 70, 12, 1)
                        oPOSY = calc2_posy(480, 28, 12, 1)
                        oFatt = {0.4}
                        oHH = {93}
                        p_im2_6_bis(oPOSX, oPOSY, oHH, oFatt, ii, opar)

                        ' Choose is 1-based on ne, so ne = 3 yields 15 here and 11 on the next
                        ' line. These same two lists are repeated in the later-sub-step branch and
                        ' must stay identical.
                        Dim att_sco_r = Choose(ne, 18, 17, 15, 22)
                        Dim att_sco_c = Choose(ne, 11, 11, 11, 18)
                        att_rendi_vis_im_timer_ok(att_sco_r, att_sco_c, 22)
                    End If
                ' Later sub-steps draw nothing and only repeat the final call with the same Choose
                ' values as the first pass.
                Case Is > 1
                    Dim att_sco_r = Choose(ne, 18, 17, 15, 22)
                    Dim att_sco_c = Choose(ne, 11, 11, 11, 18)
                    att_rendi_vis_im_timer_ok(att_sco_r, att_sco_c, 22)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Variant of the tower exercise answered with typed numbers. Only ne 1 and 2 are handled,
    ''' matching eserc(2) = 2.
    ''' </summary>
    Private Sub esercizio02()
        If ne = 1 OrElse ne = 2 Then
            Select Case sotto_es
                Case 1
                    Dim oini = memorizza(, , , , , , , , , , , True)
                    Dim omem = memorizza(, , , , , , , , , , , , , True)
                    If oini = "inizio" Then
                        scarica_es()
                        Dim oTESTO
                        If ne = 1 Then
                            oTESTO = "Observe the two towers and answer the questions with a number. Press 'Enter' after each answer."
                        End If
                        If ne = 2 Then
                            oTESTO = "Observe the two towers and answer the questions with a number. Press 'Enter' after each answer."
                        End If
                        Dim otesto1 As String = ""
                        ' An empty second text is passed, so only the main instruction is
                        ' supplied.
                        p_cons8(oTESTO, 100, 16, 12, 9, True, otesto1, 3)

                        Dim opar
                        ' Left tower heights are 7 for ne = 1 and 8 for ne = 2, counted as the
                        ' True flags among ten slots.
                        If ne = 1 Then opar = {True, True, True, True, True, True, True, False, False, False}
                        If ne = 2 Then opar = {True, True, True, True, True, True, True, True, False, False}
                        Dim ii(0) As Integer
                        Dim oPOSX = calc2_posx(100, 70, 10, 1)
                        Dim oPOSY = calc2_posy(390, 28, 10, 1)
                        Dim oFatt() = {0.4}
                        Dim oHH() = {93}
                        p_im2_6(oPOSX, oPOSY, oHH, oFatt, ii, opar)

                        ' Right tower heights are 5 for ne = 1 and 3 for ne = 2. With the left
                        ' tower this gives differences of 2 and 5.
                        If ne = 1 Then opar = {True, True, True, True, True, False, False, False, False, False, False, False}
                        If ne = 2 Then opar = {True, True, True, False, False, False, False, False, False, False, False, False}
                        ReDim ii(0)
                        oPOSX = calc2_posx(206, 70, 12, 1)
                        oPOSY = calc2_posy(390, 28, 12, 1)
                        oFatt = {0.4}
                        oHH = {93}
                        p_im2_6(oPOSX, oPOSY, oHH, oFatt, ii, opar)

                        ' One width and one height value are given for the question strips.
                        ' calc_posx and calc_posy are asked for five positions, one per question.
                        Dim otx = {500}
                        Dim oty = {30}
                        oPOSX = calc_posx(43, 68, 5, 1)
                        oPOSY = calc_posy(400, 40, 5, 1)
                        Dim ocoloret() = {Color.Yellow}
                        ' otesto is the same variable as oTESTO declared above, because Visual
                        ' Basic names ignore case. It is reassigned here from the instruction
                        ' string to the array of question strings.
                        If ne = 1 Then otesto = {"How many bricks make up the left tower?     ..", "How many bricks make up the right tower?     ..", "What is the difference between 7 and 5?      ..", "How many bricks does the left tower have MORE?     ..", "How many bricks does the right tower have LESS?     .."}
                        If ne = 2 Then otesto = {"How many bricks make up the left tower?     ..", "How many bricks make up the right tower?     ..", "What is the difference between 8 and 3?      ..", "How many bricks does the left tower have MORE?     ..", "How many bricks does the right tower have LESS?     .."}
                        Dim offset = 12
                        p_t_7(oty, otx, oPOSX, oPOSY, otesto, offset, ocoloret)

                        ' The answers follow the question order: the left height, the right
                        ' height, their difference, and then the MORE and LESS questions, which
                        ' both equal that difference. For ne = 2 this gives 8, 3 and then 5 three
                        ' times.
                        If ne = 1 Then otesto = {"7", "5", "2", "2", "2"}
                        If ne = 2 Then otesto = {"8", "3", "5", "5", "5"}
                        ' Each answer is paired by position with question row 1 to 5. origa_testo
                        ' and autosiz supply one entry per row as well.
                        Dim origa_colonne() = {1, 2, 3, 4, 5}
                        Dim origa_testo() = {" ", " ", " ", " ", " "}
                        Dim autosiz() = {2, 2, 2, 2, 2}
                        att_scrivi_tab_mezzo_t_6(otesto, origa_colonne, tt, origa_testo, autosiz, True)
                    End If

                ' Must repeat exactly the answer arrays of the first pass, since only this call
                ' runs on later sub-steps.
                Case Is > 1
                    Dim otesto
                    If ne = 1 Then otesto = {"7", "5", "2", "2", "2"}
                    If ne = 2 Then otesto = {"8", "3", "5", "5", "5"}
                    Dim origa_colonne() = {1, 2, 3, 4, 5}
                    Dim origa_testo() = {" ", " ", " ", " ", " "}
                    Dim autosiz() = {2, 2, 2, 2, 2}
                    att_scrivi_tab_mezzo_t_6(otesto, origa_colonne, tt, origa_testo, autosiz, True)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Tower exercise with three cards: one under each tower for its height, and a third card for
    ''' the difference.
    ''' </summary>
    Private Sub esercizio03()
        If ne = 1 OrElse ne = 2 OrElse ne = 3 OrElse ne = 4 Then
            Select Case sotto_es
                Case 1
                    Dim oini = memorizza(, , , , , , , , , , , True)
                    Dim omem = memorizza(, , , , , , , , , , , , , True)
                    If oini = "inizio" Then
                        scarica_es()
                        Dim otesto = "In the cards placed under the towers, write the number of bricks they are made of and then indicate what the difference is."
                        Dim otesto1 = "Press 'Enter' after completing each card"
                        p_cons8(otesto, 100, 16, 12, 9, True, otesto1, 3)

                        Dim opar
                        ' Left heights for ne 1 to 4 are 5, 7, 9 and 9 True flags out of ten.
                        If ne = 1 Then opar = {True, True, True, True, True, False, False, False, False, False}
                        If ne = 2 Then opar = {True, True, True, True, True, True, True, False, False, False}
                        If ne = 3 Then opar = {True, True, True, True, True, True, True, True, True, False}
                        If ne = 4 Then opar = {True, True, True, True, True, True, True, True, True, False}
                        Dim ii(0) As Integer
                        Dim oPOSX = calc2_posx(30, 70, 10, 1)
                        Dim oPOSY = calc2_posy(480, 27, 10, 1)
                        Dim oFatt() = {0.4}
                        Dim oHH() = {93}
                        p_im2_6(oPOSX, oPOSY, oHH, oFatt, ii, opar)

                        ' Right heights for ne 1 to 4 are 3, 6, 1 and 2. For ne = 3 this gives 9 −
                        ' 1 = 8, the third expected answer below.
                        If ne = 1 Then opar = {True, True, True, False, False, False, False, False, False, False, False, False}
                        If ne = 2 Then opar = {True, True, True, True, True, True, False, False, False, False, False, False}
                        If ne = 3 Then opar = {True, False, False, False, False, False, False, False, False, False, False, False}
                        If ne = 4 Then opar = {True, True, False, False, False, False, False, False, False, False, False, False}
                        ReDim ii(0)
                        oPOSX = calc2_posx(420, 70, 12, 1)
                        oPOSY = calc2_posy(480, 27, 12, 1)
                        oFatt = {0.4}
                        oHH = {93}
                        p_im2_6(oPOSX, oPOSY, oHH, oFatt, ii, opar)

                        ' Font sizes are scaled by rsh. The first two cards use 24 and the
                        ' difference card uses 18, one font per card in order.
                        Dim ofont1 As New Font("arial", 24 * rsh, FontStyle.Bold)
                        Dim ofont2 As New Font("arial", 24 * rsh, FontStyle.Bold)
                        Dim ofont3 As New Font("arial", 18 * rsh, FontStyle.Bold)
                        Dim ofon() = {ofont1, ofont2, ofont3}
                        Dim ocolorefront() = {Color.Black}
                        ' ola, otx and oty each hold one entry per card. The first two x values,
                        ' 30 and 420, equal the x origins of the two towers above, so each card
                        ' sits under its tower.
                        Dim ola = {70, 70, 230}
                        Dim oth() = {40}
                        Dim otx = {30, 420, 160}
                        Dim oty = {500, 500, 300}
                        Dim ocoloret() = {Color.Yellow}
                        ' The first two cards start empty for the learner to fill. The third is
                        ' prefilled with the label "Difference = ".
                        Dim otesti() = {"", "", "Difference = "}
                        p_t4(oth, ola, otesti, otx, oty, ocoloret, ocolorefront, ofon)
                        ' These three loops run after p_t4 and index t4_t from 1 to the number of
                        ' card positions, here 3.
                        For a = 1 To UBound(otx) + 1
                            t4_t(a).autosize = False
                        Next
                        For a = 1 To UBound(otx) + 1
                            t4_t(a).multiline = True
                        Next
                        For a = 1 To UBound(otx) + 1
                            t4_t(a).BringToFront()
                        Next

                        ' Card numbers 1 to 3 are paired with the answers in o2: the left height,
                        ' the right height and the difference.
                        Dim o1 = {1, 2, 3}
                        Dim o2() As String
                        If ne = 1 Then o2 = {"5", "3", "2"}
                        If ne = 2 Then o2 = {"7", "6", "1"}
                        If ne = 3 Then o2 = {"9", "1", "8"}
                        If ne = 4 Then o2 = {"9", "2", "7"}
                        att_scrivi_tab_t4_3(o2, o1, True)

                    End If
                Case Is > 1
                    Dim o1 = {1, 2, 3}
                    Dim o2() As String
                    If ne = 1 Then o2 = {"5", "3", "2"}
                    If ne = 2 Then o2 = {"7", "6", "1"}
                    If ne = 3 Then o2 = {"9", "1", "8"}
                    If ne = 4 Then o2 = {"9", "2", "7"}
                    att_scrivi_tab_t4_3(o2, o1, True)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Same three-card scheme as esercizio03, but the counted items are drawn as two rows of balls
    ''' rather than towers.
    ''' </summary>
    Private Sub esercizio04()
        If ne = 1 OrElse ne = 2 OrElse ne = 3 OrElse ne = 4 Then
            Select Case sotto_es
                Case 1
                    Dim oini = memorizza(, , , , , , , , , , , True)
                    Dim omem = memorizza(, , , , , , , , , , , , , True)
                    If oini = "inizio" Then
                        scarica_es()
                        Dim otesto = "Write in the cards how many balls each row is made of, and then indicate the difference."
                        Dim otesto1 = "Press 'Enter' after completing each card"
                        p_cons8(otesto, 100, 16, 12, 9, True, otesto1, 3)

                        Dim opar
                        ' First row flags, ten slots. For ne 1 to 4 the True counts are 4, 3, 1
                        ' and 2.
                        If ne = 1 Then opar = {True, True, True, True, False, False, False, False, False, False}
                        If ne = 2 Then opar = {True, True, True, False, False, False, False, False, False, False}
                        If ne = 3 Then opar = {True, False, False, False, False, False, False, False, False, False}
                        If ne = 4 Then opar = {True, True, False, False, False, False, False, False, False, False}
                        Dim ii(0) As Integer
                        ' The count arguments are given as (1, 10), the reverse of the tower
                        ' exercises' (10, 1). The flag arrays still hold 10 and 12 entries to
                        ' match.
                        Dim oPOSX = calc2_posx(80, 40, 1, 10)
                        Dim oPOSY = calc2_posy(235, 31, 1, 10)
                        Dim oFatt() = {1.5}
                        Dim oHH() = {28}
                        p_im2_6(oPOSX, oPOSY, oHH, oFatt, ii, opar)

                        ' Second row flags, twelve slots, with True counts 6, 9, 11 and 12. For ne
                        ' = 3 this gives 11 − 1 = 10.
                        If ne = 1 Then opar = {True, True, True, True, True, True, False, False, False, False, False, False}
                        If ne = 2 Then opar = {True, True, True, True, True, True, True, True, True, False, False, False}
                        If ne = 3 Then opar = {True, True, True, True, True, True, True, True, True, True, True, False}
                        If ne = 4 Then opar = {True, True, True, True, True, True, True, True, True, True, True, True}
                        ReDim ii(0)
                        oPOSX = calc2_posx(80, 40, 1, 12)
                        oPOSY = calc2_posy(435, 31, 1, 12)
                        oFatt = {1.5}
                        oHH = {27}
                        p_im2_6(oPOSX, oPOSY, oHH, oFatt, ii, opar)

                        Dim ofont1 As New Font("arial", 24 * rsh, FontStyle.Bold)
                        Dim ofont2 As New Font("arial", 24 * rsh, FontStyle.Bold)
                        Dim ofont3 As New Font("arial", 18 * rsh, FontStyle.Bold)
                        Dim ofon() = {ofont1, ofont2, ofont3}
                        Dim ocolorefront() = {Color.Black}
                        Dim ola = {70, 70, 230}
                        Dim oth() = {40}
                        ' The two count cards are at y 200 and 400, each 35 units above the row it
                        ' belongs to (rows start at y 235 and 435). The difference card is at 50,
                        ' 300.
                        Dim otx = {5, 5, 50}
                        Dim oty = {200, 400, 300}
                        Dim ocoloret() = {Color.Yellow}
                        Dim otesti() = {"", "", "Difference = "}
                        p_t4(oth, ola, otesti, otx, oty, ocoloret, ocolorefront, ofon)
                        For a = 1 To UBound(otx) + 1
                            t4_t(a).autosize = False
                        Next
                        For a = 1 To UBound(otx) + 1
                            t4_t(a).multiline = True
                        Next
                        For a = 1 To UBound(otx) + 1
                            t4_t(a).BringToFront()
                        Next

                        Dim o1 = {1, 2, 3}
                        Dim o2() As String
                        ' Each triple is the first row count, the second row count and their
                        ' difference, matching the True counts in the flag arrays above.
                        If ne = 1 Then o2 = {"4", "6", "2"}
                        If ne = 2 Then o2 = {"3", "9", "6"}
                        If ne = 3 Then o2 = {"1", "11", "10"}
                        If ne = 4 Then o2 = {"2", "12", "10"}
                        att_scrivi_tab_t4_3(o2, o1, True)

                    End If
                Case Is > 1
                    Dim o1 = {1, 2, 3}
                    Dim o2() As String
                    If ne = 1 Then o2 = {"4", "6", "2"}
                    If ne = 2 Then o2 = {"3", "9", "6"}
                    If ne = 3 Then o2 = {"1", "11", "10"}
                    If ne = 4 Then o2 = {"2", "12", "10"}
                    att_scrivi_tab_t4_3(o2, o1, True)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Pure subtraction with no pictures. The first two cards are prefilled with the two numbers,
    ''' and only the difference card is answered.
    ''' </summary>
    Private Sub esercizio05()
        If ne = 1 OrElse ne = 2 OrElse ne = 3 OrElse ne = 4 Then
            Select Case sotto_es
                Case 1
                    Dim oini = memorizza(, , , , , , , , , , , True)
                    Dim omem = memorizza(, , , , , , , , , , , , , True)
                    If oini = "inizio" Then
                        scarica_es()
                        Dim otesto = "Write the difference between these two numbers without the help of the balls."
                        Dim otesto1 = ""
                        p_cons8(otesto, 100, 16, 12, 9, True, otesto1, 3)

                        ' Choose picks the pair by ne: 5/3, 9/4, 13/3 or 15/5.
                        Dim o1 = Choose(ne, 5, 9, 13, 15)
                        Dim o2 = Choose(ne, 3, 4, 3, 5)
                        Dim ofont1 As New Font("arial", 24 * rsh, FontStyle.Bold)
                        Dim ofont2 As New Font("arial", 24 * rsh, FontStyle.Bold)
                        Dim ofont3 As New Font("arial", 18 * rsh, FontStyle.Bold)
                        Dim ofon() = {ofont1, ofont2, ofont3}
                        Dim ocolorefront() = {Color.Black}
                        Dim ola = {70, 70, 230}
                        Dim oth() = {40}
                        Dim otx = {5, 5, 50}
                        Dim oty = {200, 400, 300}
                        Dim ocoloret() = {Color.Yellow}
                        ' otesti mixes the two numbers with the label string. The number cards
                        ' show the operands and the third card shows the label.
                        Dim otesti() = {o1, o2, "Difference = "}
                        p_t4(oth, ola, otesti, otx, oty, ocoloret, ocolorefront, ofon)
                        For a = 1 To UBound(otx) + 1
                            t4_t(a).autosize = False
                        Next
                        For a = 1 To UBound(otx) + 1
                            t4_t(a).multiline = True
                        Next
                        For a = 1 To UBound(otx) + 1
                            t4_t(a).BringToFront()
                        Next

                        ' o1 is reused for the expected difference. For ne = 3 that is "10", from
                        ' 13 − 3.
                        o1 = Choose(ne, "2", "5", "10", "10")
                        ' Only card 3 is checked, so o2v and o2r each hold a single entry.
                        Dim o2v = {3}
                        Dim o2r() = {o1}
                        att_scrivi_tab_t4_3(o2r, o2v, True)

                    End If
                Case Is > 1
                    ' Later sub-steps re-register the same difference for card 3. This line must
                    ' stay in step with the Choose list used on the first pass.
                    Dim o1 = Choose(ne, 2, 5, 10, 10)
                    Dim o2v = {3}
                    Dim o2r() = {o1}
                    att_scrivi_tab_t4_3(o2r, o2v, True)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Multiple-choice page. Only ne = 1 is handled, matching eserc(6) = 1, and this routine does
    ''' not make the second memorizza call used by the others.
    ''' </summary>
    Private Sub esercizio06()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim oini = memorizza(, , , , , , , , , , , True)
                        If oini = "inizio" Then
                            Dim ot4 = "Answer the questions by choosing among the responses placed next to each one."
                            Dim ot4p1 = spieg_ass_vert_l2_12
                            p_cons8(ot4, 100, 18, 10, 1, True, ot4p1, 3)

                            ' Four questions, laid out by calc_posx and calc_posy as four
                            ' positions in one column.
                            Dim or1 = "Which operation do you do to find the difference between   7 and 3?"
                            Dim or2 = "Which operation do you do to find the difference between   9 and 8?"
                            Dim or3 = "Which operation do you do to find the difference between  14 and 4?"
                            Dim or4 = "Which operation do you do to find the difference between  18 and 2?"
                            Dim lfr() = {100}
                            Dim hhr() = {250}
                            Dim testorr() = {or1, or2, or3, or4}
                            Dim posx = calc_posx(10, 200, 4, 1)
                            Dim posy = calc_posy(120, 120, 4, 1)
                            Dim onseg() = {New Font("arial", 16 * rsh, FontStyle.Bold)}
                            Dim orig() = {1}
                            Dim attive(0) As Integer
                            Dim ocolor() = {Color.Black}
                            Dim ocolorfr() = {Color.Transparent}
                            p_l1_11(lfr, hhr, testorr, posx, posy, onseg, orig, attive, ocolor, ocolorfr)

                            ' The twelve options are grouped three per question in question order.
                            ' Options 1 to 3 belong to 7 and 3, options 4 to 6 to 9 and 8, and so
                            ' on.
                            Dim a1 = "4+3="
                            Dim a2 = "7-3="
                            Dim a3 = "7+3="
                            Dim a4 = "9-8="
                            Dim a5 = "8-9="
                            Dim a6 = "8+1="
                            Dim a7 = "14+4="
                            Dim a8 = "10+4="
                            Dim a9 = "14-4="
                            Dim aa = "18+2="
                            Dim ab = "18-2="
                            Dim ac = "16+2="
                            Dim lfc() = {100}
                            Dim hhc() = {60}
                            ' Twelve option positions, four rows of three, so each row lines up
                            ' beside its question.
                            Dim pox = calc_posx(270, 90, 4, 3)
                            Dim poy = calc_posy(130, 120, 4, 3)
                            Dim ricc() = {a1, a2, a3, a4, a5, a6, a7, a8, a9, aa, ab, ac}
                            Dim ofontsize = 18
                            p_c_6(hhc, lfc, pox, poy, ofontsize, ricc)

                            ' The correct options are chosen by their 1-based index in ricc: 2 is
                            ' "7-3=", 4 is "9-8=", 9 is "14-4=" and 11 is "18-2=". This is one
                            ' subtraction of the larger number by the smaller per question.
                            att_risposte_c({2, 4, 9, 11}, True)


                        End If

                    Case Is > 1
                        att_risposte_c({1, 2, 1}, False)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Tower exercise with four cards: the two heights, the full operation on a magenta card, and
    ''' the difference.
    ''' </summary>
    Private Sub esercizio07()
        If ne = 1 OrElse ne = 2 OrElse ne = 3 OrElse ne = 4 Then
            Select Case sotto_es
                Case 1
                    Dim oini = memorizza(, , , , , , , , , , , True)
                    Dim omem = memorizza(, , , , , , , , , , , , , True)
                    If oini = "inizio" Then
                        scarica_es()
                        Dim otesto = "Calculate the difference between the two towers by completing the various cards (in the purple card you must write the operation with the result)."
                        Dim otesto1 = "Complete the card where the cursor is and then press 'Enter' to move to the next one. The cards under the towers must indicate the height of the tower."
                        p_cons8(otesto, 100, 16, 12, 9, True, otesto1, 3)

                        Dim opar
                        ' Left heights for ne 1 to 4 are 3, 1, 3 and 10.
                        If ne = 1 Then opar = {True, True, True, False, False, False, False, False, False, False}
                        If ne = 2 Then opar = {True, False, False, False, False, False, False, False, False, False}
                        If ne = 3 Then opar = {True, True, True, False, False, False, False, False, False, False}
                        If ne = 4 Then opar = {True, True, True, True, True, True, True, True, True, True}
                        Dim ii(0) As Integer
                        Dim oPOSX = calc2_posx(40, 70, 10, 1)
                        Dim oPOSY = calc2_posy(480, 26, 10, 1)
                        Dim oFatt() = {0.4}
                        Dim oHH() = {93}
                        p_im2_6(oPOSX, oPOSY, oHH, oFatt, ii, opar)

                        ' Right heights for ne 1 to 4 are 5, 10, 12 and 11. In every variant the
                        ' right tower is the taller one.
                        If ne = 1 Then opar = {True, True, True, True, True, False, False, False, False, False, False, False}
                        If ne = 2 Then opar = {True, True, True, True, True, True, True, True, True, True, False, False}
                        If ne = 3 Then opar = {True, True, True, True, True, True, True, True, True, True, True, True}
                        If ne = 4 Then opar = {True, True, True, True, True, True, True, True, True, True, True, False}
                        ReDim ii(0)
                        oPOSX = calc2_posx(420, 70, 12, 1)
                        oPOSY = calc2_posy(480, 26, 12, 1)
                        oFatt = {0.4}
                        oHH = {93}
                        p_im2_6(oPOSX, oPOSY, oHH, oFatt, ii, opar)

                        Dim ofont1 As New Font("arial", 24 * rsh, FontStyle.Bold)
                        Dim ofont2 As New Font("arial", 24 * rsh, FontStyle.Bold)
                        Dim ofont3 As New Font("arial", 18 * rsh, FontStyle.Bold)
                        Dim ofont4 As New Font("arial", 18 * rsh, FontStyle.Bold)
                        ' A fourth font is added because this exercise has four cards instead of
                        ' three.
                        Dim ofon() = {ofont1, ofont2, ofont3, ofont4}
                        Dim ocolorefront() = {Color.Black}
                        Dim ola = {70, 70, 230, 230}
                        Dim oth() = {40}
                        Dim otx = {30, 420, 160, 160}
                        Dim oty = {500, 500, 250, 300}
                        ' One colour per card. The third card is magenta, which matches the
                        ' "purple card" for the operation in the instruction text; the others are
                        ' yellow.
                        Dim ocoloret() = {Color.Yellow, Color.Yellow, Color.Magenta, Color.Yellow}
                        Dim otesti() = {"", "", "Operation = ", "Difference = "}
                        p_t4(oth, ola, otesti, otx, oty, ocoloret, ocolorefront, ofon)
                        For a = 1 To UBound(otx) + 1
                            t4_t(a).autosize = False
                        Next
                        For a = 1 To UBound(otx) + 1
                            t4_t(a).multiline = True
                        Next
                        For a = 1 To UBound(otx) + 1
                            t4_t(a).BringToFront()
                        Next

                        Dim o1 = {1, 2, 3, 4}
                        Dim o2() As String
                        ' The operation string puts the taller tower first. For ne = 1 the right
                        ' tower's 5 minus the left tower's 3 gives "5-3=2", and the difference
                        ' card expects "2".
                        If ne = 1 Then o2 = {"3", "5", "5-3=2", "2"}
                        If ne = 2 Then o2 = {"1", "10", "10-1=9", "9"}
                        If ne = 3 Then o2 = {"3", "12", "12-3=9", "9"}
                        If ne = 4 Then o2 = {"10", "11", "11-10=1", "1"}
                        att_scrivi_tab_t4_3(o2, o1, True)

                    End If
                Case Is > 1
                    Dim o1 = {1, 2, 3, 4}
                    Dim o2() As String
                    If ne = 1 Then o2 = {"3", "5", "5-3=2", "2"}
                    If ne = 2 Then o2 = {"1", "10", "10-1=9", "9"}
                    If ne = 3 Then o2 = {"3", "12", "12-3=9", "9"}
                    If ne = 4 Then o2 = {"10", "11", "11-10=1", "1"}
                    att_scrivi_tab_t4_3(o2, o1, True)
            End Select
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

    ''' <summary>
    ''' The branch depends on whether MainForm.rit is visible. When it is hidden, p_schermo runs;
    ''' when it is shown, the counter is reset and the current exercise is re-entered through
    ''' ritorno.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
            Case True
                ' n_intervento is cleared before scarica_tutto and ritorno, so the re-entered
                ' exercise starts with a zero counter.
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub

    ''' <summary>
    ''' Must run before ritorno. It sets the limits the exercise guards rely on and starts at
    ''' exercise 1, variant 1, sub-step 1.
    ''' </summary>
    Public Sub prep_int()
        'In 'eserc' for each exercise the maximum variation is inserted (specified from '1')
        eserc(1) = 4 : eserc(2) = 2 : eserc(3) = 4 : eserc(4) = 4
        ' Exercises 8 to 12 get 0 variants, in line with ritorno giving cases 8 to 12 no body.
        eserc(5) = 4 : eserc(6) = 1 : eserc(7) = 4 : eserc(8) = 0
        eserc(9) = 0 : eserc(10) = 0 : eserc(11) = 0 : eserc(12) = 0
        'In 'ult_eserc' the exercise number is inserted
        ult_eserc = 7
        'The state variables, first level and second level, are initialized
        esercx = 1 : ne = 1 : sotto_es = 1 : sotto_sotto_es = 1 : numi = 0
        ' Called last, after eserc and the state variables already hold their starting values.
        ScreenSetup.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry that only forwards to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' Shows the remaining count as ult_eserc − esercx, then runs the routine for the current
    ''' exercise. With ult_eserc = 7, esercx = 1 shows 6 and esercx = 7 shows 0.
    ''' </summary>
    Private Sub ritorno()
        'The exercise number that has to be processed is displayed
        MainForm.conta_es.text = ult_eserc - esercx
        'A different exercise is executed according to the value of state variables
        Select Case esercx
            ' Each case from 1 to 7 calls its own routine. Each routine then reads ne and sotto_es
            ' itself.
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
            ' Cases 8 to 12 are listed with no body, so reaching them runs no exercise and only
            ' the counter is updated.
            Case 8
            Case 9
            Case 10
            Case 11
            Case 12
        End Select
    End Sub
End Module
