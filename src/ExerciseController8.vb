''' <summary>
''' Sets up a screen of 60 cells and runs one interactive exercise on it. prep_int resets the
''' exercise counters and then calls prep_intervento, which lays out the form, copies up to 60 lines
''' of voti.txt into cells 1–60 and colours each cell by numeric band. ritorno_int later dispatches
''' on esercx to esercizio01, which reads what memorizza reports and either restarts through
''' scarica_tutto and comincia or reacts to a press and release over a cell. The field kz carries a
''' cell's text from that press to its release. elimina shifts the entries of nomial and pagella
''' down by one position.
''' </summary>
Module ExerciseController8
    ''' <summary>
    ''' Holds the text of the cell pressed with sele 2, so the matching mouseup can restore it.
    ''' </summary>
    Private kz As Object
    Private la As Object

    Sub prep_int()
        eserc(1) = 1
        eserc(2) = 1 'Cliccare 2 volte, 
        eserc(3) = 8 'Nel tempo, con
        eserc(4) = 8 'una stessa mano
        eserc(5) = 8
        eserc(6) = 1
        eserc(7) = 1 'con un'altra mano e/le
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 4
        eserc(11) = 0
        eserc(12) = 0
        'Cambiano esercx e numi
        ult_eserc = 1
        ' With esercx and ult_eserc both 1, ritorno shows 0 in conta_es and dispatches to
        ' esercizio01.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1

        numi = 0
        ' Runs only after the counters above are set.
        prep_intervento()
    End Sub
    Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' The count is computed from the shared counters, e.g. ult_eserc 1 and esercx 1 give 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Only case 1 runs any code; any other esercx leaves the screen unchanged.
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
            Case 3
            Case 4
            Case 5
            Case 6
            Case 7
            Case 8
            Case 9
            Case 10
            Case 11
            Case 12
        End Select
    End Sub
    Private Sub esercizio01()
        Dim do_cosa As Object
        Dim do_cosa2 As Object 'indica se si deve alzare o abbassare la carta quando clicco
        Dim scelta As Object  'indica la carta su cui si sta agendo
        Dim sele As Object
        Dim comando As Object
        ' Each call sets a different optional argument of memorizza to True to choose which stored
        ' item it returns; the same slot supplies both do_cosa2 and comando.
        do_cosa = memorizza(, , , , , , , , , , , True)
        scelta = memorizza(, , , , , , , , True)
        do_cosa2 = memorizza(, , , , , , , , , , , , , True)
        ' After this restart the Select below still runs with the same do_cosa and scelta.
        If do_cosa = "c" And scelta = 1 Then
            n_intervento = -1
            scarica_tutto()
            comincia()
        End If
        Select Case ne
            Case 1 'Cliccare su una lettera
                Select Case sotto_es
                    Case 1
                        If do_cosa = "l" Then
                            sele = memorizza(, , , , , , , True)
                            comando = memorizza(, , , , , , , , , , , , , True)
                            ' A press over a cell changes it and the release undoes the change.
                            If comando = "mousedown" Then
                                If sele = 1 Then
                                    ' lt(61) stays visible only while the button is held, showing
                                    ' contenuto for the pressed cell.
                                    lt(61).Visible = True
                                    lt(61).text = contenuto(scelta)
                                End If
                                If sele = 2 Then
                                    ' kz keeps a single value, so a second mousedown before a
                                    ' mouseup overwrites the saved text.
                                    kz = lt(scelta).text
                                    lt(scelta).text = scelta
                                End If
                            End If
                            If comando = "mouseup" Then
                                If sele = 1 Then
                                    lt(61).Visible = False
                                End If
                                If sele = 2 Then
                                    lt(scelta).text = kz
                                End If
                            End If
                        End If
                End Select
        End Select
    End Sub
    Sub elimina(eliminato)
        Dim sotto As Integer
        sotto = eliminato
        ' Example: elimina(3) copies nomial(3..9) into nomial(2..8) and pagella rows 4..10 into
        ' rows 3..9; with eliminato above 9 nothing is shifted, but the clearing below still
        ' happens.
        For a = sotto To 9
            nomial(a - 1) = nomial(a)
            For b = 1 To 60
                pagella(a, b) = pagella(a + 1, b)
            Next
        Next
        nomial(9) = Nothing
        '
        ' Ora sposto anche i voti
        '
        For a = 1 To 60
            ' Row 10 is emptied after its contents were copied to row 9.
            pagella(10, a) = 0
        Next
    End Sub
    Private Sub prep_intervento()
        MainForm.Show()
        MainForm.WindowState = FormWindowState.Maximized
        ''''''''
        ' Controllo
        ''''''''
        Dim p_z_s As Object = New Integer(0) {2}
        Dim p_z_t As Object = New Integer(0) {1}
        Dim p_z_q As Object = New Color(0) {Color.Black}
        Dim p_z_w As Object = New Font(0) {New Font("arial", 18 * rsh, FontStyle.Bold)}
        Dim p_z_f As Object = New Integer(0) {70}
        Dim p_z_e As Object = New Integer(0) {40}
        Dim p_z_r As Object = calc_posx(43, 71, 6, 10)
        Dim p_z_y As Object = calc_posy(270, 41, 6, 10)
        Dim p_z_a As Object = New Color(0) {Color.White}
        Dim p_z_d As Object = New String(0) {""}
        p_l(p_z_e,
            p_z_f, p_z_d, p_z_r, p_z_y, p_z_a, p_z_w, p_z_s, p_z_t, p_z_q)
        Dim p_c_a As Object = New Font(0) {New Font("arial", 10 * rsh, FontStyle.Bold)}
        Dim p_c_b As Object = New Integer(0) {99}
        Dim p_c_c As Object = New Integer(0) {28}
        Dim p_c_d As Object = New Integer(0) {700}
        Dim p_c_e As Object = New Integer(0) {571}
        Dim p_c_f As Object = New Color(0) {Color.DarkGray}
        Dim p_c_g As Object = New String(0) {"Return"}
        p_c(p_c_c, p_c_b, p_c_g, p_c_d, p_c_e, p_c_f, p_c_a)
        Dim p_t_a As Object = New Integer(0) {70}
        Dim p_t_b As Object = New Integer(0) {750}
        Dim p_t_c As Object = New Integer(0) {25}
        Dim p_t_d As Object = New Integer(0) {520}
        Dim p_t_e As Object = New String(0) {""}
        Dim p_t_f As Object = New Font(0) {New Font("arial", 12 * rsh, FontStyle.Bold)}
        Dim p_t_g As Object = New Integer(0) {1}
        Dim p_t_h As Object = New Integer(0) {0}
        Dim p_t_i As Object = New Color(0) {Color.Transparent}
        Dim p_t_l As Object = New Color(0) {Color.White}
        p_l_trasp(p_t_a, p_t_b, p_t_e, p_t_c, p_t_d, p_t_f, p_t_g, p_t_h, p_t_i, p_t_l)
        ' lt(61), the lesson's description, shows only while a square is held, as esercizio01
        ' does; hidden until then it no longer covers the Return button.
        lt(61).Visible = False

        ' Horizontal sizes are scaled by rs, while vertical sizes and font sizes are scaled by
        ' rsh.
        MainForm.porta_cons.Height = 220 * rsh
        MainForm.porta_cons.Width = 780 * rs
        MainForm.porta_cons.Top = 20 * rsh
        MainForm.porta_cons.Left = 5 * rs
        MainForm.porta_cons.Font = New Font("arial", 12 * rsh)
        MainForm.porta_cons.AutoSize = False
        MainForm.porta_cons.BorderStyle = BorderStyle.None
        MainForm.porta_cons.BackColor = Color.Transparent
        MainForm.porta_cons.ForeColor = Color.Black
        MainForm.porta_cons.Visible = True
        MainForm.porta_cons.Enabled = True
        MainForm.porta_cons.Text = spieg_ri_vis2
        '
        ' Carico lo sfondo
        '
        MainForm.sfondo.Height = 608 * rsh
        MainForm.sfondo.Width = 808 * rs
        MainForm.sfondo.Left = -4 * rs
        MainForm.sfondo.Top = -6 * rsh
        MainForm.sfondo.Image = mag_imm.PictureBox3.Image
        MainForm.sfondo.SizeMode = PictureBoxSizeMode.Normal
        ' The background is sized and given an image but stays hidden and disabled.
        MainForm.sfondo.Visible = False
        MainForm.sfondo.Enabled = False
        Dim nf As String
        nf = "voti.txt"
        ' The file is read from the working directory; up to its first 60 lines are used. Line a
        ' fills pagella2(a) and cell a+1.
        If IO.File.Exists(nf) Then
            Dim myPhrase() As String
            myPhrase = IO.File.ReadAllLines(nf)
            For a = 0 To Math.Min(59, myPhrase.Length - 1)
                pagella2(a) = myPhrase(a)
            Next
            For a = 0 To Math.Min(59, myPhrase.Length - 1)
                lt(a + 1).text = myPhrase(a)
            Next
        End If
        ' An empty cell is given -200 so every cell holds a number before the band tests.
        For a = 1 To 60
            If lt(a).text = "" Then
                lt(a).text = -200
            End If
        Next
        ' Bands: above 95 yellow, 86–95 orange, 66–85 GreenYellow, 31–65 DarkCyan, 30 or less red;
        ' for example a text of 90 passes only the orange test.
        For a = 1 To 60
            If lt(a).text > 95 Then
                lt(a).BackColor = Color.Yellow
            End If
            If lt(a).text < 96 And lt(a).text > 85 Then
                lt(a).BackColor = Color.Orange
            End If
            If lt(a).text < 86 And lt(a).text > 65 Then
                lt(a).BackColor = Color.GreenYellow
            End If
            If lt(a).text < 66 And lt(a).text > 30 Then
                lt(a).BackColor = Color.DarkCyan
            End If
            If lt(a).text < 31 Then
                lt(a).BackColor = Color.Red
            End If
            ' This test must come last: a -200 cell is first coloured red by the test above, then
            ' reset to white with its text emptied.
            If lt(a).text = -200 Then
                lt(a).BackColor = Color.White
                lt(a).text = ""
            End If
        Next

    End Sub


End Module
