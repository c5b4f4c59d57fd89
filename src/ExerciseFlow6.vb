' Builds a maximised menu screen and handles its button events for an exercise program. prep_int
' resets the exercise table and counters, then calls prep_intervento to draw a 6×10 grid of
' numbered buttons, four command buttons, four labels and an explanation text box. ritorno_int
' routes each event through ritorno to the handler chosen by esercx. Only esercizio01 has a body;
' it reads the event through memorizza and either starts entrata with salva_int and n_intervento
' set, toggles the explanation, or ends the program. prep_intervento must run first, because it
' sets codice_si and creates the labels that esercizio01 changes.
Imports System.Drawing
Imports System.IO
Module ExerciseFlow6
    Sub prep_int()
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 8
        eserc(4) = 8
        eserc(5) = 8
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 4
        eserc(11) = 0
        eserc(12) = 0
        ' With ult_eserc and esercx both 1, ritorno shows 0 in conta_es and dispatches only to
        ' esercizio01.
        ult_eserc = 1
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ' Runs last, so the counters and table are already set when the screen appears.
        prep_intervento()
    End Sub
    Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        MainForm.conta_es.text = ult_eserc - esercx
        ' There is no Case Else, so an esercx outside 1 to 12 ignores the event.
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
                esercizio12()
        End Select
    End Sub

    Private Sub esercizio01()
        Dim salva, n_ogg, gruppo, azione As Object
        ' Each memorizza call passes True in a different position and gets back a different field
        ' of the event: here the object name, then the group, then the action, and later the
        ' button value.
        n_ogg = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        gruppo = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        azione = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
        If n_ogg = "c" And gruppo = 1 And azione = "mousedown" Then
            salva = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            ' salva is the clicked button's value: 1 to 60 come from the grid captions set in
            ' prep_intervento, and 61 to 64 are handled as the Explanations, Goals, Results and
            ' Close commands.
            Select Case salva
                Case 1 To 10
                    salva_int = salva
                    n_intervento = 0
                    GeneralHelpers.scarica_tutto()
                    entrata.comincia()
                ' Values 11 to 60 pass through this check first; values 1 to 10 skip it and always
                ' start with n_intervento 0.
                Case 11 To 60
                    If codice_si = True Then
                        Dim data_memorizzata As Integer
                        ' File channel 1 is opened in binary mode, so FileGet reads one Integer
                        ' from the start of codice.dll.
                        FileOpen(1, "codice.dll", OpenMode.Binary)

                        ' Leggi il codice dal file
                        FileGet(1, data_memorizzata)

                        ' Chiudi il file
                        FileClose(1)

                        Dim oggetto_informazioni_file As New FileInfo(If(Environment.SystemDirectory <> "", Environment.SystemDirectory, Runtime.InteropServices.RuntimeEnvironment.GetRuntimeDirectory()))
                        Dim stringa1 As Object
                        Dim num1 As Integer
                        ' The system directory's creation time is turned into text, and its last
                        ' two characters plus 10 give the seed; text ending in 42 gives 52.
                        ' prep_intervento derives n_identificativo_vero from the same seed.
                        stringa1 = CDbl(Right(oggetto_informazioni_file.CreationTime, 2)) + 10
                        num1 = trova_codice(stringa1)
                        If num1 = data_memorizzata Then
                            salva_int = salva
                            n_intervento = 0
                            GeneralHelpers.scarica_tutto()
                            entrata.comincia()
                        End If
                        ' On a mismatch the file is deleted and codice_si is cleared, so the If
                        ' below runs during this same click and starts entrata with n_intervento
                        ' -5.
                        If num1 <> data_memorizzata Then
                            My.Computer.FileSystem.DeleteFile("codice.dll")
                            codice_si = False
                        End If
                    End If
                    If codice_si = False Then
                        salva_int = salva
                        n_intervento = -5
                        GeneralHelpers.scarica_tutto()
                        entrata.comincia()
                    End If
                Case 61
                    ' Cont1 goes up on every press, so even counts show the text box and slide
                    ' lt(3) in from -200, and odd counts hide it again.
                    If Cont1 Mod 2 = 0 Then
                        MainForm.rtb.Visible = True
                        lt(3).visible = True
                        lt(3).text = "Press the 'Explanations' button again to hide the text."
                        lt(3).Left = -(200)
                        MainForm.timer.Enabled = True
                        MainForm.timer.Interval = 100
                    Else
                        MainForm.rtb.Visible = False
                        lt(3).visible = True
                        lt(3).text = "Press the 'Explanations' button to learn how the program works"
                        lt(3).ForeColor = Color.Black
                    End If
                    Cont1 = Cont1 + 1
                Case 62
                    n_intervento = -2
                    GeneralHelpers.scarica_tutto()
                    entrata.comincia()
                Case 63
                    n_intervento = -3
                    GeneralHelpers.scarica_tutto()
                    entrata.comincia()
                Case 64
                    End
            End Select
        End If
        ' lt(4) shows a group 2 button's contenuto text only while the button is held; the mouseup
        ' branch below hides it again.
        If n_ogg = "c" And azione = "mousedown" Then
            If gruppo = 2 Then
                salva = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                lt(4).Visible = True
                lt(4).text = contenuto(salva)
            End If
        End If
        If n_ogg = "c" And azione = "mouseup" Then
            If gruppo = 2 Then
                salva = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                lt(4).Visible = False
                lt(4).text = contenuto(salva)
            End If
        End If
        If n_ogg = "timer" Then
            ' Each 100 ms tick moves lt(3) right by one fiftieth of its width, so a 500-wide label
            ' moves 10 per tick. It stops and snaps to 43*rs once it reaches that point.
            lt(3).Left = lt(3).Left + (lt(3).Width / 50)
            If lt(3).Left >= 43 * (rs) Then
                MainForm.timer.Enabled = False
                lt(3).Left = 43 * rs
            End If
        End If
    End Sub

    ''' <summary>
    ''' esercizio02 to esercizio12 are empty, so events routed to them change nothing.
    ''' </summary>
    Private Sub esercizio02()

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

#Region "istruzioni intervento"
    Private Sub prep_intervento()
        MainForm.Show()
        MainForm.WindowState = FormWindowState.Maximized
        ' c_r_p holds one back colour and f_v one caption for each of the 60 grid buttons.
        Dim c_r_p(59) As Object
        Dim f_v(59) As Object
        Dim i1 As Object
        Dim col_a_n, col_o_c, col_o_r, col_r_c As Object

        col_a_n = Color.Orange
        col_o_c = Color.Yellow
        col_o_r = Color.LightCyan
        col_r_c = Color.GreenYellow

        ' Sizes and fonts are scaled by rs and rsh.
        Dim f_f() = {New Font("courier new", (16) * (rsh), FontStyle.Bold)}
        Dim n_l() = {70}
        Dim n_c() = {60}
        Dim p_x, p_y

        p_x = GeneralHelpers.calc_posx(43, 70, 6, 10)
        p_y = GeneralHelpers.calc_posy(179, 60, 6, 10)
        For a = 0 To 5
            For b = 0 To 9
                ' The colour depends only on the column b: columns 0–3 and 7 are orange, 4 is
                ' yellow, 5–6 light cyan, 8–9 green-yellow.
                i1 = Choose(b + 1, col_a_n, col_a_n, col_a_n, col_a_n, col_o_c, col_o_r, col_o_r, col_a_n, col_r_c, col_r_c)
                ' Cell index is b + a*10, so row 2, column 4 is index 24, with caption 25 from
                ' f_v.
                c_r_p(b + (a * 10)) = i1
            Next
        Next
        For a = 0 To 59
            f_v(a) = a + 1
        Next
        prep_cb.p_c(n_c, n_l, f_v, p_x, p_y, c_r_p, f_f)

        ' The four command buttons share one light grey colour and one font.
        f_f = {New Font("arial", (12) * (rsh), FontStyle.Bold)}
        n_l = {233, 233, 234, 99}
        n_c = {50, 50, 50, 28}
        Dim f_v_c, c_c_v, p_x_p, p_y_p
        p_x_p = {43, 276, 509, 700}
        p_y_p = {85, 85, 85, 571}
        c_c_v = {Color.LightGray}
        f_v_c = {"Explanations", "Goals", "Results of the exercises", "Close"}
        prep_cb.p_c(n_c, n_l, f_v_c, p_x_p, p_y_p, c_c_v, f_f)
        Dim d_v, p_x_d, p_y_d As Object
        n_c = {40, 45, 40, 50}
        n_l = {700, 700, 700, 650}
        p_x_d = {43, 43, 43, 43}
        p_y_d = {15, 140, 55, 550}
        ' The third label holds the same hint that esercizio01 writes back to lt(3), and the
        ' fourth starts empty.
        d_v = {"3rd GRADE MATHEMATICS (Part One)", "Exercises", "Press the 'Explanations' button to learn how the program works", ""}
        f_f = {New Font("arial", (20) * (rsh), FontStyle.Bold), New Font("arial", (16) * (rsh), FontStyle.Bold), New Font("arial", (12) * (rsh), FontStyle.Bold), New Font("arial", (10) * (rsh), FontStyle.Bold)}
        Dim p, c_f_d
        p = {2, 2, 2, 1}
        Dim zeri As Object = New Integer(3) {}
        Dim c_d As Object = {Color.Transparent}
        c_f_d = {Color.Red, Color.Black, Color.Black, Color.Black}
        prep_la.p_l_trasp(n_c, n_l, d_v, p_x_d, p_y_d, f_f, p, zeri, c_d, c_f_d)
        lt(4).Visible = True
        MainForm.rtb.Width = (700) * rs
        MainForm.rtb.Height = (430) * rsh
        MainForm.rtb.Top = (140) * rsh
        MainForm.rtb.Left = (43) * rs
        MainForm.rtb.BackColor = Color.Yellow
        MainForm.rtb.BringToFront()
        ' The hidden rtbm loads the whole file. Find returns where each marker starts, so adding
        ' the length of "s_spieg" puts the selection start just after that marker and ends it
        ' where "f.i.n.e" begins. Only that slice of RTF is copied into the visible rtb.
        MainForm.rtbm.LoadFile("spieg.rtf")
        Dim p_i, p_f
        p_i = MainForm.rtbm.Find("s_spieg") + Len("s_spieg")
        p_f = MainForm.rtbm.Find("f.i.n.e")
        MainForm.rtbm.SelectionStart = p_i
        MainForm.rtbm.SelectionLength = p_f - p_i
        MainForm.rtb.Rtf = MainForm.rtbm.SelectedRtf
        MainForm.rtb.SelectionLength = 0
        MainForm.rtb.Enabled = True
        Dim neq As Object = -1
        ' codice_si records whether codice.dll exists, and esercizio01 reads it when buttons 11 to
        ' 60 are pressed.
        codice_si = File.Exists("codice.dll")
        If codice_si = False Then
            Dim oggetto_informazioni_file As New FileInfo(If(Environment.SystemDirectory <> "", Environment.SystemDirectory, Runtime.InteropServices.RuntimeEnvironment.GetRuntimeDirectory()))
            Dim stringa1, c1, c2, c3 As Integer
            stringa1 = CDbl(Right(oggetto_informazioni_file.CreationTime, 2)) + 10
            ' The three offset seeds are packed into separate digit groups: with a seed of 52, c1
            ' is 75,000,000, c2 is 590,000, c3 is 7,000, and the total is 75,597,052.
            c1 = (stringa1 + 23) * 1000000
            c2 = (stringa1 + 7) * 10000
            c3 = (stringa1 + 18) * 100
            n_identificativo_vero = c1 + c2 + c3 + stringa1
        End If
    End Sub
#End Region
End Module
