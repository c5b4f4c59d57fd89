''' <summary>
''' Runs three two-step word problems (esercizio01 to esercizio03) through a fixed series of
''' screens, all driven by shared module-level counters. prep_int sets the starting state and
''' prepares the screen. inizio either runs the first screen setup or, when rit is visible, resets
''' n_intervento, unloads everything and calls ritorno. ritorno picks the problem from esercx. Each
''' problem routine branches on ne for the step and on sotto_es for first entry versus re-entry. A
''' first entry whose memorizza call returns "inizio" writes the instructions, builds the controls
''' and arms an input check, while a re-entry only re-arms the same check with the same arguments.
''' </summary>
Module ExerciseRunner16
    ''' <summary>
    ''' Entry point. It takes one of two paths depending on whether the rit control on MainForm is
    ''' visible.
    ''' </summary>
    Sub inizio()
        Dim si_no As Boolean
        ' si_no is never assigned, so it keeps the Boolean default False and this branch runs when
        ' rit is hidden. The ElseIf covers True, so exactly one branch runs.
        If MainForm.rit.Visible = si_no Then
            ScreenSetup.p_schermo()
        ElseIf MainForm.rit.Visible = True Then
            n_intervento = 0
            GeneralHelpers.scarica_tutto()
            ritorno()
        End If
    End Sub
    ''' <summary>
    ''' Loads the starting state that ritorno and the problem routines read, then calls
    ''' prep_intervento only after every counter has been set.
    ''' </summary>
    Sub prep_int()
        ' Only slots 1 to 3 of eserc are non-zero (6, 7, 8) and slots 4 to 12 are cleared, in step
        ' with ult_eserc = 3 set below.
        eserc(1) = 6 : eserc(2) = 7 : eserc(3) = 8
        eserc(4) = 0 : eserc(5) = 0 : eserc(6) = 0
        eserc(7) = 0 : eserc(8) = 0 : eserc(9) = 0
        eserc(10) = 0 : eserc(11) = 0 : eserc(12) = 0
        ' Starts at problem 1, step 1, sub-step 1. With ult_eserc 3 and esercx 1, ritorno will
        ' show 3 - 1 = 2 in conta_es.
        ult_eserc = 3 : esercx = 1 : ne = 1 : sotto_es = 1
        sotto_sotto_es = 1 : numi = 0 : ScreenSetup.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public wrapper so that other modules can re-enter the private ritorno dispatcher.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub

    ''' <summary>
    ''' Dispatcher: shows the count of problems still to come, then hands control to the routine
    ''' chosen by esercx.
    ''' </summary>
    Private Sub ritorno()
        ' Worked example: with ult_eserc 3, esercx 1 shows 2, esercx 2 shows 1 and esercx 3 shows
        ' 0. The Integer result is converted implicitly to text.
        MainForm.conta_es.text = ult_eserc - esercx
        ' A value of esercx outside 1 to 12 matches no case, so nothing runs.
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

    ''' <summary>
    ''' Problem 1 has six steps on ne: presentation, writing 4+3=7, writing 12-7=5, the two answer
    ''' sentences, and a closing screen.
    ''' </summary>
    Private Sub esercizio01()
        ' ne selects the step. Inside each step, sotto_es 1 is the first entry and any larger
        ' value is a return to a screen that is already built.
        Select Case ne
            Case 1 'presentazione
                Select Case sotto_es
                    Case 1 'presentazione
                        ' Setup runs only when memorizza, called with just its twelfth argument
                        ' set to True, returns "inizio". Any other return value leaves the screen
                        ' and the input check untouched on this entry.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo_cons As String =
                                "Solve this two‑step problem. Press 'Continue' to begin."
                            ' The console numbers here match those of the other problems except
                            ' the fourth one, which is 1 here, 8 in problem 2 and 5 in problem 3.
                            ' Each problem also passes its own pair of names to p_rtb.
                            prep_cons.p_cons8(testo_cons, 80, 14, 12, 1, True, "")
                            prep_rtbox.p_rtb(120, 560, 0, 80, Color.Yellow, "probl_52", "f.i.n.e.52")
                            prep_tx.p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {""}, 18)
                            ' Each sentence contains a "......." placeholder that steps 4 and 5
                            ' complete. The suffixes passed there (" euros." and " euros left.")
                            ' equal the text after the placeholder, so a change to a sentence
                            ' needs a matching change to its suffix.
                            prep_tx.p_t_7({34}, {558}, {1, 1}, {520, 560}, New Object() {" Veronica has spent a total of ....... euros.", " Veronica has ....... euros left."}, 14, {Color.Yellow})
                            prep_la.p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                            attiva.att_niente()
                        End If
                    ' sotto_es above 1 means the presentation already exists, so only the wait
                    ' from att_niente is armed again.
                    Case Is > 1  'già presenato, attende la pressione del tasto
                        attiva.att_niente()
                End Select

            Case 2 'prima operazione '4 +3 ='
                Select Case sotto_es
                    Case 1 'prepara per la prima operazione'4 +3 ='
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo_cons As String =
                                "Write the first operation with its result in the first white box, then press 'Enter'."
                            prep_cons.p_cons1(testo_cons)
                            ' Both addend orders are accepted because the sum is the same. The 1
                            ' targets the first white box, as the instruction says. The re-entry
                            ' branch below passes the same list, so both lists must be edited
                            ' together.
                            attiva_scrivi.att_scrivi_etich_mult_t2_2({"4+3=7", "3+4=7"}, 1)
                        End If
                    Case Is > 1  'già preparato, attende scrittura e pressione del tasto invio
                        attiva_scrivi.att_scrivi_etich_mult_t2_2({"4+3=7", "3+4=7"}, 1)
                End Select

            Case 3 'seconda operazione '12 – 7 ='
                Select Case sotto_es
                    Case 1 'prepara per la successione di operazioni'12 - 7 - ='
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo_cons As String =
                                "Write the second operation with its result in the second white box, then press 'Enter'."
                            prep_cons.p_cons1(testo_cons)
                            ' The 2 targets the second white box. Here the operation must be
                            ' written with its result, 12-7=5.
                            attiva_scrivi.att_scrivi_etich_mult_t2_2({"12-7=5", "12-7=5"}, 2)
                        End If
                    Case Is > 1 'già preparato, attende scrittura e pressione del tasto invio
                        attiva_scrivi.att_scrivi_etich_mult_t2_2({"12-7=5", "12-7=5"}, 2)
                End Select

            Case 4 'scrive la prima risposta sul cartellino
                Select Case sotto_es
                    Case 1 'scrive la risposta
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo_cons1 As String =
                                "Complete the box with the first answer."
                            Dim testo_cons2 As String =
                                "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'."
                            prep_cons.p_cons3(testo_cons1, testo_cons2, 1)
                            ' "7" is the result of 4+3 from step 2, and it fills the first
                            ' sentence. The last argument is False in this problem and True in
                            ' problems 2 and 3.
                            vecchie.att_scrivi_etich_mezzo_t("7", tt(1), " euros.", 7, False)
                        End If
                    Case Is > 1 'già scritta e corretta, se è necessario
                        vecchie.att_scrivi_etich_mezzo_t("7", tt(1), " euros.", 7, False)
                End Select

            Case 5 'scrive la seconda risposta sul cartellino
                Select Case sotto_es
                    Case 1 'scrive la risposta
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo_cons1 As String =
                                "Complete the box with the second answer."
                            Dim testo_cons2 As String =
                                "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'."
                            prep_cons.p_cons3(testo_cons1, testo_cons2, 1)
                            ' "5" is 12-7 from step 3. The suffix matches the end of the second
                            ' sentence set during the presentation.
                            vecchie.att_scrivi_etich_mezzo_t("5", tt(2), " euros left.", 7, False)
                        End If
                    Case Is > 1 'già scritta e corretta, se è necessario
                        vecchie.att_scrivi_etich_mezzo_t("5", tt(2), " euros left.", 7, False)
                End Select

            ' Closing step: shows the final message and arms only att_niente. Nothing else is
            ' checked here.
            Case 6 'le parti finali dell'esercizio
                Select Case sotto_es
                    Case 1 'le parti finali dell'esercizio
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo_cons As String =
                                "The problem is finished, you may proceed."
                            prep_cons.p_cons1(testo_cons)
                            attiva.att_niente()
                        End If
                    Case Is > 1 'le parti finali dell'esercizio
                        attiva.att_niente()
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Problem 2 has seven steps: presentation, 32+4=36 written with its result, 50-36 written
    ''' without its result, the grid subtraction, the two answers, and a closing screen.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1 'presentazione
                Select Case sotto_es
                    Case 1 'presentazione
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo_cons As String =
                                "Solve this two‑step problem. Press 'Continue' to begin."
                            prep_cons.p_cons8(testo_cons, 80, 14, 12, 8, True, "")
                            prep_rtbox.p_rtb(120, 560, 0, 80, Color.Yellow, "probl_53", "f.i.n.e.53")
                            prep_tx.p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {""}, 18)
                            ' Worked numbers: total 32 + 4 = 36 euros, change 50 - 36 = 14 euros,
                            ' matching the answers checked in steps 5 and 6.
                            prep_tx.p_t_7({34}, {558}, {1, 1}, {520, 560}, New Object() {" Filippo spends a total of ....... euros.", " Filippo receives ....... euros in change."}, 14, {Color.Yellow})
                            prep_la.p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                            attiva.att_niente()
                        End If
                    Case Is > 1  'già presenato, attende la pressione del tasto
                        attiva.att_niente()
                End Select

            Case 2 'prima operazione '32 +4 ='
                Select Case sotto_es
                    Case 1 'prepara per la prima operazione'32 +4 ='
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo_cons As String =
                                "Write the first operation in the first white box, then press 'Enter'."
                            prep_cons.p_cons1(testo_cons)
                            ' The _t2_3 check takes an extra True argument. Both addend orders are
                            ' accepted, with the result included.
                            attiva_scrivi.att_scrivi_etich_mult_t2_3({"32+4=36", "4+32=36"}, 1, True)
                        End If
                    Case Is > 1  'già preparato, attende scrittura e pressione del tasto invio
                        attiva_scrivi.att_scrivi_etich_mult_t2_3({"32+4=36", "4+32=36"}, 1, True)
                End Select

            Case 3 'seconda operazione '50 – 36 ='
                Select Case sotto_es
                    Case 1 'prepara per la successione di operazioni'50 - 36 - ='
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo_cons As String =
                                "Write the second operation without the result in the second white box, then press 'Enter'."
                            prep_cons.p_cons1(testo_cons)
                            ' Only the subtraction without its result is accepted, with or without
                            ' a trailing "=". The result is worked out on the grid in step 4.
                            attiva_scrivi.att_scrivi_etich_mult_t2_3({"50-36", "50-36="}, 2, True)
                        End If
                    Case Is > 1 'già preparato, attende scrittura e pressione del tasto invio
                        attiva_scrivi.att_scrivi_etich_mult_t2_3({"50-36", "50-36="}, 2, True)
                End Select

            Case 4 'risolve la seconda operazione '50 – 36 ='
                Select Case sotto_es
                    Case 1 'prende in considerazione l'operazione da seguire '50 - 36 ='
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo_cons1 As String =
                                "Carry out the operation on the squared grid (read the explanations beside it)."
                            ' The second console text comes from spieg_operaz, which every grid
                            ' step in this module shares.
                            Dim testo_cons2 As String = spieg_operaz
                            prep_cons.p_cons3(testo_cons1, testo_cons2, 1)
                            Dim test_iniziale() As String = {"", "", "", "", "", "", "", ""}
                            Dim linea() As Integer = {2, 3, 4, 5, 2, 3, 4, 5}
                            Dim col() As Integer = {2, 2, 2, 2, 3, 3, 3, 3}
                            Dim lin_porta_ris() As Integer = {2}
                            Dim col_porta_ris() As Integer = {4}
                            Dim col_porta_curs() As Integer = {3}
                            Dim eventual_suono As Integer = 0
                            Dim altezza_caratt As Integer = 18
                            Dim numero_car_aggiuntiv As Integer = 5
                            Dim altezza_caratt_aggiuntiv As Integer = 5
                            ' p_operaz builds the grid only on first entry. The re-entry branch
                            ' skips it and only arms att_operaz_2.
                            prep_operaz.p_operaz(300, 300, 30, 30, numero_car_aggiuntiv, altezza_caratt_aggiuntiv, test_iniziale, linea, col, lin_porta_ris, col_porta_ris, col_porta_curs, altezza_caratt, eventual_suono)
                            Dim testo_cons As String = "Write the result"
                            test_iniziale = {"5", "0", "-", "3", "6", "=", "4", "1"}
                            linea = {2, 3, 4, 2, 3, 4, 3, 2}
                            col = {2, 2, 2, 3, 3, 3, 4, 4}
                            ' 6 is the 0-based index of the first result entry ("4") in
                            ' test_iniziale. Problem 3 follows the same pattern with 0 and 8, so
                            ' this value must move if the arrays are reordered.
                            Dim porta_ris_intero() As Integer = {6}
                            Dim testo_agg() As Object = {testo_cons}
                            Dim lung_test_agg() As Integer = {0}
                            attiva.att_operaz_2(test_iniziale, linea, col, porta_ris_intero, testo_agg, lung_test_agg, numero_car_aggiuntiv, altezza_caratt_aggiuntiv, eventual_suono)
                        End If
                    ' On re-entry the grid already exists, so the values repeat the first branch's
                    ' second set exactly. Any change to the expected cells must be made in both
                    ' places.
                    Case Is > 1 'prepara per la successione di operazioni'50 - 36 - ='
                        Dim eventual_suono As Integer = 0
                        Dim numero_car_aggiuntiv As Integer = 5
                        Dim altezza_caratt_aggiuntiv As Integer = 5
                        Dim testo_cons As String = "Write the result"
                        Dim test_iniziale() As String = {"5", "0", "-", "3", "6", "=", "4", "1"}
                        Dim linea() As Integer = {2, 3, 4, 2, 3, 4, 3, 2}
                        Dim col() As Integer = {2, 2, 2, 3, 3, 3, 4, 4}
                        Dim porta_ris_intero() As Integer = {6}
                        Dim testo_agg() As Object = {testo_cons}
                        Dim lung_test_agg() As Integer = {0}
                        attiva.att_operaz_2(test_iniziale, linea, col, porta_ris_intero, testo_agg, lung_test_agg, numero_car_aggiuntiv, altezza_caratt_aggiuntiv, eventual_suono)
                End Select
            ' The grid answer is now known, so this step clears the grid before asking for the
            ' first answer.
            Case 5 'scrive la prima risposta sul cartellino
                Select Case sotto_es
                    Case 1 'scrive la risposta
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Hides grid cells op_t 1 to 40, lin_t 1 to 10 and the cursor from
                            ' step 4. Then it writes the complete subtraction with its result into
                            ' the second box, which received it without a result in step 3.
                            For a = 1 To 40 : op_t(a).visible = False : Next a
                            For a = 1 To 10 : lin_t(a).visible = False : Next a
                            MainForm.curs.Visible = False
                            t2_t(2).Text = "50 - 36 = 14"
                            Dim testo_cons1 As String =
                                "Complete the box with the first answer."
                            Dim testo_cons2 As String =
                                "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'."
                            prep_cons.p_cons3(testo_cons1, testo_cons2, 1)
                            ' "36" is 32 + 4 from step 2. The suffix " euros." matches the end of
                            ' the first sentence.
                            vecchie.att_scrivi_etich_mezzo_t("36", tt(1), " euros.", 7, True)
                        End If
                    Case Is > 1 'già scritta e corretta, se è necessario
                        vecchie.att_scrivi_etich_mezzo_t("36", tt(1), " euros.", 7, True)
                End Select

            Case 6 'scrive la seconda risposta sul cartellino
                Select Case sotto_es
                    Case 1 'scrive la risposta
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo_cons1 As String =
                                "Complete the card with the second answer."
                            Dim testo_cons2 As String =
                                "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'."
                            prep_cons.p_cons3(testo_cons1, testo_cons2, 1)
                            ' "14" is the grid result. The suffix " euros in change." matches the
                            ' end of the second sentence.
                            vecchie.att_scrivi_etich_mezzo_t("14", tt(2), " euros in change.", 7, True)
                        End If
                    Case Is > 1 'già scritta e corretta, se è necessario
                        vecchie.att_scrivi_etich_mezzo_t("14", tt(2), " euros in change.", 7, True)
                End Select

            ' Closing step, the same pattern as in problem 1.
            Case 7 'le parti finali dell'esercizio
                Select Case sotto_es
                    Case 1 'le parti finali dell'esercizio
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo_cons As String =
                                "The problem is finished, you may proceed."
                            prep_cons.p_cons1(testo_cons)
                            attiva.att_niente()
                        End If
                    Case Is > 1 'le parti finali dell'esercizio
                        attiva.att_niente()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Problem 3 has eight steps. Both operations are worked on the grid: 550 + 175 = 725 spent,
    ''' and 963 - 725 = 238 taken home.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1 'presentazione
                Select Case sotto_es
                    Case 1 'presentazione
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo_cons As String =
                                "Solve this two‑step problem. Press 'Continue' to begin."
                            prep_cons.p_cons8(testo_cons, 80, 14, 12, 5, True, "")
                            prep_rtbox.p_rtb(120, 560, 0, 80, Color.Yellow, "probl_54", "f.i.n.e.54")
                            prep_tx.p_t2_7({200}, {40}, {1, 1}, {350, 400}, {Color.White}, {""}, 18)
                            ' These sentences are completed by step 6 with "725" and by step 7
                            ' with "238".
                            prep_tx.p_t_7({34}, {558}, {1, 1}, {520, 560}, New Object() {" Mr. Rossi spends a total of ....... euros.", " Mr. Rossi goes home with ....... euros."}, 14, {Color.Yellow})
                            prep_la.p_l2_7({20}, {100}, {1, 1}, {330, 500}, {"Operation", "Answer"}, 10, {Color.LightCyan})
                            attiva.att_niente()
                        End If
                    Case Is > 1  'già presenato, attende la pressione del tasto
                        attiva.att_niente()
                End Select

            Case 2 'prima operazione '550 +175 ='
                Select Case sotto_es
                    Case 1 'prepara per la prima operazione'550 +175 ='
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo_cons As String =
                                "Write the first operation without the result in the first white box, then press 'Enter'."
                            prep_cons.p_cons1(testo_cons)
                            ' Four forms are accepted: either addend order, each with or without a
                            ' trailing "=". The result comes from the grid in step 3.
                            attiva_scrivi.att_scrivi_etich_mult_t2_3({"550+175", "550+175=", "175+550", "175+550="}, 1, True)
                        End If
                    Case Is > 1  'già preparato, attende scrittura e pressione del tasto invio
                        attiva_scrivi.att_scrivi_etich_mult_t2_3({"550+175", "550+175=", "175+550", "175+550="}, 1, True)
                End Select

            Case 3 'risolve la prima operazione '550 +175 ='
                Select Case sotto_es
                    Case 1 'prende in considerazione l'operazione da seguire '550 +175 ='
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo_cons1 As String =
                                "Carry out the operation on the squared grid (read the explanations beside it)."
                            Dim testo_cons2 As String = spieg_operaz
                            prep_cons.p_cons3(testo_cons1, testo_cons2, 1)
                            Dim test_iniziale() As String = {"5", "5", "0", "+", "1", "7", "5", "="}
                            Dim linea() As Integer = {2, 3, 4, 5, 2, 3, 4, 5}
                            Dim col() As Integer = {2, 2, 2, 2, 3, 3, 3, 3}
                            Dim lin_porta_ris() As Integer = {2}
                            Dim col_porta_ris() As Integer = {4}
                            Dim col_porta_curs() As Integer = {4}
                            Dim eventual_suono As Integer = 1
                            Dim altezza_caratt As Integer = 18
                            Dim numero_car_aggiuntiv As Integer = 5
                            Dim altezza_caratt_aggiuntiv As Integer = 5
                            prep_operaz.p_operaz(300, 300, 30, 30, numero_car_aggiuntiv, altezza_caratt_aggiuntiv, test_iniziale, linea, col, lin_porta_ris, col_porta_ris, col_porta_curs, altezza_caratt, eventual_suono)
                            Dim testo_cons As String = "Write the result"
                            test_iniziale = {"5", "2", "7"}
                            linea = {4, 3, 2}
                            col = {4, 4, 4}
                            ' 0 is the index of the first result entry, because the whole of
                            ' test_iniziale is the result here.
                            Dim porta_ris_intero() As Integer = {0}
                            Dim testo_agg() As Object = {testo_cons}
                            Dim lung_test_agg() As Object = {}
                            attiva.att_operaz(test_iniziale, linea, col, porta_ris_intero, testo_agg, lung_test_agg, numero_car_aggiuntiv, altezza_caratt_aggiuntiv, eventual_suono)
                        End If
                    ' This branch repeats the first branch's second set, including the
                    ' Object-typed lung_test_agg, so both copies stay identical.
                    Case Is > 1 'prepara per la successione di operazioni'550 + 175 ='
                        Dim eventual_suono As Integer = 1
                        Dim numero_car_aggiuntiv As Integer = 5
                        Dim altezza_caratt_aggiuntiv As Integer = 5
                        Dim testo_cons As String = "Write the result"
                        Dim test_iniziale() As String = {"5", "2", "7"}
                        Dim linea() As Integer = {4, 3, 2}
                        Dim col() As Integer = {4, 4, 4}
                        Dim porta_ris_intero() As Integer = {0}
                        Dim testo_agg() As Object = {testo_cons}
                        Dim lung_test_agg() As Object = {}
                        attiva.att_operaz(test_iniziale, linea, col, porta_ris_intero, testo_agg, lung_test_agg, numero_car_aggiuntiv, altezza_caratt_aggiuntiv, eventual_suono)
                End Select
            ' The first grid is cleared here before the second operation is asked for.
            Case 4 'seconda operazione '963 – 725 ='
                Select Case sotto_es
                    Case 1 'prepara per la successione di operazioni'963 - 725 - ='
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Hides the first grid and the cursor. It then writes "550 + 175 =
                            ' 725" into box 1, since step 2 accepted that operation without its
                            ' result.
                            For a = 1 To 40 : op_t(a).visible = False : Next a
                            For a = 1 To 10 : lin_t(a).visible = False : Next a
                            MainForm.curs.Visible = False
                            t2_t(1).Text = "550 + 175 = 725"
                            Dim testo_cons As String =
                                "Write the second operation without the result in the second white box, then press 'Enter'."
                            prep_cons.p_cons1(testo_cons)
                            ' The 2 targets the second box. Only the subtraction without its
                            ' result is accepted, with or without "=".
                            attiva_scrivi.att_scrivi_etich_mult_t2_3({"963-725", "963-725="}, 2, True)
                        End If
                    Case Is > 1 'già preparato, attende scrittura e pressione del tasto invio
                        attiva_scrivi.att_scrivi_etich_mult_t2_3({"963-725", "963-725="}, 2, True)
                End Select

            ' The grid steps out the second operation. This time the cells start empty, so the
            ' learner types the whole subtraction as well as the result.
            Case 5 'risolve la seconda operazione '963 – 725 ='
                Select Case sotto_es
                    Case 1 'prende in considerazione l'operazione da seguire '963 - 725 ='
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo_cons1 As String =
                                "Carry out the operation on the squared grid (read the explanations beside it)."
                            Dim testo_cons2 As String = spieg_operaz
                            prep_cons.p_cons3(testo_cons1, testo_cons2, 1)
                            Dim test_iniziale() As String = {"", "", "", "", "", "", "", ""}
                            Dim linea() As Integer = {2, 3, 4, 5, 2, 3, 4, 5}
                            Dim col() As Integer = {2, 2, 2, 2, 3, 3, 3, 3}
                            Dim lin_porta_ris() As Integer = {2}
                            Dim col_porta_ris() As Integer = {4}
                            Dim col_porta_curs() As Integer = {4}
                            Dim eventual_suono As Integer = 0
                            Dim altezza_caratt As Integer = 18
                            ' numero_car_aggiuntiv is 6 in this step and 5 in the other grid
                            ' steps. The re-entry branch also passes 6.
                            Dim numero_car_aggiuntiv As Integer = 6
                            Dim altezza_caratt_aggiuntiv As Integer = 5
                            prep_operaz.p_operaz(300, 300, 30, 30, numero_car_aggiuntiv, altezza_caratt_aggiuntiv, test_iniziale, linea, col, lin_porta_ris, col_porta_ris, col_porta_curs, altezza_caratt, eventual_suono)
                            Dim testo_cons As String = "Write the result"
                            test_iniziale = {"9", "6", "3", "-", "7", "2", "5", "=", "8", "3", "2"}
                            linea = {2, 3, 4, 5, 2, 3, 4, 5, 4, 3, 2}
                            col = {2, 2, 2, 2, 3, 3, 3, 3, 4, 4, 4}
                            ' 8 is the index of "8", the first result entry. It comes right after
                            ' "=" at index 7.
                            Dim porta_ris_intero() As Integer = {8}
                            Dim testo_agg() As Object = {testo_cons}
                            Dim lung_test_agg() As Integer = {0}
                            attiva.att_operaz(test_iniziale, linea, col, porta_ris_intero, testo_agg, lung_test_agg, numero_car_aggiuntiv, altezza_caratt_aggiuntiv, eventual_suono)
                        End If
                    Case Is > 1 'prepara per la successione di operazioni'963 - 725 ='
                        Dim eventual_suono As Integer = 0
                        Dim numero_car_aggiuntiv As Integer = 6
                        Dim altezza_caratt_aggiuntiv As Integer = 5
                        Dim testo_cons As String = "Write the result"
                        ' This must stay identical to the expected set in the first branch, since
                        ' no grid is rebuilt on re-entry.
                        Dim test_iniziale() As String = {"9", "6", "3", "-", "7", "2", "5", "=", "8", "3", "2"}
                        Dim linea() As Integer = {2, 3, 4, 5, 2, 3, 4, 5, 4, 3, 2}
                        Dim col() As Integer = {2, 2, 2, 2, 3, 3, 3, 3, 4, 4, 4}
                        Dim porta_ris_intero() As Integer = {8}
                        Dim testo_agg() As Object = {testo_cons}
                        Dim lung_test_agg() As Integer = {0}
                        attiva.att_operaz(test_iniziale, linea, col, porta_ris_intero, testo_agg, lung_test_agg, numero_car_aggiuntiv, altezza_caratt_aggiuntiv, eventual_suono)
                End Select
            ' This step clears the second grid before asking for the first answer.
            Case 6 'scrive la prima risposta sul cartellino
                Select Case sotto_es
                    Case 1 'scrive la risposta
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            For a = 1 To 40 : op_t(a).visible = False : Next a
                            For a = 1 To 10 : lin_t(a).visible = False : Next a
                            MainForm.curs.Visible = False
                            ' The grid result from step 5 is written into box 2, which held only
                            ' the subtraction until now.
                            t2_t(2).Text = "963 - 725 = 238"
                            Dim testo_cons1 As String =
                                "Complete the box with the first answer."
                            Dim testo_cons2 As String =
                                "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'."
                            prep_cons.p_cons3(testo_cons1, testo_cons2, 1)
                            ' "725" is the first operation's result from step 3.
                            vecchie.att_scrivi_etich_mezzo_t("725", tt(1), " euros.", 7, True)
                        End If
                    Case Is > 1 'già scritta e corretta, se è necessario
                        vecchie.att_scrivi_etich_mezzo_t("725", tt(1), " euros.", 7, True)
                End Select

            Case 7 'scrive la seconda risposta sul cartellino
                Select Case sotto_es
                    Case 1 'scrive la risposta
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo_cons1 As String =
                                "Complete the box with the second answer."
                            Dim testo_cons2 As String =
                                "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'."
                            prep_cons.p_cons3(testo_cons1, testo_cons2, 1)
                            ' "238" is the second operation's result from step 5. The suffix
                            ' matches the end of the second sentence.
                            vecchie.att_scrivi_etich_mezzo_t("238", tt(2), " euros.", 7, True)
                        End If
                    Case Is > 1 'già scritta e corretta, se è necessario
                        vecchie.att_scrivi_etich_mezzo_t("238", tt(2), " euros.", 7, True)
                End Select

            ' Closing step: shows the final message and arms only att_niente.
            Case 8 'le parti finali dell'esercizio
                Select Case sotto_es
                    Case 1 'le parti finali dell'esercizio
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim testo_cons As String =
                                "The problem is finished, you may proceed."
                            prep_cons.p_cons1(testo_cons)
                            attiva.att_niente()
                        End If
                    Case Is > 1 'le parti finali dell'esercizio
                        attiva.att_niente()
                End Select
        End Select
    End Sub

    Private Sub esercizio04()

    End Sub

    Private Sub esercizio05()

    End Sub

    Private Sub esercizio06()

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

End Module
