''' <summary>
''' Builds an addition exercise and a subtraction exercise, each in two steps: a nine-cell table
''' where the pupil types the missing number, then six statements where the pupil clicks the true
''' ones. prep_int resets the shared counters in variabili_public and hands over to
''' ScreenSetup.prep_intervento, while inizio and ritorno_int lead to ritorno, which shows how many
''' exercises remain and dispatches on esercx. Each exercise then branches on ne (the step) and
''' sotto_es (the sub-step). Sub-step 1 draws the display only when memorizza returns "inizio";
''' later sub-steps only register the expected answers again.
''' </summary>
Module IntegerExercises
    'This module contains the teacher's interventions for each exercise.
    'It creates the text and the objects
    'shown on the DISPLAY.

    '-----esercizio 1----sommiamo-----
    Private Sub esercizio01()
        ' ne picks the step: 1 is the fill-in table and 2 is the true-statement buttons. Any other
        ' value draws nothing.
        Select Case variabili_public.ne
            Case 1
                ' Only sub-step 1 builds the display. Any higher sub-step falls to the Case Is > 1
                ' branch, which repeats just the answer registration.
                Select Case variabili_public.sotto_es
                    Case 1
                        Dim num1, num2 As Object
                        ' The two calls differ only in which flag is True, the 12th or the 14th
                        ' argument. Only num1 decides whether the display is built.
                        num1 = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        num2 = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        ' The Object is compared with a string through late binding. For any
                        ' result other than "inizio", sub-step 1 does nothing at all.
                        If num1 = "inizio" Then
                            Dim frase As Object = "Complete the operations in the table by filling in the missing value."
                            Dim frase2 As Object = "Press the 'Enter' key to move to the next box. If the wrong key is pressed, an error is recorded."
                            prep_cons.p_cons8(frase, 100, 18, 12, 5, True, frase2, 1)
                            Dim pos1, pos2, sfx, sfy, fr, grd, col, gr_col, col_lab As Object
                            grd = New Integer() {2}
                            gr_col = New Integer() {1}
                            col = New Color() {Color.Black}
                            ' The font size is scaled by rsh, so the same layout numbers give text
                            ' that fits the current screen scale.
                            fr = New Font() {New Font("arial", 12 * variabili_public.rsh,
                                            FontStyle.Bold)}
                            sfx = New Integer() {140}
                            sfy = New Integer() {40}
                            ' The header labels and the operation boxes share the horizontal
                            ' origin and step (70, 139). The headers start at y 150 and the
                            ' operations at y 190, so the three headers sit above the grid.
                            pos1 = GeneralHelpers.calc_posx(70, 139, 1, 3)
                            pos2 = GeneralHelpers.calc_posy(150, 39, 1, 3)
                            col_lab = New Color() {Color.Orange, Color.LightCyan,
                                  Color.Red}
                            ' The headers label the three columns of the grid. With row-major
                            ' order, items 1, 4 and 7 ask for the sum, items 2, 5 and 8 ask for
                            ' the second addend, and items 3, 6 and 9 ask for the first addend.
                            Dim t As String() = {"Find the sum", "Find the 2nd addend", "Find the 1st addend"}
                            prep_la.p_l(sfy, sfx, t, pos1, pos2, col_lab, fr, grd, gr_col, col)
                            sfx = New Integer() {140}
                            sfy = New Integer() {40}
                            pos1 = GeneralHelpers.calc_posx(70, 139, 3, 3)
                            pos2 = GeneralHelpers.calc_posy(190, 39, 3, 3)
                            Dim y, y3 As Object
                            ' ".." marks the blank the pupil fills. For example, " ..+4=6" sits in
                            ' the third column, and its expected value is "2".
                            Dim tx As String() = ({" 7+4=..", " 5+..=5", " ..+4=6",
                                              " 8+0=..", " 12+..=14", " ..+15=16",
                                              " 0+17=..", " 38+..=40", " ..+25=26"})
                            y = New Color() {Color.Yellow}
                            y3 = 18
                            prep_tx.p_t_7(sfy, sfx, pos1, pos2, tx, y3, y)
                            ' Expected answers, in the same order as tx. For example, 7+4 gives
                            ' "11", and ..+15=16 gives "1".
                            Dim tt As String() = ({"11", "0", "2", "8", "2", "1", "17", "2", "1"})
                            Dim t1 = New Integer() {1, 2, 3, 4, 5, 6, 7, 8, 9}
                            ' Each entry is the text of the operation that follows the blank. For
                            ' " 5+..=5" it is "=5", and it is empty when the blank ends the
                            ' operation, as in " 7+4=..".
                            Dim t2 = New String() {"", "=5", "+4=6", "", "=14", "+15=16", "", "=40", "+25=26"}
                            Dim t3 = New Integer() {2, 2, 2, 2, 2, 2, 2, 2, 2}
                            ' The local tt holds the expected answers, and variabili_public.tt is
                            ' a separate shared value passed alongside it. t1 numbers the nine
                            ' cells from 1 to 9.
                            attiva_scrivi.att_scrivi_tab_mezzo_t_6(tt, t1, variabili_public.tt, t2, t3, True)

                        End If
                    Case Is > 1
                        ' The answer arrays here must stay identical to the ones in the sub-step 1
                        ' branch. Otherwise later sub-steps would check the pupil against
                        ' different values than those registered first.
                        Dim tt As String() = ({"11", "0", "2", "8", "2", "1", "17", "2", "1"})
                        Dim t1 = New Integer() {1, 2, 3, 4, 5, 6, 7, 8, 9}
                        Dim t2 = New String() {"", "=5", "+4=6", "", "=14", "+15=16", "", "=40", "+25=26"}
                        Dim t3 = New Integer() {2, 2, 2, 2, 2, 2, 2, 2, 2}
                        attiva_scrivi.att_scrivi_tab_mezzo_t_6(tt, t1, variabili_public.tt, t2, t3, True)
                End Select
            Case 2
                Select Case variabili_public.sotto_es
                    Case 1
                        '-----------distribuisce-verifica-scrive-nuovi dati
                        Dim num1, num2 As Object
                        num1 = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        num2 = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If num1 = "inizio" Then
                            Dim frase As Object = "After thinking carefully, click on the statements that are true."
                            Dim frase2 As Object = "Click the buttons that contain correct statements."
                            prep_cons.p_cons8(frase, 100, 18, 12, 5, True, frase2, 1)
                            Dim f0, f1, f2, f3, f4, f5 As Object
                            f0 = "In addition, the sum is never smaller" &
                            " than one of the addends."
                            f1 = "In addition, the sum can be equal to" &
                            " one of the addends."
                            f2 = "In addition, the sum is always greater than " &
                                "one of the addends (0+0=0)."
                            f3 = "In addition, an addend is never greater than" &
                                " the sum."
                            f4 = "The first addend is always greater than the second."
                            f5 = "Adding 0 to another number does not change the number."
                            Dim fr(5), sfx, sfy, tx, ty, col, t As Object
                            ' Six fonts, one per statement in t. Only fr(2), used by the third
                            ' statement, is size 10 rather than 12.
                            fr(0) = New Font("arial", 12 * variabili_public.rsh,
                            FontStyle.Bold)
                            fr(1) = New Font("arial", 12 * variabili_public.rsh,
                            FontStyle.Bold)
                            fr(2) = New Font("arial", 10 * variabili_public.rsh,
                                            FontStyle.Bold)
                            fr(3) = New Font("arial", 12 * variabili_public.rsh,
                                            FontStyle.Bold)
                            fr(4) = New Font("arial", 12 * variabili_public.rsh,
                                            FontStyle.Bold)
                            fr(5) = New Font("arial", 12 * variabili_public.rsh,
                                            FontStyle.Bold)
                            sfy = New Integer() {540}
                            sfx = New Integer() {30}
                            tx = GeneralHelpers.calc_posx(10, 70, 6, 1)
                            ty = GeneralHelpers.calc_posy(350, 30, 6, 1)
                            col = New Color() {Color.DarkGray}
                            ' The order of t sets the button numbers used by att_risposte_c: f0 is
                            ' button 1 and f5 is button 6.
                            t = New Object() {f0, f1, f2, f3, f4, f5}
                            prep_cb.p_c(sfx, sfy, t, tx, ty, col, fr)
                            ' The list holds the 1-based positions of the true statements. f2 is
                            ' false because 0+0=0 is not greater than an addend, and f4 is false
                            ' because in 2+5 the first addend is smaller. That leaves 1, 2, 4 and
                            ' 6.
                            att_risp.att_risposte_c({1, 2, 4, 6}, False)
                        End If
                    Case Is > 1
                        ' This must repeat the same correct set as the sub-step 1 branch.
                        att_risp.att_risposte_c({1, 2, 4, 6}, False)
                End Select
        End Select

    End Sub
    '-----esercizio 2----sottriamo-----
    Private Sub esercizio02()
        Select Case variabili_public.ne
            Case 1
                Select Case variabili_public.sotto_es
                    Case 1
                        Dim num1, num2 As Object
                        num1 = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        num2 = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If num1 = "inizio" Then
                            Dim frase As Object = "Complete the operations in the table by filling in the missing value."
                            Dim frase2 As Object = "Press the 'Enter' key to move to the next box. If the wrong key is pressed, an error is recorded."
                            prep_cons.p_cons8(frase, 100, 18, 12, 5, True, frase2, 1)
                            Dim pos1, pos2, sfx, sfy, fr, grd, col, gr_col, col_lab As Object
                            grd = New Integer() {2}
                            gr_col = New Integer() {1}
                            col = New Color() {Color.Black}
                            fr = New Font() {New Font("arial", 12 * variabili_public.rsh,
                                            FontStyle.Bold)}
                            sfx = New Integer() {140}
                            sfy = New Integer() {40}
                            pos1 = GeneralHelpers.calc_posx(70, 139, 1, 3)
                            pos2 = GeneralHelpers.calc_posy(150, 39, 1, 3)
                            col_lab = New Color() {Color.Orange, Color.LightCyan,
                                  Color.Red}
                            ' The columns ask, in order, for the remainder, the subtrahend and the
                            ' minuend, matching the positions of the blanks in tx.
                            Dim t As String() = {"Find the remainder", "Find the subtrahend", "Find the minuend"}
                            prep_la.p_l(sfy, sfx, t, pos1, pos2, col_lab, fr, grd, gr_col, col)
                            sfx = New Integer() {140}
                            sfy = New Integer() {40}
                            pos1 = GeneralHelpers.calc_posx(70, 139, 3, 3)
                            pos2 = GeneralHelpers.calc_posy(190, 39, 3, 3)
                            Dim y, y3 As Object
                            ' The layout matches the addition grid. Column 1 ends with "=..",
                            ' column 2 has the blank after the minus sign, and column 3 has the
                            ' blank first.
                            Dim tx As String() = ({" 7-4=..", " 5-..=5", " ..-4=2",
                                              " 8-0=..", " 12-..=10", " ..-1=16",
                                              " 18-17=..", " 38-..=36", " ..-5=2"})
                            y = New Color() {Color.Yellow}
                            y3 = 18
                            prep_tx.p_t_7(sfy, sfx, pos1, pos2, tx, y3, y)

                            ' Expected values in tx order. For example, 7-4 gives "3", ..-1=16
                            ' gives "17", and 18-17 gives "1".
                            Dim tt As String() = ({"3", "0", "6", "8", "2", "17", "1", "2", "7"})
                            Dim t1 = New Integer() {1, 2, 3, 4, 5, 6, 7, 8, 9}
                            ' As in the addition table, each entry is the text after the blank.
                            ' For example, " 12-..=10" gives "=10".
                            Dim t2 = New String() {"", "=5", "-4=2", "", "=10", "-1=16", "", "=36", "-5=2"}
                            Dim t3 = New Integer() {2, 2, 2, 2, 2, 2, 2, 2, 2}
                            attiva_scrivi.att_scrivi_tab_mezzo_t_6(tt, t1, variabili_public.tt, t2, t3, True)

                        End If
                    Case Is > 1
                        ' These arrays must stay the same as in the sub-step 1 branch so that both
                        ' passes check the same answers.
                        Dim tt As String() = ({"3", "0", "6", "8", "2", "17", "1", "2", "7"})
                        Dim t1 = New Integer() {1, 2, 3, 4, 5, 6, 7, 8, 9}
                        Dim t2 = New String() {"", "=5", "-4=2", "", "=10", "-1=16", "", "=36", "-5=2"}
                        Dim t3 = New Integer() {2, 2, 2, 2, 2, 2, 2, 2, 2}
                        attiva_scrivi.att_scrivi_tab_mezzo_t_6(tt, t1, variabili_public.tt, t2, t3, True)

                End Select
            Case 2
                Select Case variabili_public.sotto_es
                    Case 1
                        '-----------distribuisce-verifica-scrive-nuovi dati
                        Dim num1, num2 As Object
                        num1 = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        num2 = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If num1 = "inizio" Then
                            Dim frase As Object = "After thinking carefully, click on the statements that are true."
                            Dim frase2 As Object = "Click the buttons that contain correct statements."
                            prep_cons.p_cons8(frase, 100, 18, 12, 5, True, frase2, 1)
                            Dim f0, f1, f2, f3, f4, f5 As Object
                            f0 = "In subtraction, the difference is never greater" &
                            " than the minuend."
                            f1 = "In subtraction, the difference can be equal" &
                            " to the minuend."
                            f2 = "In subtraction, the difference is always smaller than " &
                                "the " &
                                "minuend."
                            f3 = "In subtraction, the minuend is never smaller" &
                                " than the difference."
                            f4 = "In subtraction, the minuend is never smaller" &
                                " than the subtrahend."
                            f5 = "Subtracting 0 from a number does not change the number."
                            Dim fr(5), sfx, sfy, tx, ty, col, t As Object
                            fr(0) = New Font("arial", 12 * variabili_public.rsh,
                             FontStyle.Bold)
                            fr(1) = New Font("arial", 12 * variabili_public.rsh,
                             FontStyle.Bold)
                            fr(2) = New Font("arial", 10 * variabili_public.rsh,
                                            FontStyle.Bold)
                            fr(3) = New Font("arial", 12 * variabili_public.rsh,
                                      FontStyle.Bold)
                            fr(4) = New Font("arial", 12 * variabili_public.rsh,
                                      FontStyle.Bold)
                            fr(5) = New Font("arial", 12 * variabili_public.rsh,
                                      FontStyle.Bold)
                            sfy = New Integer() {540}
                            sfx = New Integer() {30}
                            tx = GeneralHelpers.calc_posx(10, 70, 6, 1)
                            ty = GeneralHelpers.calc_posy(350, 30, 6, 1)
                            col = New Color() {Color.DarkGray}
                            ' Button numbering follows this order, from f0 as 1 to f5 as 6.
                            t = New Object() {f0, f1, f2, f3, f4, f5}
                            prep_cb.p_c(sfx, sfy, t, tx, ty, col, fr)
                            ' Only f2 is false, since subtracting 0 leaves the difference equal to
                            ' the minuend. So the true positions are 1, 2, 4, 5 and 6.
                            att_risp.att_risposte_c({1, 2, 4, 5, 6}, False)
                        End If
                    Case Is > 1
                        ' This must match the correct set registered in the sub-step 1 branch.
                        att_risp.att_risposte_c({1, 2, 4, 5, 6}, False)
                End Select
        End Select

    End Sub
    '-----esercizio 3----completiamo _somma_e_sotrazione
    Private Sub esercizio03()

    End Sub
    '-----esercizio 4----lavoriamo_su_somme_fino_a_20
    Private Sub esercizio04()

    End Sub
    '-----esercizio 5----lavoriamo_su_sottrazioni_fino_a_20
    Private Sub esercizio05()

    End Sub
    '-----esercizio 6----con_nuovo_zero_sottrazioni
    Private Sub esercizio06()

    End Sub
    '-----esercizio 7----addizioni_e_sottrazioni_con_nuovo
    Private Sub esercizio07()

    End Sub
    '-----esercizio 8----addizioni_e_sottrazioni_con_nuovo
    Private Sub esercizio08()

    End Sub
    '-----esercizio 9----moltiplicazioni
    Private Sub esercizio09()

    End Sub
    '-----esercizio 10----divisioni_2_adiviso_10
    Private Sub esercizio10()

    End Sub
    '-----esercizio 11----divisioni_da_zero_a_4
    Private Sub esercizio11()

    End Sub
    '-----esercizio 12----divisioni
    Private Sub esercizio12()

    End Sub

    '---------this part is always the same 
    'ritorno viene attivata nel menu inferiore da menu
    Public Sub inizio()
        ' The visibility of the rit control selects the path. When it is hidden, the screen is set
        ' up from scratch. When it is shown, everything is unloaded and the current exercise is
        ' redrawn.
        Select Case MainForm.rit.Visible
            Case False
                ScreenSetup.p_schermo()
            Case True
                ' n_intervento is reset before scarica_tutto, so the redraw starts from the first
                ' intervention.
                variabili_public.n_intervento = 0
                GeneralHelpers.scarica_tutto()
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' Sets the exercise state to its starting values. ScreenSetup.prep_intervento must run last,
    ''' after every counter is in place.
    ''' </summary>
    Public Sub prep_int()
        'per indicare se gia' eseguito almeno una volta (=1)
        variabili_public.eserc(1) = 2

        'inserisce i dati specifici per preparare l' esercizio
        'prepara sotto esercizio
        variabili_public.eserc(2) = 2
        'prepara numero sotto sotto esercizio
        variabili_public.eserc(3) = 0
        variabili_public.eserc(4) = 0
        'prepara gli sfondi
        variabili_public.eserc(5) = 0
        'prepara i quadretti bianchi
        variabili_public.eserc(6) = 0
        'prepara titolo a sx
        variabili_public.eserc(7) = 0
        'tit a dx
        variabili_public.eserc(8) = 0
        'prepara txt all' interno
        variabili_public.eserc(9) = 0
        'prepara linee.
        variabili_public.eserc(10) = 0
        'prepara finestre* 
        variabili_public.eserc(11) = 0
        'prepara palline 
        variabili_public.eserc(12) = 0
        ' ult_eserc is the last exercise number. ritorno subtracts esercx from it to show how many
        ' exercises remain.
        variabili_public.ult_eserc = 2
        ' esercx, ne and sotto_es are all set to 1, so the first call to ritorno shows the first
        ' step of esercizio01.
        variabili_public.esercx = 1 ' first exercise
        variabili_public.ne = 1  ' first step
        variabili_public.sotto_es = 1
        variabili_public.sotto_sotto_es = 1
        variabili_public.numi = 0
        ' Runs after all the fields above are set, so it sees the reset state.
        ScreenSetup.prep_intervento()
    End Sub
    Public Sub ritorno_int()
        ' A public entry point to the private ritorno, so callers outside the module can redraw
        ' the current exercise.
        ritorno()
    End Sub
    Private Sub ritorno()
        ' The count shown is ult_eserc - esercx. With ult_eserc = 2, it reads 1 during exercise 1
        ' and 0 during exercise 2. The integer is converted implicitly to the label's text.
        MainForm.conta_es.Text = variabili_public.ult_eserc - variabili_public.esercx
        ' Only esercx 1 and 2 draw anything. Values 3 to 12 return at once, and any other value
        ' matches no case, so adding an exercise needs a branch here and a matching ult_eserc.
        Select Case variabili_public.esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
            Case 3
                Exit Sub
            Case 4
                Exit Sub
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
