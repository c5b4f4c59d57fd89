''' <summary>
''' Runs a fixed sequence of seven number-and-abacus exercises, each made of several items. prep_int
''' fills the per-exercise item counts in eserc, sets the counters esercx, ne and sotto_es to 1, and
''' then hands over to ScreenSetup.prep_intervento. inizio and ritorno_int both reach ritorno, which
''' calls one esercizioNN routine chosen by esercx. Each routine branches on the item index ne and
''' on sotto_es. When sotto_es is 1 and memorizza reports "inizio", it builds the screen for item ne
''' and arms the answer check; when sotto_es is above 1, it only re-arms the check. The routines
''' share module-wide state such as ne, num and the control arrays lt, ct, t1_t, tt and pt.
''' </summary>
Module ExerciseRunner

#Region "esercizio1"
    ''' <summary>
    ''' Two place-value items, one for ne = 1 and one for ne = 2. Each shows an abacus that already
    ''' holds a value, plus two answer buttons.
    ''' </summary>
    Private Sub esercizio01()
        ' CAMBIA I NUMERI FINO ALLA COSTANTE ULT_ESERC
        Dim ris As Integer, tip_es

        ris = 0
        Select Case ne
            Case 1, 2

                ' The sotto_es = 1 pass builds the screen. Any later pass only waits again for the
                ' answer on the controls already shown.
                Select Case sotto_es
                    Case 1
                        ' The layout code below runs only when this call returns "inizio". Any
                        ' other value leaves the current screen as it is.
                        tip_es = memorizza(, , , , , , , , , , , True) 'tipo esercizio
                        Dim r2 = memorizza(, , , , , , , , , , , , , True)

                        If tip_es = "inizio" Then
                            scarica_es() ' scaricare gli eserc. eseg.
                            Dim testo$, sottot
                            'testo principale:
                            If ne = 1 Then testo = "What does a ten consist of?"
                            If ne = 2 Then testo = "What does a hundred consist of?"

                            'sottotesto:
                            sottot = "Indicate by clicking the correct answer written in the buttons at the bottom."
                            p_cons8(testo, 70, 18, 12, 0, True, sottot, 3)

                            'prepariamo i 2 abachi
                            Dim riab As Integer
                            riab = 0
                            ' ne = 1 shows 11 on the abacus and ne = 2 shows 110. Any other ne
                            ' would leave riab at 0.
                            If ne = 1 Then riab = 11
                            If ne = 2 Then riab = 110
                            p_abaco(540, 350, 10, 450, 3, 0, riab)

                            'i 2 pulsanti dx e sx che fanno muovere obj carta
                            Dim fon(0) As Font, dim_f(0), dim_lab(0) As Integer, comando_f As Integer
                            dim_f(0) = 250
                            dim_lab(0) = 45

                            Dim posx_butt = calc_posx(45, 250, 1, 2)
                            ' The y start is 598 less the button height dim_lab(0), so 598 - 45 =
                            ' 553.
                            Dim posy_butt = calc_posy(598 - dim_lab(0), 50, 1, 2)

                            ' The font size is scaled by rsh, like every font built in this
                            ' module.
                            fon(0) = New Font("arial", 18 * rsh, FontStyle.Bold)
                            Dim col_coman(0) As Color: col_coman(0) = Color.DarkGray
                            Dim t_coman(1) As String
                            t_coman(0) = "From ten units"
                            t_coman(1) = "From ten tens"


                            p_c(dim_lab, dim_f, t_coman, posx_butt, posy_butt, col_coman, fon)
                            ' The correct button is the one whose text fits the question: button 1
                            ' ("From ten units") for ne = 1 and button 2 ("From ten tens") for ne
                            ' = 2. Choose gives Nothing for any ne outside 1..2.
                            ris = Choose(ne, 1, 2)

                            att_risposta_c(ris, False)
                        End If

                    ' Later passes skip all layout and only re-arm the answer check on the
                    ' existing buttons.
                    Case Is > 1
                        att_risposta_c(ris, False)


                End Select


        End Select



    End Sub

#End Region

#Region "esercizio2"
    ''' <summary>
    ''' Three items on an empty abacus: one ball on the units, tens or hundreds rod. The targets are
    ''' 1, 10 and 100.
    ''' </summary>
    Private Sub esercizio02()
        Dim tip_es, r2

        tip_es = memorizza(, , , , , , , , , , , True) 'tipo esercizio
        r2 = memorizza(, , , , , , , , , , , , , True)


        Select Case ne
            Case 1, 2, 3
                Select Case sotto_es
                    Case 1

                        If tip_es = "inizio" Then
                            scarica_es() ' scaricare gli eserc. eseg.
                            Dim testo$
                            If ne = 1 Then testo = "Place a ball on the unit rod and then press the 'Enter' key (read the instructions on the side)."
                            If ne = 2 Then testo = "Place a ball on the tens rod."
                            If ne = 3 Then testo = "Place a ball on the hundreds rod"
                            ' The subtext is the shared abacus instruction text spieg_abaco, which
                            ' is also used by esercizio05.
                            Dim sott = spieg_abaco

                            p_cons8(testo, 90, 18, 12, 0, True, sott, 3)

                            ' The last argument is 0, so the abacus starts empty and a single ball
                            ' on the right rod gives exactly the target value.
                            p_abaco(540, 350, 10, 450, 3, 0, 0)

                            Dim valore As Integer: valore = 0
                            If ne = 1 Then valore = 1
                            If ne = 2 Then valore = 10
                            If ne = 3 Then valore = 100
                            ' Waits until the abacus holds valore. The 3 and 0 are the same values
                            ' passed to p_abaco above.
                            att_abaco_mod_ok(valore, 3, 0)


                        End If

                    Case Is > 1
                        ' Recomputes the target with Choose instead of the If chain. Both must
                        ' give 1, 10 and 100 for ne = 1, 2 and 3; for example, ne = 2 gives 10.
                        att_abaco_mod_ok(Choose(ne, 1, 10, 100), 3, 0)
                End Select


        End Select
    End Sub
#End Region

#Region "esercizio3"
    ''' <summary>
    ''' Eight items, each showing a number on the abacus. The number must be typed on a single white
    ''' label.
    ''' </summary>
    Private Sub esercizio03()
        Dim ris As Integer, tip_es
        ' An ne above 8 matches no case, so nothing is built or checked.
        Select Case ne
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1
                        tip_es = memorizza(, , , , , , , , , , , True)

                        If tip_es = "inizio" Then
                            scarica_es() ' each item builds its abacus and its card in the first slots
                            Dim testo As String, sott As String
                            testo = "Write the number shown on the abacus (8 times) and then press 'Enter'."
                            sott = ""


                            p_cons8(testo, 70, 18, 12, 0, True, sott, 2)
                            Dim num As Integer
                            ' Each item builds the abacus again with p_abaco, after scarica_es, so
                            ' that its card is t1_t(1). This list is the same as the one
                            ' in esercizio04, and its length must equal eserc(3) = 8.
                            num = Choose(ne, 27, 4, 40, 32, 123, 234, 204, 503) 'num da vis su abaco
                            p_abaco(540, 350, 10, 450, 3, 0, num)
                            If ne > 1 Then
                                abaco_rappr_num(pt, 3, 0, num) 'ATTENZIONE: questo è in battle!! (ATTENZ ATTENZ)
                            End If

                            lt(4).Visible = False 'disattiva la carta abaco (dietro quelle trasparenti)

                            ' All ten t1_t labels are hidden first. p_t1_10 then lays out the one
                            ' label described by the one-element arrays below.
                            For a = 1 To 10
                                t1_t(a).visible = False
                            Next

                            ' A single empty message gives one label with no starting text, 70
                            ' wide and 50 high, at 200, 550, drawn black on white.
                            Dim x_mess() As String = {""}
                            Dim dim_f(0), dim_lab(0) As Integer
                            dim_f(0) = 70
                            dim_lab(0) = 50
                            Dim posx(0), posy(0) As Integer
                            posx(0) = 200
                            posy(0) = 550
                            Dim col_fr(0), col_t(0) As Color
                            col_fr(0) = Color.White
                            col_t(0) = Color.Black
                            Dim fon(0) As Font
                            fon(0) = New Font("arial", 24 * rsh, FontStyle.Bold)
                            p_t1_10(dim_lab, dim_f, x_mess, posx, posy, col_fr, col_t, fon)



                            'scrive il num corretto sulla prima card
                            att_scrivi_etich_t_3(num, False, t1_t(1))


                        End If

                    Case Is > 1
                        ' Must list the same eight numbers, in the same order, as the setup pass.
                        ' Otherwise a later pass would expect a different value from the one drawn
                        ' on the abacus.
                        att_scrivi_etich_t_3(Choose(ne, 27, 4, 40, 32, 123, 234, 204, 503), False, t1_t(1))

                End Select

        End Select


    End Sub
#End Region

#Region "esercizio4"
    ''' <summary>
    ''' Eight items that reuse the numbers of esercizio03. Each asks which of three written readings
    ''' matches the abacus.
    ''' </summary>
    Private Sub esercizio04()
        Dim ris As Integer, tip_es, scelta()

        Select Case ne
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1
                        tip_es = memorizza(, , , , , , , , , , , True)

                        ' There is no scarica_es here. The console text and abacus built at ne = 1
                        ' stay on screen, and later items only redraw the number.
                        If tip_es = "inizio" Then
                            Dim testo As String, sott As String


                            testo = "How is the number on the abacus read? Choose one of the 3 answers written at the bottom (8 times)."
                            sott = ""
                            If ne = 1 Then p_cons8(testo, 80, 16, 12, 0, True, sott, 2)


                            'prepara il num rappresentato sull abaco
                            Dim num As Integer
                            num = Choose(ne, 27, 4, 40, 32, 123, 234, 204, 503) 'num da vis su abaco
                            If ne = 1 Then p_abaco(540, 350, 10, 450, 3, 0, num)
                            If ne > 1 Then
                                abaco_rappr_num(pt, 3, 0, num) 'ATTENZIONE: questo è in battle!! (ATTENZ ATTENZ)
                            End If

                            ' Hides ct(1..80) before p_c lays out the new answer buttons for this
                            ' item.
                            For a = 1 To 80
                                ct(a).visible = False
                            Next

                            'le risposte vengono scritte su dei pulsanti che verranno poi cliccati dall utente
                            Dim r1, r2, r3, ris_conf()
                            ' For every ne, r1 is the correct reading of num (for example, 27
                            ' gives "twenty-seven"). r2 and r3 are distractors.
                            r1 = Choose(ne, "twenty-seven", "four", "forty", "thirty-two", "one hundred and twenty-three", "two hundred and thirty-four", "two hundred and four", "five hundred and three")
                            r2 = Choose(ne, "two hundred and seventy", "forty", "four", "twenty-three", "one thousand two hundred and thirty", "two thousand three hundred and forty", "two hundred and forty", "five hundred and thirty")
                            r3 = Choose(ne, "seventy-two", "four hundred", "four hundred", "three hundred and twenty", "two hundred and thirteen", "three hundred and forty-two", "twenty-four", "fifty-three")

                            ' Each ne has its own fixed order of the three readings, so the
                            ' correct one moves between buttons from item to item.
                            If ne = 1 Then
                                ris_conf = {r1, r2, r3}
                            End If
                            If ne = 2 Then
                                ris_conf = {r2, r3, r1}
                            End If
                            If ne = 3 Then
                                ris_conf = {r2, r1, r3}
                            End If
                            If ne = 4 Then
                                ris_conf = {r2, r1, r3}
                            End If
                            If ne = 5 Then
                                ris_conf = {r1, r2, r3}
                            End If
                            If ne = 6 Then
                                ris_conf = {r2, r3, r1}
                            End If
                            If ne = 7 Then
                                ris_conf = {r2, r1, r3}
                            End If
                            If ne = 8 Then
                                ris_conf = {r1, r2, r3}
                            End If

                            'CREA IL PULS CON DENTRO LA SCRITTURA X LA RISPOSTA
                            Dim fon(0) As Font, dim_f(0), dim_lab(0) As Integer, comando_f As Integer
                            dim_f(0) = 185
                            dim_lab(0) = 60

                            Dim posx_butt = calc_posx(1, 185, 1, 3)
                            Dim posy_butt = calc_posy(535, 60, 1, 3)

                            fon(0) = New Font("arial", 12 * rsh, FontStyle.Bold)
                            Dim col_coman(0) As Color: col_coman(0) = Color.DarkGray


                            p_c(dim_lab, dim_f, ris_conf, posx_butt, posy_butt, col_coman, fon)


                            ' ris is the 1-based position of r1 in ris_conf. ne = 2 uses {r2, r3,
                            ' r1}, giving 3; ne = 3 uses {r2, r1, r3}, giving 2. Changing any
                            ' order above means changing this list too.
                            ris = Choose(ne, 1, 3, 2, 2, 1, 3, 2, 1)
                            att_risposta_c(ris, False)
                        End If

                    Case Is > 1
                        att_risposta_c(4, False)

                End Select

        End Select
    End Sub
#End Region

#Region "esercizio5"
    ''' <summary>
    ''' Eight items that show a number on a white label. The number must be set on the abacus and
    ''' confirmed.
    ''' </summary>
    Private Sub esercizio05()
        Dim tip_es, r2

        tip_es = memorizza(, , , , , , , , , , , True)
        r2 = memorizza(, , , , , , , , , , , , , True)


        Select Case ne
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1
                        If tip_es = "inizio" Then
                            Dim testo As String, sott As String
                            testo = "Represent the number written on the white label on the abacus and then press 'Enter'."
                            'attenz che l abaco mostri solo senza carta
                            sott = spieg_abaco
                            ' The console text and abacus are created only at ne = 1; later items
                            ' keep them.
                            If ne = 1 Then p_cons8(testo, 70, 18, 12, 0, True, sott, 3)


                            If ne = 1 Then p_abaco(540, 350, 10, 450, 3, 0, 0)
                            If ne > 1 Then
                                ' From item 2 on, the existing abacus is redrawn at 0 instead of
                                ' being rebuilt.
                                abaco_rappr_num(pt, 3, 0, 0) 'ATTENZIONE: questo è in battle!! (ATTENZ ATTENZ)
                            End If
                            'END prepara abaco



                            'prepara carta
                            MainForm.ok.Visible = True
                            ' num is not declared in this routine, so it is shared outside it, and
                            ' the later-pass branch reads it again. For example, ne = 4 gives 310.
                            num = Choose(ne, 4, 26, 40, 310, 120, 102, 330, 303)

                            ' Hides lt(5..70) before p_l draws the label for this item.
                            For a = 5 To 70
                                lt(a).visible = False
                            Next

                            Dim fon(0) As Font, dim_f(0), dim_lab(0) As Integer, comando_f As Integer
                            dim_f(0) = 2
                            dim_lab(0) = 1
                            fon(0) = New Font("arial", 18 * rsh, FontStyle.Bold)

                            Dim col_lab As Color, col(0) As Color

                            col(0) = Color.Black
                            ' Single-element arrays describe one label carrying num, placed at
                            ' 200, 530 on white with black text.
                            p_l({40}, {70}, {num}, {200}, {530}, {Color.White}, fon, dim_f, dim_lab, col)


                            'ATTIVA L OBJ LETTURA ABACO
                            lt(5).bringtofront()

                            att_abaco_mod_ok(num, 3, 0)
                        End If

                    Case Is > 1
                        ' Relies on num still holding the value set by the setup pass for the same
                        ' ne.
                        att_abaco_mod_ok(num, 3, 0)

                End Select

        End Select
    End Sub
#End Region

#Region "esercizio6"
    ''' <summary>
    ''' A single item: a ten-row table whose first row is a worked example. The other nine rows are
    ''' completed by typing the number in words.
    ''' </summary>
    Private Sub esercizio06()
        Dim ris As Integer

        Select Case ne
            Case 1

                Select Case sotto_es
                    Case 1
                        Dim tip_es = memorizza(, , , , , , , , , , , True) 'tipo esercizio
                        If tip_es = "inizio" Then
                            Dim testo As String, sott As String
                            testo = "Write the number in letters as shown in the example. Press 'Enter' to move to the next card."
                            sott = "You must be very careful when typing the correct letters on the keyboard, as any typing errors are immediately recorded and the typing process doesn't continue until you press the correct character. Once you've completed a card, you must press 'Enter' to move on to the next one."


                            p_cons8(testo, 90, 18, 12, 0, True, sott, 1)

                            'carta su cui scrivere
                            Dim y(0), dy(0) As Integer
                            Dim t_ris() As String
                            Dim t_col_lab(0) As Color: t_col_lab(0) = Color.Black
                            Dim fon(0) As Font
                            Dim dim_f_m() As Integer = {400}
                            Dim dim_f(0) As Integer
                            dim_f(0) = 30
                            Dim posx = calc_posx(43, 68, 10, 1)
                            Dim posy = calc_posy(100, 50, 10, 1)
                            Dim col_fr() As Color = {Color.Yellow}

                            ' Row 1, "4=four", is the example. Rows 2 to 10 end with "=" and are
                            ' the rows to fill.
                            Dim riga_tes = {"4=four", "132=", "300=", "410=", "750=", "705=", "340=", "304=", "206=", "266="} '"24=twenty-four" vb didascalia
                            fon(0) = New Font("courier", 18 * rsh, FontStyle.Bold)
                            p_t(dim_f, dim_f_m, riga_tes, posx, posy, col_fr, t_col_lab, fon)

                            'att scrivi
                            Dim car()
                            ' car holds the row indexes 2..10 that take typed answers, and ris_(i)
                            ' is the expected text for row car(i). For example, ris_(0) answers
                            ' row 2, "132=". Both arrays must have the same length, 9.
                            car = {2, 3, 4, 5, 6, 7, 8, 9, 10}
                            Dim ris_ = {"one hundred and thirty-two", "three hundred", "four hundred and ten", "seven hundred and fifty", "seven hundred and five", "three hundred and forty", "three hundred and four", "two hundred and six", "two hundred and sixty-six"}
                            att_scrivi_tab_t_3(ris_, car, tt, True)

                        End If

                    Case Is > 1
                        ' Later passes rebuild the same two arrays, which must stay identical to
                        ' the setup ones.
                        Dim car = {2, 3, 4, 5, 6, 7, 8, 9, 10}
                        Dim ris_ = {"one hundred and thirty-two", "three hundred", "four hundred and ten", "seven hundred and fifty", "seven hundred and five", "three hundred and forty", "three hundred and four", "two hundred and six", "two hundred and sixty-six"}
                        att_scrivi_tab_t_3(ris_, car, tt, True)

                End Select

        End Select


    End Sub
#End Region

#Region "esercizio7"
    ''' <summary>
    ''' Same table layout and row mapping as esercizio06. Here the rows give numbers in words and
    ''' the answers are digits.
    ''' </summary>
    Private Sub esercizio07()
        Dim ris As Integer

        Select Case ne
            Case 1

                Select Case sotto_es
                    Case 1
                        Dim tip_es = memorizza(, , , , , , , , , , , True) 'tipo esercizio
                        If tip_es = "inizio" Then
                            Dim testo As String, sott As String
                            testo = "Write the number in digits as in the example."
                            sott = ""
                            p_cons8(testo, 90, 18, 12, 0, True, sott, 1)

                            'carta su cui scrivere
                            Dim y(0), dy(0) As Integer
                            Dim t_ris() As String
                            Dim t_col_lab(0) As Color: t_col_lab(0) = Color.Black
                            Dim fon(0) As Font
                            Dim dim_f_m() As Integer = {400}
                            Dim dim_f(0) As Integer
                            dim_f(0) = 30
                            Dim posx = calc_posx(43, 68, 10, 1)
                            Dim posy = calc_posy(100, 50, 10, 1)
                            Dim col_fr() As Color = {Color.Yellow}

                            Dim riga_tes = {"two=2", "one hundred and twenty-three=", "one hundred=", "one hundred and ten=", "six hundred=", "three hundred and nineteen=", "four hundred=", "four hundred and two=", "four hundred and twenty=", "seven hundred="} '"24=twenty-four" vb didascalia
                            fon(0) = New Font("courier", 18 * rsh, FontStyle.Bold)
                            p_t(dim_f, dim_f_m, riga_tes, posx, posy, col_fr, t_col_lab, fon)

                            'att scrivi
                            Dim car()
                            car = {2, 3, 4, 5, 6, 7, 8, 9, 10}
                            ' ris_(0) = "123" answers row 2, "one hundred and twenty-three=", and
                            ' the rest follow row by row up to row 10.
                            Dim ris_ = {"123", "100", "110", "600", "319", "400", "402", "420", "700"}
                            att_scrivi_tab_t_3(ris_, car, tt, True)
                        End If

                    Case Is > 1
                        ' Must match the setup arrays exactly, entry by entry.
                        Dim car = {2, 3, 4, 5, 6, 7, 8, 9, 10}
                        Dim ris_ = {"123", "100", "110", "600", "319", "400", "402", "420", "700"}
                        att_scrivi_tab_t_3(ris_, car, tt, True)
                End Select

        End Select


    End Sub
#End Region


    ''' <summary>
    ''' When MainForm.rit is hidden, the screen is set up for the first time. When it is visible,
    ''' n_intervento is reset, everything is unloaded, and the current exercise restarts through
    ''' ritorno.
    ''' </summary>
    Public Sub inizio()  '******
        If MainForm.rit.Visible = False Then
            ScreenSetup.p_schermo() 'entra la prima volta!!!
        ElseIf MainForm.rit.Visible = True Then

            n_intervento = 0 'resetta valore iniziale interv.
            scarica_tutto()
            ritorno()

        End If

    End Sub

    ''' <summary>
    ''' Sets the intervention state before any exercise runs. ScreenSetup.prep_intervento is called
    ''' last, after every value here is assigned.
    ''' </summary>
    Public Sub prep_int()
        ' eserc(k) is the item count of exercise k and matches the ne cases that exercise handles:
        ' 2, 3, 8, 8, 8, 1 and 1.
        eserc(1) = 2
        eserc(2) = 3
        eserc(3) = 8
        eserc(4) = 8
        eserc(5) = 8
        eserc(6) = 1
        eserc(7) = 1

        ' Slots 8 to 12 are zero, because ritorno dispatches no exercise beyond 7.
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' Must equal the highest esercx case in ritorno, which is 7.
        ult_eserc = 7 'cambiare la costante in battle
        esercx = 1
        ne = 1
        sotto_es = 1 'si resetta solo nel caso di esercizi che verranno proposti più volte (in questo intervento si ripresenta lo stesso esercizio)
        sotto_sotto_es = 1 'si resetta solo nel caso di esercizi che verranno proposti più volte (in questo intervento si ripresenta lo stesso esercizio)
        numi = 0


        ScreenSetup.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry that resumes the current exercise through ritorno without resetting anything.
    ''' </summary>
    Public Sub ritorno_int()  '******
        ritorno()


    End Sub

    ''' <summary>
    ''' Shows how many exercises remain and runs the one selected by esercx.
    ''' </summary>
    Private Sub ritorno()  '******

        ' The remaining count: at esercx = 1 it shows 7 - 1 = 6, and at the last exercise it shows
        ' 0.
        MainForm.conta_es.text = ult_eserc - esercx

        ' An esercx outside 1..7 matches no case, so nothing runs.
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


        End Select

    End Sub

End Module
