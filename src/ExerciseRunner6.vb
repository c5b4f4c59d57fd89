' Holds the twelve addition exercises that ritorno picks by esercx; each reads the shared values
' ne and sotto_es to decide what to draw and which expected answer to pass on. Exercises 1 to 6
' have two stages: with ne = 1 they give the first addend to p_blocchi_1, show the expression
' through p_t_7 and pass the sum to att_blocc_mod_ok; with ne = 2 they pass the same sum as text
' to att_scrivi_etich_t_3b. Exercises 7 to 12 have only the ne = 1 stage, laying out a column
' addition with p_operaz and passing the answer digits to att_operaz. In every exercise the screen
' is built only when sotto_es = 1 and the first memorizza call returns "inizio"; when sotto_es > 1
' only the answer call is repeated with the same values.
Partial Module ExerciseRunner6
    ''' <summary>
    ''' Reached when esercx = 1: 39 + 23 = 62, where the ones give 9 + 3 = 12 and carry a ten, so 3
    ''' + 2 + 1 = 6 tens; both stages expect 62.
    ''' </summary>
    Private Sub esercizio01()
        ' ne picks the stage, 1 for the blocks and 2 for typing the result; any other value, and
        ' likewise a sotto_es of 0 or below, leaves the call doing nothing.
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim stato As Object
                ' The two memorizza calls differ only in which optional argument is True, the
                ' twelfth here and the fourteenth next; only this first result decides whether the
                ' setup runs.
                stato = memorizza(, , , , , , , , , , , True)
                Dim stato_view As Object
                stato_view = memorizza(, , , , , , , , , , , , , True)
                ' Late-bound comparison on Object values: the setup runs only when memorizza
                ' returned "inizio", and any other result skips both the drawing and the answer
                ' call.
                If stato = "inizio" Then
                    Dim cons_testo_first As Object = "Add 23 to the number represented by the blocks and then press 'Enter'. You can add the ones place first and then the tens place, or vice versa."
                    Dim cons_testo_on_click_blocc As Object = spieg_blocc_mod_ok
                    p_cons8(cons_testo_first, 80, 14, 12, 0, True, cons_testo_on_click_blocc, 1)
                    ' The blocks start from the first addend, 39; adding 23 to them must reach the
                    ' 62 passed to att_blocc_mod_ok below.
                    p_blocchi_1(39)
                    ' w, x, y, z, txx and cols each hold one element, so index 0 of every array
                    ' describes the same single item given to p_t_7.
                    Dim w() As Integer = {200}
                    Dim x() As Integer = {45}
                    Dim y() As Integer = {10}
                    Dim z() As Integer = {550}
                    Dim cols() As Color = {Color.Yellow}
                    Dim txx() As String = {"39+23="}
                    Dim stx As Object
                    stx = 24
                    p_t_7(x, w, y, z, txx, stx, cols)
                    tt(1).Enabled = False
                    ' The expected sum appears four times in this method: here, in the sotto_es >
                    ' 1 branch and twice as the string "62" below; changing the addition means
                    ' changing all of them together with the text.
                    att_blocc_mod_ok(62, False)
                End If
            ElseIf sotto_es > 1 Then
                ' Later sub-steps skip memorizza and all drawing and only repeat the answer call,
                ' so this 62 must equal the one in the setup above.
                att_blocc_mod_ok(62, False)
            End If
        ElseIf ne = 2 Then
            ' The ne = 2 stage draws no blocks; it shows its message through p_cons3 and waits for
            ' the typed answer.
            If sotto_es = 1 Then
                Dim stato, stato_view As Object
                ' This stage is gated the same way, on the first memorizza result being "inizio".
                stato = memorizza(, , , , , , , , , , , True)
                stato_view = memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Dim cons_testo_first As Object = "Complete the card by entering the result."
                    p_cons3(cons_testo_first, spieg_scrivi_etich_t_3b, 3)
                    ' Here the sum goes as the string "62" with arguments 1 and False, while the
                    ' blocks stage passes the Integer 62.
                    att_scrivi_etich_t_3b("62", 1, False)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_t_3b("62", 1, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reached when esercx = 2: 128 + 23 = 151, where 8 + 3 = 11 carries a ten and 2 + 2 + 1 = 5
    ''' tens, with the 1 hundred unchanged.
    ''' </summary>
    Private Sub esercizio02()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim stato, stato_view As Object
                stato = memorizza(, , , , , , , , , , , True)
                stato_view = memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Dim cons_testo_first As Object = "Using the arithmetic blocks, perform the addition problem written on the card."
                    Dim cons_testo_on_click_blocc As Object = spieg_blocc_mod_ok
                    p_cons8(cons_testo_first, 80, 14, 12, 0, True, cons_testo_on_click_blocc, 1)
                    ' Blocks start from 128, so the 23 added must bring them to the 151 below.
                    p_blocchi_1(128)
                    Dim w() As Integer = {200}
                    Dim x() As Integer = {45}
                    Dim y() As Integer = {10}
                    Dim z() As Integer = {550}
                    Dim cols() As Color = {Color.Yellow}
                    Dim txx() As String = {"128+23="}
                    Dim stx As Object
                    stx = 24
                    p_t_7(x, w, y, z, txx, stx, cols)
                    tt(1).Enabled = False
                    ' 151 must match the txx text "128+23=" and the string "151" in the ne = 2
                    ' stage.
                    att_blocc_mod_ok(151, False)
                End If
            ElseIf sotto_es > 1 Then
                att_blocc_mod_ok(151, False)
            End If
        ElseIf ne = 2 Then
            If sotto_es = 1 Then
                Dim stato, stato_view As Object
                stato = memorizza(, , , , , , , , , , , True)
                stato_view = memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Dim cons_testo_first As Object = "Complete the card by entering the result."
                    p_cons3(cons_testo_first, spieg_scrivi_etich_t_3b, 3)
                    ' Same sum as text; the sotto_es > 1 branch below repeats it unchanged.
                    att_scrivi_etich_t_3b("151", 1, False)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_t_3b("151", 1, False)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Reached when esercx = 3: 182 + 43 = 225, with no carry in the ones (2 + 3 = 5) but 8 + 4 =
    ''' 12 tens carrying a hundred, so 1 + 1 = 2 hundreds.
    ''' </summary>
    Private Sub esercizio03()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim stato, stato_view As Object
                stato = memorizza(, , , , , , , , , , , True)
                stato_view = memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Dim cons_testo_first As Object = "Using the arithmetic blocks, perform the addition problem written on the card. This addition function changes the tens and hundreds numbers."
                    Dim cons_testo_on_click_blocc As Object = spieg_blocc_mod_ok
                    p_cons8(cons_testo_first, 80, 14, 12, 0, True, cons_testo_on_click_blocc, 1)
                    ' Blocks start from 182, the first addend of the expression text.
                    p_blocchi_1(182)
                    Dim w() As Integer = {200}
                    Dim x() As Integer = {45}
                    Dim y() As Integer = {10}
                    Dim z() As Integer = {550}
                    Dim cols() As Color = {Color.Yellow}
                    Dim txx() As String = {"182+43="}
                    Dim stx As Object
                    stx = 24
                    p_t_7(x, w, y, z, txx, stx, cols)
                    tt(1).Enabled = False
                    ' 225 must agree with "182+43=" above and with "225" in both ne = 2 calls.
                    att_blocc_mod_ok(225, False)
                End If
            ElseIf sotto_es > 1 Then
                att_blocc_mod_ok(225, False)
            End If
        ElseIf ne = 2 Then
            If sotto_es = 1 Then
                Dim stato, stato_view As Object
                stato = memorizza(, , , , , , , , , , , True)
                stato_view = memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Dim cons_testo_first As Object = "Complete the card by entering the result."
                    p_cons3(cons_testo_first, spieg_scrivi_etich_t_3b, 3)
                    att_scrivi_etich_t_3b("225", 1, False)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_t_3b("225", 1, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reached when esercx = 4: 188 + 45 = 233 carries twice, 8 + 5 = 13 giving a ten and 8 + 4 + 1
    ''' = 13 giving a hundred, then 1 + 1 = 2, as the message text says.
    ''' </summary>
    Private Sub esercizio04()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim stato, stato_view As Object
                stato = memorizza(, , , , , , , , , , , True)
                stato_view = memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Dim cons_testo_first As Object = "Using the arithmetic blocks, perform the addition problem shown on the card. This addition involves two changes: the change between units and tens and between tens and hundreds."
                    Dim cons_testo_on_click_blocc As Object = spieg_blocc_mod_ok
                    p_cons8(cons_testo_first, 80, 14, 12, 0, True, cons_testo_on_click_blocc, 1)
                    ' Only the first addend is passed here; 45 appears only in the txx text.
                    p_blocchi_1(188)
                    Dim w() As Integer = {200}
                    Dim x() As Integer = {45}
                    Dim y() As Integer = {10}
                    Dim z() As Integer = {550}
                    Dim cols() As Color = {Color.Yellow}
                    Dim txx() As String = {"188+45="}
                    Dim stx As Object
                    stx = 24
                    p_t_7(x, w, y, z, txx, stx, cols)
                    tt(1).Enabled = False
                    ' 233 is repeated in the sotto_es > 1 branch and as text in the ne = 2 stage.
                    att_blocc_mod_ok(233, False)
                End If
            ElseIf sotto_es > 1 Then
                att_blocc_mod_ok(233, False)
            End If
        ElseIf ne = 2 Then
            If sotto_es = 1 Then
                Dim stato, stato_view As Object
                stato = memorizza(, , , , , , , , , , , True)
                stato_view = memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Dim cons_testo_first As Object = "Complete the card by entering the result."
                    p_cons3(cons_testo_first, spieg_scrivi_etich_t_3b, 3)
                    att_scrivi_etich_t_3b("233", 1, False)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_t_3b("233", 1, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reached when esercx = 5: 379 + 45 = 424, with 9 + 5 = 14, 7 + 4 + 1 = 12 and 3 + 1 = 4,
    ''' reusing exercise 4's message text for a second double carry.
    ''' </summary>
    Private Sub esercizio05()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim stato, stato_view As Object
                stato = memorizza(, , , , , , , , , , , True)
                stato_view = memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Dim cons_testo_first As Object = "Using the arithmetic blocks, perform the addition problem shown on the card. This addition involves two changes: the change between units and tens and between tens and hundreds."
                    Dim cons_testo_on_click_blocc As Object = spieg_blocc_mod_ok
                    ' The fifth argument of p_cons8 is 1 here and in exercise 6, 0 in exercises 1
                    ' to 4 and 2 in exercises 7 to 12.
                    p_cons8(cons_testo_first, 80, 14, 12, 1, True, cons_testo_on_click_blocc, 1)
                    p_blocchi_1(379)
                    Dim w() As Integer = {200}
                    Dim x() As Integer = {45}
                    Dim y() As Integer = {10}
                    Dim z() As Integer = {550}
                    Dim cols() As Color = {Color.Yellow}
                    Dim txx() As String = {"379+45="}
                    Dim stx As Object
                    stx = 24
                    p_t_7(x, w, y, z, txx, stx, cols)
                    tt(1).Enabled = False
                    ' 424 must match "379+45=" and the "424" strings of the ne = 2 stage.
                    att_blocc_mod_ok(424, False)
                End If
            ElseIf sotto_es > 1 Then
                att_blocc_mod_ok(424, False)
            End If
        ElseIf ne = 2 Then
            If sotto_es = 1 Then
                Dim stato, stato_view As Object
                stato = memorizza(, , , , , , , , , , , True)
                stato_view = memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Dim cons_testo_first As Object = "Complete the card by entering the result."
                    p_cons3(cons_testo_first, spieg_scrivi_etich_t_3b, 3)
                    att_scrivi_etich_t_3b("424", 1, False)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_t_3b("424", 1, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reached when esercx = 6: 488 + 245 = 733, with 8 + 5 = 13, 8 + 4 + 1 = 13 and 4 + 2 + 1 = 7;
    ''' the only exercise from 1 to 6 whose second addend has three digits.
    ''' </summary>
    Private Sub esercizio06()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim stato, stato_view As Object
                stato = memorizza(, , , , , , , , , , , True)
                stato_view = memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Dim cons_testo_first As Object = "Using the arithmetic blocks, perform the addition problem shown on the card. This addition involves two changes: the change between units and tens and between tens and hundreds."
                    Dim cons_testo_on_click_blocc As Object = spieg_blocc_mod_ok
                    p_cons8(cons_testo_first, 80, 14, 12, 1, True, cons_testo_on_click_blocc, 1)
                    ' Blocks start from 488, and adding 245 must reach the 733 passed below and in
                    ' the other three answer calls.
                    p_blocchi_1(488)
                    Dim w() As Integer = {200}
                    Dim x() As Integer = {45}
                    Dim y() As Integer = {10}
                    Dim z() As Integer = {550}
                    Dim cols() As Color = {Color.Yellow}
                    Dim txx() As String = {"488+245="}
                    Dim stx As Object
                    stx = 24
                    p_t_7(x, w, y, z, txx, stx, cols)
                    tt(1).Enabled = False
                    att_blocc_mod_ok(733, False)
                End If
            ElseIf sotto_es > 1 Then
                ' As in the other exercises, later sub-steps only repeat the answer call with 733.
                att_blocc_mod_ok(733, False)
            End If
        ElseIf ne = 2 Then
            If sotto_es = 1 Then
                Dim stato, stato_view As Object
                stato = memorizza(, , , , , , , , , , , True)
                stato_view = memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Dim cons_testo_first As Object = "Complete the card by entering the result."
                    p_cons3(cons_testo_first, spieg_scrivi_etich_t_3b, 3)
                    att_scrivi_etich_t_3b("733", 1, False)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_etich_t_3b("733", 1, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reached when esercx = 7: the column form of 39 + 23 = 62 from exercise 1, with only an ne =
    ''' 1 stage, so ne = 2 or any other value does nothing here.
    ''' </summary>
    Private Sub esercizio07()
        Dim stato As Object
        ' In exercises 7 to 12 stato holds ne and stato_view holds sotto_es, while the memorizza
        ' results go to oggetto and azione, so these names do not hold what they hold in exercises
        ' 1 to 6.
        stato = ne
        If stato = 1 Then
            Dim stato_view As Object
            stato_view = sotto_es
            If stato_view = 1 Then
                Dim oggetto, azione As Object
                oggetto = memorizza(, , , , , , , , , , , True)
                azione = memorizza(, , , , , , , , , , , , , True)
                ' Setup and the first answer call run only when the twelfth-argument memorizza
                ' call returned "inizio".
                If oggetto = "inizio" Then
                    Dim cons_stringa_testo_regola_att As Object = "Perform this addition. This addition has a tens carryover, that is, you have to change 10 ones into a ten, mentally carry it back to the tens column, and add it to the other tens."
                    Dim cons_stringa_testo_on_click As Object = spieg_operaz
                    p_cons8(cons_stringa_testo_regola_att, 120, 16, 12, 2, True, cons_stringa_testo_on_click, 1)
                    ' Each entry of the expression pairs with the same index of the x and y
                    ' arrays: row 2 holds 3, 9 and + in columns 2 to 4, row 3 holds 2, 3 and = in
                    ' the same columns, so tens sit under tens and ones under ones, and all three
                    ' arrays have six entries.
                    Dim cons_stringa_espress_att() As String = {"3", "9", "+", "2", "3", "="}
                    Dim cons_Pos_x_espress() As Integer = {2, 3, 4, 2, 3, 4}
                    Dim cons_pos_y_espress() As Integer = {2, 2, 2, 3, 3, 3}
                    ' Single-element arrays holding 2, 4 and 3; the 3 matches the rightmost digit
                    ' column of this two-digit layout, while exercises 8 to 12, whose digits reach
                    ' column 4, pass 4.
                    Dim cons_vet_x_eq_espress() As Integer = {2}
                    Dim cons_vet_y_eq_espress() As Integer = {4}
                    Dim cons_vet_x_eq_up_espress() As Integer = {3}
                    Dim cons_testo_verde As Object = 1
                    Dim cons_y_riga_primo_eq_espress, cons_spazz As Object
                    cons_y_riga_primo_eq_espress = 18
                    Dim cons_num_cifre_sopra As Object
                    ' cons_spazz is 5 here and 6 in exercises 8 to 12, whose expression spans one
                    ' more column; the sotto_es > 1 branch repeats the 5.
                    cons_spazz = 5
                    cons_num_cifre_sopra = 5
                    p_operaz(300, 250, 30, 30, cons_spazz, cons_num_cifre_sopra, cons_stringa_espress_att, cons_Pos_x_espress, cons_pos_y_espress, cons_vet_x_eq_espress, cons_vet_y_eq_espress, cons_vet_x_eq_up_espress, cons_y_riga_primo_eq_espress, cons_testo_verde)
                    ' Answer digits run from the ones column leftward: "2" at column 3 and "6" at
                    ' column 2, both on row 4 below the expression, read as 62. Each digit needs
                    ' an x and a y entry at the same index.
                    Dim stato_risp_att() As String = {"2", "6"}
                    Dim stato_pos_x_risp() As Integer = {3, 2}
                    Dim Stato_pos_y_risp() As Integer = {4, 4}
                    ' Dim with an upper bound of 0 makes one-element arrays; the two Integer
                    ' arrays keep the default 0, and the Object array receives the prompt string
                    ' next.
                    Dim view_vet_x_eq_risp(0) As Integer
                    Dim view_vet_y_eq_risp(0) As Object
                    Dim view_vet_x_eq_up_risp(0) As Integer
                    Dim stringa_risp As Object
                    stringa_risp = "Write the result"
                    view_vet_y_eq_risp(0) = stringa_risp
                    ' att_operaz gets the same cons_spazz, cons_num_cifre_sopra and
                    ' cons_testo_verde values that p_operaz received above.
                    att_operaz(stato_risp_att, stato_pos_x_risp, Stato_pos_y_risp, view_vet_x_eq_risp, view_vet_y_eq_risp, view_vet_x_eq_up_risp, cons_spazz, cons_num_cifre_sopra, cons_testo_verde)
                End If
            ElseIf stato_view > 1 Then
                ' The answer arrays are locals of the first branch, so later sub-steps rebuild
                ' them; every value here must stay identical to the setup, or sub-steps after the
                ' first would pass att_operaz a different answer. p_operaz is not called again.
                Dim view_vet_x_eq_up_risp(0), view_vet_x_eq_risp(0) As Integer
                Dim cons_testo_verde As Object = 1
                Dim cons_spazz As Object = 5
                Dim cons_num_cifre_sopra As Object = 5
                Dim stringa_risp As Object = "Write the result"
                Dim view_vet_y_eq_risp(0) As Object
                view_vet_y_eq_risp(0) = stringa_risp
                Dim stato_risp_att() As String = {"2", "6"}
                Dim stato_pos_x_risp() As Integer = {3, 2}
                Dim Stato_pos_y_risp() As Integer = {4, 4}

                att_operaz(stato_risp_att, stato_pos_x_risp, Stato_pos_y_risp, view_vet_x_eq_risp, view_vet_y_eq_risp, view_vet_x_eq_up_risp, cons_spazz, cons_num_cifre_sopra, cons_testo_verde)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reached when esercx = 8: column form of 128 + 23 = 151 from exercise 2.
    ''' </summary>
    Private Sub esercizio08()
        Dim stato As Object
        stato = ne
        If stato = 1 Then
            Dim stato_view As Object
            stato_view = sotto_es
            If stato_view = 1 Then
                Dim oggetto, azione As Object

                oggetto = memorizza(, , , , , , , , , , , True)
                azione = memorizza(, , , , , , , , , , , , , True)
                If oggetto = "inizio" Then
                    Dim cons_stringa_testo_regola_att As Object = "Do this addition. This addition also involves carrying a ten."
                    Dim cons_stringa_testo_on_click As Object = spieg_operaz
                    p_cons8(cons_stringa_testo_regola_att, 120, 16, 12, 2, True, cons_stringa_testo_on_click, 1)
                    ' 128 and + fill columns 2 to 5 of row 2, while 23 and = take columns 3 to 5
                    ' of row 3, one column to the right, so the 2 and 3 sit under the 2 and 8.
                    Dim cons_stringa_espress_att() As String = {"1", "2", "8", "+", "2", "3", "="}
                    Dim cons_Pos_x_espress() As Integer = {2, 3, 4, 5, 3, 4, 5}
                    Dim cons_pos_y_espress() As Integer = {2, 2, 2, 2, 3, 3, 3}
                    Dim cons_vet_x_eq_espress() As Integer = {2}
                    Dim cons_vet_y_eq_espress() As Integer = {4}
                    Dim cons_vet_x_eq_up_espress() As Integer = {4}
                    Dim cons_testo_verde As Object = 1
                    Dim cons_y_riga_primo_eq_espress, cons_spazz As Object
                    cons_y_riga_primo_eq_espress = 18
                    Dim cons_num_cifre_sopra As Object
                    cons_spazz = 6
                    cons_num_cifre_sopra = 5
                    p_operaz(300, 250, 30, 30, cons_spazz, cons_num_cifre_sopra, cons_stringa_espress_att, cons_Pos_x_espress, cons_pos_y_espress, cons_vet_x_eq_espress, cons_vet_y_eq_espress, cons_vet_x_eq_up_espress, cons_y_riga_primo_eq_espress, cons_testo_verde)
                    ' Right to left: 1 at column 4, 5 at column 3, 1 at column 2, giving 151
                    ' across three columns.
                    Dim stato_risp_att() As String = {"1", "5", "1"}
                    Dim stato_pos_x_risp() As Integer = {4, 3, 2}
                    Dim Stato_pos_y_risp() As Integer = {4, 4, 4}
                    Dim view_vet_x_eq_risp(0) As Integer
                    Dim view_vet_y_eq_risp(0) As Object
                    Dim view_vet_x_eq_up_risp(0) As Integer
                    Dim stringa_risp As Object
                    stringa_risp = "Write the result"
                    view_vet_y_eq_risp(0) = stringa_risp
                    att_operaz(stato_risp_att, stato_pos_x_risp, Stato_pos_y_risp, view_vet_x_eq_risp, view_vet_y_eq_risp, view_vet_x_eq_up_risp, cons_spazz, cons_num_cifre_sopra, cons_testo_verde)
                End If
            ElseIf stato_view > 1 Then
                ' Repeats the setup values for later sub-steps, with cons_spazz 6 and three answer
                ' digits.
                Dim view_vet_x_eq_up_risp(0), view_vet_x_eq_risp(0) As Integer
                Dim cons_testo_verde As Object = 1
                Dim cons_spazz As Object = 6
                Dim cons_num_cifre_sopra As Object = 5
                Dim stringa_risp As Object = "Write the result"
                Dim view_vet_y_eq_risp(0) As Object
                view_vet_y_eq_risp(0) = stringa_risp
                Dim stato_risp_att() As String = {"1", "5", "1"}
                Dim stato_pos_x_risp() As Integer = {4, 3, 2}
                Dim Stato_pos_y_risp() As Integer = {4, 4, 4}

                att_operaz(stato_risp_att, stato_pos_x_risp, Stato_pos_y_risp, view_vet_x_eq_risp, view_vet_y_eq_risp, view_vet_x_eq_up_risp, cons_spazz, cons_num_cifre_sopra, cons_testo_verde)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reached when esercx = 9: column form of 182 + 43 = 225, where the only carry goes from tens
    ''' to hundreds.
    ''' </summary>
    Private Sub esercizio09()
        Dim stato As Object
        stato = ne
        If stato = 1 Then
            Dim stato_view As Object
            stato_view = sotto_es
            If stato_view = 1 Then
                Dim oggetto, azione As Object
                oggetto = memorizza(, , , , , , , , , , , True)
                azione = memorizza(, , , , , , , , , , , , , True)
                If oggetto = "inizio" Then
                    Dim cons_stringa_testo_regola_att As Object = "Do this addition. In this addition there is a carry of one hundred."
                    Dim cons_stringa_testo_on_click As Object = spieg_operaz
                    p_cons8(cons_stringa_testo_regola_att, 120, 16, 12, 2, True, cons_stringa_testo_on_click, 1)
                    ' Same layout as exercise 8: 43 and = are shifted right to columns 3 to 5.
                    Dim cons_stringa_espress_att() As String = {"1", "8", "2", "+", "4", "3", "="}
                    Dim cons_Pos_x_espress() As Integer = {2, 3, 4, 5, 3, 4, 5}
                    Dim cons_pos_y_espress() As Integer = {2, 2, 2, 2, 3, 3, 3}
                    Dim cons_vet_x_eq_espress() As Integer = {2}
                    Dim cons_vet_y_eq_espress() As Integer = {4}
                    Dim cons_vet_x_eq_up_espress() As Integer = {4}
                    Dim cons_testo_verde As Object = 1
                    Dim cons_y_riga_primo_eq_espress, cons_spazz As Object
                    cons_y_riga_primo_eq_espress = 18
                    Dim cons_num_cifre_sopra As Object
                    cons_spazz = 6
                    cons_num_cifre_sopra = 5
                    p_operaz(300, 250, 30, 30, cons_spazz, cons_num_cifre_sopra, cons_stringa_espress_att, cons_Pos_x_espress, cons_pos_y_espress, cons_vet_x_eq_espress, cons_vet_y_eq_espress, cons_vet_x_eq_up_espress, cons_y_riga_primo_eq_espress, cons_testo_verde)
                    ' 5 at column 4, 2 at column 3 and 2 at column 2 read as 225.
                    Dim stato_risp_att() As String = {"5", "2", "2"}
                    Dim stato_pos_x_risp() As Integer = {4, 3, 2}
                    Dim Stato_pos_y_risp() As Integer = {4, 4, 4}
                    Dim view_vet_x_eq_risp(0) As Integer
                    Dim view_vet_y_eq_risp(0) As Object
                    Dim view_vet_x_eq_up_risp(0) As Integer
                    Dim stringa_risp As Object
                    stringa_risp = "Write the result"
                    view_vet_y_eq_risp(0) = stringa_risp
                    att_operaz(stato_risp_att, stato_pos_x_risp, Stato_pos_y_risp, view_vet_x_eq_risp, view_vet_y_eq_risp, view_vet_x_eq_up_risp, cons_spazz, cons_num_cifre_sopra, cons_testo_verde)
                End If
            ElseIf stato_view > 1 Then
                Dim view_vet_x_eq_up_risp(0), view_vet_x_eq_risp(0) As Integer
                Dim cons_testo_verde As Object = 1
                Dim cons_spazz As Object = 6
                Dim cons_num_cifre_sopra As Object = 5
                Dim stringa_risp As Object = "Write the result"
                Dim view_vet_y_eq_risp(0) As Object
                view_vet_y_eq_risp(0) = stringa_risp
                ' Must stay equal to the answer arrays of the setup branch.
                Dim stato_risp_att() As String = {"5", "2", "2"}
                Dim stato_pos_x_risp() As Integer = {4, 3, 2}
                Dim Stato_pos_y_risp() As Integer = {4, 4, 4}

                att_operaz(stato_risp_att, stato_pos_x_risp, Stato_pos_y_risp, view_vet_x_eq_risp, view_vet_y_eq_risp, view_vet_x_eq_up_risp, cons_spazz, cons_num_cifre_sopra, cons_testo_verde)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reached when esercx = 10: column form of 188 + 45 = 233, carrying both a ten and a hundred.
    ''' </summary>
    Private Sub esercizio10()
        Dim stato As Object
        stato = ne
        If stato = 1 Then
            Dim stato_view As Object
            stato_view = sotto_es
            If stato_view = 1 Then
                Dim oggetto, azione As Object
                oggetto = memorizza(, , , , , , , , , , , True)
                azione = memorizza(, , , , , , , , , , , , , True)
                If oggetto = "inizio" Then
                    Dim cons_stringa_testo_regola_att As Object = "Perform this addition. In this addition there is a double carry: first a ten and then a hundred."
                    Dim cons_stringa_testo_on_click As Object = spieg_operaz
                    p_cons8(cons_stringa_testo_regola_att, 120, 16, 12, 2, True, cons_stringa_testo_on_click, 1)
                    ' 188 and + fill columns 2 to 5 of row 2, and 45 and = fill columns 3 to 5 of
                    ' row 3.
                    Dim cons_stringa_espress_att() As String = {"1", "8", "8", "+", "4", "5", "="}
                    Dim cons_Pos_x_espress() As Integer = {2, 3, 4, 5, 3, 4, 5}
                    Dim cons_pos_y_espress() As Integer = {2, 2, 2, 2, 3, 3, 3}
                    Dim cons_vet_x_eq_espress() As Integer = {2}
                    Dim cons_vet_y_eq_espress() As Integer = {4}
                    Dim cons_vet_x_eq_up_espress() As Integer = {4}
                    Dim cons_testo_verde As Object = 1
                    Dim cons_y_riga_primo_eq_espress, cons_spazz As Object
                    cons_y_riga_primo_eq_espress = 18
                    Dim cons_num_cifre_sopra As Object
                    cons_spazz = 6
                    cons_num_cifre_sopra = 5
                    p_operaz(300, 250, 30, 30, cons_spazz, cons_num_cifre_sopra, cons_stringa_espress_att, cons_Pos_x_espress, cons_pos_y_espress, cons_vet_x_eq_espress, cons_vet_y_eq_espress, cons_vet_x_eq_up_espress, cons_y_riga_primo_eq_espress, cons_testo_verde)
                    ' 3 at column 4, 3 at column 3, 2 at column 2 read as 233; since the first two
                    ' digits are equal, the x array rather than the digit list shows which entry
                    ' is the ones.
                    Dim stato_risp_att() As String = {"3", "3", "2"}
                    Dim stato_pos_x_risp() As Integer = {4, 3, 2}
                    Dim Stato_pos_y_risp() As Integer = {4, 4, 4}
                    Dim view_vet_x_eq_risp(0) As Integer
                    Dim view_vet_y_eq_risp(0) As Object
                    Dim view_vet_x_eq_up_risp(0) As Integer
                    Dim stringa_risp As Object
                    stringa_risp = "Write the result"
                    view_vet_y_eq_risp(0) = stringa_risp
                    att_operaz(stato_risp_att, stato_pos_x_risp, Stato_pos_y_risp, view_vet_x_eq_risp, view_vet_y_eq_risp, view_vet_x_eq_up_risp, cons_spazz, cons_num_cifre_sopra, cons_testo_verde)
                End If
            ElseIf stato_view > 1 Then
                Dim view_vet_x_eq_up_risp(0), view_vet_x_eq_risp(0) As Integer
                Dim cons_testo_verde As Object = 1
                Dim cons_spazz As Object = 6
                Dim cons_num_cifre_sopra As Object = 5
                Dim stringa_risp As Object = "Write the result"
                Dim view_vet_y_eq_risp(0) As Object
                view_vet_y_eq_risp(0) = stringa_risp
                Dim stato_risp_att() As String = {"3", "3", "2"}
                Dim stato_pos_x_risp() As Integer = {4, 3, 2}
                Dim Stato_pos_y_risp() As Integer = {4, 4, 4}

                att_operaz(stato_risp_att, stato_pos_x_risp, Stato_pos_y_risp, view_vet_x_eq_risp, view_vet_y_eq_risp, view_vet_x_eq_up_risp, cons_spazz, cons_num_cifre_sopra, cons_testo_verde)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reached when esercx = 11: column form of 379 + 45 = 424, again with two carries.
    ''' </summary>
    Private Sub esercizio11()
        Dim stato As Object
        stato = ne
        If stato = 1 Then

            Dim stato_view As Object
            stato_view = sotto_es
            If stato_view = 1 Then
                Dim oggetto, azione As Object
                oggetto = memorizza(, , , , , , , , , , , True)
                azione = memorizza(, , , , , , , , , , , , , True)
                If oggetto = "inizio" Then
                    Dim cons_stringa_testo_regola_att As Object = "Do this addition. This addition also involves a double carry: first a ten and then a hundred."
                    Dim cons_stringa_testo_on_click As Object = spieg_operaz
                    p_cons8(cons_stringa_testo_regola_att, 120, 16, 12, 2, True, cons_stringa_testo_on_click, 1)
                    ' 379 and + use columns 2 to 5, and 45 and = columns 3 to 5, as in exercises 8
                    ' to 10.
                    Dim cons_stringa_espress_att() As String = {"3", "7", "9", "+", "4", "5", "="}
                    Dim cons_Pos_x_espress() As Integer = {2, 3, 4, 5, 3, 4, 5}
                    Dim cons_pos_y_espress() As Integer = {2, 2, 2, 2, 3, 3, 3}
                    Dim cons_vet_x_eq_espress() As Integer = {2}
                    Dim cons_vet_y_eq_espress() As Integer = {4}
                    Dim cons_vet_x_eq_up_espress() As Integer = {4}
                    Dim cons_testo_verde As Object = 1
                    Dim cons_y_riga_primo_eq_espress, cons_spazz As Object
                    cons_y_riga_primo_eq_espress = 18
                    Dim cons_num_cifre_sopra As Object
                    cons_spazz = 6
                    cons_num_cifre_sopra = 5
                    p_operaz(300, 250, 30, 30, cons_spazz, cons_num_cifre_sopra, cons_stringa_espress_att, cons_Pos_x_espress, cons_pos_y_espress, cons_vet_x_eq_espress, cons_vet_y_eq_espress, cons_vet_x_eq_up_espress, cons_y_riga_primo_eq_espress, cons_testo_verde)
                    ' 4 at column 4, 2 at column 3, 4 at column 2 read as 424.
                    Dim stato_risp_att() As String = {"4", "2", "4"}
                    Dim stato_pos_x_risp() As Integer = {4, 3, 2}
                    Dim Stato_pos_y_risp() As Integer = {4, 4, 4}
                    Dim view_vet_x_eq_risp(0) As Integer
                    Dim view_vet_y_eq_risp(0) As Object
                    Dim view_vet_x_eq_up_risp(0) As Integer
                    Dim stringa_risp As Object
                    stringa_risp = "Write the result"
                    view_vet_y_eq_risp(0) = stringa_risp
                    att_operaz(stato_risp_att, stato_pos_x_risp, Stato_pos_y_risp, view_vet_x_eq_risp, view_vet_y_eq_risp, view_vet_x_eq_up_risp, cons_spazz, cons_num_cifre_sopra, cons_testo_verde)
                End If
            ElseIf stato_view > 1 Then
                Dim view_vet_x_eq_up_risp(0), view_vet_x_eq_risp(0) As Integer
                Dim cons_testo_verde As Object = 1
                Dim cons_spazz As Object = 6
                Dim cons_num_cifre_sopra As Object = 5
                Dim stringa_risp As Object = "Write the result"
                Dim view_vet_y_eq_risp(0) As Object
                view_vet_y_eq_risp(0) = stringa_risp
                Dim stato_risp_att() As String = {"4", "2", "4"}
                Dim stato_pos_x_risp() As Integer = {4, 3, 2}
                Dim Stato_pos_y_risp() As Integer = {4, 4, 4}

                att_operaz(stato_risp_att, stato_pos_x_risp, Stato_pos_y_risp, view_vet_x_eq_risp, view_vet_y_eq_risp, view_vet_x_eq_up_risp, cons_spazz, cons_num_cifre_sopra, cons_testo_verde)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reached when esercx = 12, the last value ritorno handles: column form of 488 + 245 = 733,
    ''' the only column exercise whose second addend has three digits.
    ''' </summary>
    Private Sub esercizio12()
        Dim stato As Object
        stato = ne
        If stato = 1 Then
            Dim stato_view As Object
            stato_view = sotto_es
            If stato_view = 1 Then
                Dim oggetto, azione As Object
                oggetto = memorizza(, , , , , , , , , , , True)
                azione = memorizza(, , , , , , , , , , , , , True)
                If oggetto = "inizio" Then
                    Dim cons_stringa_testo_regola_att As Object = "Another addition with a double carryover (or change)"
                    Dim cons_stringa_testo_on_click As Object = spieg_operaz
                    p_cons8(cons_stringa_testo_regola_att, 120, 16, 12, 2, True, cons_stringa_testo_on_click, 1)
                    ' Eight entries instead of seven: 2, 4, 5 and = fill columns 2 to 5 of row 3
                    ' directly under 4, 8, 8 and +, so both position arrays grow to eight entries
                    ' as well.
                    Dim cons_stringa_espress_att() As String = {"4", "8", "8", "+", "2", "4", "5", "="}
                    Dim cons_Pos_x_espress() As Integer = {2, 3, 4, 5, 2, 3, 4, 5}
                    Dim cons_pos_y_espress() As Integer = {2, 2, 2, 2, 3, 3, 3, 3}
                    Dim cons_vet_x_eq_espress() As Integer = {2}
                    Dim cons_vet_y_eq_espress() As Integer = {4}
                    Dim cons_vet_x_eq_up_espress() As Integer = {4}
                    Dim cons_testo_verde As Object = 1
                    Dim cons_y_riga_primo_eq_espress, cons_spazz As Object
                    cons_y_riga_primo_eq_espress = 18
                    Dim cons_num_cifre_sopra As Object
                    cons_spazz = 6
                    cons_num_cifre_sopra = 5
                    p_operaz(300, 250, 30, 30, cons_spazz, cons_num_cifre_sopra, cons_stringa_espress_att, cons_Pos_x_espress, cons_pos_y_espress, cons_vet_x_eq_espress, cons_vet_y_eq_espress, cons_vet_x_eq_up_espress, cons_y_riga_primo_eq_espress, cons_testo_verde)
                    ' 3 at column 4, 3 at column 3, 7 at column 2 read as 733.
                    Dim stato_risp_att() As String = {"3", "3", "7"}
                    Dim stato_pos_x_risp() As Integer = {4, 3, 2}
                    Dim Stato_pos_y_risp() As Integer = {4, 4, 4}
                    Dim view_vet_x_eq_risp(0) As Integer
                    Dim view_vet_y_eq_risp(0) As Object
                    Dim view_vet_x_eq_up_risp(0) As Integer
                    Dim stringa_risp As Object
                    stringa_risp = "Write the result"
                    view_vet_y_eq_risp(0) = stringa_risp
                    att_operaz(stato_risp_att, stato_pos_x_risp, Stato_pos_y_risp, view_vet_x_eq_risp, view_vet_y_eq_risp, view_vet_x_eq_up_risp, cons_spazz, cons_num_cifre_sopra, cons_testo_verde)
                End If
            ElseIf stato_view > 1 Then
                Dim view_vet_x_eq_up_risp(0), view_vet_x_eq_risp(0) As Integer
                Dim cons_testo_verde As Object = 1
                Dim cons_spazz As Object = 6
                Dim cons_num_cifre_sopra As Object = 5
                Dim stringa_risp As Object = "Write the result"
                Dim view_vet_y_eq_risp(0) As Object
                view_vet_y_eq_risp(0) = stringa_risp
                ' Values mirror the setup branch exactly, as in exercises 7 to 11.
                Dim stato_risp_att() As String = {"3", "3", "7"}
                Dim stato_pos_x_risp() As Integer = {4, 3, 2}
                Dim Stato_pos_y_risp() As Integer = {4, 4, 4}

                att_operaz(stato_risp_att, stato_pos_x_risp, Stato_pos_y_risp, view_vet_x_eq_risp, view_vet_y_eq_risp, view_vet_x_eq_up_risp, cons_spazz, cons_num_cifre_sopra, cons_testo_verde)
            End If

        End If
    End Sub
End Module
