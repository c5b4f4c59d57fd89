''' <summary>
''' Runs a set of arithmetic exercises on the associative property of addition, driven by shared
''' state rather than parameters. prep_int sets how many steps each exercise has and resets the
''' position, and ritorno later dispatches on esercx to the matching esercizioNN routine. Each
''' routine branches on ne (the step) and sotto_es. When sotto_es is 1 and memorizza returns
''' "inizio", it draws the instruction text, the cells or labels and any buttons, then arms answer
''' checking. When sotto_es is above 1 it only re-arms checking with the same expected answers.
''' inizio either prepares the screen or, when MainForm.rit is visible, clears everything and
''' re-enters through ritorno.
''' </summary>
Module ExerciseModule4
    Private Sub esercizio01()
        ' Each Case here is one step of the exercise, and there are as many Cases as prep_int
        ' stores in eserc(1), which is 2.
        Select Case ne
            Case 1
                ' Only sotto_es 1 builds the screen. Every later value skips the drawing and
                ' re-arms checking with the same answer list.
                Select Case sotto_es
                    Case 1
                        Dim stato, stato2
                        ' The two calls differ only in which optional argument is True. The screen
                        ' is built only when the first call returns "inizio".
                        stato = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        stato2 = GeneralHelpers.memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            Dim testo1, testo2
                            testo1 = "Put the result of the operations in the left column and then rewrite the operation in the right column, replacing the first two addends with their result, as in the example."
                            testo2 = "Every time you type an incorrect character, an error is recorded. This type of immediate error checking applies every time you have to complete a yellow card."
                            prep_cons.p_cons8(testo1, 120, 18, 12, 1, True, testo2, 1)
                            Dim col1, col2, dx, dy, colo, st, alu, misu
                            col1 = Color.LightCyan
                            col2 = Color.Yellow
                            ' dx and dy hold a single width and height, so every cell gets the
                            ' same size. dx is reused below for a different purpose.
                            dx = {200}
                            dy = {40}
                            st = GeneralHelpers.calc_posx(60, 250, 5, 2)
                            alu = GeneralHelpers.calc_posy(150, 60, 5, 2)
                            ' There is one colour per entry in operazioni. The first two entries
                            ' are LightCyan and mark the worked example pair, and the other eight
                            ' are Yellow answer cells.
                            colo = {col1, col1, col2, col2, col2, col2, col2, col2, col2, col2}
                            Dim operazioni() As String

                            ' Entries alternate left column and right column, five rows of two,
                            ' matching the 5 and 2 passed to calc_posx and calc_posy. The first
                            ' pair is the filled-in example.
                            operazioni = {"5+4+3=12", "9+3=12", "7+4+3=", "11+3=", "8+2+3=", "", "12+3+4=", "", "12+5+3=", ""}
                            misu = 24
                            prep_tx.p_t_7(dy, dx, st, alu, operazioni, misu, colo)
                            Dim risul
                            ' From here dx no longer holds a width but the positions of the cells
                            ' to check, 3 to 10, paired one to one with risul. p_t_7 has already
                            ' consumed the width before this reassignment.
                            dx = {3, 4, 5, 6, 7, 8, 9, 10}
                            ' Entries are matched to cells by position. For example, cell 5 is
                            ' "8+2+3=" and expects "13", and cell 6 is empty and expects the
                            ' rewritten "10+3=13", because 8+2 gives 10.
                            risul = {"14", "14", "13", "10+3=13", "19", "15+4=19", "20", "17+3=20"}
                            attiva_scrivi.att_scrivi_tab_t_3(risul, dx, tt, True)
                        End If
                    ' These lists duplicate the ones in the sotto_es 1 branch and must be kept
                    ' identical, or checking on later passes would expect different answers.
                    Case Is > 1
                        Dim risul
                        Dim dx
                        dx = {3, 4, 5, 6, 7, 8, 9, 10}
                        risul = {"14", "14", "13", "10+3=13", "19", "15+4=19", "20", "17+3=20"}
                        attiva_scrivi.att_scrivi_tab_t_3(risul, dx, tt, True)
                End Select
            ' A second step asks whether the two columns differ. Nothing is redrawn from step 1
            ' here.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim stato, stato2
                        stato = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        stato2 = GeneralHelpers.memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            Dim testo1, testo2
                            testo1 = "Are the results in the left column different from those in the right column?"
                            testo2 = ""
                            prep_cons.p_cons8(testo1, 120, 18, 12, 1, True, testo2, 3)
                            Dim dx, dy, st, alt, testi
                            Dim misu
                            dx = {70}
                            dy = {40}
                            st = GeneralHelpers.calc_posx(200, 70, 1, 2)
                            alt = GeneralHelpers.calc_posy(450, 60, 1, 2)
                            ' The first label is "Sì" while the same question in esercizio02 uses
                            ' "Yes". The expected answer is given by button position, not by text.
                            testi = {"Sì", "No"}
                            misu = 18
                            prep_cb.p_c_6(dy, dx, st, alt, misu, testi)
                            ' The answer is 2, the second button "No". Each row gives equal
                            ' results on both sides, for example 7+4+3 and 11+3 both give 14.
                            att_risp.att_risposta_c(2, False)
                        End If
                    Case Is > 1
                        att_risp.att_risposta_c(2, False)
                End Select
        End Select
    End Sub
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato, stato2
                        stato = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        stato2 = GeneralHelpers.memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            Dim testo1, testo2
                            testo1 = "Put the result of the operations in the left column and then rewrite the operation in the right column, substituting the second and third numbers with their result, as in the example."
                            testo2 = "Every time you type an incorrect character, an error is recorded."
                            prep_cons.p_cons8(testo1, 120, 18, 12, 1, True, testo2, 1)
                            Dim col1, col2, dx, dy, colo, st, alu, misu
                            col1 = Color.LightCyan
                            col2 = Color.Yellow
                            dx = {200}
                            dy = {40}
                            st = GeneralHelpers.calc_posx(60, 250, 5, 2)
                            alu = GeneralHelpers.calc_posy(150, 60, 5, 2)
                            colo = {col1, col1, col2, col2, col2, col2, col2, col2, col2, col2}
                            Dim operazioni() As String

                            operazioni = {"5+4+3=12", "5+7=12", "7+4+3=", "7+7=", "8+2+3=", "", "12+3+4=", "", "12+5+3=", ""}
                            misu = 24
                            prep_tx.p_t_7(dy, dx, st, alu, operazioni, misu, colo)
                            Dim risul
                            dx = {3, 4, 5, 6, 7, 8, 9, 10}
                            ' Here the second and third numbers are replaced rather than the first
                            ' two. For example, "7+4+3=" becomes "7+7=", so cell 4 expects
                            ' "8+5=13" for "8+2+3=" after its first cell expects "13".
                            risul = {"14", "14", "13", "8+5=13", "19", "12+7=19", "20", "12+8=20"}
                            attiva_scrivi.att_scrivi_tab_t_3(risul, dx, tt, True)
                        End If
                    Case Is > 1
                        Dim risul
                        Dim dx
                        dx = {3, 4, 5, 6, 7, 8, 9, 10}
                        risul = {"14", "14", "13", "8+5=13", "19", "12+7=19", "20", "12+8=20"}
                        attiva_scrivi.att_scrivi_tab_t_3(risul, dx, tt, True)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim stato, stato2
                        stato = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        stato2 = GeneralHelpers.memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            Dim testo1, testo2
                            testo1 = "Are the results in the left column different from those in the right column?"
                            testo2 = ""
                            prep_cons.p_cons8(testo1, 120, 18, 12, 1, True, testo2, 3)
                            Dim dx, dy, st, alt, testi
                            Dim misu
                            dx = {70}
                            dy = {40}
                            st = GeneralHelpers.calc_posx(200, 70, 1, 2)
                            alt = GeneralHelpers.calc_posy(450, 60, 1, 2)
                            testi = {"Yes", "No"}
                            misu = 18
                            prep_cb.p_c_6(dy, dx, st, alt, misu, testi)
                            att_risp.att_risposta_c(2, False)
                        End If
                    Case Is > 1
                        att_risp.att_risposta_c(2, False)
                End Select
            ' A third step exists only in this exercise, which is why prep_int stores 3 in
            ' eserc(2).
            Case 3
                Select Case sotto_es
                    Case 1
                        Dim stato, stato2
                        stato = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        stato2 = GeneralHelpers.memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            ' Hides controls 1 to 80 of ct so the cells left from the earlier
                            ' steps do not show behind the multiple-choice buttons.
                            For a = 1 To 80
                                ct(a).visible = False
                            Next
                            Dim testo1, testo2
                            testo1 = "What we have observed, looking at the results of the two columns, is the ASSOCIATIVE PROPERTY of addition. What does this property tell us? Choose the correct answer."
                            testo2 = ""
                            prep_cons.p_cons8(testo1, 120, 18, 12, 1, True, testo2, 3)
                            Dim dx, dy, testi(), st, alt, misu
                            Dim test1, test2
                            test1 = "Instead of two addends, I can write their sum because the result doesn't change."
                            test2 = "Instead of two addends, I cannot write their sum because the result of the addition changes."
                            dx = {400}
                            dy = {60}
                            ' The 2 and 1 passed here place the two long statements in two rows of
                            ' one column, and the larger 400 by 60 size fits their text.
                            st = GeneralHelpers.calc_posx(100, 200, 2, 1)
                            alt = GeneralHelpers.calc_posy(450, 60, 2, 1)
                            testi = {test1, test2}
                            misu = 12
                            prep_cb.p_c_6(dy, dx, st, alt, misu, testi)
                            ' The answer is 1, the first statement, which says the sum can replace
                            ' the two addends without changing the result.
                            att_risp.att_risposta_c(1, False)
                        End If
                    Case Is > 1
                        att_risp.att_risposta_c(1, False)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' esercizio11 and esercizio12 have empty bodies, and ritorno has no Case that calls them.
    ''' </summary>
    Private Sub esercizio11()
    End Sub
    Private Sub esercizio12()
    End Sub
    ''' <summary>
    ''' When MainForm.rit is hidden, only p_schermo runs. When it is visible, n_intervento is reset
    ''' and everything is unloaded before ritorno redraws the current exercise from the current
    ''' esercx, ne and sotto_es.
    ''' </summary>
    Sub inizio()
        If MainForm.rit.Visible = False Then
            p_schermo()
        ElseIf MainForm.rit.Visible = True Then
            n_intervento = 0
            GeneralHelpers.scarica_tutto()
            ritorno()
        End If
    End Sub
    ''' <summary>
    ''' The order matters here. All counters and positions must be set before prep_intervento runs,
    ''' because the exercise routines read ne and sotto_es as globals.
    ''' </summary>
    Public Sub prep_int()
        ' Each eserc(n) equals the number of ne Cases in esercizio n: 2, 3, 2, 1, 1 and 1. Slots 7
        ' to 12 are 0 because this module has no exercises there.
        eserc(1) = 2
        eserc(2) = 3
        eserc(3) = 2
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is the last exercise number in use, and it feeds the remaining-count shown by
        ' ritorno.
        ult_eserc = 6
        esercx = 1
        ' ne, sotto_es and sotto_sotto_es all start at 1, so the first dispatch takes the drawing
        ' branch of step 1 of exercise 1.
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub
    ''' <summary>
    ''' ritorno_int is a public entry point, so code outside the module can re-enter the private
    ''' dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises remain after the current one. For example, esercx 1 shows 6 - 1
        ' = 5, and esercx 6 shows 0.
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
            Case 5
                esercizio05()
            Case 6
                esercizio06()
            ' Cases 7 to 12 do nothing, which matches the zero counts prep_int stores for those
            ' exercises.
            Case 7

            Case 8

            Case 9

            Case 10

            Case 11

            Case 12

        End Select
    End Sub
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato, stato2
                        stato = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        stato2 = GeneralHelpers.memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            Dim testo1, testo2
                            ' Unlike the first two exercises, the left column already holds
                            ' parentheses, and the learner only rewrites the right-hand side.
                            testo1 = "Rewrite the operation in the right column, replacing the addends inside the parentheses with their result, as in the example."
                            testo2 = "Immediate error check."
                            prep_cons.p_cons8(testo1, 100, 18, 12, 1, True, testo2, 1)
                            Dim col1, col2, dx, dy, colo, st, alu, misu
                            col1 = Color.LightCyan
                            col2 = Color.Yellow
                            dx = {200}
                            dy = {40}
                            st = GeneralHelpers.calc_posx(60, 250, 5, 2)
                            alu = GeneralHelpers.calc_posy(110, 55, 5, 2)
                            colo = {col1, col1, col2, col2, col2, col2, col2, col2, col2, col2}
                            Dim operazioni() As String

                            ' Some right-hand cells come partly filled. Cell 4 shows "20+7=" and
                            ' expects only "27", while cells 6, 8 and 10 are empty and expect the
                            ' whole rewritten sum.
                            operazioni = {"14+(8+2)=", "14+10=24", "(15+5)+7=", "20+7=", "(18+2)+3=", "", "18+(4+6)=", "", "32+(19+1)=", ""}
                            misu = 24
                            prep_tx.p_t_7(dy, dx, st, alu, operazioni, misu, colo)
                            Dim risul
                            ' Only the even, right-hand cells are checked. The odd cells hold the
                            ' given operations and are only displayed.
                            dx = {4, 6, 8, 10}
                            ' Each answer adds the parenthesised pair first. For example,
                            ' "(18+2)+3=" becomes "20+3=23", and "32+(19+1)=" becomes "32+20=52".
                            risul = {"27", "20+3=23", "18+10=28", "32+20=52"}
                            attiva_scrivi.att_scrivi_tab_t_3(risul, dx, tt, True)
                        End If
                    Case Is > 1
                        Dim risul
                        Dim dx
                        dx = {4, 6, 8, 10}
                        risul = {"27", "20+3=23", "18+10=28", "32+20=52"}
                        attiva_scrivi.att_scrivi_tab_t_3(risul, dx, tt, True)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim stato, stato2
                        stato = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        stato2 = GeneralHelpers.memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            Dim testo1, testo2
                            ' The font and spacing arguments are smaller here so that five
                            ' statement buttons fit on the screen.
                            testo1 = "The parentheses indicate which addends have been ASSOCIATED, that is, which numbers must be added first. Among the statements written in the various buttons, which are the correct ones?"
                            testo2 = ""
                            prep_cons.p_cons8(testo1, 90, 12, 12, 1, True, testo2, 3)
                            Dim st, alu, dx, dy, testi(), misu
                            Dim test1, test2, test3, test4, test5
                            test1 = "In the first operation, the first and second addends were associated."
                            test2 = "In the second operation, the second and third addends were associated."
                            test3 = "In the third operation, the first and second addends were associated."
                            test4 = "In the fourth operation, the second and third addends were associated."
                            test5 = "In the fifth operation, the second and third addends were associated."
                            dx = {350}
                            dy = {40}
                            st = GeneralHelpers.calc_posx(120, 70, 5, 1)
                            alu = GeneralHelpers.calc_posy(390, 40, 5, 1)
                            testi = {test1, test2, test3, test4, test5}
                            misu = 10
                            prep_cb.p_c_6(dy, dx, st, alu, misu, testi)
                            ' Several buttons are correct here, so the plural att_risposte_c takes
                            ' a list. Statements 3, 4 and 5 match (18+2)+3, 18+(4+6) and
                            ' 32+(19+1). Statement 1 is wrong because 14+(8+2) groups the second
                            ' and third addends, and statement 2 is wrong because (15+5)+7 groups
                            ' the first and second.
                            att_risp.att_risposte_c({3, 4, 5}, False)
                        End If
                    Case Is > 1
                        att_risp.att_risposte_c({3, 4, 5}, False)
                End Select
        End Select
    End Sub
    Private Sub esercizio04()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato, stato2
                        stato = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        stato2 = GeneralHelpers.memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            Dim testo1, testo2
                            testo1 = "These two operations have the same addends but have been associated differently. Mentally calculate the result and indicate which of the two associations is easier to solve."
                            testo2 = "Press the right button."
                            prep_cons.p_cons8(testo1, 150, 18, 12, 1, True, testo2, 3)
                            Dim col1, col2, dx, dy, colo, st, alu, misu
                            col1 = Color.LightCyan
                            col2 = Color.Yellow
                            dx = {250}
                            dy = {70}
                            st = GeneralHelpers.calc_posx(5, 280, 1, 2)
                            alu = GeneralHelpers.calc_posy(210, 55, 1, 2)
                            colo = {col2, col2}
                            ' This local tt is a String array used twice, first for the two
                            ' operation labels and then for the button texts. It is separate from
                            ' the tt passed to att_scrivi_tab_t_3 in the other exercises.
                            Dim tt() As String
                            tt = {"(26+7)+3=", "26+(7+3)="}
                            misu = 32
                            prep_la.p_l2_7(dy, dx, st, alu, tt, misu, colo)
                            dx = {350}
                            dy = {40}
                            st = GeneralHelpers.calc_posx(120, 70, 2, 1)
                            alu = GeneralHelpers.calc_posy(390, 40, 2, 1)
                            tt = {"The First Association", "The Second Association"}
                            misu = 12
                            prep_cb.p_c_6(dy, dx, st, alu, misu, tt)
                            ' The expected answer is the second button, because 7+3 makes 10,
                            ' which gives 26+10, while the first grouping gives the harder 33+3.
                            att_risp.att_risposte_c({2}, False)
                        End If
                    Case Is > 1
                        att_risp.att_risposte_c({2}, False)
                End Select
        End Select
    End Sub
    Private Sub esercizio05()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato, stato2
                        stato = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        stato2 = GeneralHelpers.memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            Dim testo1, testo2
                            testo1 = "Even in these two operations, the addends are associated differently. Which is easier to solve?"
                            testo2 = "press the right button."
                            prep_cons.p_cons8(testo1, 100, 18, 12, 1, True, testo2, 3)
                            Dim col1, col2, dx, dy, colo, st, alu, misu
                            col1 = Color.LightCyan
                            col2 = Color.Yellow
                            dx = {250}
                            dy = {70}
                            st = GeneralHelpers.calc_posx(5, 280, 1, 2)
                            alu = GeneralHelpers.calc_posy(210, 55, 1, 2)
                            colo = {col2, col2}
                            Dim tt() As String
                            ' The same layout as esercizio04 is used, but the numbers are chosen
                            ' so that the first grouping is the easier one.
                            tt = {"(26+4)+7=", "26+(4+7)="}
                            misu = 32
                            prep_la.p_l2_7(dy, dx, st, alu, tt, misu, colo)
                            dx = {350}
                            dy = {40}
                            st = GeneralHelpers.calc_posx(120, 70, 2, 1)
                            alu = GeneralHelpers.calc_posy(390, 40, 2, 1)
                            tt = {"The First Association", "The Second Association"}
                            misu = 12
                            prep_cb.p_c_6(dy, dx, st, alu, misu, tt)
                            ' The expected answer is the first button, because 26+4 makes 30,
                            ' which gives 30+7.
                            att_risp.att_risposte_c({1}, False)
                        End If
                    Case Is > 1
                        att_risp.att_risposte_c({1}, False)
                End Select
        End Select
    End Sub
    Private Sub esercizio06()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato, stato2
                        stato = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                        stato2 = GeneralHelpers.memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then
                            Dim testo1, testo2
                            testo1 = "Rewrite the operations in the left column in the right column, associating (with a parenthesis) the addends in the most convenient way, that is, the easiest to solve (see the example)."
                            testo2 = "Immediate error check."
                            prep_cons.p_cons8(testo1, 100, 12, 12, 1, True, testo2, 1)
                            Dim col1, col2, dx, dy, colo, st, alu, misu
                            col1 = Color.LightCyan
                            col2 = Color.Yellow
                            dx = {230}
                            dy = {40}
                            ' This grid has eight rows of two, so operazioni and colo each have 16
                            ' entries, and only the first pair is the example in LightCyan.
                            st = GeneralHelpers.calc_posx(40, 250, 8, 2)
                            alu = GeneralHelpers.calc_posy(110, 55, 8, 2)
                            colo = {col1, col1, col2, col2, col2, col2, col2, col2, col2, col2, col2, col2, col2, col2, col2, col2}
                            Dim operazioni() As String

                            ' Every left cell holds an operation without parentheses, and every
                            ' right cell except the example starts empty. The learner types the
                            ' whole grouped expression and its result.
                            operazioni = {"8+4+6=", "8+(4+6)=18", "18+2+7=", "", "34+18+2=", "", "24+6+12=", "", "18+5+5=", "", "23+12+8=", "", "145+96+4=", "", "195+5+58=", ""}
                            misu = 20
                            prep_tx.p_t_7(dy, dx, st, alu, operazioni, misu, colo)
                            Dim risul
                            ' The positions to check are the seven empty right-hand cells, 4 to
                            ' 16, each paired by position with one entry of risul.
                            dx = {4, 6, 8, 10, 12, 14, 16}
                            ' The expected strings include the parentheses, so the grouping must
                            ' be typed exactly. For example, "18+2+7=" expects "(18+2)+7=27"
                            ' because 18+2 makes 20, and "145+96+4=" expects "145+(96+4)=245"
                            ' because 96+4 makes 100.
                            risul = {"(18+2)+7=27", "34+(18+2)=54", "(24+6)+12=42", "18+(5+5)=28", "23+(12+8)=43", "145+(96+4)=245", "(195+5)+58=258"}
                            attiva_scrivi.att_scrivi_tab_t_3(risul, dx, tt, True)
                        End If
                    ' These lists must stay identical to the ones in the sotto_es 1 branch,
                    ' because later passes re-arm checking without redrawing.
                    Case Is > 1
                        Dim risul
                        Dim dx
                        dx = {4, 6, 8, 10, 12, 14, 16}
                        risul = {"(18+2)+7=27", "34+(18+2)=54", "(24+6)+12=42", "18+(5+5)=28", "23+(12+8)=43", "145+(96+4)=245", "(195+5)+58=258"}
                        attiva_scrivi.att_scrivi_tab_t_3(risul, dx, tt, True)
                End Select
        End Select
    End Sub

End Module
