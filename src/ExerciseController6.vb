''' <summary>
''' Runs a sequence of thirteen geometry exercises on closed figures and polygons, chosen by esercx
''' and dispatched from ritorno. prep_int sets the shared counters (eserc, ult_eserc, esercx, ne,
''' sotto_es, sotto_sotto_es, numi) before calling prep_intervento. inizio either calls p_schermo or
''' clears n_intervento and re-enters ritorno, depending on whether MainForm.rit is visible. Each
''' exercise routine is entered many times: when sotto_es is 1 and memorizza returns "inizio", it
''' builds the screen and arms the answer check, and later calls only re-arm or evaluate that check.
''' Exercises 01–03 take clicks on twelve figures, 04–05 take clicks on polygon angles, 06–09 take
''' typed counts, and 10–13 check a drawn polygon when Enter is pressed.
''' </summary>
Module ExerciseController6

    Private Sub esercizio01()
        ' Only ne = 1 is handled, so any other value of ne makes the routine return without
        ' effect. The same guard opens every exercise routine below.
        Select Case ne
            Case 1
                ' sotto_es chooses between first-time setup (1) and re-arming the answer check on
                ' later calls (any value above 1).
                Select Case sotto_es
                    Case 1
                        ' Setup runs only when memorizza, called with True in the twelfth argument
                        ' and Nothing elsewhere, returns "inizio". Any other return value while
                        ' sotto_es is 1 leaves the screen untouched.
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim testo, testo2
                            testo = "Look at these figures. Click on the closed figures."
                            testo2 = "If the clicked figure is correct, it is underlined in green; if it is wrong, it is underlined in red and an error is recorded."
                            ' The instruction and the help text are passed together. This call
                            ' differs from exercises 02 and 03 only in its fifth argument (2 here,
                            ' 1 there) and in the text itself.
                            p_cons8(testo, 80, 18, 16, 2, True, testo2, 1)
                            Dim px(0) As Integer
                            Dim posx = calc_posx(50, 150, 4, 3)
                            Dim posy = calc_posy(170, 130, 4, 3)
                            Dim scala() As Double = {0.8}
                            ' Exercises 01, 02 and 03 pass the same n list and the same position
                            ' and scale values to p_im2. The three exercises therefore show the
                            ' same twelve figures and differ only in their wording and their
                            ' accepted answers.
                            Dim n = {183, 184, 185, 186, 187, 188, 189, 190, 191, 192, 193, 194}
                            p_im2(posx, posy, n, scala, px)
                            Dim Componenti = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}
                            ' All twelve components are offered, and every one except 3 and 11
                            ' counts as correct. Any change here must be copied into the Case Is >
                            ' 1 branch, which re-arms the check with its own copy of these lists.
                            Dim risposte_esatte = {1, 2, 4, 5, 6, 7, 8, 9, 10, 12}
                            att_risposte_im(Componenti, risposte_esatte, True, True)
                        End If
                    ' Later calls skip drawing and only hand the same component and answer lists
                    ' to att_risposte_im again. That is why these arrays repeat the ones in Case 1
                    ' and must stay identical to them.
                    Case Is > 1
                        Dim Componenti = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}
                        Dim risposte_esatte = {1, 2, 4, 5, 6, 7, 8, 9, 10, 12}
                        att_risposte_im(Componenti, risposte_esatte, True, True)
                End Select
        End Select
    End Sub

    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim testo, testo2
                            testo = "Click on the figures that do not contain curved lines."
                            testo2 = "If the clicked figure is correct, it is underlined in green; if it is wrong, it is underlined in red and an error is recorded."
                            ' Here the third argument is 18, as in exercise 01, while exercise 03
                            ' passes 16. The fifth argument is 1.
                            p_cons8(testo, 80, 18, 16, 1, True, testo2, 1)
                            Dim px(0) As Integer
                            Dim posx = calc_posx(50, 150, 4, 3)
                            Dim posy = calc_posy(170, 130, 4, 3)
                            Dim scala() As Double = {0.8}
                            Dim n = {183, 184, 185, 186, 187, 188, 189, 190, 191, 192, 193, 194}
                            p_im2(posx, posy, n, scala, px)
                            ' Control.Refresh repaints the form at once, before the answer check
                            ' is armed. Exercise 01 has no such call.
                            MainForm.Refresh()
                            Dim Componenti = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}
                            ' Components 1, 4, 6 and 9 are the only ones not accepted. The Case Is
                            ' > 1 copy below must keep the same values.
                            Dim risposte_esatte = {2, 3, 5, 7, 8, 10, 11, 12}
                            att_risposte_im(Componenti, risposte_esatte, True, True)
                        End If
                    Case Is > 1
                        Dim Componenti = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}
                        Dim risposte_esatte = {2, 3, 5, 7, 8, 10, 11, 12}
                        att_risposte_im(Componenti, risposte_esatte, True, True)
                End Select
        End Select
    End Sub

    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim testo, testo2
                            ' The prompt defines a polygon as both closed and free of curves, and
                            ' the accepted list below follows that definition.
                            testo = "If a figure is closed and is not made of any curved line, then it is called a POLYGON. Click on the polygons."
                            testo2 = "If the clicked figure is correct, it is underlined in green; if it is wrong, it is underlined in red and an error is recorded."
                            p_cons8(testo, 80, 16, 16, 1, True, testo2, 1)
                            Dim px(0) As Integer
                            Dim posx = calc_posx(50, 150, 4, 3)
                            Dim posy = calc_posy(170, 130, 4, 3)
                            Dim scala() As Double = {0.8}
                            Dim n = {183, 184, 185, 186, 187, 188, 189, 190, 191, 192, 193, 194}
                            p_im2(posx, posy, n, scala, px)
                            MainForm.Refresh()
                            Dim Componenti = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}
                            ' This list is exactly the overlap of exercise 01's list
                            ' {1,2,4,5,6,7,8,9,10,12} and exercise 02's list {2,3,5,7,8,10,11,12}.
                            ' Checking each value gives 2, 5, 7, 8, 10 and 12 as the only ones
                            ' present in both. If either earlier list is edited, this one should
                            ' be rechecked against both.
                            Dim risposte_esatte = {2, 5, 7, 8, 10, 12}
                            att_risposte_im(Componenti, risposte_esatte, True, True)
                        End If
                    ' This re-arm branch must mirror the answer list used in Case 1.
                    Case Is > 1
                        Dim Componenti = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}
                        Dim risposte_esatte = {2, 5, 7, 8, 10, 12}
                        att_risposte_im(Componenti, risposte_esatte, True, True)
                End Select
        End Select
    End Sub

    Private Sub esercizio04()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim testo, testo2
                            testo = "Polygons are made up of sides and angles. Click on all the angles of this polygon."
                            testo2 = ""
                            ' The help text is empty here. The last argument is 3, whereas
                            ' exercises 01–03 pass 1.
                            p_cons8(testo, 90, 18, 10, 1, True, testo2, 3)
                            ' The drawing sheet is set up before the polygon is drawn, and the
                            ' redraw of MainForm.p follows, so the polygon is painted after both.
                            p_foglio_dis_6(519, 560, 0, 91, Color.LightBlue, True)
                            MainForm.p.Refresh()
                            ' The five vertices in drawing order are (75,200), (155,50),
                            ' (275,175), (375,200) and (220,300). Each x at index i pairs with the
                            ' y at the same index of the next line.
                            Dim p1 = 75, p2 = 155, p3 = 275, p4 = 375, p5 = 220 '(x)
                            Dim ap1 = 200, ap2 = 50, ap3 = 175, ap4 = 200, ap5 = 300 '(y)
                            Dim px = {p1, p2, p3, p4, p5}
                            Dim py = {ap1, ap2, ap3, ap4, ap5}
                            Dim col1 = Color.GreenYellow, col2 = Color.Black, bordo = 2
                            ' The first colour passed is GreenYellow and the second is Black, with
                            ' border width 2. Exercises 06–09 pass their LightBlue and Black
                            ' variables in that same position order.
                            p_pol(px, py, col1, col2, bordo)
                            ' The 30 passed here matches raggio = 30, which goes to
                            ' att_risposte_settori_circ below. Both calls work from the same
                            ' vertex coordinates, so changing one radius or vertex without the
                            ' other makes them disagree.
                            p_sett_circ_pol(px, py, 30, 1, Color.Magenta, -1)
                            Dim a1, a2, a3, b1, b2, b3, raggio As Object
                            Dim colore1 As Color, colore2, bordo1, con_lati
                            ' Entry i of a1, a2 and a3 holds the x of three consecutive vertices,
                            ' wrapping past the last vertex back to the first. For example, entry
                            ' 0 is (p1,p2,p3) and entry 4 is (p5,p1,p2). a2 therefore runs through
                            ' p2, p3, p4, p5, p1, which visits each vertex once as the middle
                            ' point in entries 0–4, and entries 5 and 6 repeat entries 0 and 1.
                            a1 = {p1, p2, p3, p4, p5, p1, p2}
                            a2 = {p2, p3, p4, p5, p1, p2, p3}
                            a3 = {p3, p4, p5, p1, p2, p3, p4}
                            ' The b arrays follow the same wrapping pattern with the y values.
                            ' Entry 0 thus gives the points (75,200), (155,50) and (275,175),
                            ' centred on the vertex (155,50).
                            b1 = {ap1, ap2, ap3, ap4, ap5, ap1, ap2}
                            b2 = {ap2, ap3, ap4, ap5, ap1, ap2, ap3}
                            b3 = {ap3, ap4, ap5, ap1, ap2, ap3, ap4}
                            raggio = 30
                            colore1 = Color.GreenYellow
                            colore2 = -1
                            bordo1 = 1
                            con_lati = True
                            ' The seven vertex triples are passed together with the radius, the
                            ' colours, the border and con_lati = True.
                            att_risposte_settori_circ(a1, a2, a3, b1, b2, b3, raggio, colore1, colore2, bordo1, con_lati)
                        End If
                    Case Is > 1
                        ' The coordinates are declared again under new names because Case 1's
                        ' locals do not exist in this branch. These values must equal p1–p5 and
                        ' ap1–ap5 above, or the re-armed check will use different points from the
                        ' ones drawn.
                        Dim p1In = 75, p2In = 155, p3In = 275, p4In = 375, p5In = 220, ap1In = 200, ap2In = 50, ap3In = 175, ap4In = 200, ap5In = 300
                        Dim c1, c2, c3, d1, d2, d3, raggio, colore1, colore2, bordo1, con_lati
                        c1 = {p1In, p2In, p3In, p4In, p5In, p1In, p2In}
                        c2 = {p2In, p3In, p4In, p5In, p1In, p2In, p3In}
                        c3 = {p3In, p4In, p5In, p1In, p2In, p3In, p4In}
                        d1 = {ap1In, ap2In, ap3In, ap4In, ap5In, ap1In, ap2In}
                        d2 = {ap2In, ap3In, ap4In, ap5In, ap1In, ap2In, ap3In}
                        d3 = {ap3In, ap4In, ap5In, ap1In, ap2In, ap3In, ap4In}
                        raggio = 30
                        colore1 = Color.GreenYellow
                        colore2 = -1
                        bordo1 = 1
                        con_lati = True
                        ' This branch passes the same values as Case 1, through the c and d
                        ' arrays.
                        att_risposte_settori_circ(c1, c2, c3, d1, d2, d3, raggio, colore1, colore2, bordo1, con_lati)
                End Select
        End Select
    End Sub

    Private Sub esercizio05()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim testo, testo2 As String
                            testo = "Polygons are made up of sides and angles. Click on all the angles of this polygon."
                            testo2 = ""
                            p_cons8(testo, 90, 18, 10, 1, True, testo2, 3)
                            p_foglio_dis_6(519, 560, 0, 91, Color.LightBlue, True)
                            MainForm.p.Refresh()
                            ' The seven vertices are (125,200), (100,10), (175,125), (250,10),
                            ' (325,125), (450,10) and (450,325). The last two share x = 450.
                            Dim p1 = 125, p2 = 100, p3 = 175, p4 = 250, p5 = 325, p6 = 450, p7 = 450 '(x)
                            Dim ap1 = 200, ap2 = 10, ap3 = 125, ap4 = 10, ap5 = 125, ap6 = 10, ap7 = 325 '(y)
                            Dim px = {p1, p2, p3, p4, p5, p6, p7}
                            Dim py = {ap1, ap2, ap3, ap4, ap5, ap6, ap7}
                            Dim col1 = Color.GreenYellow, col2 = Color.Black, bordo = 2
                            p_pol(px, py, col1, col2, bordo)
                            p_sett_circ_pol(px, py, 30, 1, Color.Magenta, -1)
                            Dim a1, a2, a3, b1, b2, b3, raggio As Object
                            Dim colore1 As Color, colore2, bordo1, con_lati
                            ' For seven vertices each array holds 7 + 2 = 9 entries, with the last
                            ' two wrapping to the start. Entry 6, for example, is (p7,p1,p2),
                            ' giving the points (450,325), (125,200) and (100,10), centred on p1.
                            a1 = {p1, p2, p3, p4, p5, p6, p7, p1, p2}
                            a2 = {p2, p3, p4, p5, p6, p7, p1, p2, p3}
                            a3 = {p3, p4, p5, p6, p7, p1, p2, p3, p4}
                            b1 = {ap1, ap2, ap3, ap4, ap5, ap6, ap7, ap1, ap2}
                            b2 = {ap2, ap3, ap4, ap5, ap6, ap7, ap1, ap2, ap3}
                            b3 = {ap3, ap4, ap5, ap6, ap7, ap1, ap2, ap3, ap4}
                            raggio = 30
                            colore1 = Color.GreenYellow
                            colore2 = -1
                            bordo1 = 1
                            con_lati = True
                            att_risposte_settori_circ(a1, a2, a3, b1, b2, b3, raggio, colore1, colore2, bordo1, con_lati)
                        End If
                    Case Is > 1
                        ' These duplicates of Case 1's coordinates must stay equal to them so the
                        ' re-armed angle check receives the same fourteen values.
                        Dim p1In = 125, p2In = 100, p3In = 175, p4In = 250, p5In = 325, p6In = 450, p7In = 450, ap1In = 200, ap2In = 10, ap3In = 125, ap4In = 10, ap5In = 125, ap6In = 10, ap7In = 325
                        Dim c1, c2, c3, d1, d2, d3, raggio, colore1, colore2, bordo1, con_lati
                        c1 = {p1In, p2In, p3In, p4In, p5In, p6In, p7In, p1In, p2In}
                        c2 = {p2In, p3In, p4In, p5In, p6In, p7In, p1In, p2In, p3In}
                        c3 = {p3In, p4In, p5In, p6In, p7In, p1In, p2In, p3In, p4In}
                        d1 = {ap1In, ap2In, ap3In, ap4In, ap5In, ap6In, ap7In, ap1In, ap2In}
                        d2 = {ap2In, ap3In, ap4In, ap5In, ap6In, ap7In, ap1In, ap2In, ap3In}
                        d3 = {ap3In, ap4In, ap5In, ap6In, ap7In, ap1In, ap2In, ap3In, ap4In}
                        raggio = 30
                        colore1 = Color.GreenYellow
                        colore2 = -1
                        bordo1 = 1
                        con_lati = True
                        att_risposte_settori_circ(c1, c2, c3, d1, d2, d3, raggio, colore1, colore2, bordo1, con_lati)
                End Select
        End Select
    End Sub

    Private Sub esercizio06()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim testo
                            testo = "Observe this polygon and answer the questions."
                            ' The help text for this kind of exercise comes from
                            ' spieg_scrivi_tab_t_3, which exercises 07–09 also use.
                            Dim testo2 = spieg_scrivi_tab_t_3
                            p_cons8(testo, 90, 18, 10, 1, True, testo2, 3)
                            p_foglio_dis_6(519, 560, 0, 91, Color.LightBlue, True)
                            MainForm.p.Refresh()
                            Dim p1 = 75, p2 = 165, p3 = 275, p4 = 350, p5 = 220, p6 = 450, p7 = 450
                            Dim ap1 = 25, ap2 = 40, ap3 = 10, ap4 = 35, ap5 = 40, ap6 = 60, ap7 = 10
                            ' The polygon's vertices pair x values p1–p5 with y values ap2–ap6, so
                            ' the first vertex is (75,40) before scaling.
                            Dim px2 = {p1, p2, p3, p4, p5}
                            Dim py2 = {ap2, ap3, ap4, ap5, ap6}
                            Dim col1 = Color.Black, col2 = Color.LightBlue, bordo = 2
                            ' Each y is scaled in place as y*5+5, before p_pol draws it.
                            ' {40,10,35,40,60} becomes {205,55,180,205,305}, giving the vertices
                            ' (75,205), (165,55), (275,180), (350,205) and (220,305). The x values
                            ' are left unscaled.
                            For a = 0 To UBound(py2)
                                py2(a) = py2(a) * 5 + 5
                            Next a
                            ' col2 (LightBlue) is passed before col1 (Black), which is the reverse
                            ' of the variable order in the declaration above.
                            p_pol(px2, py2, col2, col1, bordo)
                            p_sett_circ_pol(px2, py2, 30, 1, Color.Magenta, -1)
                            ' The two questions are shown by p_t_7 at the positions from calc_posx
                            ' and calc_posy computed for two rows and one column.
                            Dim domande() As String = {"How many sides does this polygon have?           ", "How many angles does this polygon have?        "}
                            Dim b() As Integer = {540}
                            Dim c() As Integer = {40}
                            Dim coord_x = calc_posx(10, 68, 2, 1)
                            Dim coord_y = calc_posy(530, 40, 2, 1)
                            Dim col() As Color = {Color.Yellow}
                            Dim font As Integer = 16
                            ' p_t_7 receives one-element arrays for c, b and col, alongside the
                            ' two questions and a font size of 16.
                            p_t_7(c, b, coord_x, coord_y, domande, font, col)
                            ' Control.BringToFront moves elements 1 and 2 of tt to the top of
                            ' their parent's z-order, above anything drawn or added before them.
                            tt(1).BringToFront()
                            tt(2).BringToFront()
                            Dim num() As Integer = {1, 2}
                            ' Both expected answers are "5", because the polygon drawn has five
                            ' vertices, and so five sides and five angles.
                            Dim risp() As String = {"5", "5"}
                            att_scrivi_tab_t_3(risp, num, tt, True)
                        End If
                    ' Later calls only re-arm the check on tt with the same expected answers,
                    ' which must match the values in Case 1.
                    Case Is > 1
                        Dim num() As Integer = {1, 2}
                        Dim risp() As String = {"5", "5"}
                        att_scrivi_tab_t_3(risp, num, tt, True)
                End Select
        End Select
    End Sub

    Private Sub esercizio07()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim testo
                            testo = "Observe this polygon and answer the questions."
                            Dim testo2 = spieg_scrivi_tab_t_3
                            p_cons8(testo, 90, 18, 10, 1, True, testo2, 3)
                            ' The first argument is 510 here and in exercises 08–13, while
                            ' exercises 04–06 pass 519.
                            p_foglio_dis_6(510, 560, 0, 91, Color.LightBlue, True)
                            MainForm.p.Refresh()
                            Dim col1 = Color.Black, col2 = Color.LightBlue, bordo = 2
                            ' The coordinates are written in small units and multiplied by 5
                            ' below. The scaled vertices are (75,200), (250,50), (425,200),
                            ' (350,300) and (150,300).
                            Dim px1() As Integer = {15, 50, 85, 70, 30}
                            Dim py1() As Integer = {40, 10, 40, 60, 60}
                            ' Two separate loops scale x and y. Each uses its own array's UBound,
                            ' so adding a vertex needs no change to the loops, but both arrays
                            ' must keep the same length so that each x keeps its y.
                            For a = 0 To UBound(px1)
                                px1(a) = px1(a) * 5
                            Next a
                            For a = 0 To UBound(py1)
                                py1(a) = py1(a) * 5
                            Next a
                            p_pol(px1, py1, col2, col1, bordo)
                            p_sett_circ_pol(px1, py1, 30, 1, Color.Magenta, -1)
                            Dim domande() As String = {"How many sides does this polygon have?           ", "How many angles does this polygon have?        "}
                            Dim b() As Integer = {540}
                            Dim c() As Integer = {40}
                            Dim coord_x = calc_posx(10, 68, 2, 1)
                            Dim coord_y = calc_posy(530, 40, 2, 1)
                            Dim col() As Color = {Color.Yellow}
                            Dim font As Integer = 16
                            p_t_7(c, b, coord_x, coord_y, domande, font, col)
                            tt(1).BringToFront()
                            tt(2).BringToFront()
                            Dim num() As Integer = {1, 2}
                            ' The polygon has five vertices, so both answers are "5". The Case Is
                            ' > 1 branch repeats these values.
                            Dim risp() As String = {"5", "5"}
                            att_scrivi_tab_t_3(risp, num, tt, True)
                        End If
                    Case Is > 1
                        Dim num() As Integer = {1, 2}
                        Dim risp() As String = {"5", "5"}
                        att_scrivi_tab_t_3(risp, num, tt, True)
                End Select
        End Select
    End Sub

    Private Sub esercizio08()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim testo
                            testo = "Observe this polygon and answer the questions."
                            Dim testo2 = spieg_scrivi_tab_t_3
                            p_cons8(testo, 90, 18, 10, 1, True, testo2, 3)
                            p_foglio_dis_6(510, 560, 0, 91, Color.LightBlue, True)
                            MainForm.p.Refresh()
                            Dim col1 = Color.Black, col2 = Color.LightBlue, bordo = 2
                            ' Scaled by 5, the vertices are (100,175), (200,50), (300,50),
                            ' (400,175), (300,300) and (200,300).
                            Dim px1() As Integer = {20, 40, 60, 80, 60, 40}
                            Dim py1() As Integer = {35, 10, 10, 35, 60, 60}
                            For a = 0 To UBound(px1)
                                px1(a) = px1(a) * 5
                            Next a
                            For a = 0 To UBound(py1)
                                py1(a) = py1(a) * 5
                            Next a
                            p_pol(px1, py1, col2, col1, bordo)
                            p_sett_circ_pol(px1, py1, 30, 1, Color.Magenta, -1)
                            Dim domande() As String = {"How many sides does this polygon have?           ", "How many angles does this polygon have?        "}
                            Dim b() As Integer = {540}
                            Dim c() As Integer = {40}
                            Dim coord_x = calc_posx(10, 68, 2, 1)
                            Dim coord_y = calc_posy(530, 40, 2, 1)
                            Dim col() As Color = {Color.Yellow}
                            Dim font As Integer = 16
                            p_t_7(c, b, coord_x, coord_y, domande, font, col)
                            tt(1).BringToFront()
                            tt(2).BringToFront()
                            Dim num() As Integer = {1, 2}
                            ' The figure has six vertices, so both the side count and the angle
                            ' count expected are "6".
                            Dim risp() As String = {"6", "6"}
                            att_scrivi_tab_t_3(risp, num, tt, True)
                        End If
                    Case Is > 1
                        Dim num() As Integer = {1, 2}
                        Dim risp() As String = {"6", "6"}
                        att_scrivi_tab_t_3(risp, num, tt, True)
                End Select
        End Select
    End Sub

    Private Sub esercizio09()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim testo
                            testo = "Observe this polygon and answer the questions."
                            Dim testo2 = spieg_scrivi_tab_t_3
                            p_cons8(testo, 90, 18, 10, 1, True, testo2, 3)
                            p_foglio_dis_6(510, 560, 0, 91, Color.LightBlue, True)
                            MainForm.p.Refresh()
                            Dim col1 = Color.Black, col2 = Color.LightBlue, bordo = 2
                            ' The y values are the same as in exercise 08, but the x order
                            ' changes. Scaled, the vertices are (200,175), (100,50), (400,50),
                            ' (300,175), (400,300) and (100,300).
                            Dim px1() As Integer = {40, 20, 80, 60, 80, 20}
                            Dim py1() As Integer = {35, 10, 10, 35, 60, 60}
                            For a = 0 To UBound(px1)
                                px1(a) = px1(a) * 5
                            Next a
                            For a = 0 To UBound(py1)
                                py1(a) = py1(a) * 5
                            Next a
                            p_pol(px1, py1, col2, col1, bordo)
                            p_sett_circ_pol(px1, py1, 30, 1, Color.Magenta, -1)
                            Dim domande() As String = {"How many sides does this polygon have?           ", "How many angles does this polygon have?        "}
                            Dim b() As Integer = {540}
                            Dim c() As Integer = {40}
                            Dim coord_x = calc_posx(10, 68, 2, 1)
                            Dim coord_y = calc_posy(530, 40, 2, 1)
                            Dim col() As Color = {Color.Yellow}
                            Dim font As Integer = 16
                            p_t_7(c, b, coord_x, coord_y, domande, font, col)
                            tt(1).BringToFront()
                            tt(2).BringToFront()
                            Dim num() As Integer = {1, 2}
                            ' There are still six vertices, so both answers remain "6". The re-arm
                            ' branch below must repeat them.
                            Dim risp() As String = {"6", "6"}
                            att_scrivi_tab_t_3(risp, num, tt, True)
                        End If
                    Case Is > 1
                        Dim num() As Integer = {1, 2}
                        Dim risp() As String = {"6", "6"}
                        att_scrivi_tab_t_3(risp, num, tt, True)
                End Select
        End Select
    End Sub

    Private Sub esercizio10()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Setup again waits for memorizza to return "inizio". Unlike exercises
                        ' 01–09, this one has no answer list: the check happens in Case 2.
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim testo1, testo2
                            testo1 = "Draw a polygon with 3 sides."
                            testo2 = spieg_linea_spezz
                            p_cons8(testo1, 90, 18, 10, 1, True, testo2, 3)
                            p_foglio_dis_6(510, 560, 0, 91, Color.LightBlue, True)
                            ' att_linea_spezz gets the same arguments (3, 1, Black) in exercises
                            ' 10–13, whatever the number of sides requested. The side count is
                            ' checked only through N_PUNTI in Case 2.
                            att_linea_spezz(3, 1, Color.Black)
                            ' Clearing the form's AcceptButton means Enter no longer clicks a
                            ' default button. Case 2 detects the Enter key itself through
                            ' memorizza.
                            MainForm.AcceptButton = Nothing
                        End If
                    ' Case 2 runs on every later call. It first calls att_linea_spezz again, then
                    ' reads three values from memorizza to decide whether this event is the Enter
                    ' key that triggers the check.
                    Case 2
                        att_linea_spezz(3, 1, Color.Black)
                        ' The three calls put True in the twelfth, fourteenth and sixteenth
                        ' arguments respectively. Their results are compared below with "p",
                        ' "keydown" and Keys.Enter, and only when all three match does the check
                        ' run.
                        Dim x1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing), azione = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing), tasto = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing)
                        If x1 = "p" Then
                            If azione = "keydown" Then
                                If tasto = Keys.Enter Then
                                    Dim tap0, tap1, tap2, tap3
                                    ' A closed figure with three sides needs four points, because
                                    ' the last must return to the first. That is why N_PUNTI must
                                    ' be 4, one more than the number of sides.
                                    If N_PUNTI = 4 Then tap0 = 2
                                    ' The fourth point (index 3) must fall within 3 pixels of the
                                    ' first on each axis, since the test is strictly less than 4.
                                    ' For example, a first point at (100,100) and a fourth at
                                    ' (102,97) give differences of 2 and 3 and pass, while a
                                    ' fourth at (104,100) fails on x.
                                    If Math.Abs(CLICCX(3) - CLICCX(0)) < 4 Then tap1 = 2
                                    If Math.Abs(CLICCY(3) - CLICCY(0)) < 4 Then tap2 = 2
                                    ' The tap variables are untyped and stay Nothing unless set.
                                    ' tap3 becomes 2 only when the point count and both coordinate
                                    ' tests pass. When it stays Nothing, it compares as unequal to
                                    ' 2 and the error branch runs.
                                    If tap0 = 2 And tap1 = 2 And tap2 = 2 Then tap3 = 2
                                    ' On failure the error is recorded and a message is shown.
                                    ' Focus moves to MainForm.p, MainForm.ok is disabled, and
                                    ' sotto_es stays at 2, so the next Enter runs this same check
                                    ' again.
                                    If tap3 <> 2 Then
                                        errore()
                                        Dim testo = "Wrong: correct it using the space bar. You must draw a polygon with 3 sides."
                                        p_cons1(testo)
                                        MainForm.p.Focus()
                                        MainForm.ok.Enabled = False
                                        sotto_es = 2
                                    End If
                                    ' On success esatto is called and then p_inizio(3, True). Only
                                    ' this branch moves on; Case 3 below handles sotto_es = 3.
                                    If tap3 = 2 Then
                                        esatto()
                                        p_inizio(3, True)
                                    End If
                                End If
                            End If
                        End If
                    ' When sotto_es is 3, the exercise ends with fine() once memorizza returns
                    ' "inizio". Other events are ignored.
                    Case 3
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            fine()
                        End If
                End Select
        End Select
    End Sub

    Private Sub esercizio11()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim testo1, testo2
                            testo1 = "Draw a polygon with 4 sides."
                            testo2 = spieg_linea_spezz
                            p_cons8(testo1, 90, 18, 10, 1, True, testo2, 3)
                            p_foglio_dis_6(510, 560, 0, 91, Color.LightBlue, True)
                            att_linea_spezz(3, 1, Color.Black)
                            MainForm.AcceptButton = Nothing
                        End If
                    Case 2
                        att_linea_spezz(3, 1, Color.Black)
                        Dim x1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing), azione = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing), tasto = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing)
                        If x1 = "p" Then
                            If azione = "keydown" Then
                                If tasto = Keys.Enter Then
                                    Dim tap0, tap1, tap2, tap3
                                    ' The rule is the same as in exercise 10, one size up. Four
                                    ' sides need five points, and the closing point at index 4
                                    ' must lie within 3 pixels of index 0. If the side count
                                    ' changes, the prompt, N_PUNTI, both indices and the error
                                    ' text must change together.
                                    If N_PUNTI = 5 Then tap0 = 2
                                    If Math.Abs(CLICCX(4) - CLICCX(0)) < 4 Then tap1 = 2
                                    If Math.Abs(CLICCY(4) - CLICCY(0)) < 4 Then tap2 = 2
                                    If tap0 = 2 And tap1 = 2 And tap2 = 2 Then tap3 = 2
                                    If tap3 <> 2 Then
                                        errore()
                                        ' The error text repeats the side count. Keep it matching
                                        ' the prompt and the N_PUNTI test.
                                        Dim testo = "Wrong: correct it using the space bar. You must draw a polygon with 4 sides."
                                        p_cons1(testo)
                                        MainForm.p.Focus()
                                        MainForm.ok.Enabled = False
                                        sotto_es = 2
                                    End If
                                    If tap3 = 2 Then
                                        esatto()
                                        p_inizio(3, True)
                                    End If
                                End If
                            End If
                        End If
                    ' This ends the exercise in the same way as Case 3 of exercise 10.
                    Case 3
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            fine()
                        End If
                End Select
        End Select
    End Sub

    Private Sub esercizio12()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim testo1, testo2
                            testo1 = "Draw a polygon with 5 sides."
                            testo2 = spieg_linea_spezz
                            p_cons8(testo1, 90, 18, 10, 1, True, testo2, 3)
                            p_foglio_dis_6(510, 560, 0, 91, Color.LightBlue, True)
                            att_linea_spezz(3, 1, Color.Black)
                            MainForm.AcceptButton = Nothing
                        End If
                    Case 2
                        att_linea_spezz(3, 1, Color.Black)
                        Dim x1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing), azione = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing), tasto = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing)
                        If x1 = "p" Then
                            If azione = "keydown" Then
                                If tasto = Keys.Enter Then
                                    Dim tap0, tap1, tap2, tap3
                                    ' For five sides, the drawing must have six points, and index
                                    ' 5 must close onto index 0.
                                    If N_PUNTI = 6 Then tap0 = 2
                                    If Math.Abs(CLICCX(5) - CLICCX(0)) < 4 Then tap1 = 2
                                    If Math.Abs(CLICCY(5) - CLICCY(0)) < 4 Then tap2 = 2
                                    If tap0 = 2 And tap1 = 2 And tap2 = 2 Then tap3 = 2
                                    If tap3 <> 2 Then
                                        errore()
                                        Dim testo = "Wrong: correct it using the space bar. You must draw a polygon with 5 sides."
                                        p_cons1(testo)
                                        MainForm.p.Focus()
                                        MainForm.ok.Enabled = False
                                        sotto_es = 2
                                    End If
                                    ' Success follows the same path as exercises 10 and 11,
                                    ' calling p_inizio(3, True).
                                    If tap3 = 2 Then
                                        esatto()
                                        p_inizio(3, True)
                                    End If
                                End If
                            End If
                        End If
                    Case 3
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            fine()
                        End If
                End Select
        End Select
    End Sub

    Private Sub esercizio13()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim testo1, testo2
                            testo1 = "Draw a polygon with 6 sides."
                            testo2 = spieg_linea_spezz
                            p_cons8(testo1, 90, 18, 10, 1, True, testo2, 3)
                            p_foglio_dis_6(510, 560, 0, 91, Color.LightBlue, True)
                            att_linea_spezz(3, 1, Color.Black)
                            MainForm.AcceptButton = Nothing
                        End If
                    Case 2
                        att_linea_spezz(3, 1, Color.Black)
                        Dim x1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing), azione = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing), tasto = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing)
                        If x1 = "p" Then
                            If azione = "keydown" Then
                                If tasto = Keys.Enter Then
                                    Dim tap0, tap1, tap2, tap3
                                    ' For six sides, the drawing must have seven points, and index
                                    ' 6 must close onto index 0 on both axes within the same
                                    ' tolerance.
                                    If N_PUNTI = 7 Then tap0 = 2
                                    If Math.Abs(CLICCX(6) - CLICCX(0)) < 4 Then tap1 = 2
                                    If Math.Abs(CLICCY(6) - CLICCY(0)) < 4 Then tap2 = 2
                                    If tap0 = 2 And tap1 = 2 And tap2 = 2 Then tap3 = 2
                                    If tap3 <> 2 Then
                                        errore()
                                        Dim testo = "Wrong: correct it using the space bar. You must draw a polygon with 6 sides."
                                        p_cons1(testo)
                                        MainForm.p.Focus()
                                        MainForm.ok.Enabled = False
                                        sotto_es = 2
                                    End If
                                    ' Only a correct closed six-sided figure reaches here; any
                                    ' failure keeps sotto_es at 2 for another attempt.
                                    If tap3 = 2 Then
                                        esatto()
                                        p_inizio(3, True)
                                    End If
                                End If
                            End If
                        End If
                    ' This final case of the last exercise calls fine() once memorizza returns
                    ' "inizio".
                    Case 3
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            fine()
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The visibility of MainForm.rit picks between two paths: p_schermo when it is hidden, or
    ''' restarting the current exercise through ritorno when it is shown.
    ''' </summary>
    Sub inizio()
        Select Case MainForm.rit.Visible
            Case False
                p_schermo()
            Case True
                ' n_intervento is reset and scarica_tutto runs before ritorno, so the exercise
                ' chosen by esercx is dispatched after both.
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub

    ''' <summary>
    ''' Every exercise flag is set before prep_intervento is called, so prep_intervento sees a fresh
    ''' start at exercise 1, sub-step 1.
    ''' </summary>
    Sub prep_int()
        ' All thirteen entries of eserc, indices 1 to 13, are set to 1, one for each exercise
        ' routine in this module.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 1
        eserc(10) = 1
        eserc(11) = 1
        eserc(12) = 1
        eserc(13) = 1
        ' ult_eserc must equal the highest case handled in ritorno (13). The counter shown there
        ' is computed from it.
        ult_eserc = 13
        ' Starting values: esercx = 1 selects esercizio01 in ritorno, and ne = 1 and sotto_es = 1
        ' are the only values that reach the setup branches.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' This runs last, after all shared state above has been assigned.
        prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry point that forwards to the private ritorno, so code outside this module can
    ''' re-run the current exercise.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' The counter shows how many exercises remain after the current one. For example, esercx =
        ' 1 with ult_eserc = 13 shows 12, and esercx = 13 shows 0. The integer result is converted
        ' to text when assigned.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Dispatch is by esercx alone. A value outside 1–13 runs no exercise and only updates the
        ' counter above.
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
            Case 13 : esercizio13()
        End Select
    End Sub

End Module
