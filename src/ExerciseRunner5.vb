''' <summary>
''' Runs a sequence of eight measurement exercises, each a Private Sub that builds one screen by
''' calling layout and answer routines in a fixed order. prep_int sets the counters and starts at
''' esercx = 1. ritorno writes a remaining-count into MainForm.conta_es and dispatches on esercx to
''' the matching esercizioNN. inizio either calls p_schermo or, when MainForm.rit is visible, resets
''' n_intervento, calls scarica_tutto and dispatches again. Each exercise checks ne against the
''' values it handles, then on sotto_es = 1 calls memorizza twice and builds its screen only if the
''' first call returns "inizio"; when sotto_es is above 1 it repeats only its final att_ call with
''' the same arguments.
''' </summary>
Module ExerciseRunner5
    ''' <summary>
    ''' Acts only when ne is 1. A sotto_es of 0 or below matches neither branch, so nothing happens.
    ''' </summary>
    Private Sub esercizio01()
        Dim co As Object
        ' co and su are untyped Object locals, so co = 1 and the su comparisons below are resolved
        ' at run time.
        co = ne
        If co = 1 Then
            Dim su As Object
            su = sotto_es
            If su = 1 Then
                Dim ri, ob
                ' The two memorizza calls differ only in where True goes: the 12th argument for
                ' ri, the 14th for ob. Only ri is tested below; any result other than "inizio"
                ' leaves the first pass doing nothing.
                ri = memorizza(, , , , , , , , , , , True)
                ob = memorizza(, , , , , , , , , , , , , True)
                If ri = "inizio" Then
                    Dim es_cons, dove, x
                    ' Chr(13) is a carriage return, so the prompt reaches p_cons8 as two lines.
                    es_cons = "This is Luca's desk; to measure its length he used colored pencils all of the same length." & Chr(13) & "How long is Luca's desk? Click on the correct answer."
                    dove = ""
                    ' dove is empty because this item has no drag hint; exercises 02 to 06 pass a
                    ' drag instruction in this same seventh slot.
                    p_cons8(es_cons, 90, 12, 12, 5, True, dove, 2)
                    Dim gg, b, cg, extra
                    ' extra is a one-element Integer array (upper bound 0), built the same way and
                    ' passed to p_im2 in every exercise here.
                    extra = New Integer(0) {}
                    ' gg, b, cg and x are parallel arrays handed to p_im2 together, one entry per
                    ' item. Here each has one entry; exercises 02 to 06 give each of them three
                    ' entries.
                    gg = New Integer() {1}
                    b = New Integer() {420}
                    x = New Double() {0.9}
                    cg = New Integer() {119}
                    p_im2(gg, b, cg, x, extra)
                    Dim c, d, risp
                    c = "The desk is as long as 7 pencils."
                    d = "The desk is as long as 6 pencils."
                    ' The order of risp fixes the order of the two choices, with c first.
                    ' att_risposta_c gets 1 both here and in the later-sub-step branch, so both
                    ' paths stay in step.
                    risp = New Object() {c, d}
                    p_risposta_c_6(50, 430, 350, 70, 12, risp)
                    att_risposta_c(1, False)
                End If
            ElseIf su > 1 Then
                ' Later sub-steps skip the memorizza calls and the drawing, and only repeat the
                ' att_risposta_c call with the first pass's arguments.
                att_risposta_c(1, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Draws three items, a yellow card whose sentence has a .. gap, then calls
    ''' att_scrivi_etich_mezzo_t_att_sposta_im with the number "5". The later-sub-step branch
    ''' repeats that call unchanged.
    ''' </summary>
    Private Sub esercizio02()
        Dim co As Object
        co = ne
        If co = 1 Then
            Dim su As Object
            su = sotto_es
            If su = 1 Then
                Dim ri, ob
                ri = memorizza(, , , , , , , , , , , True)
                ob = memorizza(, , , , , , , , , , , , , True)
                If ri = "inizio" Then
                    Dim es_cons, es_du, dove, x
                    es_cons = "This is Luca's desk; to measure its length he used colored pencils all of the same length."
                    es_du = Chr(13) & "Finally, complete the sentence written on the card by entering the correct number and press 'Enter'"
                    ' es_du is appended to es_cons, so p_cons8 receives one two-line prompt; the
                    ' drag hint travels separately in dove.
                    es_cons = es_cons & es_du
                    dove = "drag the pencils with the mouse, counting the number of times you move them"
                    p_cons8(es_cons, 110, 12, 12, 9, True, dove, 2)
                    Dim gg, b, cg, extra
                    extra = New Integer(0) {}
                    ' Index 0 has gg 1, b 450, x 0.9 and cg 125. Indexes 1 and 2 share b 245 and x
                    ' 1.2 and differ only in gg (4 vs 110) and cg (123 vs 124).
                    gg = New Integer() {1, 4, 110}
                    b = New Integer() {450, 245, 245}
                    x = New Double() {0.9, 1.2, 1.2}
                    cg = New Integer() {125, 123, 124}
                    p_im2(gg, b, cg, x, extra)
                    ' Runs after p_im2, so it acts on whatever pt(2) and pt(3) hold once that call
                    ' returns. BringToFront puts each at the top of its parent's z-order; pt(3)
                    ' goes last and ends above pt(2).
                    pt(2).BringToFront()
                    pt(3).BringToFront()
                    ' gg, b and cg are reused below with new contents, and cg becomes a Color
                    ' array. ft later turns from a Font array into a string. These untyped locals
                    ' accept any type, so each call gets whatever was assigned last.
                    Dim d, e, ft, col, pos_x, pos_y
                    col = New Color() {Color.Black}
                    ' The point size 18 is multiplied by rsh before the Font is built.
                    ft = New Font() {New Font("Arial", 18 * rsh, FontStyle.Bold)}
                    pos_x = New Integer() {550}
                    pos_y = New Integer() {35}
                    gg = New Integer() {1}
                    b = New Integer() {500}
                    cg = New Color() {Color.Yellow}
                    ' The card sentence keeps a .. gap. The e and ft values below carry the same
                    ' number and trailing words.
                    d = New String() {"The desk is wide .. pencils."}
                    p_t(pos_y, pos_x, d, gg, b, cg, col, ft)
                    e = "5"
                    ' The colon joins two statements on one line. gg now holds 2 and 3, the same
                    ' numbers used with pt above.
                    ft = " pencils." : gg = New Integer() {2, 3}
                    att_scrivi_etich_mezzo_t_att_sposta_im(e, tt(1), ft, 2, gg, False)
                End If
            ElseIf su > 1 Then
                ' g, h and i carry exactly the values e, ft and gg had in the first pass, so a
                ' later sub-step repeats the identical call without rebuilding the screen.
                Dim g, h, i
                g = "5"
                h = " pencils." : i = New Integer() {2, 3}
                att_scrivi_etich_mezzo_t_att_sposta_im(g, tt(1), h, 2, i, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Follows the esercizio02 flow with another layout and "4" as the number. The last p_cons8
    ''' argument is 1 here, against 2 in esercizio01 and esercizio02.
    ''' </summary>
    Private Sub esercizio03()
        Dim co As Object
        co = ne
        If co = 1 Then
            Dim su As Object
            su = sotto_es
            If su = 1 Then
                Dim ri, ob
                ri = memorizza(, , , , , , , , , , , True)
                ob = memorizza(, , , , , , , , , , , , , True)
                If ri = "inizio" Then
                    Dim es_cons, es_du
                    es_cons = "Measure the width of Luca's desk and then complete the sentence on the card by entering the exact number and then press 'Enter'."
                    es_du = "drag the pencils with the mouse, counting the number of times you move them"
                    ' Here es_du holds the drag hint passed in p_cons8's seventh slot, not a
                    ' second prompt line as in esercizio02.
                    p_cons8(es_cons, 80, 12, 12, 9, True, es_du, 1)
                    Dim gg, b, cg, x, ft, col, pos_x, pos_y, extra
                    extra = New Integer(0) {}
                    ' Entry 0 (gg 50, b 520, cg 120) stands apart from entries 1 and 2, which
                    ' share b 295 and x 1.2.
                    gg = New Integer() {50, 52, 156}
                    b = New Integer() {520, 295, 295}
                    x = New Double() {0.9, 1.2, 1.2}
                    cg = New Integer() {120, 123, 124}
                    p_im2(gg, b, cg, x, extra)
                    pt(2).BringToFront()
                    pt(3).BringToFront()
                    Dim d, e
                    col = New Color() {Color.Black}
                    ft = New Font() {New Font("Arial", 18 * rsh, FontStyle.Bold)}
                    pos_x = New Integer() {550}
                    pos_y = New Integer() {35}
                    gg = New Integer() {1}
                    b = New Integer() {530}
                    cg = New Color() {Color.Yellow}
                    d = New String() {"The desk is wide .. pencils."}
                    p_t(pos_y, pos_x, d, gg, b, cg, col, ft)
                    ' The first-pass value "4" and the later branch's g must match for both paths
                    ' to make the same call.
                    e = "4"
                    ft = " pencils." : gg = New Integer() {2, 3}
                    att_scrivi_etich_mezzo_t_att_sposta_im(e, tt(1), ft, 2, gg, False)
                End If
            ElseIf su > 1 Then
                Dim g, h, i
                g = "4"
                h = " pencils." : i = New Integer() {2, 3}
                att_scrivi_etich_mezzo_t_att_sposta_im(g, tt(1), h, 2, i, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same card pattern with ruler wording and "12". Entries 1 and 2 share b 244, x 0.92 and cg
    ''' 127 and differ only in gg (12 vs 57).
    ''' </summary>
    Private Sub esercizio04()
        Dim co As Object
        co = ne
        If co = 1 Then
            Dim su As Object
            su = sotto_es
            If su = 1 Then
                Dim ri, ob
                ri = memorizza(, , , , , , , , , , , True)
                ob = memorizza(, , , , , , , , , , , , , True)
                If ri = "inizio" Then
                    Dim es_cons, es_du
                    es_cons = "Measure the length of Luca's desk with the orange ruler, then complete the sentence on the card."
                    es_du = "drag the rulers with the mouse, counting the number of times you move them"
                    p_cons8(es_cons, 80, 12, 12, 9, True, es_du, 1)
                    Dim gg, b, cg, x, ft, col, pos_x, pos_y, extra
                    extra = New Integer(0) {}
                    gg = New Integer() {10, 12, 57}
                    b = New Integer() {450, 244, 244}
                    x = New Double() {0.9, 0.92, 0.92}
                    cg = New Integer() {125, 127, 127}
                    p_im2(gg, b, cg, x, extra)
                    pt(2).BringToFront()
                    pt(3).BringToFront()
                    Dim d, e
                    col = New Color() {Color.Black}
                    ft = New Font() {New Font("Arial", 18 * rsh, FontStyle.Bold)}
                    pos_x = New Integer() {550}
                    pos_y = New Integer() {35}
                    gg = New Integer() {1}
                    b = New Integer() {530}
                    cg = New Color() {Color.Yellow}
                    d = New String() {"The desk is long .. orange rulers."}
                    p_t(pos_y, pos_x, d, gg, b, cg, col, ft)
                    ' The number, the suffix " orange rulers." and the card text appear again in
                    ' the later branch, so edit them together.
                    e = "12"
                    ft = " orange rulers." : gg = New Integer() {2, 3}
                    att_scrivi_etich_mezzo_t_att_sposta_im(e, tt(1), ft, 2, gg, False)
                End If
            ElseIf su > 1 Then
                Dim g, h, i
                g = "12"
                h = " orange rulers." : i = New Integer() {2, 3}
                att_scrivi_etich_mezzo_t_att_sposta_im(g, tt(1), h, 2, i, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same card pattern with "7". Entries 1 and 2 share gg 50 with entry 0's 50 only at index 1
    ''' (50, 50, 110), and share cg 127.
    ''' </summary>
    Private Sub esercizio05()
        Dim co As Object
        co = ne
        If co = 1 Then
            Dim su As Object
            su = sotto_es
            If su = 1 Then
                Dim ri, ob
                ri = memorizza(, , , , , , , , , , , True)
                ob = memorizza(, , , , , , , , , , , , , True)
                If ri = "inizio" Then
                    Dim es_cons, es_du
                    es_cons = "Measure the width of Luca's desk with the orange ruler, then complete the sentence on the card and press 'Enter'."
                    es_du = "drag the rulers with the mouse, counting the number of times you move them"
                    p_cons8(es_cons, 80, 12, 12, 9, True, es_du, 1)
                    Dim gg, b, cg, x, ft, col, pos_x, pos_y, extra
                    extra = New Integer(0) {}
                    gg = New Integer() {50, 50, 110}
                    b = New Integer() {520, 295, 295}
                    ' The scale for entries 1 and 2 is 1.22, against 0.92 for the same cg 127 in
                    ' esercizio04.
                    x = New Double() {0.9, 1.22, 1.22}
                    cg = New Integer() {120, 127, 127}
                    p_im2(gg, b, cg, x, extra)
                    pt(2).BringToFront()
                    pt(3).BringToFront()
                    Dim d, e
                    col = New Color() {Color.Black}
                    ft = New Font() {New Font("Arial", 18 * rsh, FontStyle.Bold)}
                    pos_x = New Integer() {550}
                    pos_y = New Integer() {35}
                    gg = New Integer() {1}
                    b = New Integer() {530}
                    cg = New Color() {Color.Yellow}
                    d = New String() {"The desk is long .. orange rulers."}
                    p_t(pos_y, pos_x, d, gg, b, cg, col, ft)
                    e = "7"
                    ft = " orange rulers." : gg = New Integer() {2, 3}
                    att_scrivi_etich_mezzo_t_att_sposta_im(e, tt(1), ft, 2, gg, False)
                End If
            ElseIf su > 1 Then
                Dim g, h, i
                g = "7"
                h = " orange rulers." : i = New Integer() {2, 3}
                att_scrivi_etich_mezzo_t_att_sposta_im(g, tt(1), h, 2, i, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same card pattern with "6" and the word tall on the card.
    ''' </summary>
    Private Sub esercizio06()
        Dim co As Object
        co = ne
        If co = 1 Then
            Dim su As Object
            su = sotto_es
            If su = 1 Then
                Dim ri, ob
                ri = memorizza(, , , , , , , , , , , True)
                ob = memorizza(, , , , , , , , , , , , , True)
                If ri = "inizio" Then
                    Dim es_cons, es_du
                    es_cons = "Measure the height of Luca's desk and then complete the sentence written on the card."
                    es_du = "drag the rulers with the mouse, counting the number of times you move them"
                    p_cons8(es_cons, 80, 12, 12, 9, True, es_du, 1)
                    Dim gg, b, cg, x, ft, col, pos_x, pos_y, extra
                    extra = New Integer(0) {}
                    ' Entries 1 and 2 share gg 290, x 0.92 and cg 126 and differ only in b (444 vs
                    ' 412).
                    gg = New Integer() {10, 290, 290}
                    b = New Integer() {450, 444, 412}
                    x = New Double() {0.9, 0.92, 0.92}
                    cg = New Integer() {125, 126, 126}
                    p_im2(gg, b, cg, x, extra)
                    pt(2).BringToFront()
                    pt(3).BringToFront()
                    Dim d, e
                    col = New Color() {Color.Black}
                    ft = New Font() {New Font("Arial", 18 * rsh, FontStyle.Bold)}
                    pos_x = New Integer() {550}
                    pos_y = New Integer() {35}
                    gg = New Integer() {1}
                    b = New Integer() {530}
                    cg = New Color() {Color.Yellow}
                    d = New String() {"The desk is tall .. orange rulers."}
                    p_t(pos_y, pos_x, d, gg, b, cg, col, ft)
                    e = "6"
                    ft = " orange rulers." : gg = New Integer() {2, 3}
                    att_scrivi_etich_mezzo_t_att_sposta_im(e, tt(1), ft, 2, gg, False)
                End If
            ElseIf su > 1 Then
                Dim g, h, i
                g = "6"
                h = " orange rulers." : i = New Integer() {2, 3}
                att_scrivi_etich_mezzo_t_att_sposta_im(g, tt(1), h, 2, i, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Accepts ne 1, 2 or 3, each showing a results table and two text choices. The outer check
    ''' means every If ne = chain below assigns its variable before use.
    ''' </summary>
    Private Sub esercizio07()
        Dim co As Object
        co = ne
        If co = 1 OrElse co = 2 OrElse co = 3 Then
            Dim su As Object
            su = sotto_es
            If su = 1 Then
                Dim ri, ob
                ri = memorizza(, , , , , , , , , , , True)
                ob = memorizza(, , , , , , , , , , , , , True)
                If ri = "inizio" Then
                    Dim es_cons, s1, dove
                    ' scarica_es runs before any drawing on the first pass. esercizio08 does the
                    ' same; esercizio01 to 06 do not call it.
                    scarica_es()
                    If ne = 1 Then es_cons = "This table shows the measurements of Luca's desk, taken in the previous exercises. " & Chr(13) & "Answer: is the object measured with the colors the same as the one measured with the rulers?"
                    If ne = 2 Then es_cons = "Are the results written in the pencil column the same as those written in the ruler column?"
                    If ne = 3 Then es_cons = "Why are the results in the two columns different?"
                    ' s1 goes in p_cons8's third slot: 12 for ne = 1 and 18 for ne 2 or 3. For
                    ' example, ne = 2 passes 18.
                    If ne = 1 Then
                        s1 = 12
                    ElseIf ne > 1 Then
                        s1 = 18
                    End If
                    dove = ""
                    p_cons8(es_cons, 90, s1, 12, 9, True, dove, 2)
                    Dim ris_char, ris_measures_pencil, ris_measures_ruler, name_l, len_l_pencil, len_l_ruler, name_w, len_w_pencil, len_w_ruler, name_h, len_h_pencil, len_h_ruler
                    ris_char = ""
                    ris_measures_pencil = "Measurement made with a color"
                    ris_measures_ruler = "Measurement made with the orange ruler"
                    name_l = "Desk Length"
                    ' The table values are fixed strings repeating earlier numbers: 7 from
                    ' esercizio01's first choice, then 5, 4, 12, 7 and 6 from esercizio02 to 06.
                    ' They are not read from earlier input, so changing an earlier number means
                    ' editing these too.
                    len_l_pencil = "7"
                    len_l_ruler = "12"
                    name_w = "Desk Width"
                    len_w_pencil = "5"
                    len_w_ruler = "7"
                    name_h = "Desk height"
                    len_h_pencil = "4"
                    len_h_ruler = "6"
                    Dim csv_col_pencil, csv_col_ruler, ft_txt, ft_txt1, ft_txt2, ft_txt3, ft_txt4, ft_txt5, ft_txt6, ft_txt7, ft_txt8, ft_txt9, ft_txt10, ft_txt11
                    csv_col_pencil = Color.Yellow
                    csv_col_ruler = Color.LightCyan
                    ' There are twelve fonts, in csv_strings order. Label cells get 12 points and
                    ' the six value cells get 24, each multiplied by rsh.
                    ft_txt = New Font("arial", 12 * rsh, FontStyle.Bold)
                    ft_txt1 = New Font("arial", 12 * rsh, FontStyle.Bold)
                    ft_txt2 = New Font("arial", 12 * rsh, FontStyle.Bold)
                    ft_txt3 = New Font("arial", 12 * rsh, FontStyle.Bold)
                    ft_txt4 = New Font("arial", 24 * rsh, FontStyle.Bold)
                    ft_txt5 = New Font("arial", 24 * rsh, FontStyle.Bold)
                    ft_txt6 = New Font("arial", 12 * rsh, FontStyle.Bold)
                    ft_txt7 = New Font("arial", 24 * rsh, FontStyle.Bold)
                    ft_txt8 = New Font("arial", 24 * rsh, FontStyle.Bold)
                    ft_txt9 = New Font("arial", 12 * rsh, FontStyle.Bold)
                    ft_txt10 = New Font("arial", 24 * rsh, FontStyle.Bold)
                    ft_txt11 = New Font("arial", 24 * rsh, FontStyle.Bold)
                    Dim mis, csv_strings, csv_ft, pos_x, pos_y, pos_z, pos_k, pos_w, pos_h, csv_back, csv_col
                    mis = New Integer() {40}
                    pos_x = New Integer() {150}
                    ' calc_posx and calc_posy take 4 and 3 as their last two arguments, and 4 × 3
                    ' = 12 matches the twelve entries of csv_strings, csv_ft and csv_back. Those
                    ' entries are grouped three at a time: header, length, width, height.
                    pos_z = calc_posx(43, 149, 4, 3)
                    pos_k = calc_posy(130, 39, 4, 3)
                    csv_strings = New Object() {ris_char, ris_measures_pencil, ris_measures_ruler, name_l, len_l_pencil, len_l_ruler, name_w, len_w_pencil, len_w_ruler, name_h, len_h_pencil, len_h_ruler}
                    csv_ft = New Object() {ft_txt, ft_txt1, ft_txt2, ft_txt3, ft_txt4, ft_txt5, ft_txt6, ft_txt7, ft_txt8, ft_txt9, ft_txt10, ft_txt11}
                    pos_w = New Integer() {2}
                    pos_h = New Integer() {1}
                    ' Backgrounds follow the same order. Every label cell (the three header cells
                    ' and each row name) gets LightCyan, and each of the six values gets Yellow.
                    ' For example, index 4, len_l_pencil "7", gets csv_col_pencil.
                    csv_back = New Object() {csv_col_ruler, csv_col_ruler, csv_col_ruler, csv_col_ruler, csv_col_pencil, csv_col_pencil, csv_col_ruler, csv_col_pencil, csv_col_pencil, csv_col_ruler, csv_col_pencil, csv_col_pencil}
                    csv_col = New Color() {Color.Black}
                    p_l2(mis, pos_x, csv_strings, pos_z, pos_k, csv_ft, pos_w, pos_h, csv_back, csv_col)
                    Dim d_csv_size, d_csv_ft, d_csv_col
                    ' Choose picks by ne: 24 for ne 1 and 2, and 12 for ne 3, whose two choices
                    ' are full sentences. Choose returns Nothing for an index outside 1 to 3,
                    ' which the outer check rules out.
                    d_csv_size = Choose(ne, 24, 24, 12)
                    d_csv_ft = New Font() {New Font("arial", d_csv_size * rsh, FontStyle.Bold)}
                    pos_y = New Integer() {300}
                    pos_x = New Integer() {70}
                    pos_z = calc_posx(100, 200, 2, 1)
                    pos_k = calc_posy(300, 70, 2, 1)
                    d_csv_col = New Color() {Color.DarkGray}
                    Dim d_strings As String()
                    ' d_strings starts unassigned. The outer ne check ensures one of these three
                    ' lines fills it before p_c reads it.
                    If ne = 1 Then d_strings = New String() {"Yes", "No"}
                    If ne = 2 Then d_strings = New String() {"Yes", "No"}
                    If ne = 3 Then d_strings = New String() {"Why are the lengths of pencils different from those of orange rulers?", "Why has the desk gotten bigger?"}
                    p_c(pos_x, pos_y, d_strings, pos_z, pos_k, d_csv_col, d_csv_ft)
                    ' The value of azz by ne is 1, 2, 1 for ne 1, 2, 3. The sotto_es > 1 branch
                    ' repeats this mapping, so keep the two in step.
                    Dim azz
                    If ne = 1 Then
                        azz = 1
                    ElseIf ne = 2 Then
                        azz = 2
                    ElseIf ne = 3 Then
                        azz = 1
                    End If
                    att_risposta_c(azz, False)
                End If
            ElseIf su > 1 Then
                Dim azz
                If ne = 1 Then
                    azz = 1
                ElseIf ne = 2 Then
                    azz = 2
                ElseIf ne = 3 Then
                    azz = 1
                End If
                att_risposta_c(azz, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs three estimation items chosen by ne, each with three text choices. The prompt, strip,
    ''' len_objs and the option strings are all picked by ne.
    ''' </summary>
    Private Sub esercizio08()
        Dim co As Object
        co = ne
        If co = 1 OrElse co = 2 OrElse co = 3 Then
            Dim su As Object
            su = sotto_es
            If su = 1 Then
                Dim ri, ob
                ri = memorizza(, , , , , , , , , , , True)
                ob = memorizza(, , , , , , , , , , , , , True)
                If ri = "inizio" Then
                    Dim es_cons, ut, dove, s1
                    scarica_es()
                    ut = "Luca built himself a strip as long as one of his steps to measure objects."
                    ut = ut & Chr(13) & "Estimate by eye how many strips are long on the car you see and choose the right answer."
                    Dim t2, t3
                    t2 = "Estimate by eye how many slats the door is tall."
                    t3 = "Estimate by eye how many slats this car has."
                    ' Choose gives the two-line prompt for ne = 1 and a one-line prompt for ne 2
                    ' and 3, paired with s1 of 12 or 18 below.
                    es_cons = Choose(ne, ut, t2, t3)
                    If ne = 1 Then
                        s1 = 12
                    ElseIf ne > 1 Then
                        s1 = 18
                    End If
                    dove = ""
                    p_cons8(es_cons, 90, s1, 12, 9, True, dove, 1)
                    Dim strip, len_ppl, len_objs, name_objs, col, extra
                    ' strip is 28, 29 or 30 for ne 1, 2, 3, and name_objs holds 100 + strip. For
                    ' example, ne = 2 gives {129}, passed in the slot where earlier exercises put
                    ' cg.
                    strip = Choose(ne, 28, 29, 30)
                    extra = New Integer(0) {}
                    ' Choose evaluates all its arguments, so all three arrays are created each
                    ' time and only the one at position ne is kept: {10} for ne 1, {100} for ne 2
                    ' and 3. len_ppl is {450} in every case.
                    len_objs = Choose(ne, New Integer() {10}, New Integer() {100}, New Integer() {100})
                    len_ppl = Choose(ne, New Integer() {450}, New Integer() {450}, New Integer() {450})
                    ' col is a Double array holding 0.8, passed in the slot where earlier
                    ' exercises pass x.
                    col = New Double() {0.8}
                    name_objs = New Object() {100 + strip}
                    p_im2(len_objs, len_ppl, name_objs, col, extra)
                    Dim c_ft, c_pt, c_pos_x, c_pos_y, c_col, c_pf
                    ' c_strings starts as one empty string. It is replaced by a three-option array
                    ' for ne 1 to 3.
                    Dim c_strings As String() = {""}
                    c_ft = New Font() {New Font("arial", 12 * rsh, FontStyle.Bold)}
                    c_pos_y = New Integer() {120}
                    c_pos_x = New Integer() {30}
                    ' calc_posx and calc_posy take 1 and 3 as their last two arguments, against
                    ' three strings in each option set.
                    c_pt = calc_posx(80, 120, 1, 3)
                    c_pf = calc_posy(550, 50, 1, 3)
                    c_col = New Color() {Color.DarkGray}
                    If ne = 1 Then c_strings = New String() {"10 steps", "15 steps", "20 steps"}
                    If ne = 2 Then c_strings = New String() {"2 strips", "4 strips", "6 strips"}
                    If ne = 3 Then c_strings = New String() {"4 strips", "7 strips", "10 strips"}
                    p_c(c_pos_x, c_pos_y, c_strings, c_pt, c_pf, c_col, c_ft)
                    ' azz is typed Integer and starts at 0. It becomes 1 for ne 1 and 2 for ne 2
                    ' and 3, and the later-sub-step branch repeats this mapping.
                    Dim azz As Integer
                    azz = 0
                    If ne = 1 Then
                        azz = 1
                    ElseIf ne = 2 Then
                        azz = 2
                    ElseIf ne = 3 Then
                        azz = 2
                    End If
                    att_risposta_c(azz, False)
                End If
            ElseIf su > 1 Then
                Dim azz As Integer
                azz = 0
                If ne = 1 Then
                    azz = 1
                ElseIf ne = 2 Then
                    azz = 2
                ElseIf ne = 3 Then
                    azz = 2
                End If
                att_risposta_c(azz, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' When MainForm.rit is hidden, only p_schermo runs. When it is shown, n_intervento is set to 0
    ''' and scarica_tutto runs before ritorno, so dispatch happens after that call.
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
    Public Sub prep_int() ' setta le variabili per l'intervento
        ' eserc entries 1 to 6, 9 and 10 get 1, entries 7 and 8 get 3, and entries 11 and 12 get
        ' 0. The 3s match the three ne values that esercizio07 and esercizio08 accept.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 3
        eserc(8) = 3
        eserc(9) = 1
        eserc(10) = 1
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc 8 and esercx 1 start the run at the first of the eight dispatch cases that do
        ' work. ne and sotto_es of 1 let esercizio01's checks pass on its first call.
        ult_eserc = 8
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' prep_intervento is called only after every field above has its starting value.
        prep_intervento()
    End Sub
    ''' <summary>
    ''' This public entry only forwards to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' The remaining count ult_eserc - esercx is written into conta_es.text before dispatch. It
        ' is 8 - 1 = 7 right after prep_int and 0 at esercx = 8.
        MainForm.conta_es.text = ult_eserc - esercx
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
            ' Cases 9 to 12 match but run nothing, so those esercx values only update conta_es.
            ' Any value outside 1 to 12 matches no case.
            Case 9
            Case 10
            Case 11
            Case 12

        End Select
    End Sub

End Module
