''' <summary>
''' Shows the objectives section of spieg.rtf, the text between the "s_obiettivi" and "f.i.n.e.1"
''' markers, and routes user input to a handler for each exercise. prep_int fills eserc and the
''' counters, then prep_intervento sizes MainForm.rtb, copies the marked RTF into it and places rit,
''' captioned "Return", with MainForm.c above it. inizio or ritorno_int then calls ritorno, which
''' refreshes conta_es and branches on esercx. With esercx at 1, esercizio01 clears everything on
''' tipo "c" with valore 2, sets n_intervento to -1 and calls entrata.comincia.
''' </summary>
Module int_ob
    Private Sub esercizio01()
        Dim tipo, valore
        ' Only tipo and valore are read here, unlike the instruction module, so any event that
        ' reports "c" with 2 leaves through entrata.comincia.
        tipo = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        valore = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        If tipo = "c" And valore = 2 Then
            GeneralHelpers.scarica_tutto()
            ' n_intervento is already -1 by the time comincia runs.
            n_intervento = -1
            entrata.comincia()
        End If
        If tipo = "c" And valore = 1 Then

        End If
    End Sub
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
    Public Sub inizio()
        Dim tratt As Boolean
        ' The visibility of rit decides the path: visible resets n_intervento to 0, clears
        ' everything and redispatches, while hidden hands the screen to ScreenSetup.p_schermo.
        tratt = MainForm.rit.Visible
        Select Case tratt
            Case False
                ScreenSetup.p_schermo()
                Exit Sub
            Case True
                n_intervento = 0
                GeneralHelpers.scarica_tutto()
                ritorno()
                Exit Sub
        End Select
    End Sub
    Public Sub prep_int()
        eserc(1) = 3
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
        ' ult_eserc 2 minus esercx 1 puts 1 in conta_es when ritorno runs.
        ult_eserc = 2
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub
    Private Sub prep_intervento()
        ' Width and Left scale by rs, and Height and Top scale by rsh.
        MainForm.rtb.Width = 700 * rs
        MainForm.rtb.Height = 580 * rsh
        MainForm.rtb.Top = 10 * rsh
        MainForm.rtb.Left = 10 * rs
        MainForm.rtb.BackColor = Color.White
        Dim s_obb, s_prob, a, b
        s_obb = "s_obiettivi" 'dovrebbe essere "s_obiettivi" o "s_prob"
        s_prob = "f.i.n.e.1"
        MainForm.rtbm.LoadFile("spieg.rtf")
        ' "s_obiettivi" has a Length of 11, so a marker found at 200 makes the copy start at 211.
        ' Find returns -1 when a marker is missing, so both markers must be present.
        a = MainForm.rtbm.Find(s_obb) + s_obb.length
        b = MainForm.rtbm.Find(s_prob)

        MainForm.rtbm.SelectionStart = a
        MainForm.rtbm.SelectionLength = b - a
        MainForm.rtb.Rtf = MainForm.rtbm.SelectedRtf
        MainForm.rtb.Visible = True
        MainForm.rtb.Enabled = True
        MainForm.rit.Font = New Font("arial", 12 * rsh, FontStyle.Bold)
        MainForm.rit.Width = 80 * rs
        MainForm.rit.Height = 28 * rsh
        MainForm.rit.Left = 720 * rs
        MainForm.rit.Top = 571 * rsh
        MainForm.rit.BackColor = Color.LightGray
        MainForm.rit.ForeColor = Color.Black
        MainForm.rit.Text = "Return"
        MainForm.rit.Visible = True
        MainForm.rit.Enabled = True
        ' The print button above Return: PrintDocument1 draws rtb while n_intervento is -2.
        MainForm.c.Font = MainForm.rit.Font
        ' c matches rit's width and left edge; its top of 535 plus its height of 28 ends at 563,
        ' which leaves 8 units above rit at 571, all before scaling by rsh.
        MainForm.c.Width = 80 * rs
        MainForm.c.Height = 28 * rsh
        MainForm.c.Left = 720 * rs
        MainForm.c.Top = 535 * rsh
        MainForm.c.Text = "Print"
        MainForm.c.Visible = True
        MainForm.c.Enabled = True
    End Sub
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' An esercx outside 1 to 12 matches no Case, so only this counter changes.
        MainForm.conta_es.text = ult_eserc - esercx

        Select Case esercx
            Case 1
                esercizio01()
                Exit Sub
            Case 2
                esercizio02()
                Exit Sub
            Case 3
                esercizio03()
                Exit Sub
            Case 4
                esercizio04()
                Exit Sub
            Case 5
                esercizio05()
                Exit Sub
            Case 6
                esercizio06()
                Exit Sub
            Case 7
                esercizio07()
                Exit Sub
            Case 8
                esercizio08()
                Exit Sub
            Case 9
                esercizio09()
                Exit Sub
            Case 10
                esercizio10()
                Exit Sub
            Case 11
                esercizio11()
                Exit Sub
            Case 12
                esercizio12()
                Exit Sub
        End Select
    End Sub
End Module
