''' <summary>
''' Shows an instruction section taken from spieg.rtf and routes user input back to a handler for
''' each exercise. prep_int must run first: it fills eserc and the exercise counters, then
''' prep_intervento sizes MainForm.rtb, copies the RTF between the "s_istr" and "f.i.n.e.3" markers
''' into it and builds two captioned controls through prep_cb.p_c. After that, inizio or ritorno_int
''' calls ritorno, which updates MainForm.conta_es and dispatches on esercx to esercizio01 through
''' esercizio12. With esercx at 1, which is its value after prep_int, esercizio01 runs: on tipo "c",
''' valore 2 and a "mouseup" event it clears everything, sets n_intervento to -5 and calls
''' entrata.comincia.
''' </summary>
Module int_istr
    Private Sub esercizio01()
        Dim tipo, valore, evento
        ' Each memorizza call passes True in one position only (the 12th here, the 9th and 14th
        ' below) and keeps the result for the tests that follow.
        tipo = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        valore = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        evento = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
        ' The outer test needs tipo "c" with valore 2, and the nested test also needs evento
        ' "mouseup", so a valore of 2 from any other event is ignored.
        If tipo = "c" And valore = 2 Then
            If evento = "mouseup" Then
                GeneralHelpers.scarica_tutto()
                ' n_intervento is set after scarica_tutto and before entrata.comincia, so it
                ' already holds -5 when comincia runs.
                n_intervento = -5
                entrata.comincia()
            End If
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
        ' A visible rit resets n_intervento to 0, clears everything and redispatches through
        ' ritorno, while a hidden rit hands the screen to ScreenSetup.p_schermo.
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
        ' With ult_eserc 2 and esercx 1, ritorno later shows 2 - 1 = 1 in conta_es.
        ult_eserc = 2
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        prep_intervento()
    End Sub
    Private Sub prep_intervento()
        Dim colore(0) As Color
        Dim fonty(1) As Font
        Dim risp(1) As String
        Dim px(1) As Integer
        Dim py(1) As Integer
        Dim lx(1) As Integer
        Dim ly(1) As Integer
        MainForm.rtb.Width = 700 * rs
        MainForm.rtb.Height = 580 * rs
        MainForm.rtb.Top = 10 * rs
        MainForm.rtb.Left = 10 * rs
        MainForm.rtb.BackColor = Color.White
        Dim s_ist, s_prob, a, b
        s_ist = "s_istr" 'dovrebbe essere "s_istr" o "s_prob"
        s_prob = "f.i.n.e.3"

        MainForm.rtbm.LoadFile("spieg.rtf")
        'il prossimo pezzo mi serve per ritrovare l'istruzione nella risorsa nuova
        a = MainForm.rtbm.Find(s_ist) + Len(s_ist)
        b = MainForm.rtbm.Find(s_prob)

        ' The copied range starts right after the start marker and stops just before the end
        ' marker: "s_istr" found at 100 gives a = 106, and "f.i.n.e.3" at 500 gives a length of
        ' 394. RichTextBox.Find returns -1 for missing text, so both markers must be in the file.
        MainForm.rtbm.SelectionStart = a
        MainForm.rtbm.SelectionLength = b - a
        MainForm.rtb.Rtf = MainForm.rtbm.SelectedRtf
        MainForm.rtb.SelectionLength = 0
        MainForm.rtb.Visible = True
        MainForm.rtb.Enabled = True

        fonty(0) = New Font("arial", 12 * rsh, FontStyle.Bold)
        fonty(1) = New Font("arial", 10 * rsh, FontStyle.Bold)
        ' Index 0 of each array goes with the caption "stampa" (ly 50, lx 80, px 720, py 300, font
        ' 12 times rsh) and index 1 with "Return" (ly 28, lx 80, px 720, py 571, font 10 times
        ' rsh).
        lx(0) = 80 : lx(1) = 80
        ly(0) = 50 : ly(1) = 28
        px(0) = 720 : px(1) = 720
        py(0) = 300 : py(1) = 571
        colore(0) = Color.LightGray
        risp(0) = "stampa"
        risp(1) = "Return"

        prep_cb.p_c(ly, lx, risp, px, py, colore, fonty)
        ct(1).visible = False
    End Sub
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' An esercx outside 1 to 12 matches no Case, so only the counter changes.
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
