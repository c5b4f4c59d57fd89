''' <summary>
''' Runs an access-code exercise on MainForm. prep_int sets the exercise counters, and
''' prep_intervento then builds the screen: it shows an excerpt of spieg.rtf, lays out the buttons
''' and labels, and adds one text box for the code. Later events come in through inizio or
''' ritorno_int and reach ritorno, which dispatches on esercx. esercizio01 reads the current event
''' through GeneralHelpers.memorizza. On "ok" it compares the typed digits with the trova_codice
''' table, writes the result to codice.dll, shows the matching excerpt and advances sotto_es. The
''' routines share module-level state (n_intervento, sotto_es, esercx, ult_eserc), and
''' prep_intervento must run before esercizio01, which reads the controls it creates.
''' </summary>
Module int_codice
    Private Sub esercizio01()
        Dim a, b, c, dd, e As Object

        ' Each memorizza call passes True in a different argument slot, so each variable receives
        ' a different value from memorizza for the current event.
        b = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        a = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        c = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        dd = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
        e = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing)

        ' This check runs before the sotto_es switch, so it applies at every sub-step; both
        ' operands of And are always evaluated.
        If b = "c" And a = 1 Then
            n_intervento = -1
            Call GeneralHelpers.scarica_tutto()
            Call entrata.comincia()
        End If

        ' sotto_es starts at 1 in prep_int and becomes 2 only after a matching code, which moves
        ' handling of the same "c" with a = 2 event to Case 2.
        Select Case sotto_es
            Case 1
                ' On the button's release: the instructions' Return is ct(2) too, and acts on its
                ' release, so this click's mouse-up would otherwise lead straight back here.
                If b = "c" And a = 2 And dd = "mouseup" Then
                    n_intervento = -6
                    Call GeneralHelpers.scarica_tutto()
                    Call entrata.comincia()
                End If
                If b = "ok" Then
                    Dim cf, codice_sbagliato_as_integer As Integer
                    Dim codice_sbagliato, posto_codice_sbagliato As String
                    ' Right returns the whole string when it is shorter than two characters. For
                    ' example, a text ending in "36" gives "36", which trova_codice compares
                    ' against its numeric cases.
                    codice_sbagliato = Right(lt(3).text, 2)
                    ' Assigning to an Integer converts trova_codice's Object result; an input that
                    ' matches no case returns Nothing, which becomes 0.
                    codice_sbagliato_as_integer = trova_codice(codice_sbagliato)
                    posto_codice_sbagliato = Right(t1_t(1).Text, 2)
                    ' A non-numeric ending in the text box maps to -1, which the table never
                    ' returns, so such input always takes the mismatch branch.
                    If IsNumeric(posto_codice_sbagliato) Then
                        cf = CInt(posto_codice_sbagliato)
                    Else
                        cf = -1
                    End If

                    ' Neither branch changes the two compared values, so exactly one of this If
                    ' and the following one runs on each "ok".
                    If codice_sbagliato_as_integer = cf Then
                        ' Binary mode opens or creates the file without truncating it, and record
                        ' number -1 writes at the current position, which is the start for a
                        ' freshly opened file. The 4-byte Integer therefore overwrites only the
                        ' first four bytes. File number 1 must not already be open elsewhere.
                        FileOpen(1, "codice.dll", OpenMode.Binary, OpenAccess.Default, OpenShare.Default, -1)
                        FilePut(1, CInt(codice_sbagliato_as_integer), -1)
                        FileClose(1)

                        Dim i_ll_as, i_ll_tx, s_cod_sbagliato, f1c As Object
                        MainForm.rtbm.LoadFile("spieg.rtf")

                        ' The two variable names are swapped relative to the marker strings: a
                        ' match shows the text between "s_cod_esatto" and "f.i.n.e.1.c".
                        s_cod_sbagliato = "s_cod_esatto"
                        f1c = "f.i.n.e.1.c"
                        ' Find returns the index where the marker begins, so adding its length
                        ' starts the selection just after it. For example, a 12-character marker
                        ' found at 200 gives a start of 212. Both markers must exist, with the end
                        ' marker after the start marker; otherwise Find's -1 produces a wrong
                        ' range.
                        i_ll_as = MainForm.rtbm.Find(s_cod_sbagliato) + Len(s_cod_sbagliato)
                        i_ll_tx = MainForm.rtbm.Find(f1c)
                        MainForm.rtbm.SelectionStart = i_ll_as
                        MainForm.rtbm.SelectionLength = i_ll_tx - i_ll_as
                        ' Copying SelectedRtf keeps the excerpt's formatting; rtbm serves only as
                        ' a loading buffer for the whole file.
                        MainForm.rtb.Rtf = MainForm.rtbm.SelectedRtf
                        MainForm.rtb.SelectionLength = 0
                        MainForm.rtb.Visible = True
                        MainForm.rtb.Enabled = True

                        ' Disabling the text box stops further input once the code is accepted;
                        ' the ct(2) caption change and sotto_es = 2 make the next "c"/2 event end
                        ' the exercise through Case 2.
                        t1_t(1).Enabled = False
                        ct(2).text = "next"
                        sotto_es = 2
                    End If

                    If codice_sbagliato_as_integer <> cf Then
                        Dim s_cod_sbagliato_loc, i_ll_as, i_ll_tx, f2 As Object
                        MainForm.rtbm.LoadFile("spieg.rtf")

                        ' A mismatch leaves sotto_es at 1 and the text box enabled, so the user
                        ' can retry; only the explanation between "s_cod_sbagliato" and
                        ' "f.i.n.e.2" is shown.
                        s_cod_sbagliato_loc = "s_cod_sbagliato"
                        f2 = "f.i.n.e.2"

                        i_ll_as = MainForm.rtbm.Find(s_cod_sbagliato_loc) + Len(s_cod_sbagliato_loc)
                        i_ll_tx = MainForm.rtbm.Find(f2)
                        MainForm.rtbm.SelectionStart = i_ll_as
                        MainForm.rtbm.SelectionLength = i_ll_tx - i_ll_as
                        MainForm.rtb.Rtf = MainForm.rtbm.SelectedRtf
                        MainForm.rtb.SelectionLength = 0
                        MainForm.rtb.Visible = True
                        MainForm.rtb.Enabled = True
                    End If
                End If
            Case 2
                ' Unlike the Case 1 branch, this one does not require dd to be "mouseup", so any
                ' event with these values ends the exercise with n_intervento 0.
                If b = "c" And a = 2 Then
                    n_intervento = 0
                    Call GeneralHelpers.scarica_tutto()
                    Call entrata.comincia()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Maps a fixed set of integers, 10 through 99, to one value each via Select Case. Any other
    ''' value, including a two-digit string such as "07" that compares as 7, matches no case and
    ''' returns Nothing. ultime_cifre arrives as a String and is compared with the numeric cases
    ''' late-bound.
    ''' </summary>
    Function trova_codice(ultime_cifre) As Object
        Dim codice_esatto As Object
        Select Case ultime_cifre
            Case 10
                codice_esatto = 73
            Case 11
                codice_esatto = 92
            Case 12
                codice_esatto = 36
            Case 13
                codice_esatto = 47
            Case 14
                codice_esatto = 41
            Case 15
                codice_esatto = 83
            Case 16
                codice_esatto = 26
            Case 17
                codice_esatto = 19
            Case 18
                codice_esatto = 32
            Case 19
                codice_esatto = 10
            Case 20
                codice_esatto = 63
            Case 21
                codice_esatto = 77
            Case 22
                codice_esatto = 85
            Case 23
                codice_esatto = 58
            Case 24
                codice_esatto = 99
            Case 25
                codice_esatto = 96
            Case 26
                codice_esatto = 51
            Case 27
                codice_esatto = 33
            Case 28
                codice_esatto = 21
            Case 29
                codice_esatto = 13
            Case 30
                codice_esatto = 70
            Case 31
                codice_esatto = 11
            Case 32
                codice_esatto = 25
            Case 33
                codice_esatto = 74
            Case 34
                codice_esatto = 86
            Case 35
                codice_esatto = 80
            Case 36
                codice_esatto = 12
            Case 37
                codice_esatto = 98
            Case 38
                codice_esatto = 97
            Case 39
                codice_esatto = 89
            Case 40
                codice_esatto = 43
            Case 41
                codice_esatto = 38
            Case 42
                codice_esatto = 28
            Case 43
                codice_esatto = 30
            Case 44
                codice_esatto = 22
            Case 45
                codice_esatto = 14
            Case 46
                codice_esatto = 59
            Case 47
                codice_esatto = 95
            Case 48
                codice_esatto = 90
            Case 49
                codice_esatto = 93
            Case 50
                codice_esatto = 15
            Case 51
                codice_esatto = 37
            Case 52
                codice_esatto = 23
            Case 53
                codice_esatto = 16
            Case 54
                codice_esatto = 34
            Case 55
                codice_esatto = 54
            Case 56
                codice_esatto = 39
            Case 57
                codice_esatto = 56
            Case 58
                codice_esatto = 49
            Case 59
                codice_esatto = 45
            Case 60
                codice_esatto = 88
            Case 61
                codice_esatto = 66
            Case 62
                codice_esatto = 94
            Case 63
                codice_esatto = 91
            Case 64
                codice_esatto = 82
            Case 65
                codice_esatto = 87
            Case 66
                codice_esatto = 81
            Case 67
                codice_esatto = 52
            Case 68
                codice_esatto = 17
            Case 69
                codice_esatto = 20
            Case 70
                codice_esatto = 68
            Case 71
                codice_esatto = 84
            Case 72
                codice_esatto = 55
            Case 73
                codice_esatto = 57
            Case 74
                codice_esatto = 50
            Case 75
                codice_esatto = 60
            Case 76
                codice_esatto = 75
            Case 77
                codice_esatto = 31
            Case 78
                codice_esatto = 18
            Case 79
                codice_esatto = 24
            Case 80
                codice_esatto = 27
            Case 81
                codice_esatto = 79
            Case 82
                codice_esatto = 78
            Case 83
                codice_esatto = 76
            Case 84
                codice_esatto = 29
            Case 85
                codice_esatto = 35
            Case 86
                codice_esatto = 40
            Case 87
                codice_esatto = 42
            Case 88
                codice_esatto = 44
            Case 89
                codice_esatto = 46
            Case 90
                codice_esatto = 48
            Case 91
                codice_esatto = 53
            Case 92
                codice_esatto = 61
            Case 93
                codice_esatto = 65
            Case 94
                codice_esatto = 72
            Case 95
                codice_esatto = 67
            Case 96
                codice_esatto = 62
            Case 97
                codice_esatto = 64
            Case 98
                codice_esatto = 69
            Case 99
                codice_esatto = 71
        End Select

        trova_codice = codice_esatto
    End Function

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


    ''' <summary>
    ''' When MainForm.rit is visible, the current exercise is reset and rerun through ritorno;
    ''' otherwise control passes to ScreenSetup.p_schermo.
    ''' </summary>
    Sub inizio()
        Select Case MainForm.rit.Visible
            Case False
                Call ScreenSetup.p_schermo()
            Case True
                n_intervento = 0
                Call GeneralHelpers.scarica_tutto()
                Call ritorno()
        End Select
    End Sub

    Sub prep_int()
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

        ' With ult_eserc and esercx both 1, ritorno later shows 0 in conta_es.
        ult_eserc = 1
        'eserc(1) è quello che precede quello che si eseguirà ora
        esercx = 1
        'esercx è quello che si eseguirà ora
        ne = 1
        'ne è il numero di esercizi eseguiti in totale
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0

        ' The counters must be set before prep_intervento builds the screen, because the handlers
        ' read them on the first event.
        Call prep_intervento()
    End Sub

    ''' <summary>
    ''' Horizontal sizes and positions are multiplied by rs and vertical ones by rsh, so the same
    ''' layout numbers scale with those factors.
    ''' </summary>
    Private Sub prep_intervento()
        Dim i6, s, t, e1, h, lv, wid, i, lh, i1, bordo As Object
        MainForm.Show()
        MainForm.WindowState = FormWindowState.Maximized
        MainForm.rtb.Width = 700 * rs
        MainForm.rtb.Height = 330 * rsh
        MainForm.rtb.Top = 40 * rsh
        MainForm.rtb.Left = 43 * rs
        MainForm.rtb.BackColor = Color.Yellow
        MainForm.rtbm.LoadFile("spieg.rtf")
        Dim ll_as, ll_tx As Object
        Dim chiave As Object
        '                   RIGA CHE DISTINGUE 1D DA 1B

        chiave = "s_r_codice"
        ' The opening text is the excerpt between "s_r_codice" and "f.i.n.e.1.b", extracted the
        ' same way as in esercizio01.
        Dim fine_chiave As Object = "f.i.n.e.1.b"
        ll_as = MainForm.rtbm.Find(chiave) + Len(chiave)
        ll_tx = MainForm.rtbm.Find(fine_chiave)
        MainForm.rtbm.SelectionStart = ll_as
        MainForm.rtbm.SelectionLength = ll_tx - ll_as
        MainForm.rtb.Rtf = MainForm.rtbm.SelectedRtf
        MainForm.rtb.SelectionLength = 0
        MainForm.rtb.Visible = True
        MainForm.rtb.Enabled = True

        ' lv, h, i6, t and lh are parallel two-element arrays, one entry per caption ("Close",
        ' "Instructions"), while the font and colour arrays hold a single element.
        s = {New Font("arial", 12 * rsh, FontStyle.Bold)}
        h = {70, 100}
        lv = {30, 30}
        i6 = {729, 699}
        t = {569, 530}
        i = {Color.LightGray}
        lh = {"Close", "Instructions"}
        Call prep_cb.p_c(lv, h, lh, i6, t, i, s)


        lv = {25, 25, 40}
        h = {200, 200, 200}

        i6 = {200, 450, 200}
        t = {400, 400, 425}

        ' The third label shows n_identificativo_vero in a 24-point font on orange, while the
        ' first two are captions.
        lh = {"Identifier", "Access code", n_identificativo_vero}
        e1 = {New Font("arial", 12 * rsh, FontStyle.Bold), New Font("arial", 12 * rsh, FontStyle.Bold), New Font("arial", 24 * rsh, FontStyle.Bold)}
        wid = {2}
        bordo = {1}
        i = {Color.LightCyan, Color.LightCyan, Color.Orange}
        i1 = {Color.Black}
        Call prep_la.p_l_trasp(lv, h, lh, i6, t, e1, wid, bordo, i, i1)
        i1 = {Color.Black}
        s = {New Font("arial", 24 * rsh, FontStyle.Bold)}
        h = {200}
        lv = {40}
        i6 = {450}
        t = {425}
        i = {Color.White}
        lh = {""}

        ' A single empty text box is created; esercizio01 later reads t1_t(1).Text, so it must
        ' exist before the first "ok".
        Call prep_tx.p_t1_10(lv, h, lh, i6, t, i, i1, s)
        ' Focus is set after the box is created, so the user can type the code immediately.
        t1_t(1).Focus()
        MainForm.ok.Height = 40 * rsh
        MainForm.ok.Width = 40 * rs
        MainForm.ok.Left = 0 * rs
        MainForm.ok.Top = 660 * rsh
        MainForm.ok.Font = New Font("arial", 12 * rsh, FontStyle.Bold)
        MainForm.ok.Text = "ok"
        MainForm.ok.Enabled = True
        MainForm.ok.Visible = True
        ' Making ok the AcceptButton lets Enter trigger the same check as a click, and
        ' BringToFront keeps it above the controls created earlier.
        MainForm.AcceptButton = MainForm.ok
        MainForm.ok.BringToFront()

    End Sub

    ''' <summary>
    ''' Public entry point that gives other modules access to the private ritorno.
    ''' </summary>
    Sub ritorno_int()
        Call ritorno()
    End Sub

    Private Sub ritorno()
        ' Integer subtraction converted implicitly to Text; for example, ult_eserc 1 and esercx 1
        ' display "0".
        MainForm.conta_es.text = ult_eserc - esercx

        Select Case esercx
            Case 1
                Call esercizio01()
            Case 2
                Call esercizio02()
            Case 3
                Call esercizio03()
            Case 4
                Call esercizio04()
            Case 5
                Call esercizio05()
            Case 6
                Call esercizio06()
            Case 7
                Call esercizio07()
            Case 8
                Call esercizio08()
            Case 9
                Call esercizio09()
            Case 10
                Call esercizio10()
            Case 11
                Call esercizio11()
            Case 12
                Call esercizio12()
        End Select
    End Sub
End Module
