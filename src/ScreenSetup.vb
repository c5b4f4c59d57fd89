''' <summary>
''' Sets up an exercise screen and manages what happens at the end of each exercise. prep_intervento
''' computes number ranges for twelve exercise slots and then calls p_schermo, which sizes, places
''' and labels the form's controls. p_calc_vel and p_risposta_c_6 build parallel arrays of sizes,
''' texts, positions, colours and fonts and pass them to the drawing routines. p_inizio updates the
''' start button's caption after each step and, on the last exercise, writes the score to voti.txt.
''' Horizontal sizes are mostly multiplied by rs, and vertical sizes and fonts by rsh.
''' </summary>
Module ScreenSetup

    Public Sub p_calc_vel(ByVal dati, ByVal larg)


        Dim arg2, arg3, arg4, arg5, arg6, arg7

        ' Each argument is a one-element array, so the call after this block handles a single
        ' item: the caller's text dati with width larg and height 34.
        arg2 = {Color.Black}
        arg7 = {New Font("Arial", 18 * rsh, FontStyle.Bold)}
        arg3 = {larg}
        arg4 = {34}


        arg5 = calc_posx(300, 68, 10, 1)
        arg6 = calc_posy(100, 45, 10, 1)
        Dim q1 = New Color() {Color.Yellow}
        p_t(arg4, arg3, dati, arg5, arg6, q1, arg2, arg7)

        ' The locals are rebuilt here as three-element arrays for three items. Because dati and
        ' larg were passed ByVal, reassigning them does not change the caller's variables.
        arg4 = {20, 20, 40}
        larg = {100, 100, 100}
        arg5 = {180, 70, 70}
        arg6 = {100, 150, 170}
        dati = {"Tatiera a video", "Cronometro", "0.0"}

        arg7 = {New Font("arial", 8 * rsh, FontStyle.Bold), "arial", 10 * rs, FontStyle.Bold, "arial", 24 * rs, FontStyle.Bold}
        Dim q21 = {2}
        Dim q32 = {1}
        Dim q5 = New Color() {Color.DarkGray, Color.DarkGray, Color.White}
        arg2 = {Color.Black}
        p_l2(arg4, larg, dati, arg5, arg6, arg7, q21, q32, q5, arg2)
        arg7 = {New Font("arial", 18 * rsh, FontStyle.Bold)}
        larg = {100}
        arg4 = {42}
        ' This is the same call pattern as in p_risposta_c_6: height array first, then width, then
        ' the ten digit texts.
        arg5 = calc_posx(180, 42, 10, 1)
        arg6 = calc_posy(120, 42, 10, 1)
        Dim arg1 = New Color() {Color.DarkGray}
        dati = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
        p_c(arg4, larg, dati, arg5, arg6, arg1, arg7)
    End Sub

    ''' <summary>
    ''' Shows one cell per element of dati. For example, a dati with UBound 3 gives a count of 4 to
    ''' calc_posx and calc_posy.
    ''' </summary>
    Sub p_risposta_c_6(ByVal x, ByVal y, ByVal larg, ByVal alt, ByVal car, ByVal dati)
        Dim arg7 = {New Font("arial", car * rsh, FontStyle.Bold)}
        Dim arg1, arg2, arg3, arg4

        arg1 = {larg}
        arg2 = {alt}
        arg3 = calc_posx(x, 0, UBound(dati) + 1, 1)
        ' The vertical layout receives the cell height alt, while the horizontal layout receives 0
        ' for it.
        arg4 = calc_posy(y, arg2(0), UBound(dati) + 1, 1)

        Dim arg5 = New Color() {Color.DarkGray}
        Dim q3 = dati

        p_c(arg2, arg1, q3, arg3, arg4, arg5, arg7)

    End Sub
    ''' <summary>
    ''' The right-hand column runs from 560 to 800 before scaling. Explanations sits at top 0 with
    ''' height 30, and the explanation text starts at 30 with height 510, ending at 540. That is
    ''' where the first button row (esatto, val, esercit, conta_es) begins. The second row, at 570,
    ''' holds inizio, punti and rit.
    ''' </summary>
    Sub p_schermo()


        MainForm.rit.Height = 30 * rsh
        MainForm.rit.Width = 80 * rs

        MainForm.rit.Left = 720 * rs
        MainForm.rit.Top = 570 * rsh


        MainForm.rit.Font = New Font("arial", 12 * rsh, FontStyle.Bold)


        MainForm.rit.Text = "Return"
        MainForm.rit.Visible = True
        MainForm.rit.Enabled = True

        MainForm.punti.Height = 30 * rsh
        MainForm.punti.Width = 50 * rs

        MainForm.punti.Left = 670 * rs
        MainForm.punti.Top = 570 * rsh


        MainForm.punti.Font = New Font("arial", 14 * rsh, FontStyle.Bold)


        ' The score resets to 100 each time the screen is laid out.
        MainForm.punti.Text = 100
        MainForm.punti.Visible = True
        MainForm.punti.Enabled = True

        MainForm.inizio.Height = 30 * rsh
        MainForm.inizio.Width = 110 * rs

        MainForm.inizio.Left = 560 * rs
        MainForm.inizio.Top = 570 * rsh


        MainForm.inizio.Font = New Font("arial", 9 * rsh, FontStyle.Bold)


        MainForm.inizio.Text = "Start"
        MainForm.inizio.Visible = True
        MainForm.inizio.Enabled = True

        MainForm.esatto.Height = 30 * rsh
        MainForm.esatto.Width = 110 * rs


        MainForm.esatto.Left = 560 * rs
        MainForm.esatto.Top = 540 * rsh


        MainForm.esatto.Font = New Font("arial", 12 * rsh, FontStyle.Bold)


        MainForm.esatto.Visible = True
        MainForm.esatto.Enabled = True

        MainForm.val.Height = 30 * rsh
        MainForm.val.Width = 50 * rs

        MainForm.val.Left = 670 * rs
        MainForm.val.Top = 540 * rsh


        MainForm.val.Font = New Font("arial", 12 * rsh, FontStyle.Bold)

        MainForm.val.Text = ""
        MainForm.val.Visible = True
        MainForm.val.Enabled = True


        MainForm.esercit.Height = 30 * rsh
        MainForm.esercit.Width = 40 * rs

        MainForm.esercit.Left = 720 * rs
        MainForm.esercit.Top = 540 * rsh

        MainForm.esercit.Font = New Font("arial", 14 * rsh, FontStyle.Bold)

        MainForm.esercit.Text = n_intervento
        MainForm.esercit.Visible = True
        MainForm.esercit.Enabled = True

        MainForm.conta_es.Height = 30 * rsh
        MainForm.conta_es.Width = 40 * rs

        MainForm.conta_es.Left = 760 * rs
        MainForm.conta_es.Top = 540 * rsh

        MainForm.conta_es.Font = New Font("arial", 14 * rsh, FontStyle.Bold)


        MainForm.conta_es.Text = ult_eserc
        MainForm.conta_es.Visible = True
        MainForm.conta_es.Enabled = True

        MainForm.spieg.Height = 30 * rsh
        MainForm.spieg.Width = 240 * rs

        MainForm.spieg.Left = 560 * rs
        MainForm.spieg.Top = 0 * rsh



        MainForm.spieg.Font = New Font("arial", 18 * rsh, FontStyle.Bold)


        MainForm.spieg.Text = "Explanations"
        MainForm.spieg.Visible = True
        MainForm.spieg.Enabled = True


        MainForm.t_spieg.Height = 510 * rsh
        MainForm.t_spieg.Width = 240 * rs

        MainForm.t_spieg.Left = 560 * rs
        MainForm.t_spieg.Top = 30 * rsh

        MainForm.t_spieg.Font = New Font("arial", 8 * rsh, FontStyle.Bold)


        MainForm.t_spieg.Text = spieg_iniz
        MainForm.t_spieg.Visible = True
        MainForm.t_spieg.Enabled = True


        ' This is the message bar across the 560-wide left area, above the drawing region.
        MainForm.porta_cons.Height = 50 * rsh
        MainForm.porta_cons.Width = 560 * rs

        MainForm.porta_cons.Left = 0 * rs
        MainForm.porta_cons.Top = 0 * rsh



        MainForm.porta_cons.Font = New Font("arial", 18 * rsh, FontStyle.Bold)


        MainForm.porta_cons.Text = "Press the 'Start' button to begin"
        MainForm.porta_cons.BackColor = Color.DarkGray

        MainForm.porta_cons.BorderStyle = BorderStyle.FixedSingle

        MainForm.porta_cons.Visible = True
        MainForm.porta_cons.Enabled = True


        MainForm.ok.Height = 40 * rsh
        MainForm.ok.Width = 40 * rs

        MainForm.ok.Left = 540 * rs
        MainForm.ok.Top = 660 * rsh



        MainForm.ok.Font = New Font("arial", 16 * rsh, FontStyle.Bold)


        MainForm.ok.Text = "ok"
        MainForm.ok.Enabled = True
        MainForm.ok.Visible = True

    End Sub
    ''' <summary>
    ''' The caption is chosen in order: "Continue" by default, "Proceed" when ne reaches
    ''' eserc(esercx), and "End" when that happens on exercise ult_eserc. The message d and the
    ''' end-of-exercise saving follow from that caption.
    ''' </summary>
    Sub p_inizio(ByVal es, ByVal scroll)

        Dim d
        d = ""

        MainForm.esatto.Text = "Exact"
        MainForm.esatto.Visible = True
        MainForm.temporizz2.Enabled = True

        MainForm.inizio.Enabled = True

        MainForm.inizio.Text = "Continue"
        If ne = eserc(esercx) Then
            MainForm.inizio.Text = "Proceed"
            If esercx = ult_eserc Then
                MainForm.inizio.Text = "End"
                ' The button is hidden on "End", so the Return button is the only way out.
                MainForm.inizio.Visible = False
            End If
        End If
        If MainForm.inizio.Text = "Continue" Then d = vbLf &
                "       Press the 'Continue' button."

        If MainForm.inizio.Text = "Proceed" Then d = vbLf & "The exercise is finished, " &
                                             "press the 'Proceed' button."
        If MainForm.inizio.Text = "End" Then
            d = "The exercise is finished, press the 'Return' button."
            modo_reg = False
            MainForm.t_spieg.Text = ""
            Dim filename = "voti.txt"

            ' Up to 60 saved lines are loaded into pagella2 and shown in lt(1) to lt(60) before
            ' the current score is written. This keeps earlier entries, because the whole array is
            ' written back. If the file is missing, pagella2 keeps whatever it already held.
            If System.IO.File.Exists(filename) Then
                Dim lines = System.IO.File.ReadAllLines(filename)
                a = 0
                Do While a <= 59 And a < lines.Length
                    pagella2(a) = lines(a)
                    a = a + 1
                Loop

                a = 0

                Do While a <= 59 And a < lines.Length
                    lt(a + 1).text = lines(a)
                    a = a + 1
                Loop

            End If
            ' The slot is n_intervento minus one. For example, n_intervento 3 stores the score at
            ' index 2, which becomes the third line of the file.
            pagella2(n_intervento - 1) = MainForm.punti.Text
            System.IO.File.WriteAllLines(filename, pagella2)
        End If

        If scroll = True Then


            p_cons2(d, 2)

        End If


        ' Focus goes back to the button only while there is a next step.
        If MainForm.inizio.Text <> "End" Then MainForm.inizio.Focus()
        If MainForm.inizio.Text = "End" Then
            p_cons2(d, 2)
            MainForm.spieg.Text = ""
        End If
        ' sotto_es is set last, after the caption and any saving are done.
        sotto_es = es
    End Sub
    ''' <summary>
    ''' For each slot b from 1 to 12, iniz(b) is 1 plus the counts of all later slots, and fin(b)
    ''' ends the range eserc(b) numbers later. With eserc(12)=3, eserc(11)=2 and the rest 0, slot 12
    ''' covers 1 to 3 and slot 11 covers 4 to 5. numi sums all the counts.
    ''' </summary>
    Sub prep_intervento()

        numi = 0
        For b = 1 To 12
            iniz(b) = 1
            For a = b + 1 To 12
                iniz(b) = iniz(b) + eserc(a)
            Next
            fin(b) = iniz(b) + eserc(b) - 1
            numi = numi + eserc(b)
        Next b
        num = numi
        ' The layout runs after the ranges are computed. The counters are then assigned again
        ' below.
        p_schermo()

        MainForm.conta_es.Text = ult_eserc

        MainForm.punti.Text = 100

        MainForm.esercit.Text = n_intervento
    End Sub


End Module
