Module ExerciseModule3
    '8ª INTERVENTO - tabelline del 6 e del 7

    Private Sub esercizio01()
        ' Ne counts the repeats of this drill. Values outside 1 to 3 do nothing, so consegna and
        ' Choose below always get an index in range.
        If Ne = 1 Or Ne = 2 Or Ne = 3 Then 'esercizio ripetibile

            Select Case sotto_es   'switch che gestisce gli esercizi

                Case 1
                    'è possibile uscire dagli esercizi al termine di ogni sotto_es
                    Dim x = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    ' The screen is built only when memorizza returns "inizio". With any other
                    ' result, sotto_es 1 does nothing.
                    If x = "inizio" Then 'sottoprogramma che permette di tornare alla videata iniziale del testo
                        'richiama i valori nella videata e fa vedere la videata
                        GeneralHelpers.scarica_es()
                        Dim consegna As Object
                        If Ne = 1 Then consegna = "Do the 6 times table within 50 seconds " & _
                            "(read the explanations on the side)."
                        If Ne = 2 Then consegna = "Now try it in 40 seconds."
                        If Ne = 3 Then consegna = "Now in 30 seconds."
                        prep_cons.p_cons8(consegna, 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                        ScreenSetup.p_calc_vel({"6x1=", "6x2=", "6x3=", "6x4=",
                                         "6x5=", "6x6=", "6x7=", "6x8=",
                        "6x9=", "6x10="}, 110)
                        attiva.att_calc_vel(Choose(Ne, 50, 40, 30), {"6", "12", "18",
                                            "24", "30", "36", "42", "48",
                        "54", "60"})
                        Return
                    End If 'fine controllo sottoprogramma permette di uscire.
                ' Later sub-steps call att_calc_vel again with the same limit and answers, without
                ' redrawing the screen. A sotto_es of 0 or less does nothing.
                Case Is > 1 'prosegue col resto della correzione

                    attiva.att_calc_vel(Choose(Ne, 50, 40, 30), {"6", "12", "18",
                                        "24", "30", "36", "42", "48",
                    "54", "60"})
            End Select
        End If

        Return
    End Sub
    Private Sub esercizio02()

        If Ne = 1 Or Ne = 2 Or Ne = 3 Then 'esercizio ripetibile

            Select Case sotto_es   'switch che gestisce gli esercizi

                Case 1
                    'è possibile uscire dagli esercizi al termine di ogni sotto_es
                    Dim x = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    If x = "inizio" Then
                        'richiama i valori nella videata e fa vedere la videata
                        GeneralHelpers.scarica_es()
                        Dim consegna As Object
                        If Ne = 1 Then consegna = "Do the 7 times table within 50 seconds " & _
                            "(read the explanations on the side)."
                        If Ne = 2 Then consegna = "Now try it in 40 seconds."
                        If Ne = 3 Then consegna = "Now in 30 seconds."
                        prep_cons.p_cons8(consegna, 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                        ScreenSetup.p_calc_vel({"7x1=", "7x2=", "7x3=", "7x4=",
                                         "7x5=", "7x6=", "7x7=", "7x8=",
                            "7x9=", "7x10="}, 110)
                        attiva.att_calc_vel(Choose(Ne, 50, 40, 30), {"7", "14", "21",
                                            "28", "35", "42", "49", "56",
                            "63", "70"})
                        Return
                    End If 'fine controllo sottoprogramma permette di uscire.
                ' Later sub-steps call att_calc_vel again with the same limit and answers, without
                ' redrawing the screen.
                Case Is > 1 'prosegue col resto della correzione

                    attiva.att_calc_vel(Choose(Ne, 50, 40, 30), {"7", "14", "21",
                                        "28", "35", "42", "49", "56",
                            "63", "70"})
            End Select
        End If

        Return
    End Sub
    Private Sub esercizio03()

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
    'template prima videata e nuovo esercizio

    Public Sub inizio()
        Select Case MainForm.rit.Visible
            Case Is = False
                ScreenSetup.p_schermo()

            Case Is = True
                ' n_intervento is cleared before everything is unloaded and the current exercise
                ' is dispatched again.
                n_intervento = 0
                GeneralHelpers.scarica_tutto()
                ritorno()
        End Select

    End Sub
    Public Sub prep_int()
        'verifiche sull'intervento
        'numero intervento_fondamentale per gestione esercizi

        '----in funzione del tipo di intervento
        'NUMERO DI ESERCIZI PER OGNI TIPO DI ESERCIZIO
        '{tipi esercizio 1,2,3,4,5,6,7,8,9,10,11,12}
        eserc(1) = 3 'ci sono 3 esercizi per ogni tipo di esercizio
        ' Each of types 1 and 2 has 3 repeats, one for each Ne value (50, 40 and 30 seconds).
        eserc(2) = 3
        eserc(3) = 0
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        '{numero ultimo esercizio nell'insieme esercizi
        ult_eserc = 2

        '-----fine tipi esercizio;inizio valori verifica e controllo
        'esercizio_fondamentale per gestione esercizi
        esercx = 1
        ' Starting Ne and sotto_es at 1 makes the first dispatch show the 50-second instructions.
        Ne = 1
        sotto_es = 1
        sotto_Sotto_es = 1
        numi = 0 'variabile da aggiungere solo in funzione
        'dell'intervento.
        'codice aggiuntivo in funzione dell'intervento.
        ScreenSetup.prep_intervento()

    End Sub

    Public Sub ritorno_int()

        Call ritorno()

    End Sub
    'SUBROUTINES ESERCIZI
    Private Sub ritorno()

        ' This shows the exercises left after the current one. For example, with ult_eserc = 2 and
        ' esercx = 1 it shows 1, and on the last exercise it shows 0. It is set before dispatch,
        ' even when esercx matches no case.
        MainForm.conta_es.text = ult_eserc - esercx
        Select Case esercx

            Case 1
                Call esercizio01()

            Case 2
                Call esercizio02()

            Case 3
                Call esercizio03()

            Case 4
                Call esercizio04()

            Case 5
                Call esercizio05()

            Case 6
                Call esercizio06()

            Case 7
                Call esercizio07()

            Case 8
                Call esercizio08()

            Case 9
                Call esercizio09()

            Case 10
                Call esercizio10()

            Case 11
                Call esercizio11()

            Case 12
                Call esercizio12()

        End Select

    End Sub
End Module
