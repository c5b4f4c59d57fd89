''' <summary>
''' Runs a sequence of eleven interactive angle exercises, each written as a step machine. ritorno
''' picks the exercise from esercx, and the exercise picks its step from the shared sotto_es
''' counter. Each call reads values back through memorizza, reacts by drawing, checking or showing
''' text, and moves sotto_es forward when the answer is accepted. Exercises 1, 2 and 9 to 11 have
''' the learner build an angle from given or clicked points and then click inside it to fill it.
''' Exercises 3 to 8 draw fixed angles with p_ang_gr and pass the matching answer geometry to
''' att_risposte_ang_nuova or att_risposte_ang. prep_int sets the shared counters to the first
''' exercise and first step, and inizio either shows the screen or resumes the current exercise.
''' </summary>
Module AngleExercises
    ''' <summary>
    ''' Exercise 1 goes through five steps held in sotto_es. Step 1 sets up three fixed dots, step 2
    ''' accepts the segment from dot 1 to dot 2, step 3 the segment from dot 2 to dot 3, step 4 a
    ''' click inside the finished angle, and step 5 waits for the start control to end the exercise.
    ''' The coordinates (300,100), (100,200) and (300,300) recur in the att_linea calls and,
    ''' multiplied by rsh, in the inside check, so they must be changed together.
    ''' </summary>
    Private Sub esercizio01()
        ' Only the value 1 of ne has a branch in any exercise of this module; for any other value
        ' the call does nothing.
        Select Case ne

            Case 1 ' disegna 3 puntini e collegali
                Select Case sotto_es
                    Case 1
                        Dim risp
                        ' The position of the single True argument selects which value memorizza
                        ' returns. The twelfth position is compared with "inizio" here and with
                        ' "p" in later steps.
                        risp = memorizza(, , , , , , , , , , , True)
                        If risp = "inizio" Then
                            Dim l, n
                            l = "On the page you see 3 numbered dots. Draw a line that connects point 1 to point 2, and then connect point 2 to point 3. To do this, read the explanations on the side."
                            n = "To draw a line connecting point 1 to point 2, just press the space bar on the keyboard. To connect point 2 to point 3, press the space bar again."
                            p_cons8(l, 110, 14, 10, 0, True, n, 1)
                            p_foglio_dis_6(450, 500, 20, 120, Color.Orange, True)
                            Dim x, y, n_pun, c
                            ' The two arrays are index-aligned: entry i of x and y is the dot
                            ' labelled i+1. The text labels below are placed just off these
                            ' points; for example, "1" at (295,72) sits 28 pixels above (300,100).
                            x = {300, 100, 300}
                            y = {100, 200, 300}
                            n_pun = 5
                            c = Color.Black
                            p_punti_5(x, y, n_pun, c)
                            p_testo_1(295, 72, "1", 1, 10, Brushes.Black)
                            p_testo_1(80, 190, "2", 1, 10, Brushes.Black)
                            p_testo_1(297, 308, "3", 1, 10, Brushes.Black)
                            ' The start control is emptied and disabled, and sotto_es becomes 2,
                            ' so the following calls go to the first-line step instead of
                            ' repeating the set-up.
                            MainForm.inizio.Text = ""
                            MainForm.inizio.Enabled = 0
                            MainForm.p.Focus()
                            sotto_es = 2
                        End If
                    Case 2
                        Dim x, y, r
                        x = Color.Black
                        ' att_linea receives the end points of the first segment, (300,100) to
                        ' (100,200), the value 8 and the line colour. Only the string result
                        ' "esatto" advances the step; any other result leaves sotto_es at 2, and
                        ' the next call checks again.
                        r = att_linea(300, 100, 100, 200, 8, x)
                        If r = "esatto" Then
                            sotto_es = 3
                        End If
                    Case 3
                        Dim x, y, r
                        x = Color.Black
                        ' The second segment starts from (100,200), the end point it shares with
                        ' the first segment, and goes to (300,300). This shared point is the
                        ' vertex that the fill in step 4 is centred on.
                        r = att_linea(100, 200, 300, 300, 8, x)
                        If r = "esatto" Then
                            Dim l, n
                            l = "What you have drawn is an angle; the area contained between the two lines is called an ANGLE. Color it green by clicking anywhere inside the angle."
                            p_cons8(l, 110, 14, 10, 0, True, n, 1)
                            ' Moving to step 4 makes the next calls wait for a click inside the
                            ' angle instead of a line.
                            sotto_es = 4
                        End If

                    Case 4
                        ' Four separate reads are made. The twelfth position is compared with "p",
                        ' the fourteenth with "mousedown", and the tenth and eleventh are passed
                        ' as the last two arguments of val_p_int_ang.
                        Dim risp1, risp2, risp3, risp4
                        risp1 = memorizza(, , , , , , , , , , , True)
                        risp2 = memorizza(, , , , , , , , , , , , , True)
                        risp3 = memorizza(, , , , , , , , , True)
                        risp4 = memorizza(, , , , , , , , , , True)
                        ' Both tests must pass before anything is checked; a key press or any
                        ' other value leaves the step unchanged.
                        If risp1 = "p" Then
                            If risp2 = "mousedown" Then
                                Dim r
                                ' Arguments are three x values and then three y values, with the
                                ' shared end point in the middle. Here x is 300, 100, 300 and y is
                                ' 100, 200, 300: the dot coordinates, each multiplied by rsh.
                                r = val_p_int_ang(300 * rsh, 100 * rsh, 300 * rsh, 100 * rsh, 200 * rsh, 300 * rsh, risp3, risp4)

                                If r = True Then
                                    Dim g As Graphics
                                    g = MainForm.p.CreateGraphics
                                    Dim x As Object, b As Object, d As SolidBrush, s1 As Integer
                                    ' The wedge is centred on the vertex (100,200) scaled by rsh.
                                    ' s1 = 350 is the radius, so the bounding square starts 350 to
                                    ' the left of and above the vertex and is 700 wide.
                                    x = 100 * rsh
                                    b = 200 * rsh
                                    s1 = 350
                                    d = New SolidBrush(Color.GreenYellow)

                                    ' Start -27 and sweep 54 cover both sides. Seen from the
                                    ' vertex, (300,100) lies at atan(-100/200), about -26.6
                                    ' degrees, and (300,300) lies at about +26.6, because FillPie
                                    ' measures angles clockwise from the positive x axis with y
                                    ' growing downward. Rounding outward to whole degrees keeps
                                    ' both lines inside the fill. Scaling both axes by rsh does
                                    ' not change these directions.
                                    g.FillPie(d, CSng(x - s1), CSng(b - s1), CSng(s1 * 2), CSng(s1 * 2), -27, 54)
                                    ' Both GDI+ objects are disposed right after the single fill,
                                    ' since each holds a native resource.
                                    d.Dispose()
                                    g.Dispose()
                                    esatto()
                                    ' p_inizio receives 5, the number of the closing step of this
                                    ' exercise; Case 5 then calls fine once "inizio" is read.
                                    p_inizio(5, True)
                                End If
                                ' Any result of val_p_int_ang other than True leads to errore.
                                ' This method sets no new step on that path.
                                If r <> True Then
                                    errore()
                                End If
                            End If
                        End If
                    Case 5
                        Dim r
                        r = memorizza(, , , , , , , , , , , True)
                        If r = "inizio" Then
                            fine()
                        End If


                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Exercise 2 has the learner place points with att_linea_spezz, confirm with Enter, and then
    ''' click inside the angle to have it filled. Steps are 1 for set-up, 2 for drawing and the
    ''' Enter check, 3 for the fill, and 4 for waiting to end.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1 ' disegna un angolo collegando 3 puntini e colora
                Select Case sotto_es
                    Case 1
                        Dim risp
                        risp = memorizza(, , , , , , , , , , , True)
                        If risp = "inizio" Then
                            Dim l, n, c
                            l = "Now draw any angle and then press 'Enter' to see if it is correct."
                            ' spieg_linea_spezz_val_punti_clicc provides the side text that this
                            ' exercise shares with exercises 9, 10 and 11.
                            n = spieg_linea_spezz_val_punti_clicc
                            p_cons8(l, 110, 14, 10, 9, True, n, 1)
                            p_foglio_dis_6(450, 500, 20, 120, Color.Orange, True)
                            att_linea_spezz(3, 1, Color.Black)
                        End If
                    Case 2 'disegna angolo 
                        ' att_linea_spezz runs on every call of step 2, before the Enter test,
                        ' whatever value was stored.
                        att_linea_spezz(3, 1, Color.Black)

                        Dim r_ty, r_tx, r_ti
                        r_ty = memorizza(, , , , , , , , , , , True)
                        r_tx = memorizza(, , , , , , , , , , , , , True)
                        ' The sixteenth position is compared below with Keys.Enter; any other key
                        ' leaves the step as it is.
                        r_ti = memorizza(, , , , , , , , , , , , , , , True)
                        If r_ty = "p" Then
                            If r_tx = "keydown" Then
                                If r_ti = Keys.Enter Then
                                    ' Enter is accepted only when N_PUNTI equals 3, which moves to
                                    ' the fill step. Any other count reports an error and keeps
                                    ' step 2.
                                    If N_PUNTI = 3 Then
                                        Dim l, n
                                        l = "Correct: now color the angle by clicking inside it."
                                        n = ""

                                        p_cons3(l, n, 1)
                                        esatto()
                                        sotto_es = 3
                                    End If
                                    ' This test is the exact complement of the one above, so each
                                    ' Enter press takes exactly one of the two paths.
                                    If N_PUNTI <> 3 Then
                                        errore()
                                        Dim l
                                        l = "Wrong: correct it using the space bar."
                                        p_cons1(l)
                                        sotto_es = 2
                                    End If
                                End If
                            End If
                        End If
                    Case 3
                        Dim r_ty, r_tx, ri, co
                        r_ty = memorizza(, , , , , , , , , , , True)
                        r_tx = memorizza(, , , , , , , , , , , , , True)
                        ri = memorizza(, , , , , , , , , True)
                        co = memorizza(, , , , , , , , , , True)
                        If r_ty = "p" Then
                            If r_tx = "mousedown" Then
                                Dim x_a, y_a, val_check, pip, bas, n_pun
                                ' x_a comes from calc_ang_ass on the first and middle clicked
                                ' points, and pip comes from calcola_ang over all three points in
                                ' click order. The middle click, CLICCX(1) and CLICCY(1), is where
                                ' the wedge is later centred.
                                x_a = calc_ang_ass( _
                                      CLICCX(0), CLICCX(1), _
                                      CLICCY(0), CLICCY(1))
                                pip = calcola_ang( _
                                      CLICCX(0), CLICCX(1), CLICCX(2), _
                                      CLICCY(0), CLICCY(1), CLICCY(2))
                                ' When pip is under 180, the order of the outer points is reversed
                                ' and both values are recomputed, starting from the third click.
                                ' The start side and pip then refer to that reversed order.
                                If pip < 180 Then
                                    Dim cx0, cx1, cx2, cy0, cy1, cy2
                                    cx0 = CLICCX(0) : cx1 = CLICCX(1) : cx2 = CLICCX(2)
                                    cy0 = CLICCY(0) : cy1 = CLICCY(1) : cy2 = CLICCY(2)
                                    x_a = calc_ang_ass(cx2, cx1, cy2, cy1)
                                    pip = calcola_ang(cx2, cx1, cx0, cy2, cy1, cy0)
                                End If
                                ' FillPie measures angles clockwise from the positive x axis, so
                                ' x_a is negated to give the start angle. The sweep bas is 360
                                ' minus pip: a pip of 300 gives a 60-degree wedge, and 270 gives
                                ' 90.
                                y_a = -x_a
                                bas = 360 - pip
                                ' The inside test takes the three clicks in their original order,
                                ' x values first. ri and co come from the tenth and eleventh
                                ' memorizza positions.
                                val_check = val_p_int_ang(CLICCX(0), CLICCX(1), CLICCX(2), CLICCY(0), CLICCY(1), CLICCY(2), ri, co)
                                If val_check = True Then
                                    Dim g As Graphics
                                    g = MainForm.p.CreateGraphics
                                    Dim x As Object, b As Object, d As SolidBrush, s1 As Integer
                                    ' The wedge is centred on the middle click, with radius s1 =
                                    ' 350, which makes the bounding square 700 by 700.
                                    x = CLICCX(1)
                                    b = CLICCY(1)
                                    s1 = 350
                                    d = New SolidBrush(Color.GreenYellow)

                                    g.FillPie(d, CSng(x - s1), CSng(b - s1), CSng(s1 * 2), CSng(s1 * 2), CSng(y_a), CSng(bas))
                                    d.Dispose()
                                    g.Dispose()

                                    esatto()
                                    ' Passing 4 matches the final step, Case 4, which calls fine
                                    ' once "inizio" is read.
                                    p_inizio(4, True)
                                End If
                                If val_check <> True Then
                                    errore()
                                End If
                            End If
                        End If
                    Case 4
                        Dim r
                        r = memorizza(, , , , , , , , , , , True)
                        If r = "inizio" Then
                            fine()
                        End If


                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Exercise 3 draws three angles side by side with the same 100 and 150 values, and b20 widths
    ''' of 30, 50 and 90. att_risposte_ang_nuova receives the geometry of the widest one as the
    ''' single answer. The answer values are written twice, in step 1 and in steps 2 and 3, and both
    ''' copies must match the third drawn angle.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1 'indica l'angolo più largo tra 3
                Select Case sotto_es
                    Case 1
                        Dim risp
                        risp = memorizza(, , , , , , , , , , , True)
                        If risp = "inizio" Then
                            Dim l, n
                            l = "Angles can be larger or smaller, that is more open or more closed. Click to indicate the largest angle among these 3."
                            n = ""
                            p_cons8(l, 110, 14, 10, 0, True, n, 3)
                            ' Exercises 3 to 8 prepare the sheet with 450, 550, 2, 120 and yellow,
                            ' while the drawing exercises use 450, 500, 20, 120 and orange.
                            p_foglio_dis_6(450, 550, 2, 120, Color.Yellow, True)
                            MainForm.p.Refresh()

                            For a = 1 To 3

                                Dim x1, y1, d1, a1, h1, b10, g1, a20, b20
                                ' Choose picks by the loop index a, so the first, second and third
                                ' entries of each list belong to the left, middle and right angle.
                                x1 = Choose(a, 80, 230, 440)
                                y1 = 400
                                d1 = 100
                                a1 = 150
                                b10 = 2
                                g1 = Color.GreenYellow
                                h1 = Color.Black
                                ' For all three angles, a20 plus half of b20 is 270 (255+15,
                                ' 245+25, 225+45). Only the b20 values set them apart, growing
                                ' from left to right as 30, 50 and 90.
                                a20 = Choose(a, 255, 245, 225)
                                b20 = Choose(a, 30, 50, 90)

                                p_ang_gr(x1, y1, d1, a1, b10, g1, h1, a20, b20)
                            Next

                            ' These values repeat the right-hand angle of the loop: x 440, y 400,
                            ' 100, 150, 225 in the a20 place and 90 in the b20 place. That 90 is
                            ' the largest of 30, 50 and 90.
                            Dim x19, y19, d19, a19, A2, B2, h19, b100, g19, r
                            x19 = 440
                            y19 = 400
                            d19 = 100
                            a19 = 150
                            A2 = 225
                            B2 = 90
                            ' Magenta is the colour passed with the answer, while the drawn angles
                            ' use green-yellow.
                            g19 = Color.Magenta
                            h19 = Color.Black
                            b100 = 2
                            ' r is True in every call to att_risposte_ang_nuova and
                            ' att_risposte_ang in this module.
                            r = True
                            att_risposte_ang_nuova(x19, y19, d19, a19, A2, B2, g19, h19, b100, r)

                            ' Step 2 makes later calls skip the drawing and go straight to the
                            ' answer handler.
                            sotto_es = 2
                        End If
                    ' Steps 2 and 3 only call att_risposte_ang_nuova again with the same answer.
                    ' Local variables do not survive between calls, so the values are rebuilt each
                    ' time, and this method sets no further sotto_es.
                    Case 2, 3

                        Dim x19, y19, d19, a19, A2, B2, g19, h19, b100, r
                        x19 = 440
                        y19 = 400
                        d19 = 100
                        a19 = 150
                        A2 = 225
                        B2 = 90
                        g19 = Color.Magenta
                        h19 = Color.Black
                        b100 = 2
                        r = True
                        att_risposte_ang_nuova(x19, y19, d19, a19, A2, B2, g19, h19, b100, r)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 4 works like exercise 3, but the a1 value differs per angle (240, 100 and 200). The
    ''' widest opening, 90, belongs to the middle angle, which has the smallest a1, so the answer
    ''' copies that middle angle at x 230.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1 'indica l'angolo più largo tra 3 ---- con lati di lunghezza diversa e orientati in modo diverso
                Select Case sotto_es
                    Case 1
                        Dim risp
                        risp = memorizza(, , , , , , , , , , , True)
                        If risp = "inizio" Then
                            Dim l, n
                            l = "Click to indicate the larger angle. Attention! You must not look at how long the sides are but at how wide the opening is."
                            n = ""
                            p_cons8(l, 110, 14, 10, 9, True, n, 3)
                            p_foglio_dis_6(450, 550, 2, 120, Color.Yellow, True)
                            MainForm.p.Refresh()
                            For a = 1 To 3

                                Dim x1, y1, d1, a1, h1, b10, g1, a20, b20
                                x1 = Choose(a, 80, 230, 440)
                                y1 = 400
                                d1 = 80
                                ' a1 varies while d1 stays 80. The left angle has the largest a1,
                                ' 240, yet the narrowest b20, 30.
                                a1 = Choose(a, 240, 100, 200)
                                b10 = 2
                                g1 = Color.GreenYellow
                                h1 = Color.Black
                                ' Again a20 plus half of b20 is 270 for each angle: 255+15, 225+45
                                ' and 235+35.
                                a20 = Choose(a, 255, 225, 235)
                                b20 = Choose(a, 30, 90, 70)

                                p_ang_gr(x1, y1, d1, a1, b10, g1, h1, a20, b20)
                            Next
                            ' The answer is the middle angle: x 230, a19 100 and B2 90 equal its
                            ' x1, a1 and b20, and A2 225 equals its a20.
                            Dim x19, y19, d19, a19, A2, B2, g19, h19, b100, r
                            x19 = 230
                            y19 = 400
                            d19 = 80
                            a19 = 100
                            A2 = 225
                            B2 = 90
                            g19 = Color.Magenta
                            h19 = Color.Black
                            b100 = 2
                            r = True
                            att_risposte_ang_nuova(x19, y19, d19, a19, A2, B2, g19, h19, b100, r)
                            sotto_es = 2
                        End If
                    ' These are the same answer values as in step 1, so change both copies
                    ' together.
                    Case 2, 3

                        Dim x19, y19, d19, a19, A2, B2, g19, h19, b100, r
                        x19 = 230
                        y19 = 400
                        d19 = 80
                        a19 = 100
                        A2 = 225
                        B2 = 90
                        g19 = Color.Magenta
                        h19 = Color.Black
                        b100 = 2
                        r = True
                        att_risposte_ang_nuova(x19, y19, d19, a19, A2, B2, g19, h19, b100, r)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 5 draws four angles whose b20 is 90 each. All four are listed as answers, with one
    ''' array per property passed to att_risposte_ang.
    ''' </summary>
    Private Sub esercizio05()
        Select Case ne
            Case 1 'colora angoli retti 

                Select Case sotto_es
                    Case 1
                        Dim risp
                        risp = memorizza(, , , , , , , , , , , True)
                        If risp = "inizio" Then
                            Dim l, n
                            l = "What you see are all RIGHT angles, that is, the two sides form a square corner. Color these right angles with a click."
                            n = ""
                            p_cons8(l, 110, 14, 10, 9, True, n, 3)
                            p_foglio_dis_6(450, 550, 2, 120, Color.Yellow, True)
                            MainForm.p.Refresh()
                            Dim ga, mu, no

                            ' Green-yellow and black go to p_ang_gr; magenta and black go to
                            ' att_risposte_ang.
                            ga = Color.GreenYellow : mu = Color.Magenta : no = Color.Black
                            For a = 1 To 4

                                Dim x1, y1, d1, a1, h1, b10, g1, a2, b20
                                x1 = Choose(a, 120, 480, 240, 360)
                                y1 = Choose(a, 230, 230, 290, 290)
                                d1 = 80
                                a1 = Choose(a, 120, 120, 120, 120)
                                b10 = 2
                                g1 = ga
                                h1 = no
                                ' a2 drops by 90 from 270 to 0 across the four angles, while b20
                                ' stays at 90.
                                a2 = Choose(a, 270, 180, 90, 0)
                                b20 = 90
                                p_ang_gr(x1, y1, d1, a1, b10, g1, h1, a2, b20)
                            Next


                            Dim a19, b19, d19, h19, g19, b100, g1_1, a2_2, val_2, r

                            ' The answer arrays are index-aligned with the loop: element i
                            ' describes the angle drawn with loop index i+1. The order of the
                            ' arrays follows the p_ang_gr arguments, so h19 holds the a1 values,
                            ' g1_1 the a2 values and a2_2 the b20 values.
                            a19 = {120, 480, 240, 360}
                            b19 = {230, 230, 290, 290}
                            d19 = {80, 80, 80, 80}
                            h19 = {120, 120, 120, 120}
                            g1_1 = {270, 180, 90, 0}
                            a2_2 = {90, 90, 90, 90}
                            g19 = {mu, mu, mu, mu}
                            val_2 = {no, no, no, no}
                            b100 = {2, 2, 2, 2}

                            r = True
                            att_risposte_ang(a19, b19, d19, h19, g1_1, a2_2, g19, val_2, b100, r)
                        End If
                    ' These arrays must stay equal to the step 1 copy, because local variables do
                    ' not survive between calls and are rebuilt here each time.
                    Case 2, 3

                        Dim a19, b19, d19, h19, g19, b100, g1_1, a2_2, val_2, r
                        Dim mu, no
                        mu = Color.Magenta : no = Color.Black

                        a19 = {120, 480, 240, 360}
                        b19 = {230, 230, 290, 290}
                        d19 = {80, 80, 80, 80}
                        h19 = {120, 120, 120, 120}
                        g1_1 = {270, 180, 90, 0}
                        a2_2 = {90, 90, 90, 90}
                        g19 = {mu, mu, mu, mu}
                        val_2 = {no, no, no, no}
                        b100 = {2, 2, 2, 2}

                        r = True
                        att_risposte_ang(a19, b19, d19, h19, g1_1, a2_2, g19, val_2, b100, r)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 6 draws four angles with b20 of 90, 60, 90 and 30. Only the two with 90, the first
    ''' and third, are given as answers.
    ''' </summary>
    Private Sub esercizio06()
        Select Case ne
            Case 1 ' colora SOLO angoli retti

                Select Case sotto_es
                    Case 1
                        Dim risp
                        risp = memorizza(, , , , , , , , , , , True)
                        If risp = "inizio" Then
                            Dim l, n
                            l = "Color only the right angles."
                            n = ""
                            p_cons8(l, 90, 18, 10, 9, True, n, 3)
                            p_foglio_dis_6(450, 550, 2, 120, Color.Yellow, True)
                            MainForm.p.Refresh()
                            Dim ga, mu, no

                            ga = Color.GreenYellow : mu = Color.Magenta : no = Color.Black
                            For a = 1 To 4

                                Dim x1, y1, d1, a1, h1, b10, g1, a2, b20
                                x1 = Choose(a, 120, 420, 240, 480)
                                y1 = Choose(a, 230, 230, 290, 400)
                                d1 = 80
                                a1 = Choose(a, 120, 120, 120, 120)
                                b10 = 2
                                g1 = ga
                                h1 = no
                                ' The a2/b20 pairs per angle are 270/90, 230/60, 90/90 and 210/30.
                                a2 = Choose(a, 270, 230, 90, 210)
                                b20 = Choose(a, 90, 60, 90, 30)
                                p_ang_gr(x1, y1, d1, a1, b10, g1, h1, a2, b20)
                            Next


                            Dim a19, b19, d19, h19, g19, b100, g1_1, a2_2, val_2

                            ' Element 0 is the first drawn angle, at (120,230) with a2 270.
                            ' Element 1 is the third, at (240,290) with a2 90. The 60- and 30-wide
                            ' angles have no entry.
                            a19 = {120, 240}
                            b19 = {230, 290}
                            d19 = {80, 80}
                            h19 = {120, 120, 120, 120}
                            g1_1 = {270, 90}
                            a2_2 = {90, 90}
                            g19 = {mu, mu, mu, mu}
                            val_2 = {no, no}
                            b100 = {2, 2}

                            Dim r
                            r = True
                            att_risposte_ang(a19, b19, d19, h19, g1_1, a2_2, g19, val_2, b100, r)
                        End If
                    ' Steps 2 and 3 rebuild the same two-entry answer set from step 1.
                    Case 2, 3
                        Dim a19, b19, d19, h19, g19, b100, g1_1, a2_2, val_2
                        Dim mu, no
                        mu = Color.Magenta : no = Color.Black

                        a19 = {120, 240}
                        b19 = {230, 290}
                        d19 = {80, 80}
                        h19 = {120, 120, 120, 120}
                        g1_1 = {270, 90}
                        a2_2 = {90, 90}
                        g19 = {mu, mu, mu, mu}
                        val_2 = {no, no}
                        b100 = {2, 2}

                        Dim r
                        r = True
                        att_risposte_ang(a19, b19, d19, h19, g1_1, a2_2, g19, val_2, b100, r)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 7 draws four angles with b20 of 90, 130, 160 and 40. The answers list only the 130
    ''' and 160 ones, the two widths above 90; the 90-wide angle is not included.
    ''' </summary>
    Private Sub esercizio07()
        Select Case ne
            Case 1 ' colora SOLO angoli maggiori di 90 gradi

                Select Case sotto_es
                    Case 1
                        Dim risp
                        risp = memorizza(, , , , , , , , , , , True)
                        If risp = "inizio" Then
                            Dim l, n
                            l = "Color only the angles larger than a right angle."
                            n = ""
                            p_cons8(l, 90, 18, 10, 9, True, n, 3)
                            p_foglio_dis_6(450, 550, 2, 120, Color.Yellow, True)
                            MainForm.p.Refresh()
                            Dim ga, mu, no

                            ga = Color.GreenYellow : mu = Color.Magenta : no = Color.Black
                            For a = 1 To 4

                                Dim x1, y1, d1, a1, h1, b10, g1, a2, b20
                                x1 = Choose(a, 100, 400, 210, 460)
                                y1 = Choose(a, 210, 210, 320, 320)
                                d1 = 80
                                a1 = Choose(a, 120, 120, 120, 120)
                                b10 = 2
                                g1 = ga
                                h1 = no
                                a2 = Choose(a, 270, 230, 20, 140)
                                b20 = Choose(a, 90, 130, 160, 40)
                                p_ang_gr(x1, y1, d1, a1, b10, g1, h1, a2, b20)
                            Next


                            Dim a19, b19, d19, h19, g19, b100, g1_1, a2_2, val_2

                            ' The answer entries are (400,210) with a2 230 and width 130, and
                            ' (210,320) with a2 20 and width 160, which are the second and third
                            ' drawn angles.
                            a19 = {400, 210}
                            b19 = {210, 320}
                            d19 = {80, 80}
                            h19 = {120, 120}
                            g1_1 = {230, 20}
                            a2_2 = {130, 160}
                            g19 = {mu, mu, mu, mu}
                            val_2 = {no, no}
                            b100 = {2, 2}

                            Dim r
                            r = True
                            att_risposte_ang(a19, b19, d19, h19, g1_1, a2_2, g19, val_2, b100, r)
                        End If
                    Case 2, 3
                        Dim a19, b19, d19, h19, g19, b100, g1_1, a2_2, val_2
                        Dim mu, no
                        mu = Color.Magenta : no = Color.Black

                        a19 = {400, 210}
                        b19 = {210, 320}
                        d19 = {80, 80}
                        h19 = {120, 120}
                        g1_1 = {230, 20}
                        a2_2 = {130, 160}
                        g19 = {mu, mu, mu, mu}
                        val_2 = {no, no}
                        b100 = {2, 2}

                        Dim r
                        r = True
                        att_risposte_ang(a19, b19, d19, h19, g1_1, a2_2, g19, val_2, b100, r)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 8 reuses the a2 and b20 values of exercise 7 at shifted positions. It answers only
    ''' the angle at (460,270), whose width 40 is the single one below 90.
    ''' </summary>
    Private Sub esercizio08()
        Select Case ne
            Case 1 ' colora SOLO angoli minori di 90 gradi 


                Select Case sotto_es
                    Case 1
                        Dim risp
                        risp = memorizza(, , , , , , , , , , , True)
                        If risp = "inizio" Then
                            Dim l, n
                            l = "Color only the angles smaller than a right angle."
                            n = ""
                            p_cons8(l, 90, 18, 10, 9, True, n, 3)
                            p_foglio_dis_6(450, 550, 2, 120, Color.Yellow, True)
                            MainForm.p.Refresh()
                            Dim ga, mu, no

                            ga = Color.GreenYellow : mu = Color.Magenta : no = Color.Black
                            For a = 1 To 4

                                Dim x1, y1, d1, a1, h1, b10, g1, a2, b20
                                x1 = Choose(a, 100, 350, 200, 460)
                                y1 = Choose(a, 180, 180, 270, 270)
                                d1 = 80
                                a1 = Choose(a, 120, 120, 120, 120)
                                b10 = 2
                                g1 = ga
                                h1 = no
                                a2 = Choose(a, 270, 230, 20, 140)
                                b20 = Choose(a, 90, 130, 160, 40)
                                p_ang_gr(x1, y1, d1, a1, b10, g1, h1, a2, b20)
                            Next


                            Dim a19, b19, d19, h19, g19, b100, g1_1, a2_2, val_2

                            ' These are one-element arrays; any added answer needs a matching
                            ' element in every list, at the same index.
                            a19 = {460}
                            b19 = {270}
                            d19 = {80}
                            h19 = {120}
                            g1_1 = {140}
                            a2_2 = {40}
                            g19 = {mu}
                            val_2 = {no}
                            b100 = {2}

                            Dim r
                            r = True
                            att_risposte_ang(a19, b19, d19, h19, g1_1, a2_2, g19, val_2, b100, r)
                        End If
                    Case 2, 3
                        Dim a19, b19, d19, h19, g19, b100, g1_1, a2_2, val_2
                        Dim mu, no
                        mu = Color.Magenta : no = Color.Black

                        a19 = {460}
                        b19 = {270}
                        d19 = {80}
                        h19 = {120}
                        g1_1 = {140}
                        a2_2 = {40}
                        g19 = {mu}
                        val_2 = {no}
                        b100 = {2}

                        Dim r
                        r = True
                        att_risposte_ang(a19, b19, d19, h19, g1_1, a2_2, g19, val_2, b100, r)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 9 follows the flow of exercise 2, except that on Enter step 2 also requires the
    ''' angle to be under 90 degrees before moving on to the fill step.
    ''' </summary>
    Private Sub esercizio09()
        Select Case ne
            Case 1 ' disegna angolo minore di 90 gradi e colora
                Select Case sotto_es
                    Case 1
                        Dim risp
                        risp = memorizza(, , , , , , , , , , , True)
                        If risp = "inizio" Then
                            Dim l, n, c
                            l = "Draw an angle smaller than a right angle and then color it with a click."
                            n = spieg_linea_spezz_val_punti_clicc
                            p_cons8(l, 110, 14, 10, 9, True, n, 1)
                            p_foglio_dis_6(450, 500, 20, 120, Color.Orange, True)
                            att_linea_spezz(3, 1, Color.Black)
                        End If
                    Case 2 'disegna angolo 
                        att_linea_spezz(3, 1, Color.Black)

                        Dim r_ty, r_tx, r_ti
                        r_ty = memorizza(, , , , , , , , , , , True)
                        r_tx = memorizza(, , , , , , , , , , , , , True)
                        r_ti = memorizza(, , , , , , , , , , , , , , , True)
                        If r_ty = "p" Then
                            If r_tx = "keydown" Then
                                If r_ti = Keys.Enter Then
                                    Dim ang
                                    If N_PUNTI = 3 Then
                                        Dim l, n
                                        ang = calcola_ang( _
                                     CLICCX(0), CLICCX(1), CLICCX(2), _
                                     CLICCY(0), CLICCY(1), CLICCY(2))
                                        ' Values above 180 are replaced by 360 minus the value, so
                                        ' a reading of 300 becomes 60 and is accepted.
                                        If ang > 180 Then
                                            ang = 360 - ang
                                        End If
                                        ' The value after folding is shown in a message box on
                                        ' every Enter press with three points.
                                        MessageBox.Show(ang)
                                        If ang < 90 Then
                                            l = "Correct: now color the angle by clicking inside it."
                                            n = ""


                                            p_cons3(l, n, 1)
                                            esatto()
                                            sotto_es = 3
                                        End If
                                    End If
                                    ' This rejects a count other than 3 or a folded angle above
                                    ' 90; for example, 120 takes this path and keeps step 2.
                                    If N_PUNTI <> 3 Or ang > 90 Then
                                        errore()
                                        Dim l
                                        l = "Wrong: correct it using the space bar."
                                        p_cons1(l)
                                        sotto_es = 2
                                    End If
                                End If
                            End If
                        End If
                    ' This is the same wedge computation as step 3 of exercise 2: start at minus
                    ' x_a, sweep 360 minus pip, centred on the middle click.
                    Case 3
                        Dim risp1, risp2, risp3, risp4
                        risp1 = memorizza(, , , , , , , , , , , True)
                        risp2 = memorizza(, , , , , , , , , , , , , True)
                        risp3 = memorizza(, , , , , , , , , True)
                        risp4 = memorizza(, , , , , , , , , , True)
                        If risp1 = "p" Then
                            If risp2 = "mousedown" Then
                                Dim x_a, y_a, val_check, pip, bas, n_pun
                                x_a = calc_ang_ass( _
                                      CLICCX(0), CLICCX(1), _
                                      CLICCY(0), CLICCY(1))
                                pip = calcola_ang( _
                                      CLICCX(0), CLICCX(1), CLICCX(2), _
                                      CLICCY(0), CLICCY(1), CLICCY(2))
                                If pip < 180 Then
                                    Dim cx0, cx1, cx2, cy0, cy1, cy2
                                    cx0 = CLICCX(0) : cx1 = CLICCX(1) : cx2 = CLICCX(2)
                                    cy0 = CLICCY(0) : cy1 = CLICCY(1) : cy2 = CLICCY(2)
                                    x_a = calc_ang_ass(cx2, cx1, cy2, cy1)
                                    pip = calcola_ang(cx2, cx1, cx0, cy2, cy1, cy0)
                                End If
                                y_a = -x_a
                                bas = 360 - pip
                                val_check = val_p_int_ang(CLICCX(0), CLICCX(1), CLICCX(2), CLICCY(0), CLICCY(1), CLICCY(2), risp3, risp4)
                                If val_check = True Then
                                    Dim g As Graphics
                                    g = MainForm.p.CreateGraphics
                                    Dim x As Object, b As Object, d As SolidBrush, s1 As Integer
                                    x = CLICCX(1)
                                    b = CLICCY(1)
                                    s1 = 350
                                    d = New SolidBrush(Color.GreenYellow)

                                    g.FillPie(d, CSng(x - s1), CSng(b - s1), CSng(s1 * 2), CSng(s1 * 2), CSng(y_a), CSng(bas))

                                    esatto()
                                    d.Dispose()
                                    g.Dispose()
                                    p_inizio(4, True)
                                End If
                                If val_check <> True Then
                                    errore()
                                End If
                            End If
                        End If
                    Case 4
                        Dim r
                        r = memorizza(, , , , , , , , , , , True)
                        If r = "inizio" Then
                            fine()
                        End If
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 10 mirrors exercise 9 with the test reversed: a folded angle above 90 is accepted
    ''' and one below 90 is rejected. For example, a reading of 250 folds to 110 and passes.
    ''' </summary>
    Private Sub esercizio10()
        Select Case ne
            Case 1 ' disegna angolo maggiore di 90 gradi e colora
                Select Case sotto_es
                    Case 1
                        Dim risp
                        risp = memorizza(, , , , , , , , , , , True)
                        If risp = "inizio" Then
                            Dim l, n, c
                            l = "Draw an angle larger than a right angle and then color it with a click."
                            n = spieg_linea_spezz_val_punti_clicc
                            p_cons8(l, 110, 14, 10, 9, True, n, 1)
                            p_foglio_dis_6(450, 500, 20, 120, Color.Orange, True)
                            att_linea_spezz(3, 1, Color.Black)
                        End If
                    Case 2 'disegna angolo 
                        att_linea_spezz(3, 1, Color.Black)

                        Dim r_ty, r_tx, r_ti
                        r_ty = memorizza(, , , , , , , , , , , True)
                        r_tx = memorizza(, , , , , , , , , , , , , True)
                        r_ti = memorizza(, , , , , , , , , , , , , , , True)
                        If r_ty = "p" Then
                            If r_tx = "keydown" Then
                                If r_ti = Keys.Enter Then
                                    Dim ang
                                    If N_PUNTI = 3 Then
                                        Dim l, n
                                        ang = calcola_ang( _
                                     CLICCX(0), CLICCX(1), CLICCX(2), _
                                     CLICCY(0), CLICCY(1), CLICCY(2))
                                        If ang > 180 Then
                                            ang = 360 - ang
                                        End If
                                        MessageBox.Show(ang)
                                        If ang > 90 Then
                                            l = "Correct: now color the angle by clicking inside it."
                                            n = ""


                                            p_cons3(l, n, 1)
                                            esatto()
                                            sotto_es = 3
                                        End If
                                    End If
                                    ' A reading of 200 folds to 160 and passes; a reading of 330
                                    ' folds to 30, takes this path and keeps step 2.
                                    If N_PUNTI <> 3 Or ang < 90 Then
                                        errore()
                                        Dim l
                                        l = "Wrong: correct it using the space bar."
                                        p_cons1(l)
                                        sotto_es = 2
                                    End If
                                End If
                            End If
                        End If
                    ' The fill step is the same as in exercises 2 and 9.
                    Case 3
                        Dim risp1, risp2, risp3, risp4
                        risp1 = memorizza(, , , , , , , , , , , True)
                        risp2 = memorizza(, , , , , , , , , , , , , True)
                        risp3 = memorizza(, , , , , , , , , True)
                        risp4 = memorizza(, , , , , , , , , , True)
                        If risp1 = "p" Then
                            If risp2 = "mousedown" Then
                                Dim x_a, y_a, val_check, pip, bas, n_pun
                                x_a = calc_ang_ass( _
                                      CLICCX(0), CLICCX(1), _
                                      CLICCY(0), CLICCY(1))
                                pip = calcola_ang( _
                                      CLICCX(0), CLICCX(1), CLICCX(2), _
                                      CLICCY(0), CLICCY(1), CLICCY(2))
                                If pip < 180 Then
                                    Dim cx0, cx1, cx2, cy0, cy1, cy2
                                    cx0 = CLICCX(0) : cx1 = CLICCX(1) : cx2 = CLICCX(2)
                                    cy0 = CLICCY(0) : cy1 = CLICCY(1) : cy2 = CLICCY(2)
                                    x_a = calc_ang_ass(cx2, cx1, cy2, cy1)
                                    pip = calcola_ang(cx2, cx1, cx0, cy2, cy1, cy0)
                                End If
                                y_a = -x_a
                                bas = 360 - pip
                                val_check = val_p_int_ang(CLICCX(0), CLICCX(1), CLICCX(2), CLICCY(0), CLICCY(1), CLICCY(2), risp3, risp4)
                                If val_check = True Then
                                    Dim g As Graphics
                                    g = MainForm.p.CreateGraphics
                                    Dim x As Object, b As Object, d As SolidBrush, s1 As Integer
                                    x = CLICCX(1)
                                    b = CLICCY(1)
                                    s1 = 350
                                    d = New SolidBrush(Color.GreenYellow)

                                    g.FillPie(d, CSng(x - s1), CSng(b - s1), CSng(s1 * 2), CSng(s1 * 2), CSng(y_a), CSng(bas))

                                    esatto()
                                    d.Dispose()
                                    g.Dispose()
                                    p_inizio(4, True)
                                End If
                                If val_check <> True Then
                                    errore()
                                End If
                            End If
                        End If
                    Case 4
                        Dim r
                        r = memorizza(, , , , , , , , , , , True)
                        If r = "inizio" Then
                            fine()
                        End If
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 11 accepts only a folded angle strictly between 88 and 92, which allows 2 degrees
    ''' either side of a right angle.
    ''' </summary>
    Private Sub esercizio11()
        Select Case ne
            Case 1 ' disegna angolo retto e colora
                Select Case sotto_es
                    Case 1
                        Dim risp
                        risp = memorizza(, , , , , , , , , , , True)
                        If risp = "inizio" Then
                            Dim l, n, c
                            l = "Draw a right angle and then color it with a click."
                            n = spieg_linea_spezz_val_punti_clicc
                            p_cons8(l, 110, 14, 10, 9, True, n, 1)
                            p_foglio_dis_6(450, 500, 20, 120, Color.Orange, True)
                            att_linea_spezz(3, 1, Color.Black)
                        End If
                    Case 2 'disegna angolo 
                        att_linea_spezz(3, 1, Color.Black)

                        Dim r_ty, r_tx, r_ti
                        r_ty = memorizza(, , , , , , , , , , , True)
                        r_tx = memorizza(, , , , , , , , , , , , , True)
                        r_ti = memorizza(, , , , , , , , , , , , , , , True)
                        If r_ty = "p" Then
                            If r_tx = "keydown" Then
                                If r_ti = Keys.Enter Then
                                    Dim ang

                                    If N_PUNTI = 3 Then
                                        Dim l, n
                                        ang = calcola_ang( _
                                     CLICCX(0), CLICCX(1), CLICCX(2), _
                                     CLICCY(0), CLICCY(1), CLICCY(2))
                                        If ang > 180 Then
                                            ang = 360 - ang
                                        End If
                                        MessageBox.Show(ang)
                                        ' A reading of 271 folds to 89 and passes; a reading of 93
                                        ' fails here and is caught by the rejection test below.
                                        If ang > 88 And ang < 92 Then
                                            l = "Correct: now color the angle by clicking inside it."
                                            n = ""


                                            p_cons3(l, n, 1)
                                            esatto()
                                            sotto_es = 3


                                        End If
                                    End If
                                    ' This rejects a count other than 3 or a folded angle below 88
                                    ' or above 92.
                                    If N_PUNTI <> 3 Or ang < 88 Or ang > 92 Then
                                        errore()
                                        Dim l
                                        l = "Wrong: correct it using the space bar."
                                        p_cons1(l)
                                        sotto_es = 2
                                    End If
                                End If
                            End If
                        End If
                    ' The fill step is the same as in the other drawing exercises.
                    Case 3
                        Dim risp1, risp2, risp3, risp4
                        risp1 = memorizza(, , , , , , , , , , , True)
                        risp2 = memorizza(, , , , , , , , , , , , , True)
                        risp3 = memorizza(, , , , , , , , , True)
                        risp4 = memorizza(, , , , , , , , , , True)
                        If risp1 = "p" Then
                            If risp2 = "mousedown" Then
                                Dim x_a, y_a, val_check, pip, bas, n_pun
                                x_a = calc_ang_ass( _
                                      CLICCX(0), CLICCX(1), _
                                      CLICCY(0), CLICCY(1))
                                pip = calcola_ang( _
                                      CLICCX(0), CLICCX(1), CLICCX(2), _
                                      CLICCY(0), CLICCY(1), CLICCY(2))
                                If pip < 180 Then
                                    Dim cx0, cx1, cx2, cy0, cy1, cy2
                                    cx0 = CLICCX(0) : cx1 = CLICCX(1) : cx2 = CLICCX(2)
                                    cy0 = CLICCY(0) : cy1 = CLICCY(1) : cy2 = CLICCY(2)
                                    x_a = calc_ang_ass(cx2, cx1, cy2, cy1)
                                    pip = calcola_ang(cx2, cx1, cx0, cy2, cy1, cy0)
                                End If
                                y_a = -x_a
                                bas = 360 - pip
                                val_check = val_p_int_ang(CLICCX(0), CLICCX(1), CLICCX(2), CLICCY(0), CLICCY(1), CLICCY(2), risp3, risp4)
                                If val_check = True Then
                                    Dim g As Graphics
                                    g = MainForm.p.CreateGraphics
                                    Dim x As Object, b As Object, d As SolidBrush, s1 As Integer
                                    x = CLICCX(1)
                                    b = CLICCY(1)
                                    s1 = 350
                                    d = New SolidBrush(Color.GreenYellow)

                                    g.FillPie(d, CSng(x - s1), CSng(b - s1), CSng(s1 * 2), CSng(s1 * 2), CSng(y_a), CSng(bas))

                                    esatto()
                                    d.Dispose()
                                    g.Dispose()
                                    p_inizio(4, True)
                                End If
                                If val_check <> True Then
                                    errore()
                                End If
                            End If
                        End If
                    Case 4
                        Dim r
                        r = memorizza(, , , , , , , , , , , True)
                        If r = "inizio" Then
                            fine()
                        End If
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' This method is empty: prep_int sets eserc(12) to 0, and the Case 12 of ritorno calls
    ''' nothing.
    ''' </summary>
    Private Sub esercizio12()
    End Sub

    ''' <summary>
    ''' Branches on whether MainForm.rit is visible. When it is hidden, p_schermo runs. When it is
    ''' shown, n_intervento is reset to 0, scarica_tutto runs, and ritorno re-enters the exercise
    ''' held in esercx at its current sotto_es.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub

    Public Sub prep_int() ' per vedere se contabilizzare esercizio iniziale
        ' Exercises 1 to 11 are flagged with 1 and exercise 12 with 0, matching the methods that
        ' have content.
        eserc(1) = 1 '1  disegna 3 punti e collegali
        eserc(2) = 1 '2  colora angolo disegnato
        eserc(3) = 1 '3  angolo piu largo tra 3
        eserc(4) = 1 '4  angolo piu largo tra 3 con lati diversi
        eserc(5) = 1 '5  colora angoli retti
        eserc(6) = 1 '6  angoli retti si o no tra 4
        eserc(7) = 1 '7  angoli maggiori di retto
        eserc(8) = 1 '8  angoli minori di retto
        eserc(9) = 1 '9  disegna angolo minore di retto e colora 
        eserc(10) = 1 '10  disegna angolo maggiore di retto e colora
        eserc(11) = 1 '11  disegna angolo retto e colora
        eserc(12) = 0
        ' ult_eserc must equal the highest exercise number dispatched by ritorno, because the
        ' remaining-exercise counter is derived from it.
        ult_eserc = 11
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' prep_intervento is called only after every counter above has been set.
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point that lets code outside this module run the private dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: with ult_eserc at 11 and esercx
        ' at 3 the text becomes 8, and on exercise 11 it is 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' esercx selects the exercise method; values outside 1 to 11, including 12, run nothing.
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
            Case 8
                esercizio08()
            Case 9
                esercizio09()
            Case 10
                esercizio10()
            Case 11
                esercizio11()
            Case 12
        End Select
    End Sub
End Module
