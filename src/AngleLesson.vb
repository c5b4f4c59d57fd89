''' <summary>
''' Lesson 59, convex and concave polygons, built like lesson 49 (ExerciseController6): the angles
''' of drawn polygons to click, polygons to observe and count, polygons to draw. Every polygon's
''' vertices go clockwise on the screen, as p_sett_circ_pol and att_risposte_settori_circ take them.
''' </summary>
Module AngleLesson

    ' The polygons of exercises 1 to 5, in sheet units, and the vertices whose angles are to be
    ' clicked in exercises 1 to 3 (indexes into the polygon).
    Private Function pol_x(ByVal es) As Integer()
        Return Choose(es, {100, 250, 420, 380, 140}, {80, 420, 420, 250, 80}, {60, 250, 440, 440, 250, 60},
                      {80, 260, 260, 420, 420, 80}, {120, 360, 440, 60})
    End Function

    Private Function pol_y(ByVal es) As Integer()
        Return Choose(es, {200, 60, 160, 330, 340}, {80, 80, 340, 200, 340}, {100, 180, 100, 340, 260, 340},
                      {60, 60, 200, 200, 340, 340}, {80, 80, 320, 320})
    End Function

    Private Function vertici(ByVal es) As Integer()
        Return Choose(es, {0, 1, 2, 3, 4}, {3}, {1, 4})
    End Function

    ''' <summary>
    ''' Exercises 1 to 3: the polygon es is drawn with its angles marked, and the angles listed by
    ''' vertici(es) are to be clicked.
    ''' </summary>
    Private Sub clicca_angoli(ByVal es, ByVal testo)
        Dim px = pol_x(es), py = pol_y(es), n = UBound(px)
        Dim vv = vertici(es)
        Dim a1(UBound(vv)), a2(UBound(vv)), a3(UBound(vv)), b1(UBound(vv)), b2(UBound(vv)), b3(UBound(vv))
        For k = 0 To UBound(vv)
            Dim i = vv(k)
            a1(k) = px((i + n) Mod (n + 1)) : b1(k) = py((i + n) Mod (n + 1))
            a2(k) = px(i) : b2(k) = py(i)
            a3(k) = px((i + 1) Mod (n + 1)) : b3(k) = py((i + 1) Mod (n + 1))
        Next
        If sotto_es = 1 Then
            If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) <> "inizio" Then Exit Sub
            scarica_es()
            p_cons8(testo, 90, 16, 10, 1, True, "Each angle of the polygon is marked in magenta. Click inside the mark of an angle to colour it; a click anywhere else counts as an error.", 3)
            p_foglio_dis_6(519, 560, 0, 91, Color.LightBlue, True)
            p_pol(px, py, Color.GreenYellow, Color.Black, 2)
            p_sett_circ_pol(px, py, 30, 1, Color.Magenta, -1)
        End If
        att_risposte_settori_circ(a1, a2, a3, b1, b2, b3, 30, Color.Yellow, Color.Black, 1, True)
    End Sub

    Private Sub esercizio01()
        clicca_angoli(1, "A polygon is CONVEX when each of its angles is smaller than a straight angle (half a turn). This polygon is convex: click on all its angles.")
    End Sub

    Private Sub esercizio02()
        clicca_angoli(2, "A polygon is CONCAVE when one or more of its angles are larger than a straight angle. This polygon is concave: click on the angle larger than a straight angle.")
    End Sub

    Private Sub esercizio03()
        clicca_angoli(3, "This polygon is concave too. Click on all the angles larger than a straight angle.")
    End Sub

    ''' <summary>
    ''' Exercises 4 and 5: the polygon es is drawn, and the number of its sides and of its angles
    ''' larger than a straight angle are typed.
    ''' </summary>
    Private Sub osserva(ByVal es, ByVal risp)
        Dim num() As Integer = {1, 2}
        If sotto_es = 1 Then
            If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) <> "inizio" Then Exit Sub
            scarica_es()
            p_cons8("Observe this polygon and answer the questions.", 90, 18, 10, 1, True, spieg_scrivi_tab_t_3, 3)
            p_foglio_dis_6(510, 560, 0, 91, Color.LightBlue, True)
            p_pol(pol_x(es), pol_y(es), Color.LightBlue, Color.Black, 2)
            p_sett_circ_pol(pol_x(es), pol_y(es), 30, 1, Color.Magenta, -1)
            Dim domande() As String = {"How many sides does this polygon have?           ", "How many angles larger than a straight angle?  "}
            p_t_7({40}, {540}, calc_posx(10, 68, 2, 1), calc_posy(530, 40, 2, 1), domande, 16, {Color.Yellow})
            tt(1).BringToFront()
            tt(2).BringToFront()
        End If
        att_scrivi_tab_t_3(risp, num, tt, True)
    End Sub

    Private Sub esercizio04()
        osserva(4, {"6", "1"})
    End Sub

    Private Sub esercizio05()
        osserva(5, {"4", "0"})
    End Sub

    ''' <summary>
    ''' The polygon closed by the clicked points (the last one on the first): "convex" when all its
    ''' angles turn the same way, "concave" when some turn the other way, "" when it is no
    ''' polygon (two points on one spot, a straight or folded angle, sides that cross).
    ''' </summary>
    Private Function forma() As String
        Dim n = N_PUNTI - 1, giro = 0.0, destra = 0, sinistra = 0
        If n < 3 Then Return ""
        For k = 0 To n - 1
            Dim h = (k + n - 1) Mod n, j = (k + 1) Mod n
            If CLICCX(k) = CLICCX(j) And CLICCY(k) = CLICCY(j) Then Return ""
            ' How far the line turns at vertex k: 0 goes straight on, the sign says which way.
            Dim svolta = 180 - calcola_ang(CLICCX(h), CLICCX(k), CLICCX(j), CLICCY(h), CLICCY(k), CLICCY(j))
            If Math.Abs(svolta) < 0.5 Or Math.Abs(svolta) > 179.5 Then Return ""
            If svolta > 0 Then destra = destra + 1 Else sinistra = sinistra + 1
            giro = giro + svolta
        Next
        ' Going once round a polygon turns a whole turn; sides that cross turn otherwise.
        If Math.Abs(Math.Abs(giro) - 360) > 1 Then Return ""
        If destra = 0 Or sinistra = 0 Then Return "convex"
        Return "concave"
    End Function

    ''' <summary>
    ''' Exercises 6 and 7: a polygon of lati sides, of the kind tipo ("convex" or "concave"), is
    ''' drawn on the sheet and checked with Enter.
    ''' </summary>
    Private Sub disegna(ByVal lati, ByVal tipo)
        Select Case sotto_es
            Case 1
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    scarica_es()
                    p_cons8("Draw a " & tipo & " polygon with " & lati & " sides.", 90, 18, 10, 1, True, spieg_linea_spezz, 3)
                    p_foglio_dis_6(510, 560, 0, 91, Color.LightBlue, True)
                    att_linea_spezz(3, 1, Color.Black)
                    MainForm.AcceptButton = Nothing
                End If
            Case 2
                att_linea_spezz(3, 1, Color.Black)
                Dim x1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing), azione = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing), tasto = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing)
                If x1 = "p" And azione = "keydown" And tasto = Keys.Enter Then
                    ' lati sides need lati + 1 points, the last one closing on the first within 3
                    ' pixels on each axis, as in lesson 49.
                    Dim chiuso = N_PUNTI = lati + 1
                    If chiuso Then chiuso = Math.Abs(CLICCX(lati) - CLICCX(0)) < 4 And Math.Abs(CLICCY(lati) - CLICCY(0)) < 4
                    If chiuso And forma() = tipo Then
                        esatto()
                        p_inizio(3, True)
                    Else
                        errore()
                        p_cons1("Wrong: correct it using the space bar. You must draw a " & tipo & " polygon with " & lati & " sides.")
                        MainForm.p.Focus()
                        MainForm.ok.Enabled = False
                    End If
                End If
            Case 3
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    fine()
                End If
        End Select
    End Sub

    Private Sub esercizio06()
        disegna(4, "convex")
    End Sub

    Private Sub esercizio07()
        disegna(5, "concave")
    End Sub

    Sub prep_int()
        For k = 1 To 12
            eserc(k) = If(k <= 7, 1, 0)
        Next
        ult_eserc = 7
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub

    Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        MainForm.conta_es.text = ult_eserc - esercx
        Select Case esercx
            Case 1 : esercizio01()
            Case 2 : esercizio02()
            Case 3 : esercizio03()
            Case 4 : esercizio04()
            Case 5 : esercizio05()
            Case 6 : esercizio06()
            Case 7 : esercizio07()
        End Select
    End Sub

End Module
