''' <summary>
''' Runs twelve column-subtraction exercises. Each is a private Sub that ritorno picks from the
''' shared esercx, and each branches on ne and sotto_es. In the first step, on an "inizio" result
''' from GeneralHelpers.memorizza, an exercise calls scarica_es, shows its prompt, passes the two
''' operands to p_operaz as grid entries, places lin_t(2) and lin_t(3), then calls att_niente. In
''' the second step it builds parallel arrays of expected answer entries and hands them to
''' att_operaz_2, rebuilding them on each later sub-step. prep_int resets the shared counters to
''' exercise 1, and inizio resumes through ritorno when MainForm.rit is visible.
''' </summary>
Module SubtractionLesson
    ''' <summary>
    ''' Exercise 1 is 1304 - 126 = 1178, which needs a double exchange. The units 4 cannot take 6
    ''' and the tens are 0, so a hundred is broken down, leaving hundreds 2, tens 9 and units 14.
    ''' The same numbers live in three places: the operands in testo for ne = 1, and the answer in
    ''' two identical sets of button arrays for ne = 2. Changing the problem means editing all three
    ''' together.
    ''' </summary>
    Private Sub esercizio01()
        ' The twelfth argument is True and the other eleven are left to their defaults. The
        ' returned tasto is tested only in the Case 1 branches, so the later sub-steps run
        ' whatever memorizza returns.
        Dim tasto = GeneralHelpers.memorizza(, , , , , , , , , , , True)
        ' Only ne values 1 and 2 have branches; for any other value this call does nothing beyond
        ' the memorizza call above.
        Select Case ne
            Case 1
                Select Case sotto_es
                    ' PRIMO ESERCIZIO, PRIMA PARTE
                    Case 1
                        ' The setup runs only on "inizio". For any other tasto at ne = 1, sotto_es
                        ' = 1, the Sub returns without drawing and without calling att_niente.
                        If tasto = "inizio" Then
                            ' scarica_es is called here, before anything is drawn, and not in the
                            ' ne = 2 branch, so moving from step 1 to step 2 does not pass through
                            ' it in this Sub.
                            GeneralHelpers.scarica_es()
                            ' The ne = 1 prompts pass 80 and 16 where the ne = 2 prompts pass 100
                            ' and 20; the remaining arguments, including spieg_operaz, are the
                            ' same in both.
                            p_cons8("Perform this subtraction by writing in the boxes where the cursor is and remembering to make the exchange or double exchange where necessary. Press 'Enter' to begin.", 80, 16, 12, 1, True, spieg_operaz, 1)
                            ' definisco l'operazione
                            Dim testo(8) As String : Dim col(8) As Integer : Dim col_hr(8) As Integer : Dim col_mr() As Integer = {2, 2, 2} : Dim col_dato() As Integer = {4, 2, 2} : Dim col_font() As Double = {5, 0.7, 0.7} : Dim orz As Integer = 1 : Dim col_f As Integer = 22 : Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5
                            ' testo, col and col_hr are parallel: entry i is the text placed at
                            ' column col(i) and row col_hr(i). Row 2 holds 1, 3, 0, 4 in columns 2
                            ' to 5, with the minus sign in column 6. Row 3 holds 1, 2, 6 in
                            ' columns 3 to 5, with the equals sign in column 6, so the subtrahend
                            ' is right-aligned under the minuend. The upper bound 8 gives exactly
                            ' nine entries, and adding a digit needs all three bounds raised
                            ' together, as esercizio03 does with 9.
                            testo(0) = "1" : col(0) = 2 : col_hr(0) = 2
                            testo(1) = "3" : col(1) = 3 : col_hr(1) = 2
                            testo(2) = "0" : col(2) = 4 : col_hr(2) = 2
                            testo(3) = "4" : col(3) = 5 : col_hr(3) = 2
                            testo(4) = "-" : col(4) = 6 : col_hr(4) = 2
                            testo(5) = "1" : col(5) = 3 : col_hr(5) = 3
                            testo(6) = "2" : col(6) = 4 : col_hr(6) = 3
                            testo(7) = "6" : col(7) = 5 : col_hr(7) = 3
                            testo(8) = "=" : col(8) = 6 : col_hr(8) = 3
                            ' Every exercise passes the same 150, 200, 40, 40 and the same col_mr,
                            ' col_dato, col_font, col_f, col_hr_x, col_mr_x and orz, so two
                            ' exercises differ in this call only through testo, col and col_hr.
                            p_operaz(150, 200, 40, 40, col_hr_x, col_mr_x, testo, col, col_hr, col_mr, col_dato, col_font, col_f, orz)
                            ' definisco dove mettere le linee
                            Dim r As Integer = 258 ' altezza
                            ' r is 258 in every exercise. c is 273 here, in esercizio02 and 03,
                            ' and in esercizio08 to 12, and it is 233 in esercizio04 to 07. The
                            ' second line goes at c - 40, here 273 - 40 = 233.
                            Dim c As Integer = 273 ' larghezza
                            ' Top is multiplied by rsh and Left by rs, so the design values r and
                            ' c are never written to lin_t as they stand. Both lines get the same
                            ' Top, which puts them level and 40 design units apart.
                            lin_t(2).Top = r * rsh : lin_t(2).Left = c * rs
                            lin_t(3).Top = r * rsh : lin_t(3).Left = (c - 40) * rs
                            ' att_niente closes the setup. In the ne = 1 path it is called both
                            ' after drawing and for every sub-step above 1, and att_operaz_2 is
                            ' never reached from this path.
                            att_niente()
                        End If
                    ' Case Is > 1 catches sotto_es of 2 or more; a sotto_es of 0 or below matches
                    ' no case and does nothing.
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        ' Step 2 starts the same way: only the "inizio" result shows the prompt
                        ' and builds the answer. The Case Is > 1 branch below builds the answer
                        ' again with no prompt and no tasto check.
                        If tasto = "inizio" Then
                            p_cons8("Perform the operation.", 100, 20, 12, 1, True, spieg_operaz, 1)
                            ' definisco l'operazione
                            Dim button(5) As String : Dim corg(5) As Integer : Dim corg_hr(5) As Integer : Dim corg_p() As Integer = {1, 2} : Dim corg_p_t(0) As String : Dim corg_p_n(0) As Integer
                            ' button, corg and corg_hr are parallel in the same way as testo, col
                            ' and col_hr. Row 4 gets 8, 7, 1, 1 in columns 5, 4, 3, 2, reading
                            ' 1178. Row 1 gets 9 over column 4 and 2 over column 3, the tens and
                            ' hundreds after the double exchange (0 to 9, 3 to 2). The units digit
                            ' is listed first, then the two exchange digits, then the other result
                            ' digits leftward. corg_p = {1, 2} are the indices of the two row-1
                            ' entries.
                            button(0) = "8" : corg(0) = 5 : corg_hr(0) = 4
                            button(1) = "9" : corg(1) = 4 : corg_hr(1) = 1
                            button(2) = "2" : corg(2) = 3 : corg_hr(2) = 1
                            button(3) = "7" : corg(3) = 4 : corg_hr(3) = 4
                            button(4) = "1" : corg(4) = 3 : corg_hr(4) = 4
                            button(5) = "1" : corg(5) = 2 : corg_hr(5) = 4
                            ' corg_p_n(0) is not assigned here and keeps the Integer default 0.
                            ' Among esercizio01 to 06, only esercizio06 sets it, to 5.
                            corg_p_t(0) = ""
                            ' These repeat the col_hr_x, col_mr_x and orz values given to p_operaz
                            ' in step 1 (7, 5, 1), so att_operaz_2 receives the same three values
                            ' that p_operaz did.
                            Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                            att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                        End If
                    Case Is > 1
                        ' Each later sub-step rebuilds the arrays because they are local to this
                        ' call. This copy must stay identical to the one in Case 1, or the
                        ' expected answer would change after the first sub-step.
                        Dim button(5) As String : Dim corg(5) As Integer : Dim corg_hr(5) As Integer : Dim corg_p() As Integer = {1, 2} : Dim corg_p_t(0) As String : Dim corg_p_n(0) As Integer
                        button(0) = "8" : corg(0) = 5 : corg_hr(0) = 4
                        button(1) = "9" : corg(1) = 4 : corg_hr(1) = 1
                        button(2) = "2" : corg(2) = 3 : corg_hr(2) = 1
                        button(3) = "7" : corg(3) = 4 : corg_hr(3) = 4
                        button(4) = "1" : corg(4) = 3 : corg_hr(4) = 4
                        button(5) = "1" : corg(5) = 2 : corg_hr(5) = 4
                        corg_p_t(0) = ""
                        Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                        att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 2 is 3600 - 253 = 3347, another double exchange. The units 0 cannot take 3 and the
    ''' tens are 0, so a hundred is broken down, leaving hundreds 5, tens 9 and units 10. The flow
    ''' and the line positions match esercizio01; only the digits and the prompt text differ.
    ''' </summary>
    Private Sub esercizio02()
        Dim tasto = GeneralHelpers.memorizza(, , , , , , , , , , , True)
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            GeneralHelpers.scarica_es()
                            p_cons8("Perform this subtraction. Press 'Enter' to begin.", 80, 16, 12, 1, True, spieg_operaz, 1)
                            ' definisco l'operazione
                            Dim testo(8) As String : Dim col(8) As Integer : Dim col_hr(8) As Integer : Dim col_mr() As Integer = {2, 2, 2} : Dim col_dato() As Integer = {4, 2, 2} : Dim col_font() As Double = {5, 0.7, 0.7} : Dim orz As Integer = 1 : Dim col_f As Integer = 22 : Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5
                            ' Row 2 holds 3, 6, 0, 0 in columns 2 to 5 and row 3 holds 2, 5, 3 in
                            ' columns 3 to 5, so the nine entries again fit the bound 8.
                            testo(0) = "3" : col(0) = 2 : col_hr(0) = 2
                            testo(1) = "6" : col(1) = 3 : col_hr(1) = 2
                            testo(2) = "0" : col(2) = 4 : col_hr(2) = 2
                            testo(3) = "0" : col(3) = 5 : col_hr(3) = 2
                            testo(4) = "-" : col(4) = 6 : col_hr(4) = 2
                            testo(5) = "2" : col(5) = 3 : col_hr(5) = 3
                            testo(6) = "5" : col(6) = 4 : col_hr(6) = 3
                            testo(7) = "3" : col(7) = 5 : col_hr(7) = 3
                            testo(8) = "=" : col(8) = 6 : col_hr(8) = 3
                            p_operaz(150, 200, 40, 40, col_hr_x, col_mr_x, testo, col, col_hr, col_mr, col_dato, col_font, col_f, orz)
                            ' definisco dove mettere le linee
                            Dim r As Integer = 258 ' altezza
                            Dim c As Integer = 273 ' larghezza
                            lin_t(2).Top = r * rsh : lin_t(2).Left = c * rs
                            lin_t(3).Top = r * rsh : lin_t(3).Left = (c - 40) * rs
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            p_cons8("Perform the operation.", 100, 20, 12, 1, True, spieg_operaz, 1)
                            ' definisco l'operazione
                            Dim button(5) As String : Dim corg(5) As Integer : Dim corg_hr(5) As Integer : Dim corg_p() As Integer = {1, 2} : Dim corg_p_t(0) As String : Dim corg_p_n(0) As Integer
                            ' Row 4 reads 3347 from 3, 3, 4, 7 in columns 2 to 5: units 10 - 3 =
                            ' 7, tens 9 - 5 = 4, hundreds 5 - 2 = 3. Row 1 carries 9 over the tens
                            ' and 5 over the hundreds at indices 1 and 2, matching corg_p = {1,
                            ' 2}.
                            button(0) = "7" : corg(0) = 5 : corg_hr(0) = 4
                            button(1) = "9" : corg(1) = 4 : corg_hr(1) = 1
                            button(2) = "5" : corg(2) = 3 : corg_hr(2) = 1
                            button(3) = "4" : corg(3) = 4 : corg_hr(3) = 4
                            button(4) = "3" : corg(4) = 3 : corg_hr(4) = 4
                            button(5) = "3" : corg(5) = 2 : corg_hr(5) = 4
                            corg_p_t(0) = ""
                            Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                            att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                        End If
                    Case Is > 1
                        ' The same answer as the Case 1 copy above, rebuilt for each sub-step
                        ' after the first.
                        Dim button(5) As String : Dim corg(5) As Integer : Dim corg_hr(5) As Integer : Dim corg_p() As Integer = {1, 2} : Dim corg_p_t(0) As String : Dim corg_p_n(0) As Integer
                        button(0) = "7" : corg(0) = 5 : corg_hr(0) = 4
                        button(1) = "9" : corg(1) = 4 : corg_hr(1) = 1
                        button(2) = "5" : corg(2) = 3 : corg_hr(2) = 1
                        button(3) = "4" : corg(3) = 4 : corg_hr(3) = 4
                        button(4) = "3" : corg(4) = 3 : corg_hr(4) = 4
                        button(5) = "3" : corg(5) = 2 : corg_hr(5) = 4
                        corg_p_t(0) = ""
                        Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                        att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 3 is 5706 - 2458 = 3248. The units 6 cannot take 8 and the tens are 0, so a hundred
    ''' is broken down, leaving hundreds 6, tens 9 and units 16. The subtrahend has four digits
    ''' here, so the layout arrays grow to bound 9.
    ''' </summary>
    Private Sub esercizio03()
        Dim tasto = GeneralHelpers.memorizza(, , , , , , , , , , , True)
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            GeneralHelpers.scarica_es()
                            p_cons8("Perform this subtraction. Press 'Enter' to begin.", 80, 16, 12, 1, True, spieg_operaz, 1)
                            ' definisco l'operazione
                            Dim testo(9) As String : Dim col(9) As Integer : Dim col_hr(9) As Integer : Dim col_mr() As Integer = {2, 2, 2} : Dim col_dato() As Integer = {4, 2, 2} : Dim col_font() As Double = {5, 0.7, 0.7} : Dim orz As Integer = 1 : Dim col_f As Integer = 22 : Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5
                            ' The subtrahend now starts in column 2, under the minuend's first
                            ' digit. Row 2 holds 5, 7, 0, 6 and row 3 holds 2, 4, 5, 8, both in
                            ' columns 2 to 5, with "-" and "=" in column 6 at indices 4 and 9.
                            testo(0) = "5" : col(0) = 2 : col_hr(0) = 2
                            testo(1) = "7" : col(1) = 3 : col_hr(1) = 2
                            testo(2) = "0" : col(2) = 4 : col_hr(2) = 2
                            testo(3) = "6" : col(3) = 5 : col_hr(3) = 2
                            testo(4) = "-" : col(4) = 6 : col_hr(4) = 2
                            testo(5) = "2" : col(5) = 2 : col_hr(5) = 3
                            testo(6) = "4" : col(6) = 3 : col_hr(6) = 3
                            testo(7) = "5" : col(7) = 4 : col_hr(7) = 3
                            testo(8) = "8" : col(8) = 5 : col_hr(8) = 3
                            testo(9) = "=" : col(9) = 6 : col_hr(9) = 3
                            p_operaz(150, 200, 40, 40, col_hr_x, col_mr_x, testo, col, col_hr, col_mr, col_dato, col_font, col_f, orz)
                            ' definisco dove mettere le linee
                            Dim r As Integer = 258 ' altezza
                            Dim c As Integer = 273 ' larghezza
                            lin_t(2).Top = r * rsh : lin_t(2).Left = c * rs
                            lin_t(3).Top = r * rsh : lin_t(3).Left = (c - 40) * rs
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            p_cons8("Perform the operation.", 100, 20, 12, 1, True, spieg_operaz, 1)
                            ' definisco l'operazione
                            Dim button(5) As String : Dim corg(5) As Integer : Dim corg_hr(5) As Integer : Dim corg_p() As Integer = {1, 2} : Dim corg_p_t(0) As String : Dim corg_p_n(0) As Integer
                            ' Row 4 gets 8, 4, 2, 3 in columns 5, 4, 3, 2, reading 3248 (16 - 8, 9
                            ' - 5, 6 - 4, 5 - 2). Row 1 holds 9 over the tens and 6 over the
                            ' hundreds, at indices 1 and 2.
                            button(0) = "8" : corg(0) = 5 : corg_hr(0) = 4
                            button(1) = "9" : corg(1) = 4 : corg_hr(1) = 1
                            button(2) = "6" : corg(2) = 3 : corg_hr(2) = 1
                            button(3) = "4" : corg(3) = 4 : corg_hr(3) = 4
                            button(4) = "2" : corg(4) = 3 : corg_hr(4) = 4
                            button(5) = "3" : corg(5) = 2 : corg_hr(5) = 4
                            corg_p_t(0) = ""
                            Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                            att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                        End If
                    Case Is > 1
                        Dim button(5) As String : Dim corg(5) As Integer : Dim corg_hr(5) As Integer : Dim corg_p() As Integer = {1, 2} : Dim corg_p_t(0) As String : Dim corg_p_n(0) As Integer
                        button(0) = "8" : corg(0) = 5 : corg_hr(0) = 4
                        button(1) = "9" : corg(1) = 4 : corg_hr(1) = 1
                        button(2) = "6" : corg(2) = 3 : corg_hr(2) = 1
                        button(3) = "4" : corg(3) = 4 : corg_hr(3) = 4
                        button(4) = "2" : corg(4) = 3 : corg_hr(4) = 4
                        button(5) = "3" : corg(5) = 2 : corg_hr(5) = 4
                        corg_p_t(0) = ""
                        Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                        att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 4 is 4037 - 1353 = 2684. The units need no exchange (7 - 3 = 4). The tens 3 cannot
    ''' take 5 and the hundreds are 0, so a thousand is broken down, leaving thousands 3, hundreds 9
    ''' and tens 13. The double exchange therefore sits one column further left than in esercizio01
    ''' to 03.
    ''' </summary>
    Private Sub esercizio04()
        Dim tasto = GeneralHelpers.memorizza(, , , , , , , , , , , True)
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            GeneralHelpers.scarica_es()
                            p_cons8("Perform this subtraction. Press 'Enter' to begin.", 80, 16, 12, 1, True, spieg_operaz, 1)
                            ' definisco l'operazione
                            Dim testo(9) As String : Dim col(9) As Integer : Dim col_hr(9) As Integer : Dim col_mr() As Integer = {2, 2, 2} : Dim col_dato() As Integer = {4, 2, 2} : Dim col_font() As Double = {5, 0.7, 0.7} : Dim orz As Integer = 1 : Dim col_f As Integer = 22 : Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5
                            ' Both operands fill columns 2 to 5: 4, 0, 3, 7 in row 2 and 1, 3, 5,
                            ' 3 in row 3, ten entries in all.
                            testo(0) = "4" : col(0) = 2 : col_hr(0) = 2
                            testo(1) = "0" : col(1) = 3 : col_hr(1) = 2
                            testo(2) = "3" : col(2) = 4 : col_hr(2) = 2
                            testo(3) = "7" : col(3) = 5 : col_hr(3) = 2
                            testo(4) = "-" : col(4) = 6 : col_hr(4) = 2
                            testo(5) = "1" : col(5) = 2 : col_hr(5) = 3
                            testo(6) = "3" : col(6) = 3 : col_hr(6) = 3
                            testo(7) = "5" : col(7) = 4 : col_hr(7) = 3
                            testo(8) = "3" : col(8) = 5 : col_hr(8) = 3
                            testo(9) = "=" : col(9) = 6 : col_hr(9) = 3
                            p_operaz(150, 200, 40, 40, col_hr_x, col_mr_x, testo, col, col_hr, col_mr, col_dato, col_font, col_f, orz)
                            ' definisco dove mettere le linee
                            Dim r As Integer = 258 ' altezza
                            ' c is 233 here, 40 less than in esercizio01 to 03, so the two lines
                            ' sit at 233 and 193 instead of 273 and 233.
                            Dim c As Integer = 233 ' larghezza
                            lin_t(2).Top = r * rsh : lin_t(2).Left = c * rs
                            lin_t(3).Top = r * rsh : lin_t(3).Left = (c - 40) * rs
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            p_cons8("Perform the operation.", 100, 20, 12, 1, True, spieg_operaz, 1)
                            ' definisco l'operazione
                            Dim button(5) As String : Dim corg(5) As Integer : Dim corg_hr(5) As Integer : Dim corg_p() As Integer = {2, 3} : Dim corg_p_t(0) As String : Dim corg_p_n(0) As Integer
                            ' The exchange digits move to columns 3 and 2: 9 over the hundreds and
                            ' 3 over the thousands, at indices 2 and 3, which is why corg_p is {2,
                            ' 3} in this exercise. In row 4, 4 and 8 are listed before the
                            ' exchange entries, and 6 (9 - 3) and 2 (3 - 1) come after them,
                            ' reading 2684.
                            button(0) = "4" : corg(0) = 5 : corg_hr(0) = 4
                            button(1) = "8" : corg(1) = 4 : corg_hr(1) = 4
                            button(2) = "9" : corg(2) = 3 : corg_hr(2) = 1
                            button(3) = "3" : corg(3) = 2 : corg_hr(3) = 1
                            button(4) = "6" : corg(4) = 3 : corg_hr(4) = 4
                            button(5) = "2" : corg(5) = 2 : corg_hr(5) = 4
                            corg_p_t(0) = ""
                            Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                            att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                        End If
                    Case Is > 1
                        Dim button(5) As String : Dim corg(5) As Integer : Dim corg_hr(5) As Integer : Dim corg_p() As Integer = {2, 3} : Dim corg_p_t(0) As String : Dim corg_p_n(0) As Integer
                        button(0) = "4" : corg(0) = 5 : corg_hr(0) = 4
                        button(1) = "8" : corg(1) = 4 : corg_hr(1) = 4
                        button(2) = "9" : corg(2) = 3 : corg_hr(2) = 1
                        button(3) = "3" : corg(3) = 2 : corg_hr(3) = 1
                        button(4) = "6" : corg(4) = 3 : corg_hr(4) = 4
                        button(5) = "2" : corg(5) = 2 : corg_hr(5) = 4
                        corg_p_t(0) = ""
                        Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                        att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 5 is 5009 - 2326 = 2683. The units 9 - 6 = 3 need no exchange. The tens 0 cannot
    ''' take 2 and the hundreds are 0, so a thousand is broken down, leaving thousands 4, hundreds 9
    ''' and tens 10. The answer arrays follow the same pattern as esercizio04.
    ''' </summary>
    Private Sub esercizio05()
        Dim tasto = GeneralHelpers.memorizza(, , , , , , , , , , , True)
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            GeneralHelpers.scarica_es()
                            p_cons8("Perform this subtraction. Press 'Enter' to begin.", 80, 16, 12, 1, True, spieg_operaz, 1)
                            ' definisco l'operazione
                            Dim testo(9) As String : Dim col(9) As Integer : Dim col_hr(9) As Integer : Dim col_mr() As Integer = {2, 2, 2} : Dim col_dato() As Integer = {4, 2, 2} : Dim col_font() As Double = {5, 0.7, 0.7} : Dim orz As Integer = 1 : Dim col_f As Integer = 22 : Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5
                            ' Row 2 holds 5, 0, 0, 9 and row 3 holds 2, 3, 2, 6, each in columns 2
                            ' to 5.
                            testo(0) = "5" : col(0) = 2 : col_hr(0) = 2
                            testo(1) = "0" : col(1) = 3 : col_hr(1) = 2
                            testo(2) = "0" : col(2) = 4 : col_hr(2) = 2
                            testo(3) = "9" : col(3) = 5 : col_hr(3) = 2
                            testo(4) = "-" : col(4) = 6 : col_hr(4) = 2
                            testo(5) = "2" : col(5) = 2 : col_hr(5) = 3
                            testo(6) = "3" : col(6) = 3 : col_hr(6) = 3
                            testo(7) = "2" : col(7) = 4 : col_hr(7) = 3
                            testo(8) = "6" : col(8) = 5 : col_hr(8) = 3
                            testo(9) = "=" : col(9) = 6 : col_hr(9) = 3
                            p_operaz(150, 200, 40, 40, col_hr_x, col_mr_x, testo, col, col_hr, col_mr, col_dato, col_font, col_f, orz)
                            ' definisco dove mettere le linee
                            Dim r As Integer = 258 ' altezza
                            Dim c As Integer = 233 ' larghezza
                            lin_t(2).Top = r * rsh : lin_t(2).Left = c * rs
                            lin_t(3).Top = r * rsh : lin_t(3).Left = (c - 40) * rs
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            p_cons8("Perform the operation.", 100, 20, 12, 1, True, spieg_operaz, 1)
                            ' definisco l'operazione
                            Dim button(5) As String : Dim corg(5) As Integer : Dim corg_hr(5) As Integer : Dim corg_p() As Integer = {2, 3} : Dim corg_p_t(0) As String : Dim corg_p_n(0) As Integer
                            ' In row 4, 3 and 8 (10 - 2) are listed before the exchange digits,
                            ' and 6 (9 - 3) and 2 (4 - 2) after them, reading 2683. Row 1 holds 9
                            ' over the hundreds and 4 over the thousands at indices 2 and 3,
                            ' matching corg_p = {2, 3}.
                            button(0) = "3" : corg(0) = 5 : corg_hr(0) = 4
                            button(1) = "8" : corg(1) = 4 : corg_hr(1) = 4
                            button(2) = "9" : corg(2) = 3 : corg_hr(2) = 1
                            button(3) = "4" : corg(3) = 2 : corg_hr(3) = 1
                            button(4) = "6" : corg(4) = 3 : corg_hr(4) = 4
                            button(5) = "2" : corg(5) = 2 : corg_hr(5) = 4
                            corg_p_t(0) = ""
                            Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                            att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                        End If
                    Case Is > 1
                        Dim button(5) As String : Dim corg(5) As Integer : Dim corg_hr(5) As Integer : Dim corg_p() As Integer = {2, 3} : Dim corg_p_t(0) As String : Dim corg_p_n(0) As Integer
                        button(0) = "3" : corg(0) = 5 : corg_hr(0) = 4
                        button(1) = "8" : corg(1) = 4 : corg_hr(1) = 4
                        button(2) = "9" : corg(2) = 3 : corg_hr(2) = 1
                        button(3) = "4" : corg(3) = 2 : corg_hr(3) = 1
                        button(4) = "6" : corg(4) = 3 : corg_hr(4) = 4
                        button(5) = "2" : corg(5) = 2 : corg_hr(5) = 4
                        corg_p_t(0) = ""
                        Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                        att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 6 is 3026 - 2442 = 584, a result one digit shorter than the minuend. The units give
    ''' 6 - 2 = 4. The tens 2 cannot take 4 and the hundreds are 0, so a thousand is broken down,
    ''' leaving thousands 2, hundreds 9 and tens 12. The thousands of the result is 2 - 2 = 0, and
    ''' the answer holds a "-" in that column instead of a digit.
    ''' </summary>
    Private Sub esercizio06()
        Dim tasto = GeneralHelpers.memorizza(, , , , , , , , , , , True)
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            GeneralHelpers.scarica_es()
                            p_cons8("Perform this subtraction. Press 'Enter' to begin.", 80, 16, 12, 1, True, spieg_operaz, 1)
                            ' definisco l'operazione
                            Dim testo(9) As String : Dim col(9) As Integer : Dim col_hr(9) As Integer : Dim col_mr() As Integer = {2, 2, 2} : Dim col_dato() As Integer = {4, 2, 2} : Dim col_font() As Double = {5, 0.7, 0.7} : Dim orz As Integer = 1 : Dim col_f As Integer = 22 : Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5
                            ' Row 2 holds 3, 0, 2, 6 and row 3 holds 2, 4, 4, 2, each in columns 2
                            ' to 5.
                            testo(0) = "3" : col(0) = 2 : col_hr(0) = 2
                            testo(1) = "0" : col(1) = 3 : col_hr(1) = 2
                            testo(2) = "2" : col(2) = 4 : col_hr(2) = 2
                            testo(3) = "6" : col(3) = 5 : col_hr(3) = 2
                            testo(4) = "-" : col(4) = 6 : col_hr(4) = 2
                            testo(5) = "2" : col(5) = 2 : col_hr(5) = 3
                            testo(6) = "4" : col(6) = 3 : col_hr(6) = 3
                            testo(7) = "4" : col(7) = 4 : col_hr(7) = 3
                            testo(8) = "2" : col(8) = 5 : col_hr(8) = 3
                            testo(9) = "=" : col(9) = 6 : col_hr(9) = 3
                            p_operaz(150, 200, 40, 40, col_hr_x, col_mr_x, testo, col, col_hr, col_mr, col_dato, col_font, col_f, orz)
                            ' definisco dove mettere le linee
                            Dim r As Integer = 258 ' altezza
                            Dim c As Integer = 233 ' larghezza
                            lin_t(2).Top = r * rsh : lin_t(2).Left = c * rs
                            lin_t(3).Top = r * rsh : lin_t(3).Left = (c - 40) * rs
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            p_cons8("Perform the operation.", 100, 20, 12, 1, True, spieg_operaz, 1)
                            ' definisco l'operazione
                            Dim button(5) As String : Dim corg(5) As Integer : Dim corg_hr(5) As Integer : Dim corg_p() As Integer = {2, 3} : Dim corg_p_t(0) As String : Dim corg_p_n(0) As Integer
                            ' Row 4 gets 4, 8 (12 - 4), 5 (9 - 4) and "-" in columns 5 to 2, so
                            ' the expected answer shows 584 with a dash in the thousands column.
                            ' Row 1 holds 9 over the hundreds and 2 over the thousands, at indices
                            ' 2 and 3.
                            button(0) = "4" : corg(0) = 5 : corg_hr(0) = 4
                            button(1) = "8" : corg(1) = 4 : corg_hr(1) = 4
                            button(2) = "9" : corg(2) = 3 : corg_hr(2) = 1
                            button(3) = "2" : corg(3) = 2 : corg_hr(3) = 1
                            button(4) = "5" : corg(4) = 3 : corg_hr(4) = 4
                            button(5) = "-" : corg(5) = 2 : corg_hr(5) = 4
                            corg_p_t(0) = "" : corg_p_n(0) = 5
                            Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                            att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                        End If
                    Case Is > 1
                        Dim button(5) As String : Dim corg(5) As Integer : Dim corg_hr(5) As Integer : Dim corg_p() As Integer = {2, 3} : Dim corg_p_t(0) As String : Dim corg_p_n(0) As Integer
                        button(0) = "4" : corg(0) = 5 : corg_hr(0) = 4
                        button(1) = "8" : corg(1) = 4 : corg_hr(1) = 4
                        button(2) = "9" : corg(2) = 3 : corg_hr(2) = 1
                        button(3) = "2" : corg(3) = 2 : corg_hr(3) = 1
                        button(4) = "5" : corg(4) = 3 : corg_hr(4) = 4
                        button(5) = "-" : corg(5) = 2 : corg_hr(5) = 4
                        ' In every step corg_p_n(0) is 5, the index of the "-" entry, paired
                        ' with the empty text in corg_p_t(0), as in step 1.
                        corg_p_t(0) = "" : corg_p_n(0) = 5
                        Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                        att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 7 is 2602 - 334 = 2268, done by the quick method the prompt names. The answer lists
    ''' only the four result digits, all in row 4, with no row-1 exchange entries. Two hint texts
    ''' describe the exchange instead: the units 2 cannot take 4 and the tens are 0, so a hundred is
    ''' broken down, leaving hundreds 5, tens 9 and units 12.
    ''' </summary>
    Private Sub esercizio07()
        Dim tasto = GeneralHelpers.memorizza(, , , , , , , , , , , True)
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            GeneralHelpers.scarica_es()
                            p_cons8("Perform this subtraction using the quick method, that is, making the exchange mentally. Press 'Enter' to begin.", 80, 16, 12, 1, True, spieg_operaz, 1)
                            ' definisco l'operazione
                            Dim testo(8) As String : Dim col(8) As Integer : Dim col_hr(8) As Integer : Dim col_mr() As Integer = {2, 2, 2} : Dim col_dato() As Integer = {4, 2, 2} : Dim col_font() As Double = {5, 0.7, 0.7} : Dim orz As Integer = 1 : Dim col_f As Integer = 22 : Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5
                            ' The subtrahend 334 sits in columns 3 to 5, so there are nine entries
                            ' and the bound is back to 8.
                            testo(0) = "2" : col(0) = 2 : col_hr(0) = 2
                            testo(1) = "6" : col(1) = 3 : col_hr(1) = 2
                            testo(2) = "0" : col(2) = 4 : col_hr(2) = 2
                            testo(3) = "2" : col(3) = 5 : col_hr(3) = 2
                            testo(4) = "-" : col(4) = 6 : col_hr(4) = 2
                            testo(5) = "3" : col(5) = 3 : col_hr(5) = 3
                            testo(6) = "3" : col(6) = 4 : col_hr(6) = 3
                            testo(7) = "4" : col(7) = 5 : col_hr(7) = 3
                            testo(8) = "=" : col(8) = 6 : col_hr(8) = 3
                            p_operaz(150, 200, 40, 40, col_hr_x, col_mr_x, testo, col, col_hr, col_mr, col_dato, col_font, col_f, orz)
                            ' definisco dove mettere le linee
                            Dim r As Integer = 258 ' altezza
                            Dim c As Integer = 233 ' larghezza
                            lin_t(2).Top = r * rsh : lin_t(2).Left = c * rs
                            lin_t(3).Top = r * rsh : lin_t(3).Left = (c - 40) * rs
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            p_cons8("Perform the operation.", 100, 20, 12, 1, True, spieg_operaz, 1)
                            ' The two texts line up by position with corg_p_n = {1, 2}. Index 1 is
                            ' the tens result 6 (the 0 turned 9, minus 3) and index 2 is the
                            ' hundreds result 2 (the 6 turned 5, minus 3), so each hint sits
                            ' beside the entry whose digit depends on that change.
                            Dim corg_p_t0 As String = "Remember that the zero became 9 after the exchange."
                            Dim corg_p_t1 As String = "Remember that the 6 became 5 after the exchange."
                            ' definisco l'operazione
                            Dim button() As String = {"8", "6", "2", "2"} : Dim corg() As Integer = {5, 4, 3, 2} : Dim corg_hr() As Integer = {4, 4, 4, 4} : Dim corg_p(0) As Integer : Dim corg_p_t() As String = {corg_p_t0, corg_p_t1} : Dim corg_p_n() As Integer = {1, 2}
                            ' button {8, 6, 2, 2} against corg {5, 4, 3, 2} reads 2268 in row 4.
                            ' corg_p is declared with a single element left at 0, and this
                            ' exercise has no row-1 entries.
                            Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                            att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                        End If
                    Case Is > 1
                        ' Rebuilt for sub-steps after the first, with the same texts and arrays as
                        ' the Case 1 copy.
                        Dim corg_p_t0 As String = "Remember that the zero became 9 after the exchange."
                        Dim corg_p_t1 As String = "Remember that the 6 became 5 after the exchange."
                        ' definisco l'operazione
                        Dim button() As String = {"8", "6", "2", "2"} : Dim corg() As Integer = {5, 4, 3, 2} : Dim corg_hr() As Integer = {4, 4, 4, 4} : Dim corg_p(0) As Integer : Dim corg_p_t() As String = {corg_p_t0, corg_p_t1} : Dim corg_p_n() As Integer = {1, 2}
                        Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                        att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 8 is 4500 - 343 = 4157 by the quick method. The units 0 cannot take 3 and the tens
    ''' are 0, so a hundred is broken down, leaving hundreds 4, tens 9 and units 10. From here
    ''' through esercizio11, the step-2 code differs from esercizio07 in button and in the type and
    ''' content of corg_p_n.
    ''' </summary>
    Private Sub esercizio08()
        Dim tasto = GeneralHelpers.memorizza(, , , , , , , , , , , True)
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            GeneralHelpers.scarica_es()
                            p_cons8("Perform this subtraction using the quick method.", 80, 16, 12, 1, True, spieg_operaz, 1)
                            ' definisco l'operazione
                            Dim testo(8) As String : Dim col(8) As Integer : Dim col_hr(8) As Integer : Dim col_mr() As Integer = {2, 2, 2} : Dim col_dato() As Integer = {4, 2, 2} : Dim col_font() As Double = {5, 0.7, 0.7} : Dim orz As Integer = 1 : Dim col_f As Integer = 22 : Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5
                            ' Row 2 holds 4, 5, 0, 0 in columns 2 to 5 and row 3 holds 3, 4, 3 in
                            ' columns 3 to 5.
                            testo(0) = "4" : col(0) = 2 : col_hr(0) = 2
                            testo(1) = "5" : col(1) = 3 : col_hr(1) = 2
                            testo(2) = "0" : col(2) = 4 : col_hr(2) = 2
                            testo(3) = "0" : col(3) = 5 : col_hr(3) = 2
                            testo(4) = "-" : col(4) = 6 : col_hr(4) = 2
                            testo(5) = "3" : col(5) = 3 : col_hr(5) = 3
                            testo(6) = "4" : col(6) = 4 : col_hr(6) = 3
                            testo(7) = "3" : col(7) = 5 : col_hr(7) = 3
                            testo(8) = "=" : col(8) = 6 : col_hr(8) = 3
                            p_operaz(150, 200, 40, 40, col_hr_x, col_mr_x, testo, col, col_hr, col_mr, col_dato, col_font, col_f, orz)
                            ' definisco dove mettere le linee
                            Dim r As Integer = 258 ' altezza
                            Dim c As Integer = 273 ' larghezza
                            lin_t(2).Top = r * rsh : lin_t(2).Left = c * rs
                            lin_t(3).Top = r * rsh : lin_t(3).Left = (c - 40) * rs
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            p_cons8("Perform the operation.", 100, 20, 12, 1, True, spieg_operaz, 1)
                            ' The same two hint texts as in esercizio07 are built here, but
                            ' corg_p_n is an empty Object array, so no entry index stands beside
                            ' them. button {7, 5, 1, 4} at columns 5 to 2 reads 4157: 10 - 3, 9 -
                            ' 4, 4 - 3 and 4.
                            Dim corg_p_t0 As String = "Remember that the zero became 9 after the exchange."
                            Dim corg_p_t1 As String = "Remember that the 6 became 5 after the exchange."
                            ' definisco l'operazione
                            Dim button() As String = {"7", "5", "1", "4"} : Dim corg() As Integer = {5, 4, 3, 2} : Dim corg_hr() As Integer = {4, 4, 4, 4} : Dim corg_p(0) As Integer : Dim corg_p_t() As String = {corg_p_t0, corg_p_t1} : Dim corg_p_n() As Object = {}
                            Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                            att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                        End If
                    Case Is > 1
                        ' Rebuilt for each later sub-step, identical to the Case 1 copy, including
                        ' the empty corg_p_n.
                        Dim corg_p_t0 As String = "Remember that the zero became 9 after the exchange."
                        Dim corg_p_t1 As String = "Remember that the 6 became 5 after the exchange."
                        ' definisco l'operazione
                        Dim button() As String = {"7", "5", "1", "4"} : Dim corg() As Integer = {5, 4, 3, 2} : Dim corg_hr() As Integer = {4, 4, 4, 4} : Dim corg_p(0) As Integer : Dim corg_p_t() As String = {corg_p_t0, corg_p_t1} : Dim corg_p_n() As Object = {}
                        Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                        att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 9 is 3601 - 1426 = 2175 by the quick method. The units 1 cannot take 6 and the tens
    ''' are 0, so a hundred is broken down, leaving hundreds 5, tens 9 and units 11. The four-digit
    ''' subtrahend gives the layout ten entries.
    ''' </summary>
    Private Sub esercizio09()
        Dim tasto = GeneralHelpers.memorizza(, , , , , , , , , , , True)
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            GeneralHelpers.scarica_es()
                            p_cons8("Perform this subtraction using the quick method.", 80, 16, 12, 1, True, spieg_operaz, 1)
                            ' definisco l'operazione
                            Dim testo(9) As String : Dim col(9) As Integer : Dim col_hr(9) As Integer : Dim col_mr() As Integer = {2, 2, 2} : Dim col_dato() As Integer = {4, 2, 2} : Dim col_font() As Double = {5, 0.7, 0.7} : Dim orz As Integer = 1 : Dim col_f As Integer = 22 : Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5
                            ' Row 2 holds 3, 6, 0, 1 and row 3 holds 1, 4, 2, 6, each in columns 2
                            ' to 5.
                            testo(0) = "3" : col(0) = 2 : col_hr(0) = 2
                            testo(1) = "6" : col(1) = 3 : col_hr(1) = 2
                            testo(2) = "0" : col(2) = 4 : col_hr(2) = 2
                            testo(3) = "1" : col(3) = 5 : col_hr(3) = 2
                            testo(4) = "-" : col(4) = 6 : col_hr(4) = 2
                            testo(5) = "1" : col(5) = 2 : col_hr(5) = 3
                            testo(6) = "4" : col(6) = 3 : col_hr(6) = 3
                            testo(7) = "2" : col(7) = 4 : col_hr(7) = 3
                            testo(8) = "6" : col(8) = 5 : col_hr(8) = 3
                            testo(9) = "=" : col(9) = 6 : col_hr(9) = 3
                            p_operaz(150, 200, 40, 40, col_hr_x, col_mr_x, testo, col, col_hr, col_mr, col_dato, col_font, col_f, orz)
                            ' definisco dove mettere le linee
                            Dim r As Integer = 258 ' altezza
                            Dim c As Integer = 273 ' larghezza
                            lin_t(2).Top = r * rsh : lin_t(2).Left = c * rs
                            lin_t(3).Top = r * rsh : lin_t(3).Left = (c - 40) * rs
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            p_cons8("Perform the operation.", 100, 20, 12, 1, True, spieg_operaz, 1)
                            ' button {5, 7, 1, 2} at columns 5 to 2 reads 2175: 11 - 6, 9 - 2, 5 -
                            ' 4 and 3 - 1. corg_p_n is again an empty Object array beside the two
                            ' texts.
                            Dim corg_p_t0 As String = "Remember that the zero became 9 after the exchange."
                            Dim corg_p_t1 As String = "Remember that the 6 became 5 after the exchange."
                            ' definisco l'operazione
                            Dim button() As String = {"5", "7", "1", "2"} : Dim corg() As Integer = {5, 4, 3, 2} : Dim corg_hr() As Integer = {4, 4, 4, 4} : Dim corg_p(0) As Integer : Dim corg_p_t() As String = {corg_p_t0, corg_p_t1} : Dim corg_p_n() As Object = {}
                            Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                            att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                        End If
                    Case Is > 1
                        Dim corg_p_t0 As String = "Remember that the zero became 9 after the exchange."
                        Dim corg_p_t1 As String = "Remember that the 6 became 5 after the exchange."
                        ' definisco l'operazione
                        Dim button() As String = {"5", "7", "1", "2"} : Dim corg() As Integer = {5, 4, 3, 2} : Dim corg_hr() As Integer = {4, 4, 4, 4} : Dim corg_p(0) As Integer : Dim corg_p_t() As String = {corg_p_t0, corg_p_t1} : Dim corg_p_n() As Object = {}
                        Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                        att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 10 is 6026 - 2340 = 3686 by the quick method. The units 6 - 0 = 6 need no exchange.
    ''' The tens 2 cannot take 4 and the hundreds are 0, so a thousand is broken down, leaving
    ''' thousands 5, hundreds 9 and tens 12.
    ''' </summary>
    Private Sub esercizio10()
        Dim tasto = GeneralHelpers.memorizza(, , , , , , , , , , , True)
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            GeneralHelpers.scarica_es()
                            p_cons8("Perform this subtraction using the quick method.", 80, 16, 12, 1, True, spieg_operaz, 1)
                            ' definisco l'operazione
                            Dim testo(9) As String : Dim col(9) As Integer : Dim col_hr(9) As Integer : Dim col_mr() As Integer = {2, 2, 2} : Dim col_dato() As Integer = {4, 2, 2} : Dim col_font() As Double = {5, 0.7, 0.7} : Dim orz As Integer = 1 : Dim col_f As Integer = 22 : Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5
                            ' Row 2 holds 6, 0, 2, 6. Row 3 holds 2, 3, 4, 0, with the
                            ' subtrahend's units written as a 0 in column 5.
                            testo(0) = "6" : col(0) = 2 : col_hr(0) = 2
                            testo(1) = "0" : col(1) = 3 : col_hr(1) = 2
                            testo(2) = "2" : col(2) = 4 : col_hr(2) = 2
                            testo(3) = "6" : col(3) = 5 : col_hr(3) = 2
                            testo(4) = "-" : col(4) = 6 : col_hr(4) = 2
                            testo(5) = "2" : col(5) = 2 : col_hr(5) = 3
                            testo(6) = "3" : col(6) = 3 : col_hr(6) = 3
                            testo(7) = "4" : col(7) = 4 : col_hr(7) = 3
                            testo(8) = "0" : col(8) = 5 : col_hr(8) = 3
                            testo(9) = "=" : col(9) = 6 : col_hr(9) = 3
                            p_operaz(150, 200, 40, 40, col_hr_x, col_mr_x, testo, col, col_hr, col_mr, col_dato, col_font, col_f, orz)
                            ' definisco dove mettere le linee
                            Dim r As Integer = 258 ' altezza
                            Dim c As Integer = 273 ' larghezza
                            lin_t(2).Top = r * rsh : lin_t(2).Left = c * rs
                            lin_t(3).Top = r * rsh : lin_t(3).Left = (c - 40) * rs
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            p_cons8("Perform the operation.", 100, 20, 12, 1, True, spieg_operaz, 1)
                            ' button {6, 8, 6, 3} at columns 5 to 2 reads 3686: 6 - 0, 12 - 4, 9 -
                            ' 3 and 5 - 2.
                            Dim corg_p_t0 As String = "Remember that the zero became 9 after the exchange."
                            Dim corg_p_t1 As String = "Remember that the 6 became 5 after the exchange."
                            ' definisco l'operazione
                            Dim button() As String = {"6", "8", "6", "3"} : Dim corg() As Integer = {5, 4, 3, 2} : Dim corg_hr() As Integer = {4, 4, 4, 4} : Dim corg_p(0) As Integer : Dim corg_p_t() As String = {corg_p_t0, corg_p_t1} : Dim corg_p_n() As Object = {}
                            Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                            att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                        End If
                    Case Is > 1
                        Dim corg_p_t0 As String = "Remember that the zero became 9 after the exchange."
                        Dim corg_p_t1 As String = "Remember that the 6 became 5 after the exchange."
                        ' definisco l'operazione
                        Dim button() As String = {"6", "8", "6", "3"} : Dim corg() As Integer = {5, 4, 3, 2} : Dim corg_hr() As Integer = {4, 4, 4, 4} : Dim corg_p(0) As Integer : Dim corg_p_t() As String = {corg_p_t0, corg_p_t1} : Dim corg_p_n() As Object = {}
                        Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                        att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 11 is 3004 - 1372 = 1632 by the quick method. The units give 4 - 2 = 2. The tens 0
    ''' cannot take 7 and the hundreds are 0, so a thousand is broken down, leaving thousands 2,
    ''' hundreds 9 and tens 10.
    ''' </summary>
    Private Sub esercizio11()
        Dim tasto = GeneralHelpers.memorizza(, , , , , , , , , , , True)
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            GeneralHelpers.scarica_es()
                            p_cons8("Perform this subtraction using the quick method.", 80, 16, 12, 1, True, spieg_operaz, 1)
                            ' definisco l'operazione
                            Dim testo(9) As String : Dim col(9) As Integer : Dim col_hr(9) As Integer : Dim col_mr() As Integer = {2, 2, 2} : Dim col_dato() As Integer = {4, 2, 2} : Dim col_font() As Double = {5, 0.7, 0.7} : Dim orz As Integer = 1 : Dim col_f As Integer = 22 : Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5
                            ' Row 2 holds 3, 0, 0, 4 and row 3 holds 1, 3, 7, 2, each in columns 2
                            ' to 5.
                            testo(0) = "3" : col(0) = 2 : col_hr(0) = 2
                            testo(1) = "0" : col(1) = 3 : col_hr(1) = 2
                            testo(2) = "0" : col(2) = 4 : col_hr(2) = 2
                            testo(3) = "4" : col(3) = 5 : col_hr(3) = 2
                            testo(4) = "-" : col(4) = 6 : col_hr(4) = 2
                            testo(5) = "1" : col(5) = 2 : col_hr(5) = 3
                            testo(6) = "3" : col(6) = 3 : col_hr(6) = 3
                            testo(7) = "7" : col(7) = 4 : col_hr(7) = 3
                            testo(8) = "2" : col(8) = 5 : col_hr(8) = 3
                            testo(9) = "=" : col(9) = 6 : col_hr(9) = 3
                            p_operaz(150, 200, 40, 40, col_hr_x, col_mr_x, testo, col, col_hr, col_mr, col_dato, col_font, col_f, orz)
                            ' definisco dove mettere le linee
                            Dim r As Integer = 258 ' altezza
                            Dim c As Integer = 273 ' larghezza
                            lin_t(2).Top = r * rsh : lin_t(2).Left = c * rs
                            lin_t(3).Top = r * rsh : lin_t(3).Left = (c - 40) * rs
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            p_cons8("Perform the operation.", 100, 20, 12, 1, True, spieg_operaz, 1)
                            ' button {2, 3, 6, 1} at columns 5 to 2 reads 1632: 4 - 2, 10 - 7, 9 -
                            ' 3 and 2 - 1.
                            Dim corg_p_t0 As String = "Remember that the zero became 9 after the exchange."
                            Dim corg_p_t1 As String = "Remember that the 6 became 5 after the exchange."
                            ' definisco l'operazione
                            Dim button() As String = {"2", "3", "6", "1"} : Dim corg() As Integer = {5, 4, 3, 2} : Dim corg_hr() As Integer = {4, 4, 4, 4} : Dim corg_p(0) As Integer : Dim corg_p_t() As String = {corg_p_t0, corg_p_t1} : Dim corg_p_n() As Object = {}
                            Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                            att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                        End If
                    Case Is > 1
                        Dim corg_p_t0 As String = "Remember that the zero became 9 after the exchange."
                        Dim corg_p_t1 As String = "Remember that the 6 became 5 after the exchange."
                        ' definisco l'operazione
                        Dim button() As String = {"2", "3", "6", "1"} : Dim corg() As Integer = {5, 4, 3, 2} : Dim corg_hr() As Integer = {4, 4, 4, 4} : Dim corg_p(0) As Integer : Dim corg_p_t() As String = {corg_p_t0, corg_p_t1} : Dim corg_p_n() As Object = {}
                        Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                        att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 12 is 5058 - 4472 = 586 by the quick method, with a zero in the thousands of the
    ''' result. The units give 8 - 2 = 6. The tens 5 cannot take 7 and the hundreds are 0, so a
    ''' thousand is broken down, leaving thousands 4, hundreds 9 and tens 15.
    ''' </summary>
    Private Sub esercizio12()
        Dim tasto = GeneralHelpers.memorizza(, , , , , , , , , , , True)
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            GeneralHelpers.scarica_es()
                            p_cons8("Perform this subtraction using the quick method.", 80, 16, 12, 1, True, spieg_operaz, 1)
                            ' definisco l'operazione
                            Dim testo(9) As String : Dim col(9) As Integer : Dim col_hr(9) As Integer : Dim col_mr() As Integer = {2, 2, 2} : Dim col_dato() As Integer = {4, 2, 2} : Dim col_font() As Double = {5, 0.7, 0.7} : Dim orz As Integer = 1 : Dim col_f As Integer = 22 : Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5
                            ' Row 2 holds 5, 0, 5, 8 and row 3 holds 4, 4, 7, 2, each in columns 2
                            ' to 5.
                            testo(0) = "5" : col(0) = 2 : col_hr(0) = 2
                            testo(1) = "0" : col(1) = 3 : col_hr(1) = 2
                            testo(2) = "5" : col(2) = 4 : col_hr(2) = 2
                            testo(3) = "8" : col(3) = 5 : col_hr(3) = 2
                            testo(4) = "-" : col(4) = 6 : col_hr(4) = 2
                            testo(5) = "4" : col(5) = 2 : col_hr(5) = 3
                            testo(6) = "4" : col(6) = 3 : col_hr(6) = 3
                            testo(7) = "7" : col(7) = 4 : col_hr(7) = 3
                            testo(8) = "2" : col(8) = 5 : col_hr(8) = 3
                            testo(9) = "=" : col(9) = 6 : col_hr(9) = 3
                            p_operaz(150, 200, 40, 40, col_hr_x, col_mr_x, testo, col, col_hr, col_mr, col_dato, col_font, col_f, orz)
                            ' definisco dove mettere le linee
                            Dim r As Integer = 258 ' altezza
                            Dim c As Integer = 273 ' larghezza
                            lin_t(2).Top = r * rsh : lin_t(2).Left = c * rs
                            lin_t(3).Top = r * rsh : lin_t(3).Left = (c - 40) * rs
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If tasto = "inizio" Then
                            p_cons8("Perform the operation.", 100, 20, 12, 1, True, spieg_operaz, 1)
                            ' This exercise has one hint, paired with corg_p_n = {3}. Index 3 is
                            ' the "-" placed in column 2, where the thousands 4 - 4 leaves 0. The
                            ' entries 6, 8, 5 in columns 5 to 3 come from 14 - 8... rather 8 - 2,
                            ' 15 - 7 and 9 - 4, reading 586.
                            Dim corg_p_t0 As String = "Put a dash '-' in place of the zero."
                            ' definisco l'operazione
                            Dim button() As String = {"6", "8", "5", "-"} : Dim corg() As Integer = {5, 4, 3, 2} : Dim corg_hr() As Integer = {4, 4, 4, 4} : Dim corg_p(0) As Integer : Dim corg_p_t() As String = {corg_p_t0} : Dim corg_p_n() As Integer = {3}
                            Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                            att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                        End If
                    Case Is > 1
                        Dim corg_p_t0 As String = "Put a dash '-' in place of the zero."
                        ' definisco l'operazione
                        Dim button() As String = {"6", "8", "5", "-"} : Dim corg() As Integer = {5, 4, 3, 2} : Dim corg_hr() As Integer = {4, 4, 4, 4} : Dim corg_p(0) As Integer : Dim corg_p_t() As String = {corg_p_t0} : Dim corg_p_n() As Integer = {3}
                        Dim col_hr_x As Integer = 7 : Dim col_mr_x As Integer = 5 : Dim orz As Integer = 1
                        att_operaz_2(button, corg, corg_hr, corg_p, corg_p_t, corg_p_n, col_hr_x, col_mr_x, orz)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Chooses between two starts by MainForm.rit.Visible. When it is hidden, inizio calls
    ''' p_schermo. When it is shown, inizio sets n_intervento to 0, calls
    ''' GeneralHelpers.scarica_tutto and then ritorno, which runs whichever exercise esercx names,
    ''' with ne and sotto_es left as they were.
    ''' </summary>
    Sub inizio()
        ' Visible is compared with False and then with True, so for a Boolean property one of the
        ' two branches runs on each call.
        If MainForm.rit.Visible = False Then
            p_schermo()
        ElseIf MainForm.rit.Visible = True Then
            n_intervento = 0
            GeneralHelpers.scarica_tutto()
            ritorno()
        End If
    End Sub
    ''' <summary>
    ''' Resets the lesson to its start, assigning every value below before prep_intervento is
    ''' called, so that call sees the fresh values.
    ''' </summary>
    Sub prep_int()
        ' eserc(1) to eserc(12) each get 2, one slot per esercizio Sub that ritorno dispatches;
        ' eserc(13) and eserc(14), beyond ult_eserc, get 0.
        eserc(1) = 2
        eserc(2) = 2
        eserc(3) = 2
        eserc(4) = 2
        eserc(5) = 2
        eserc(6) = 2
        eserc(7) = 2
        eserc(8) = 2
        eserc(9) = 2
        eserc(10) = 2
        eserc(11) = 2
        eserc(12) = 2
        eserc(13) = 0
        eserc(14) = 0
        ult_eserc = 12 ' definisce l'ultimo esercizio
        ' esercx = 1 makes ritorno dispatch to esercizio01, and ne = 1 with sotto_es = 1 selects
        ' the setup branch inside it.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Without an access modifier this module Sub is public, so it is the outside route to the
    ''' private ritorno; it adds nothing before or after the call.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' Writes the remaining-exercise count, then runs the exercise Sub that esercx names.
    ''' </summary>
    Private Sub ritorno()
        ' The counter shows how many exercises follow the current one: with ult_eserc = 12, esercx
        ' = 1 gives 11 and esercx = 12 gives 0. The assignment converts the Integer result to
        ' text.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no case. The counter is still written (for 13 it shows
        ' -1), but no exercise runs.
        Select Case esercx
            Case 1 : esercizio01()
            Case 2 : esercizio02()
            Case 3 : esercizio03()
            Case 4 : esercizio04()
            Case 5 : esercizio05()
            Case 6 : esercizio06()
            Case 7 : esercizio07()
            Case 8 : esercizio08()
            Case 9 : esercizio09()
            Case 10 : esercizio10()
            Case 11 : esercizio11()
            Case 12 : esercizio12()
        End Select
    End Sub
End Module
