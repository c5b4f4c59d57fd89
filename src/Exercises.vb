''' <summary>
''' Runs a series of place-value addition exercises in which a pupil first changes a set of
''' arithmetic blocks and then writes the resulting number on a yellow card. prep_int fills the
''' eserc table, sets ult_eserc and resets esercx, ne and sotto_es before calling
''' ScreenSetup.prep_intervento, so it has to run before the first ritorno_int. Each ritorno_int
''' call refreshes the remaining-exercise counter on MainForm and then dispatches on esercx to one
''' esercizio routine, which branches first on ne and then on sotto_es. On a first pass (sotto_es =
''' 1) a routine calls memorizza twice and, only when the first result is "inizio", builds the
''' prompt, blocks and card and arms a check; on later passes it only re-arms that check. In this
''' module, esercx, ne and sotto_es are read everywhere but set only by prep_int.
''' </summary>
Module Exercises

    ''' <summary>
    ''' The blocks start at 30 and the pupil adds 23 ones, so the check value is 30 + 23 = 53. The
    ''' same 53 is the text expected on the yellow card in step 2. The starting blocks, the card
    ''' text and both targets must be changed together.
    ''' </summary>
    Private Sub esercizio01()
        ' Only the ne values 1 and 2 have branches. Any other value falls through both cases, so
        ' the call changes nothing on screen.
        Select Case ne
            Case 1
                ' sotto_es = 1 runs the first-pass setup and any value above 1 only re-arms the
                ' check. Zero or a negative value matches neither case, so nothing runs.
                Select Case sotto_es
                    Case 1
                        ' Both memorizza calls run on every first pass, before the test below,
                        ' whatever they return. They differ only in which argument is True: the
                        ' twelfth here and the fourteenth in the next call. Every exercise routine
                        ' repeats this pair in the same order.
                        Dim esito As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim esito2 As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        ' The setup runs only when the first memorizza call returns "inizio". The
                        ' comparison is late-bound because esito is declared as Object.
                        If esito = "inizio" Then
                            ' The prompt names the same 23 ones that the card and both targets
                            ' use, so a new addend must also be written into this text. The last
                            ' argument, 1, matches this ne branch; the writing step passes 2 to
                            ' p_cons3.
                            prep_cons.p_cons8("Add 23 ones (that is, 3 ones and 2 tens) to the number represented by the blocks and then press 'Enter'.", 90, 18, 12, 1, True, prep_testo.spieg_blocc_mod_ok, 1)
                            ' The starting value here and the target below differ by exactly the
                            ' card's addend: 53 - 30 = 23. Changing either number without the
                            ' other gives a check the pupil cannot reach by following the card.
                            prep_blocch_abaco.p_blocchi_1(30)
                            ' Every argument is a one-element array because p_t_7 takes parallel
                            ' arrays that can describe several cards, as esercizio11 shows with
                            ' twenty. Here it draws a single yellow card reading 3T+23O=, meaning
                            ' 3 × 10 + 23 = 53.
                            prep_tx.p_t_7({45}, {220}, {10}, {550}, {"3T+23O="}, 24, {Color.Yellow})
                            ' tt(1) is disabled only in this first-pass setup; the later-pass
                            ' branch below leaves it alone.
                            tt(1).Enabled = False
                            ' The check is armed last, once the prompt, blocks and card are in
                            ' place. Only this first-pass call passes True; the later-pass call
                            ' passes False with the same target.
                            attiva_blocch_abaco_carte.att_blocc_mod_ok(53, True)
                        End If
                    ' Later passes re-arm the block check with the same target, but with the flag
                    ' False instead of True.
                    Case Is > 1
                        attiva_blocch_abaco_carte.att_blocc_mod_ok(53, False)
                End Select
            ' The writing step creates no blocks and no card. Its prompt asks the pupil to
            ' complete the yellow card that step 1 drew with p_t_7.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim esito As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim esito2 As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If esito = "inizio" Then
                            ' p_cons3 takes fewer arguments than p_cons8, and its last argument,
                            ' 2, matches this ne branch.
                            prep_cons.p_cons3("Complete the yellow card by writing the result, that is, the new number represented by the arithmetic blocks.", prep_testo.spieg_scrivi_etich_t_3b, 2)
                            ' The expected answer goes in as the string "53", while the block
                            ' target in step 1 is the Integer 53, so the two must be kept equal by
                            ' hand.
                            attiva_scrivi.att_scrivi_etich_t_3b("53", 1, True)
                        End If
                    ' Later passes repeat the write check with exactly the same expected text and
                    ' arguments as the first pass.
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_t_3b("53", 1, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The blocks start at 40 and the card adds 21 ones, so the block target and the expected card
    ''' text are both 40 + 21 = 61.
    ''' </summary>
    Private Sub esercizio02()
        ' Follows the same ne and sotto_es layout as esercizio01. Only the prompt wording, the
        ' start value, the card text and the two targets differ.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim esito As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim esito2 As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        ' The setup runs only when memorizza returns "inizio". Later passes only
                        ' re-arm the check with target 61.
                        If esito = "inizio" Then
                            ' Like esercizio01, this prompt states the addend (21 ones) in words,
                            ' so changing the card also means changing this text. From esercizio03
                            ' on, the prompt is generic and does not name the addend.
                            prep_cons.p_cons8("Using the arithmetic blocks, perform the addition written on the card, that is, you must add 21 ones and then press 'Enter'.", 90, 18, 12, 1, True, prep_testo.spieg_blocc_mod_ok, 1)
                            prep_blocch_abaco.p_blocchi_1(40)
                            ' The card 4T+21O= describes the starting blocks plus the addend: 4 ×
                            ' 10 + 21 = 61, the value used by both the block check and the writing
                            ' check.
                            prep_tx.p_t_7({45}, {220}, {10}, {550}, {"4T+21O="}, 24, {Color.Yellow})
                            tt(1).Enabled = False
                            attiva_blocch_abaco_carte.att_blocc_mod_ok(61, True)
                        End If
                    Case Is > 1
                        ' As in every exercise routine, a later block pass keeps the target and
                        ' changes the flag to False.
                        attiva_blocch_abaco_carte.att_blocc_mod_ok(61, False)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim esito As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim esito2 As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If esito = "inizio" Then
                            prep_cons.p_cons3("Complete the yellow card by writing the result, that is, the new number represented by the arithmetic blocks.", prep_testo.spieg_scrivi_etich_t_3b, 2)
                            ' "61" is passed identically on the first pass and on later passes, so
                            ' both writing calls must change together.
                            attiva_scrivi.att_scrivi_etich_t_3b("61", 1, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_t_3b("61", 1, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The blocks start at 50 and the card adds 40 ones, so both the block target and the written
    ''' answer are 50 + 40 = 90.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim esito As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim esito2 As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If esito = "inizio" Then
                            ' This generic prompt, reused unchanged through esercizio10, leaves
                            ' the numbers entirely to the card text, the start value and the
                            ' targets.
                            prep_cons.p_cons8("Using the arithmetic blocks, perform the addition written on the card and then press 'Enter'.", 90, 18, 12, 1, True, prep_testo.spieg_blocc_mod_ok, 1)
                            prep_blocch_abaco.p_blocchi_1(50)
                            ' The card 5T+40O= adds forty ones to five tens: 5 × 10 + 40 = 90. The
                            ' forty ones regroup into four tens, so the target has no ones.
                            prep_tx.p_t_7({45}, {220}, {10}, {550}, {"5T+40O="}, 24, {Color.Yellow})
                            tt(1).Enabled = False
                            ' The target stays two-digit here; the start values and targets in the
                            ' hundreds begin at esercizio05.
                            attiva_blocch_abaco_carte.att_blocc_mod_ok(90, True)
                        End If
                    Case Is > 1
                        attiva_blocch_abaco_carte.att_blocc_mod_ok(90, False)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim esito As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim esito2 As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If esito = "inizio" Then
                            prep_cons.p_cons3("Complete the yellow card by writing the result, that is, the new number represented by the arithmetic blocks.", prep_testo.spieg_scrivi_etich_t_3b, 2)
                            ' esercizio04 expects the same "90", but that is a separate literal,
                            ' so changing this one leaves the other untouched.
                            attiva_scrivi.att_scrivi_etich_t_3b("90", 1, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_t_3b("90", 1, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The blocks start at 50 and the card adds 4 tens, giving 50 + 40 = 90. This is the same
    ''' target as esercizio03 with a different card notation.
    ''' </summary>
    Private Sub esercizio04()
        ' Line for line, this routine matches esercizio03 except for the card string passed to
        ' p_t_7. An edit to any shared part has to be made in both routines.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim esito As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim esito2 As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If esito = "inizio" Then
                            prep_cons.p_cons8("Using the arithmetic blocks, perform the addition written on the card and then press 'Enter'.", 90, 18, 12, 1, True, prep_testo.spieg_blocc_mod_ok, 1)
                            prep_blocch_abaco.p_blocchi_1(50)
                            ' The card switches to "da" notation for tens on both sides: 5 × 10 +
                            ' 4 × 10 = 50 + 40 = 90.
                            prep_tx.p_t_7({45}, {220}, {10}, {550}, {"5da+4da="}, 24, {Color.Yellow})
                            tt(1).Enabled = False
                            ' The first-pass block target again comes only after the card and the
                            ' disabled tt(1), in the same order as the earlier routines.
                            attiva_blocch_abaco_carte.att_blocc_mod_ok(90, True)
                        End If
                    Case Is > 1
                        attiva_blocch_abaco_carte.att_blocc_mod_ok(90, False)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim esito As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim esito2 As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If esito = "inizio" Then
                            prep_cons.p_cons3("Complete the yellow card by writing the result, that is, the new number represented by the arithmetic blocks.", prep_testo.spieg_scrivi_etich_t_3b, 2)
                            attiva_scrivi.att_scrivi_etich_t_3b("90", 1, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_t_3b("90", 1, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The blocks start at 100 and the card adds 3 tens, so both targets are 100 + 30 = 130.
    ''' </summary>
    Private Sub esercizio05()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim esito As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim esito2 As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If esito = "inizio" Then
                            prep_cons.p_cons8("Using the arithmetic blocks, perform the addition written on the card and then press 'Enter'.", 90, 18, 12, 1, True, prep_testo.spieg_blocc_mod_ok, 1)
                            ' This is the first start value in the hundreds. The card 1h+3da=
                            ' traces as 1 × 100 + 3 × 10 = 130.
                            prep_blocch_abaco.p_blocchi_1(100)
                            prep_tx.p_t_7({45}, {220}, {10}, {550}, {"1h+3da="}, 24, {Color.Yellow})
                            tt(1).Enabled = False
                            ' Each exercise carries its total in four places: both block checks as
                            ' an Integer and both writing checks as a string. Here all four are
                            ' 130.
                            attiva_blocch_abaco_carte.att_blocc_mod_ok(130, True)
                        End If
                    Case Is > 1
                        attiva_blocch_abaco_carte.att_blocc_mod_ok(130, False)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim esito As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim esito2 As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If esito = "inizio" Then
                            prep_cons.p_cons3("Complete the yellow card by writing the result, that is, the new number represented by the arithmetic blocks.", prep_testo.spieg_scrivi_etich_t_3b, 2)
                            ' The written answer "130" has three digits, the first one here with a
                            ' hundreds place.
                            attiva_scrivi.att_scrivi_etich_t_3b("130", 1, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_t_3b("130", 1, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The blocks start at 100 and the card adds 10 tens, so both targets are 100 + 100 = 200. The
    ''' ten tens add up to a whole hundred.
    ''' </summary>
    Private Sub esercizio06()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim esito As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim esito2 As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If esito = "inizio" Then
                            prep_cons.p_cons8("Using the arithmetic blocks, perform the addition written on the card and then press 'Enter'.", 90, 18, 12, 1, True, prep_testo.spieg_blocc_mod_ok, 1)
                            prep_blocch_abaco.p_blocchi_1(100)
                            ' The card 1h+10da= gives 100 + 10 × 10 = 200. The ten tens regroup
                            ' into one hundred, so the hundreds digit moves from 1 to 2 and the
                            ' tens and ones both end at 0.
                            prep_tx.p_t_7({45}, {220}, {10}, {550}, {"1h+10da="}, 24, {Color.Yellow})
                            tt(1).Enabled = False
                            ' Target 200 must equal the start of 100 plus the hundred formed by
                            ' the ten tens on the card.
                            attiva_blocch_abaco_carte.att_blocc_mod_ok(200, True)
                        End If
                    Case Is > 1
                        attiva_blocch_abaco_carte.att_blocc_mod_ok(200, False)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim esito As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim esito2 As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If esito = "inizio" Then
                            prep_cons.p_cons3("Complete the yellow card by writing the result, that is, the new number represented by the arithmetic blocks.", prep_testo.spieg_scrivi_etich_t_3b, 2)
                            ' "200" is the writing-step copy of the block target above and the
                            ' later-pass copy below.
                            attiva_scrivi.att_scrivi_etich_t_3b("200", 1, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_t_3b("200", 1, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The blocks start at 200 and the card adds 12 tens, so both targets are 200 + 120 = 320.
    ''' </summary>
    Private Sub esercizio07()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim esito As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim esito2 As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If esito = "inizio" Then
                            prep_cons.p_cons8("Using the arithmetic blocks, perform the addition written on the card and then press 'Enter'.", 90, 18, 12, 1, True, prep_testo.spieg_blocc_mod_ok, 1)
                            prep_blocch_abaco.p_blocchi_1(200)
                            ' The card 2h+12da= gives 200 + 12 × 10 = 320. Twelve tens regroup as
                            ' one hundred and two tens, which gives the 3 and the 2 in the target.
                            prep_tx.p_t_7({45}, {220}, {10}, {550}, {"2h+12da="}, 24, {Color.Yellow})
                            tt(1).Enabled = False
                            ' Integer target for the block check; it must equal the start value of
                            ' 200 plus the 120 the card adds.
                            attiva_blocch_abaco_carte.att_blocc_mod_ok(320, True)
                        End If
                    Case Is > 1
                        attiva_blocch_abaco_carte.att_blocc_mod_ok(320, False)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim esito As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim esito2 As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If esito = "inizio" Then
                            prep_cons.p_cons3("Complete the yellow card by writing the result, that is, the new number represented by the arithmetic blocks.", prep_testo.spieg_scrivi_etich_t_3b, 2)
                            ' "320" matches the block target in the ne = 1 branch of this same
                            ' routine.
                            attiva_scrivi.att_scrivi_etich_t_3b("320", 1, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_t_3b("320", 1, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The blocks start at 300 and the card adds 20 tens, so both targets are 300 + 200 = 500.
    ''' </summary>
    Private Sub esercizio08()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim esito As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim esito2 As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If esito = "inizio" Then
                            prep_cons.p_cons8("Using the arithmetic blocks, perform the addition written on the card and then press 'Enter'.", 90, 18, 12, 1, True, prep_testo.spieg_blocc_mod_ok, 1)
                            prep_blocch_abaco.p_blocchi_1(300)
                            ' The card 3h+20da= gives 300 + 20 × 10 = 500. Twenty tens make
                            ' exactly two hundreds, so the target has zero tens and zero ones.
                            prep_tx.p_t_7({45}, {220}, {10}, {550}, {"3h+20da="}, 24, {Color.Yellow})
                            tt(1).Enabled = False
                            ' Target 500 is the largest block total among the ten block exercises.
                            attiva_blocch_abaco_carte.att_blocc_mod_ok(500, True)
                        End If
                    Case Is > 1
                        attiva_blocch_abaco_carte.att_blocc_mod_ok(500, False)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim esito As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim esito2 As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If esito = "inizio" Then
                            prep_cons.p_cons3("Complete the yellow card by writing the result, that is, the new number represented by the arithmetic blocks.", prep_testo.spieg_scrivi_etich_t_3b, 2)
                            ' "500" repeats the Integer target above as text; the later-pass call
                            ' below carries a third copy.
                            attiva_scrivi.att_scrivi_etich_t_3b("500", 1, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_t_3b("500", 1, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The blocks start at 300 and the card adds 15 tens, so both targets are 300 + 150 = 450.
    ''' </summary>
    Private Sub esercizio09()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim esito As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim esito2 As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If esito = "inizio" Then
                            prep_cons.p_cons8("Using the arithmetic blocks, perform the addition written on the card and then press 'Enter'.", 90, 18, 12, 1, True, prep_testo.spieg_blocc_mod_ok, 1)
                            prep_blocch_abaco.p_blocchi_1(300)
                            ' The card 3h+15da= gives 300 + 15 × 10 = 450. Fifteen tens become one
                            ' hundred and five tens, which gives 4 hundreds and 5 tens.
                            prep_tx.p_t_7({45}, {220}, {10}, {550}, {"3h+15da="}, 24, {Color.Yellow})
                            tt(1).Enabled = False
                            ' 450 is smaller than esercizio08's 500, so the totals do not rise
                            ' steadily through the exercise order.
                            attiva_blocch_abaco_carte.att_blocc_mod_ok(450, True)
                        End If
                    Case Is > 1
                        attiva_blocch_abaco_carte.att_blocc_mod_ok(450, False)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim esito As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim esito2 As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If esito = "inizio" Then
                            prep_cons.p_cons3("Complete the yellow card by writing the result, that is, the new number represented by the arithmetic blocks.", prep_testo.spieg_scrivi_etich_t_3b, 2)
                            ' "450" must stay in step with the block target 450 and with the
                            ' later-pass copy below.
                            attiva_scrivi.att_scrivi_etich_t_3b("450", 1, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_t_3b("450", 1, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The blocks start at 300 and the card adds 25 ones, so both targets are 300 + 25 = 325.
    ''' </summary>
    Private Sub esercizio10()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim esito As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim esito2 As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If esito = "inizio" Then
                            prep_cons.p_cons8("Using the arithmetic blocks, perform the addition written on the card and then press 'Enter'.", 90, 18, 12, 1, True, prep_testo.spieg_blocc_mod_ok, 1)
                            prep_blocch_abaco.p_blocchi_1(300)
                            ' This card uses "u" for ones: 300 + 25 = 325. It is the only card
                            ' from esercizio04 to esercizio10 that adds ones, so the tens and ones
                            ' digits of the target come straight from the addend.
                            prep_tx.p_t_7({45}, {220}, {10}, {550}, {"3h+25u="}, 24, {Color.Yellow})
                            tt(1).Enabled = False
                            ' Target 325 is the last block target before the mental table in
                            ' esercizio11.
                            attiva_blocch_abaco_carte.att_blocc_mod_ok(325, True)
                        End If
                    Case Is > 1
                        attiva_blocch_abaco_carte.att_blocc_mod_ok(325, False)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim esito As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim esito2 As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If esito = "inizio" Then
                            prep_cons.p_cons3("Complete the yellow card by writing the result, that is, the new number represented by the arithmetic blocks.", prep_testo.spieg_scrivi_etich_t_3b, 2)
                            ' "325" is the final single-card written answer; esercizio11 checks a
                            ' whole table of answers instead.
                            attiva_scrivi.att_scrivi_etich_t_3b("325", 1, True)
                        End If
                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_t_3b("325", 1, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' This is the only single-step exercise, with no blocks. Its twenty cards are answered in one
    ''' table, which is why eserc(11) is 1.
    ''' </summary>
    Private Sub esercizio11()
        ' There is no ne = 2 branch here, so a value of 2 would run nothing in this routine.
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The same memorizza pair as in the block exercises runs here, and the
                        ' first result again decides whether the layout is built.
                        Dim esito As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim esito2 As Object = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If esito = "inizio" Then
                            ' This call passes 5 in the fifth argument where the block exercises
                            ' pass 1, and passes prep_testo.spieg_scrivi_tab_t_3 instead of the
                            ' block explanation. No prep_blocchi_1 call follows, so no blocks are
                            ' laid out.
                            prep_cons.p_cons8("Write the result of these operations without using the arithmetic blocks.", 90, 18, 12, 5, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            ' The twenty prompt strings are laid out with positions from calc_posx
                            ' and calc_posy. Their order fixes which answer in the list below each
                            ' card is checked against.
                            prep_tx.p_t_7({30},
                                          {160},
                                          GeneralHelpers.calc_posx(90, 220, 10, 2),
                                          GeneralHelpers.calc_posy(120, 40, 10, 2),
                                          {"3T + 6O =", "3T + 10O =", "3T + 13O =", "5T + 24O =",
                                           "2H + 8T =", "2H + 10T =", "2H + 14T =", "2H + 20T =",
                                           "2H + 60O =", "2H + 100O =", "2H + 200O =", "3H + 3H =", "3H + 30T =", "3H + 300O =", "3H + 25T =",
                                           "6H + 30T =", "6H + 300O =", "6H + 30O =", "6H + 3T =", "3T + 1H ="},
                                          14,
                                          {Color.Yellow})
                            ' tt(1) is disabled before the whole tt array is handed to
                            ' att_scrivi_tab_t_3 below.
                            tt(1).Enabled = False
                            ' Each answer string is matched by position to the prompt with the
                            ' same index in the card list above, and the second array numbers
                            ' those twenty cards from 1 to 20. Reordering, adding or removing a
                            ' prompt means changing both arrays in step. For example, prompt 15
                            ' "3H + 25T" is 300 + 250, so answer 15 is "550", and prompt 18 "6H +
                            ' 30O" is 600 + 30, so answer 18 is "630".
                            attiva_scrivi.att_scrivi_tab_t_3({"36", "40", "43", "74", "280", "300", "340", "400", "260", "300", "400", "600", "600", "600", "550", "900", "900", "630", "630", "130"}, {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20}, tt, True)
                        End If
                    ' Several answers in the key repeat: "600" serves cards 12, 13 and 14 (300 +
                    ' 300, 300 + 30 × 10 and 300 + 300 ones), and "630" serves cards 18 and 19.
                    ' Repeats cause no clash because each answer is tied to its card by position.
                    ' Card 20, "3T + 1H", lists the hundred second and still gives 30 + 100 = 130.
                    Case Is > 1
                        ' These are the same answers and card numbers as on the first pass. Keep
                        ' both copies identical, or a later pass would check the cards against a
                        ' different key.
                        attiva_scrivi.att_scrivi_tab_t_3({"36", "40", "43", "74", "280", "300", "340", "400", "260", "300", "400", "600", "600", "600", "550", "900", "900", "630", "630", "130"}, {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20}, tt, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Resets the progress state to step 1 of exercise 1, and only then prepares the screen.
    ''' </summary>
    Public Sub prep_int()
        ' Each eserc entry equals the number of ne steps its esercizio routine handles. Exercises
        ' 1 to 10 have two steps (move the blocks, then write the result), the mental exercise 11
        ' has one, and 12 has none.
        eserc(1) = 2
        ' Each value of 2 matches the two ne branches, 1 and 2, found in esercizio02 to
        ' esercizio10. A routine that gains or loses a branch needs its entry here changed to
        ' match.
        eserc(2) = 2
        eserc(3) = 2
        eserc(4) = 2
        eserc(5) = 2
        eserc(6) = 2
        eserc(7) = 2
        eserc(8) = 2
        eserc(9) = 2
        eserc(10) = 2
        ' esercizio11 has only an ne = 1 branch, which is why its entry is 1 rather than 2.
        eserc(11) = 1
        eserc(12) = 0
        ' This must equal the highest exercise number that ritorno dispatches to a routine with a
        ' body, because the remaining-count display is computed from it.
        ult_eserc = 11
        ' Setting esercx, ne and sotto_es to 1 makes the next ritorno call land in esercizio01's
        ' first-pass setup, where memorizza runs and, on "inizio", the first screen is built.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ScreenSetup.prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry point that only forwards to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ' ritorno takes no arguments; everything it needs comes from the shared esercx, ne and
        ' sotto_es.
        ritorno()
    End Sub

    ''' <summary>
    ''' Refreshes the counter first and then runs at most one exercise routine per call, so the
    ''' counter is updated even when no routine matches.
    ''' </summary>
    Private Sub ritorno()
        ' The remaining count shown to the pupil is ult_eserc minus the current exercise. It reads
        ' 11 - 1 = 10 at the start and 0 while the final mental exercise runs. The Integer result
        ' is converted to text implicitly.
        My.Forms.MainForm.conta_es.text = (ult_eserc - esercx)
        ' Only values 1 to 11 run an exercise. A value of 12 matches an empty case, and any other
        ' value matches nothing, so in those cases only the counter above is updated.
        Select Case esercx
            ' In dispatch order the block totals are 53, 61, 90, 90, 130, 200, 320, 500, 450 and
            ' 325, followed by the mental table.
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
            Case 8
                esercizio08()
            Case 9
                esercizio09()
            Case 10
                esercizio10()
            ' This is the value that ult_eserc holds. Adding a routine after it means raising
            ' ult_eserc in prep_int and giving the new exercise an eserc entry that matches its ne
            ' branches.
            Case 11
                esercizio11()
            Case 12

        End Select
    End Sub

End Module
