''' <summary>
''' The checks of the drawing sheet (MainForm.p) and of the pictures clicked as figures, and the
''' geometry of the clicked points. Angles are in degrees, counted anticlockwise as seen on the
''' screen (the screen's y axis points down, so it is turned over first).
''' </summary>
Module attiva_dis
    ' att_linea_spezz: the sheet as it was before the line, to draw the line on it again.
    Private linea_base As Bitmap
    ' att_risposte_ang: the right angles registered (x, y, radius, side, start, opening, sector
    ' colour, side colour, thickness), which are done, and whether a wrong click is an error.
    Private ang_reg As Object
    Private ang_fatti() As Boolean
    Private ang_errori As Object
    ' att_risposte_settori_circ: the right angles (three vertices each), radius, colours, border,
    ' sides, and the vertices found.
    Private sett_reg As Object
    Private sett_trovati As New List(Of String)
    ' att_risposte_im: the pictures that count, the right ones, the options and those clicked.
    Private im_comp, im_esatte, im_sottolinea, im_errori As Object
    Private im_cliccate As New List(Of Integer)

    Private Function oggetto() As Object
        Return memorizza(, , , , , , , , , , , True)
    End Function

    Private Function azione() As Object
        Return memorizza(, , , , , , , , , , , , , True)
    End Function

    ''' <summary>
    ''' The direction of the side from x1, y1 to x0, y0: 0 to 360 degrees anticlockwise from the
    ''' right.
    ''' </summary>
    Public Function calc_ang_ass(ByVal x0, ByVal x1, ByVal y0, ByVal y1) As Object
        Dim gradi = Math.Atan2(y1 - y0, x0 - x1) * 180 / Math.PI
        If gradi < 0 Then gradi = gradi + 360
        Return gradi
    End Function

    ''' <summary>
    ''' The angle at x1, y1 from the side towards x0, y0 anticlockwise to the side towards x2, y2:
    ''' 0 to 360 degrees. The other order gives 360 less it.
    ''' </summary>
    Public Function calcola_ang(ByVal x0, ByVal x1, ByVal x2, ByVal y0, ByVal y1, ByVal y2) As Object
        Dim gradi = calc_ang_ass(x2, x1, y2, y1) - calc_ang_ass(x0, x1, y0, y1)
        If gradi < 0 Then gradi = gradi + 360
        Return gradi
    End Function

    ''' <summary>
    ''' True when the point cx, cy lies inside the convex angle (under 180 degrees) of the
    ''' sides from x1, y1 to x0, y0 and to x2, y2; a point on a side is outside.
    ''' </summary>
    Public Function val_p_int_ang(ByVal x0, ByVal x1, ByVal x2, ByVal y0, ByVal y1, ByVal y2, ByVal cx, ByVal cy) As Object
        If cx = x1 And cy = y1 Then Return False
        Dim ang = calcola_ang(x0, x1, x2, y0, y1, y2)
        Dim clic = calcola_ang(x0, x1, cx, y0, y1, cy)
        If ang <= 180 Then Return clic > 0 And clic < ang
        Return clic > ang
    End Function

    ''' <summary>
    ''' The space bar on the sheet draws the line from x1, y1 to x2, y2, spessore thick, in colore,
    ''' and gives "esatto"; another key is an error ("errore"); any other event gives "".
    ''' </summary>
    Public Function att_linea(ByVal x1, ByVal y1, ByVal x2, ByVal y2, ByVal spessore, ByVal colore) As Object
        If oggetto() <> "p" Or azione() <> "keydown" Then Return ""
        If memorizza(, , , , , , , , , , , , , , , True) <> Keys.Space Then
            errore()
            Return "errore"
        End If
        Dim g = foglio()
        g.DrawLine(New Pen(CType(colore, Color), CSng(spessore)), CSng(x1 * rsh), CSng(y1 * rsh), CSng(x2 * rsh), CSng(y2 * rsh))
        g.Dispose()
        MainForm.p.Refresh()
        Return "esatto"
    End Function

    ''' <summary>
    ''' A broken line drawn on the sheet: each click adds a point (CLICCX, CLICCY, N_PUNTI), on the
    ''' nearest corner of a square when aggancia is 1, joined to the last one by a line spessore
    ''' thick in colore; the space bar takes the last point back. The first call keeps the sheet
    ''' as it is and moves sotto_es to 2; the caller checks the line when Enter is pressed.
    ''' </summary>
    Public Sub att_linea_spezz(ByVal spessore, ByVal aggancia, ByVal colore)
        If sotto_es = 1 Then
            linea_base = New Bitmap(MainForm.p.Image)
            N_PUNTI = 0
            sotto_es = 2
            MainForm.p.Focus()
            Return
        End If
        If oggetto() <> "p" Then Return
        If azione() = "mousedown" And N_PUNTI <= UBound(CLICCX) Then
            Dim x = memorizza(, , , , , , , , , True), y = memorizza(, , , , , , , , , , True)
            If aggancia = 1 Then
                Dim passo = lato_quadretto * rsh
                x = Math.Round(x / passo) * passo
                y = Math.Round(y / passo) * passo
            End If
            CLICCX(N_PUNTI) = x
            CLICCY(N_PUNTI) = y
            N_PUNTI = N_PUNTI + 1
        ElseIf azione() = "keydown" And memorizza(, , , , , , , , , , , , , , , True) = Keys.Space And N_PUNTI > 0 Then
            N_PUNTI = N_PUNTI - 1
        Else
            Return
        End If
        Dim vecchia = MainForm.p.Image
        MainForm.p.Image = New Bitmap(linea_base)
        vecchia.Dispose()
        Dim g = foglio()
        Dim penna As New Pen(CType(colore, Color), CSng(spessore))
        For i = 0 To N_PUNTI - 1
            g.FillEllipse(New SolidBrush(colore), CSng(CLICCX(i) - spessore), CSng(CLICCY(i) - spessore), CSng(2 * spessore), CSng(2 * spessore))
            If i > 0 Then g.DrawLine(penna, CSng(CLICCX(i - 1)), CSng(CLICCY(i - 1)), CSng(CLICCX(i)), CSng(CLICCY(i)))
        Next
        g.Dispose()
        MainForm.p.Refresh()
        MainForm.p.Focus()
    End Sub

    ''' <summary>
    ''' The right angles among those drawn with prep_dis.p_ang_gr, entry k of each array one angle
    ''' (x, y, radius, side, start, opening as p_ang_gr takes them): a click inside one colours its
    ''' sector colore_sett(k) with the sides in colore_lati(k), spessore(k) thick; when all are
    ''' coloured the item is right. A click on the sheet outside them is an error when errori is
    ''' True. The first call registers the angles and moves sotto_es to 2; in state 3 "inizio"
    ''' goes on.
    ''' </summary>
    Public Sub att_risposte_ang(ByVal x, ByVal y, ByVal raggio, ByVal lato, ByVal inizio, ByVal ampiezza, ByVal colore_sett, ByVal colore_lati, ByVal spessore, ByVal errori)
        If sotto_es = 1 Then
            ang_reg = New Object() {x, y, raggio, lato, inizio, ampiezza, colore_sett, colore_lati, spessore}
            ReDim ang_fatti(UBound(x))
            ang_errori = errori
            sotto_es = 2
            Return
        End If
        If sotto_es = 3 Then
            If oggetto() = "inizio" Then fine()
            Return
        End If
        If oggetto() <> "p" Or azione() <> "mousedown" Then Return
        Dim cx = memorizza(, , , , , , , , , True) / rsh, cy = memorizza(, , , , , , , , , , True) / rsh
        Dim v = ang_reg
        For k = 0 To UBound(ang_fatti)
            Dim vx = voce(v(0), k), vy = voce(v(1), k), lato_k = voce(v(3), k), inizio_k = voce(v(4), k)
            ' The click's direction from the vertex, clockwise from the right as p_ang_gr counts.
            Dim dir = (360 - calc_ang_ass(cx, vx, cy, vy) - inizio_k + 720) Mod 360
            If (cx - vx) ^ 2 + (cy - vy) ^ 2 <= lato_k ^ 2 And dir <= voce(v(5), k) Then
                If ang_fatti(k) Then Return
                ang_fatti(k) = True
                p_ang_gr(vx, vy, voce(v(2), k), lato_k, voce(v(8), k), voce(v(6), k), voce(v(7), k), inizio_k, voce(v(5), k))
                If Array.IndexOf(ang_fatti, False) < 0 Then
                    esatto()
                    p_inizio(3, True)
                End If
                Return
            End If
        Next
        If ang_errori = True Then errore()
    End Sub

    ''' <summary>
    ''' The one right angle among those drawn with p_ang_gr, its arguments in the order of
    ''' att_risposte_ang.
    ''' </summary>
    Public Sub att_risposte_ang_nuova(ByVal x, ByVal y, ByVal raggio, ByVal lato, ByVal inizio, ByVal ampiezza, ByVal colore_sett, ByVal colore_lati, ByVal spessore, ByVal errori)
        att_risposte_ang({x}, {y}, {raggio}, {lato}, {inizio}, {ampiezza}, {colore_sett}, {colore_lati}, {spessore}, errori)
    End Sub

    ''' <summary>
    ''' The right angles of a polygon drawn with p_pol, entry k of the arrays one angle: its vertex
    ''' x1(k), y1(k) between the vertices before (x0, y0) and after (x2, y2) it, clockwise on the
    ''' screen. A click inside the sector of radius raggio of a right angle colours it colore1,
    ''' outlined in colore2 bordo thick (-1 no colour), with its two sides drawn over it when
    ''' con_lati is True; when every right angle is coloured the item is right. A click on the
    ''' sheet anywhere else is an error. The first call registers the angles and moves sotto_es
    ''' to 2; in state 3 "inizio" goes on.
    ''' </summary>
    Public Sub att_risposte_settori_circ(ByVal x0, ByVal x1, ByVal x2, ByVal y0, ByVal y1, ByVal y2, ByVal raggio, ByVal colore1, ByVal colore2, ByVal bordo, ByVal con_lati)
        If sotto_es = 1 Then
            sett_reg = New Object() {x0, x1, x2, y0, y1, y2, raggio, colore1, colore2, bordo, con_lati}
            sett_trovati.Clear()
            sotto_es = 2
            Return
        End If
        If sotto_es = 3 Then
            If oggetto() = "inizio" Then fine()
            Return
        End If
        If oggetto() <> "p" Or azione() <> "mousedown" Then Return
        Dim cx = memorizza(, , , , , , , , , True) / rsh, cy = memorizza(, , , , , , , , , , True) / rsh
        Dim v = sett_reg, r = v(6)
        For k = 0 To UBound(v(1))
            Dim a = v(0)(k), b = v(1)(k), c = v(2)(k), d = v(3)(k), e = v(4)(k), f = v(5)(k)
            If (cx - b) ^ 2 + (cy - e) ^ 2 <= r ^ 2 And calcola_ang(a, b, cx, d, e, cy) < calcola_ang(a, b, c, d, e, f) Then
                If sett_trovati.Contains(b & "," & e) Then Return
                sett_trovati.Add(b & "," & e)
                Dim g = foglio()
                settore(g, a, b, c, d, e, f, r, v(7), v(8), v(9))
                If v(10) = True Then
                    Dim penna As New Pen(Color.Black, CSng(3 * v(9)))
                    g.DrawLine(penna, CSng(b * rsh), CSng(e * rsh), CSng(a * rsh), CSng(d * rsh))
                    g.DrawLine(penna, CSng(b * rsh), CSng(e * rsh), CSng(c * rsh), CSng(f * rsh))
                End If
                g.Dispose()
                MainForm.p.Refresh()
                ' The arrays may list an angle twice; it is done when its vertex is found.
                Dim tutti = True
                For j = 0 To UBound(v(1))
                    If Not sett_trovati.Contains(v(1)(j) & "," & v(4)(j)) Then tutti = False
                Next
                If tutti Then
                    esatto()
                    p_inizio(3, True)
                End If
                Return
            End If
        Next
        errore()
    End Sub

    ''' <summary>
    ''' Figures shown in the pictures pt(componenti(i)): a click on one of esatte is right, on any
    ''' other of componenti wrong (an error when errori is True); with sottolinea a line under
    ''' the picture says which, green or red. When all of esatte are clicked the item is right.
    ''' The first call registers them and moves sotto_es to 2; in state 3 "inizio" goes on.
    ''' </summary>
    Public Sub att_risposte_im(ByVal componenti, ByVal esatte, ByVal sottolinea, ByVal errori)
        If sotto_es = 1 Then
            im_comp = componenti
            im_esatte = esatte
            im_sottolinea = sottolinea
            im_errori = errori
            im_cliccate.Clear()
            sotto_es = 2
            Return
        End If
        If sotto_es = 3 Then
            If oggetto() = "inizio" Then fine()
            Return
        End If
        If oggetto() <> "pt" Or azione() <> "mousedown" Then Return
        Dim i = memorizza(, , , , , , , , True)
        If Array.IndexOf(im_comp, i) < 0 Then Return
        Dim giusta = Array.IndexOf(im_esatte, i) >= 0
        If Not im_cliccate.Contains(i) Then
            im_cliccate.Add(i)
            If im_sottolinea = True Then
                Dim l = lt(prossimo("lt"))
                l.Text = ""
                l.AutoSize = False
                l.SetBounds(pt(i).Left, pt(i).Bottom + 2 * rsh, pt(i).Width, 5 * rsh)
                l.BackColor = If(giusta, Color.Green, Color.Red)
                l.Visible = True
                l.BringToFront()
            End If
        ElseIf giusta Then
            Return
        End If
        If Not giusta Then
            If im_errori = True Then errore()
            Return
        End If
        For Each e In im_esatte
            If Not im_cliccate.Contains(e) Then Return
        Next
        esatto()
        p_inizio(3, True)
    End Sub
End Module
