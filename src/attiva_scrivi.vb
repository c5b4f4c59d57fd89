Module attiva_scrivi
    ' The table being filled in: its boxes (slots of the array scatole_tab, in the order they are
    ' filled), what each expects and its text before and after the answer; the box being typed
    ' (from 0), what is typed in it so far, and whether Enter moves to the next box (otherwise a
    ' complete answer does). The first call, on the screen just drawn, registers them; the later
    ' calls check the keys against them.
    Private scatole_tab As Object
    Private numeri_tab, risposte_tab, prima_tab, dopo_tab As Object()
    Private n_tab As Integer
    Private scritto_tab As String
    Private invio_tab As Boolean

    ''' <summary>
    ''' Answers typed in the boxes numeri of scatole (tt), after the text each already holds, one
    ''' box after the other: risposte(i) goes in box numeri(i). A key that does not fit the answer
    ''' is an error and is not written; with invio, Enter moves to the next box, and Enter on a box
    ''' not yet complete is an error.
    ''' </summary>
    Public Sub att_scrivi_tab_t_3(ByVal risposte, ByVal numeri, ByVal scatole, ByVal invio)
        If sotto_es = 1 Then
            prepara_tab(risposte, numeri, scatole, Nothing, Nothing, invio)
            Return
        End If
        scrivi_tab("t")
    End Sub

    ''' <summary>
    ''' Answers typed in the middle of sentences: in box numeri(i) of scatole the answer risposte(i)
    ''' takes the place of the gap of spazi(i) dots, and dopo(i) is the text that follows it.
    ''' Otherwise as att_scrivi_tab_t_3.
    ''' </summary>
    Public Sub att_scrivi_tab_mezzo_t_6(ByVal risposte, ByVal numeri, ByVal scatole, ByVal dopo, ByVal spazi, ByVal invio)
        If sotto_es = 1 Then
            prepara_tab(risposte, numeri, scatole, dopo, spazi, invio)
            Return
        End If
        scrivi_tab("t")
    End Sub

    ''' <summary>
    ''' Answers typed in the cards numeri of t4_t, as att_scrivi_tab_t_3.
    ''' </summary>
    Public Sub att_scrivi_tab_t4_3(ByVal risposte, ByVal numeri, ByVal invio)
        If sotto_es = 1 Then
            prepara_tab(risposte, numeri, t4_t, Nothing, Nothing, invio)
            Return
        End If
        scrivi_tab("t4")
    End Sub

    ''' <summary>
    ''' Registers the table when its screen has just been drawn, enables its boxes (one may have
    ''' been left shut) and gives the first box the focus.
    ''' Without dopo, an answer goes after the box's text.
    ''' </summary>
    Private Sub prepara_tab(ByVal risposte, ByVal numeri, ByVal scatole, ByVal dopo, ByVal spazi, ByVal invio)
        Dim n = UBound(numeri)
        scatole_tab = scatole
        numeri_tab = New Object(n) {}
        risposte_tab = New Object(n) {}
        prima_tab = New Object(n) {}
        dopo_tab = New Object(n) {}
        For i = 0 To n
            numeri_tab(i) = numeri(i)
            risposte_tab(i) = CStr(risposte(i))
            scatole(numeri(i)).Enabled = True
            Dim testo As String = scatole(numeri(i)).Text
            prima_tab(i) = testo
            dopo_tab(i) = ""
            If dopo IsNot Nothing Then
                Dim buco = InStr(testo, New String("."c, spazi(i)))
                If buco > 0 Then prima_tab(i) = Left(testo, buco - 1)
                dopo_tab(i) = dopo(i)
            End If
        Next
        n_tab = 0
        scritto_tab = ""
        invio_tab = invio
        sotto_es = 2
        metti_fuoco()
    End Sub

    ''' <summary>
    ''' Reads one event for the table: a key in the box being filled (recorded as nome), or at the
    ''' end the 'inizio' event that moves on.
    ''' </summary>
    Private Sub scrivi_tab(ByVal nome As String)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione = memorizza(, , , , , , , , , , , , , True)
        If sotto_es = 3 Then
            If oggetto = "inizio" Then fine()
            Return
        End If
        If oggetto <> nome Or azione <> "keypress" Then Return
        Dim casella = scatole_tab(numeri_tab(n_tab))
        ' A key typed in another box goes back to the box being filled.
        If memorizza(, , , , , , , , True) <> numeri_tab(n_tab) Then
            metti_fuoco()
            Return
        End If
        Dim codice = memorizza(, , , , , , , , , , , , , , , , , True)
        Dim risposta As String = risposte_tab(n_tab)
        If codice = 13 Then
            If scritto_tab <> risposta Then
                errore()
                Return
            End If
            prossima_casella()
        ElseIf codice >= 32 Then
            Dim atteso = Mid(risposta, Len(scritto_tab) + 1, 1)
            If atteso = "" Or String.Compare(atteso, ChrW(codice), True) <> 0 Then
                errore()
                Return
            End If
            scritto_tab = scritto_tab & atteso
            casella.Text = prima_tab(n_tab) & scritto_tab & dopo_tab(n_tab)
            metti_fuoco()
            If scritto_tab = risposta And Not invio_tab Then prossima_casella()
        End If
    End Sub

    ''' <summary>
    ''' The box is right: it turns green and the next one takes the keys; after the last, the item
    ''' is right.
    ''' </summary>
    Private Sub prossima_casella()
        scatole_tab(numeri_tab(n_tab)).BackColor = Color.GreenYellow
        n_tab += 1
        scritto_tab = ""
        If n_tab > UBound(numeri_tab) Then
            esatto()
            p_inizio(3, True)
        Else
            metti_fuoco()
        End If
    End Sub

    ''' <summary>
    ''' Gives the box being filled the keys, with the caret where the next key goes rather than
    ''' its text selected.
    ''' </summary>
    Private Sub metti_fuoco()
        Dim c = scatole_tab(numeri_tab(n_tab))
        c.Focus()
        c.Select(Len(prima_tab(n_tab) & scritto_tab), 0)
    End Sub

    ' att_scrivi_etich_mult_t3_2: the answers registered and what has been typed in the card.
    Private risposte_t3 As Object
    Private scritto_t3 As String

    ''' <summary>
    ''' The card t3_t(casella) is written key by key: risposte are the answers accepted (either
    ''' order of the addends, say), registered on the first call, when the screen has just been
    ''' drawn. A key that fits none of them is an error and is not written; 'Enter' checks the
    ''' card: one of the answers in full is right, anything else (an empty card too) is an error.
    ''' </summary>
    Public Sub att_scrivi_etich_mult_t3_2(ByVal risposte, ByVal casella)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        If sotto_es = 1 Then
            risposte_t3 = risposte
            scritto_t3 = ""
            t3_t(casella).Text = ""
            t3_t(casella).Focus()
            sotto_es = 2
            Return
        End If
        If sotto_es = 3 Then
            ' The card is right: 'Continue', 'Proceed' or 'End' moves on.
            If oggetto = "inizio" Then fine()
            Return
        End If
        If oggetto <> "t3" OrElse memorizza(, , , , , , , , True) <> casella Then Return
        Dim codice = memorizza(, , , , , , , , , , , , , , , , , True)
        If codice = 13 Then
            For Each r In risposte_t3
                If CStr(r) = scritto_t3 Then
                    esatto()
                    p_inizio(3, True)
                    Return
                End If
            Next
            errore()
            Return
        End If
        If codice < 32 Then Return
        Dim prova = scritto_t3 & ChrW(codice)
        For Each r In risposte_t3
            If CStr(r).StartsWith(prova) Then
                scritto_t3 = prova
                t3_t(casella).Text = prova
                t3_t(casella).SelectionStart = Len(prova)
                Return
            End If
        Next
        errore()
    End Sub

    ' att_scrivi_etich_mezzo_t_att_sposta_im: the card's text before the gap, what has been typed
    ' in the gap, and the picture being dragged with the point where it was taken.
    Private testa_mezzo As String
    Private scritto_mezzo As String
    Private presa, presa_x, presa_y As Integer

    ''' <summary>
    ''' The gap of the card casella (a box of tt), puntini dots followed by the text coda, is
    ''' written key by key with risposta: a key that does not fit is an error and is not written;
    ''' 'Enter' checks the card (an empty gap is an error too). Meanwhile the pictures of pt
    ''' listed in immagini can be dragged with the mouse, to measure with them. a_turno: the
    ''' screen has several cards opened one at a time, so this card is enabled for the answer and
    ''' disabled once it is right.
    ''' </summary>
    Public Sub att_scrivi_etich_mezzo_t_att_sposta_im(ByVal risposta, ByVal casella, ByVal coda, ByVal puntini, ByVal immagini, ByVal a_turno)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione = memorizza(, , , , , , , , , , , , , True)
        If sotto_es = 1 Then
            testa_mezzo = Left(casella.Text, Len(casella.Text) - Len(coda) - puntini)
            scritto_mezzo = ""
            presa = 0
            If a_turno Then casella.Enabled = True
            casella.Focus()
            casella.SelectionStart = Len(testa_mezzo)
            sotto_es = 2
            Return
        End If
        If sotto_es = 3 Then
            ' The card is right: 'Continue', 'Proceed' or 'End' moves on.
            If oggetto = "inizio" Then fine()
            Return
        End If
        If oggetto = "pt" Then
            ' A picture is taken where the button goes down and moved by as much as the mouse
            ' moved when it goes up.
            Dim k = memorizza(, , , , , , , , True)
            If Array.IndexOf(immagini, k) < 0 Then Return
            If azione = "mousedown" Then
                presa = k
                presa_x = memorizza(, , , , , , , , , True)
                presa_y = memorizza(, , , , , , , , , , True)
                pt(k).BringToFront()
            ElseIf azione = "mouseup" And presa = k Then
                pt(k).Left += memorizza(, , , , , , , , , True) - presa_x
                pt(k).Top += memorizza(, , , , , , , , , , True) - presa_y
                presa = 0
            End If
            casella.Focus()
            Return
        End If
        If oggetto <> "t" OrElse tt(memorizza(, , , , , , , , True)) IsNot casella Then Return
        Dim codice = memorizza(, , , , , , , , , , , , , , , , , True)
        If codice = 13 Then
            If scritto_mezzo = risposta Then
                esatto()
                If a_turno Then casella.Enabled = False
                p_inizio(3, True)
            Else
                errore()
            End If
            Return
        End If
        If codice < 32 Then Return
        If Not CStr(risposta).StartsWith(scritto_mezzo & ChrW(codice)) Then
            errore()
            Return
        End If
        scritto_mezzo = scritto_mezzo & ChrW(codice)
        casella.Text = testa_mezzo & scritto_mezzo & coda
        casella.SelectionStart = Len(testa_mezzo & scritto_mezzo)
    End Sub

    ''' <summary>
    ''' An operation typed in the white card t2_t(carta) (prep_tx.p_t2_7), then 'Enter': it is right
    ''' when, without spaces, it is one of the risposte; otherwise, or empty, it is an error and the
    ''' card stays to be mended (the backspace takes back the last character).
    ''' </summary>
    Public Sub att_scrivi_etich_mult_t2_2(ByVal risposte, ByVal carta)
        scrivi_carta(risposte, carta, True)
    End Sub

    ' att_scrivi_etich_mult_t2_3: the answers and the card of its first call.
    Private risposte_t2 As Object
    Private carta_t2 As Integer

    ''' <summary>
    ''' att_scrivi_etich_mult_t2_2 whose answers and card are those of the first call (the later
    ''' calls may pass Nothing); scorri says whether the bar then adds how to go on (p_inizio).
    ''' </summary>
    Public Sub att_scrivi_etich_mult_t2_3(ByVal risposte, ByVal carta, ByVal scorri)
        If sotto_es = 1 Then
            risposte_t2 = risposte
            carta_t2 = carta
        End If
        scrivi_carta(risposte_t2, carta_t2, scorri)
    End Sub

    Private Sub scrivi_carta(ByVal risposte, ByVal carta, ByVal scorri)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        Dim t = t2_t(carta)

        If sotto_es = 1 Then
            t.Text = ""
            t.Focus()
            sotto_es = 2
            Return
        End If

        If sotto_es = 3 Then
            If oggetto = "inizio" Then fine()
            Return
        End If

        If oggetto <> "t2" Or memorizza(, , , , , , , , True) <> carta Then Return
        If memorizza(, , , , , , , , , , , , , True) <> "keypress" Then Return
        Dim codice = memorizza(, , , , , , , , , , , , , , , , , True)
        If codice = 8 Then
            If t.Text <> "" Then t.Text = Left(t.Text, Len(t.Text) - 1)
        ElseIf codice = 13 Then
            Dim scritto As String = Replace(t.Text, " ", "")
            For Each r In risposte
                If scritto <> "" And scritto = r Then
                    esatto()
                    p_inizio(3, scorri)
                    Return
                End If
            Next
            errore()
            t.Focus()
        ElseIf codice >= 32 Then
            t.Text = t.Text & ChrW(codice)
            t.SelectionStart = Len(t.Text)
        End If
    End Sub

    ''' <summary>
    ''' vecchie.att_scrivi_etich_mezzo_t on the card tt(carta).
    ''' </summary>
    Public Sub att_scrivi_etich_mezzo_t_5(ByVal risposta, ByVal carta, ByVal coda, ByVal punti, ByVal scorri)
        att_scrivi_etich_mezzo_t(risposta, tt(carta), coda, punti, scorri)
    End Sub

    ' att_scrivi_tab_t5_3: the answers, their boxes, the box being written, what is written in it
    ' and the question each box held before.
    Private tab_risposte, tab_caselle As Object
    Private tab_riga As Integer
    Private tab_scritto As String
    Private tab_domande As New List(Of String)

    ''' <summary>
    ''' Answers typed in the boxes of t5_t placed by p_t5_10, one box after the other: risposte(i)
    ''' goes in box caselle(i), after its question. A key that does not fit the answer is an error
    ''' and is not written; a box done turns green and the next takes the keys. scorri is p_inizio's.
    ''' </summary>
    Public Sub att_scrivi_tab_t5_3(ByVal risposte, ByVal caselle, ByVal scorri)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione = memorizza(, , , , , , , , , , , , , True)

        If sotto_es = 1 Then
            tab_risposte = risposte
            tab_caselle = caselle
            tab_riga = 0
            tab_scritto = ""
            tab_domande.Clear()
            For Each c In caselle
                tab_domande.Add(t5_t(c).Text)
            Next
            metti_cursore(t5_t(caselle(0)))
            sotto_es = 2
            Return
        End If

        If sotto_es = 3 Then
            If oggetto = "inizio" Then fine()
            Return
        End If

        If oggetto <> "t5" Or azione <> "keypress" Then Return
        Dim casella = t5_t(tab_caselle(tab_riga))
        Dim codice = memorizza(, , , , , , , , , , , , , , , , , True)
        If memorizza(, , , , , , , , True) <> tab_caselle(tab_riga) Or codice < 32 Then
            metti_cursore(casella)
            Return
        End If
        Dim risposta As String = tab_risposte(tab_riga)
        If Not risposta.StartsWith(tab_scritto & ChrW(codice)) Then
            errore()
            metti_cursore(casella)
            Return
        End If
        tab_scritto = tab_scritto & ChrW(codice)
        casella.Text = tab_domande(tab_riga) & " " & tab_scritto
        metti_cursore(casella)
        If tab_scritto <> risposta Then Return
        casella.BackColor = Color.GreenYellow
        tab_riga += 1
        tab_scritto = ""
        If tab_riga > UBound(tab_caselle) Then
            esatto()
            p_inizio(3, scorri)
        Else
            metti_cursore(t5_t(tab_caselle(tab_riga)))
        End If
    End Sub

    ' Gives the box the keys with the cursor after its text, its last line in view.
    Private Sub metti_cursore(ByVal casella)
        casella.Focus()
        casella.SelectionStart = Len(casella.Text)
        casella.SelectionLength = 0
        casella.ScrollToCaret()
    End Sub

    ' att_scrivi_etich_t_3b: the number expected, the card, its text before and what is written.
    Private etich_attesa, etich_base, etich_scritto As String
    Private etich_casella As Object

    ''' <summary>
    ''' The child completes the card tt(indice) (kept shut while the blocks were changed) with the
    ''' number attesa: digits are written after its text, Backspace takes the last away, 'Enter'
    ''' checks. A wrong number is an error and is wiped. scorri is p_inizio's.
    ''' </summary>
    Public Sub att_scrivi_etich_t_3b(ByVal attesa, ByVal indice, ByVal scorri)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione = memorizza(, , , , , , , , , , , , , True)

        If sotto_es = 1 Then
            etich_attesa = CStr(attesa)
            etich_casella = tt(indice)
            etich_base = etich_casella.Text
            etich_scritto = ""
            etich_casella.Enabled = True
            metti_cursore(etich_casella)
            sotto_es = 2
            Return
        End If

        If sotto_es = 3 Then
            If oggetto = "inizio" Then fine()
            Return
        End If

        If oggetto <> "t" Or azione <> "keypress" Then Return
        If tt(memorizza(, , , , , , , , True)) IsNot etich_casella Then Return
        Dim codice = memorizza(, , , , , , , , , , , , , , , , , True)
        If codice = 13 Then
            If etich_scritto = etich_attesa Then
                esatto()
                p_inizio(3, scorri)
                Return
            End If
            errore()
            etich_scritto = ""
        ElseIf codice = 8 Then
            If etich_scritto <> "" Then etich_scritto = Left(etich_scritto, Len(etich_scritto) - 1)
        ElseIf Char.IsDigit(ChrW(codice)) Then
            etich_scritto = etich_scritto & ChrW(codice)
        End If
        etich_casella.Text = etich_base & etich_scritto
        metti_cursore(etich_casella)
    End Sub
End Module
